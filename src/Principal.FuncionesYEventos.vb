' Holds the main form's chart, CSV and serial-port logic together with the handlers of its menus
' and buttons. Records live in two grids: DataGrid is filled from a semicolon-separated file read
' into MiTabla, and DataGrid2 is bound to MiTablaTemp, whose rows have the form AddFilaTabla
' builds (date text, colour code, button number). CreateGraph reads either grid back into a
' ZedGraph line, bar or pie chart, and the grid overload of ExportDatasetToCsv writes DataGrid2
' out as the same kind of file. Device commands are fixed byte frames written to SerialPort1,
' which ConectarMenu_Click must open first; a failed write runs DesconectarMenu_Click. The Logeado
' and Logeado2 flags set at login decide which menus connecting enables.
Imports System.Data.OleDb
Imports System.IO
Imports ZedGraph

Partial Public Class Principal
    Inherits System.Windows.Forms.Form

#Region "Funciones"

    ''' <summary>
    ''' Draws the records of grid: tipo 0 as a line with diamond markers, 1 as bars, 2 as a pie of
    ''' colour-code counts; any other tipo clears the curves and draws nothing new. The pane comes
    ''' from zgc, but the control made visible is the form's Grafico; every caller passes Grafico as
    ''' zgc. Column 0 must convert with CDate and columns 1 and 2 with CInt, or the exception leaves
    ''' the method. With one grid row or fewer, the old curves are cleared and nothing is drawn.
    ''' </summary>
    Private Sub CreateGraph(ByVal zgc As ZedGraph.ZedGraphControl, ByVal grid As DataGridView, ByVal tipo As Integer)
        Dim i As Integer
        Dim Fecha As DateTime
        Dim ColorPulsador As Integer
        Dim Pulsador As Integer
        Dim Pulsaciones As PointPairList
        Dim verde As Integer
        Dim amarillo As Integer
        Dim rojo As Integer
        Dim blanco As Integer
        Dim gris As Integer
        Dim contador As Integer


        verde = 0
        amarillo = 0
        rojo = 0
        blanco = 0
        gris = 0
        contador = 0

        Dim xValue As Double


        Grafico.Visible = True

        myPane = zgc.GraphPane
        ' Clearing the curve list first keeps each call from stacking a new curve on the previous
        ' chart.
        myPane.CurveList.Clear()

        ' Ocultamos la barra vertical y mostramos la horizontal
        zgc.IsShowVScrollBar = False
        zgc.IsShowHScrollBar = True

        ' Activamos el autoscroll
        zgc.IsAutoScrollRange = True


        ' el titulo

        myPane.Title.Text = "Grafico DASS01"
        myPane.Title.FontSpec.Family = "Arial"
        myPane.Title.FontSpec.IsItalic = True
        myPane.Title.FontSpec.Size = 18


        ' Activamos el zoom solo en el eje de las X en el ControlZedGraph
        zgc.IsEnableHZoom = True
        ' Only horizontal scroll and zoom are on, so the fixed Y range stays put while the user
        ' moves along the date axis.
        zgc.IsEnableVZoom = False


        ' nos horienta los datos en el grid y los pinta en el grafico
        Pulsaciones = New PointPairList

        Fecha = Nothing


        '  SE PREPARAN LOS DATOS 


        ' The last grid row is the new-entry row, which holds no record: a chart needs one row more.
        If grid.RowCount > 1 Then

            ' The loop stops one row short, treating the last grid row as holding no record, as a
            ' DataGridView's new-entry row does. The axis maximum below reads the last record,
            ' RowCount - 2.
            For i = 0 To grid.RowCount - 2

                Fecha = CDate(grid.Rows(i).Cells(0).Value)
                ColorPulsador = CInt(grid.Rows(i).Cells(1).Value)
                Pulsador = CInt(grid.Rows(i).Cells(2).Value)


                ' The XDate built from the date's parts converts to the double that ZedGraph
                ' places on a date axis. Milliseconds are dropped, so two records in the same
                ' second share an x value.
                xValue = New XDate(Fecha.Year, Fecha.Month, Fecha.Day, Fecha.Hour, Fecha.Minute, Fecha.Second)
                ' The Y value is the colour code from column 1.
                Pulsaciones.Add(xValue, ColorPulsador)


                ' Codes 0 to 4 are tallied for the pie. Other codes are still plotted by tipo 0
                ' and 1 but counted in no slice: codes 1, 1, 3 and 7 give verde 2, rojo 1 and
                ' contador 4, so the labels read 2/4 and 1/4, and the 7 has no slice.
                If ColorPulsador = 0 Then
                    gris = gris + 1
                End If
                If ColorPulsador = 1 Then
                    verde = verde + 1
                End If
                If ColorPulsador = 2 Then
                    amarillo = amarillo + 1
                End If
                If ColorPulsador = 3 Then
                    rojo = rojo + 1
                End If
                If ColorPulsador = 4 Then
                    blanco = blanco + 1
                End If

                contador = contador + 1

            Next


            ' Rellenamos el fondo del grafico
            myPane.Chart.Fill = New Fill(Color.White, Color.FromArgb(0, 64, 64), 90.0F)
            myPane.Fill = New Fill(Color.Gray, Color.White, 90.0F)


            If tipo = 0 Then

                Dim myCurve As LineItem = myPane.AddCurve("Pulsaciones", Pulsaciones, Color.Black, SymbolType.Diamond)
                myCurve.Line.IsVisible = True
                myCurve.Symbol.Fill = New ZedGraph.Fill(Color.Red)
                myCurve.Symbol.Size = 10
            End If
            If tipo = 1 Then
                myPane.AddBar("Pulsaciones", Pulsaciones, Color.DarkRed)
            End If

            If (tipo = 1) Or (tipo = 0) Then

                ' grafica los datos dentro del tiempo
                myPane.XAxis.Title.Text = "Fecha"
                ' La cambiamos para que sea de tipo fecha
                myPane.XAxis.Type = AxisType.Date


                ' Ponemos segundos para las separaciones
                myPane.XAxis.Scale.MinorUnit = DateUnit.Second
                ' Ponemos portes de un dia para las lineas grandes
                myPane.XAxis.Scale.MajorUnit = DateUnit.Day
                myPane.XAxis.Scale.MinorStep = 1
                ' Especificamos que el angulo horizontal del texto es 0 ,  el vertical se adaptara automaticamente
                myPane.XAxis.Scale.FontSpec.Angle = 0
                myPane.XAxis.Scale.FontSpec.IsBold = True
                myPane.XAxis.Scale.FontSpec.Size = 10
                ' Each tick label shows the date above the time, on two lines.
                myPane.XAxis.Scale.Format = "dd/MM/yy" & vbCrLf & "HH:mm:ss"

                ' The x range runs from row 0's date to the last record's date in grid order, so
                ' it spans all the points only when the rows are in date order.
                Fecha = CDate(grid.Rows(0).Cells(0).Value)
                myPane.XAxis.Scale.Min = New XDate(Fecha.Year, Fecha.Month, Fecha.Day, Fecha.Hour, Fecha.Minute, Fecha.Second)
                Fecha = CDate(grid.Rows(grid.RowCount - 2).Cells(0).Value)
                myPane.XAxis.Scale.Max = New XDate(Fecha.Year, Fecha.Month, Fecha.Day, Fecha.Hour, Fecha.Minute, Fecha.Second)
                myPane.YAxis.Type = AxisType.Linear
                myPane.YAxis.Scale.Format = "F0"

                myPane.YAxis.MajorGrid.IsVisible = True
                myPane.YAxis.Scale.MinorUnit = DateUnit.Month
                myPane.YAxis.Scale.MinorStep = 1
                ' The fixed range -0.5 to 4.5 puts codes 0 to 4 mid-range, with half a unit spare
                ' at each end. The Y axis itself is hidden, and the Y2 axis shows five text labels
                ' listed in code order.
                myPane.YAxis.Scale.Min = -0.5
                myPane.YAxis.Scale.Max = 4.5
                myPane.Y2Axis.Title.Text = "Color Pulsador"
                myPane.Y2Axis.Type = AxisType.Text
                myPane.Y2Axis.IsVisible = True
                Dim yLabels() As String = {"Sin Color", "Verde", "Amarillo", "Rojo", "Blanco"}
                myPane.Y2Axis.Scale.TextLabels = yLabels

                myPane.Y2Axis.MajorGrid.IsVisible = True

                myPane.XAxis.IsVisible = True
                myPane.YAxis.IsVisible = False
                myPane.X2Axis.IsVisible = False
                myPane.Y2Axis.IsVisible = True

                ' AxisChange recomputes the scales from the settings above, and Refresh repaints
                ' the control with them.
                zgc.AxisChange()

                zgc.Refresh()

            End If
            ' Slices are added in a fixed order (green, yellow, red, white, grey), each labelled
            ' with its count over contador. All four axes are hidden, as a pie draws on none.
            If tipo = 2 Then
                ' pintqamos el grafico de circulos 

                myPane.AddPieSlice(verde, Color.Green, 0.0, "Pulsador Verde " & verde.ToString & "/" & contador.ToString)
                myPane.AddPieSlice(amarillo, Color.Yellow, 0.0, "Pulsador Amarillo " & amarillo.ToString & "/" & contador.ToString)
                myPane.AddPieSlice(rojo, Color.Red, 0.0, "Pulsador Rojo " & rojo.ToString & "/" & contador.ToString)
                myPane.AddPieSlice(blanco, Color.White, 0.0, "Pulsador Blanco " & blanco.ToString & "/" & contador.ToString)
                myPane.AddPieSlice(gris, Color.Gray, 0.0, "Pulsador Apagado " & gris.ToString & "/" & contador.ToString)


                myPane.XAxis.IsVisible = False
                myPane.YAxis.IsVisible = False
                myPane.X2Axis.IsVisible = False
                myPane.Y2Axis.IsVisible = False

            End If
        End If



    End Sub

    ''' <summary>
    ''' Reads a delimited text file into the form's MiTabla: the first line gives the column names,
    ''' and each later line becomes one row of text values. Errors are shown in a message box and
    ''' not raised, so the caller always gets MiTabla back, possibly empty or partly filled.
    ''' </summary>
    Private Function ConstruirDatatable(ByVal RutaCompletaArchivo As String, ByVal Separador As Char) As DataTable


        Dim Sr As StreamReader

        Dim fila As DataRow
        Dim actual As String
        Dim Propiedades() As String
        Dim i As Integer


        ' Se hace esto para que se vacie el datatable por si hubiera datos
        MiTabla.Clear()
        MiTabla.Rows.Clear()
        MiTabla.Columns.Clear()


        Try


            Sr = File.OpenText(RutaCompletaArchivo)

            ' An empty file makes ReadLine return Nothing, so Split throws and the Catch reports
            ' it with the table left empty.
            actual = Sr.ReadLine()
            Propiedades = actual.Split(Separador)

            ' Crees las columnas en el datatable
            For i = 0 To Propiedades.Length - 1
                MiTabla.Columns.Add(New DataColumn(Propiedades(i)))
            Next

            ' Lines are split on every separator, with no quoting, so a field that holds the
            ' separator is cut in two. A line with fewer fields leaves the rest of its row DBNull.
            ' A line with more fields than the header throws on the extra index, and the rows
            ' added before it stay.
            While Sr.Peek <> -1
                actual = Sr.ReadLine()
                Propiedades = actual.Split(Separador)

                fila = MiTabla.NewRow()

                ' rellenas la fila con la informacion de las propiedades 
                For i = 0 To Propiedades.Length - 1
                    fila.Item(i) = Propiedades(i)
                Next


                ' añades la fila populada al datatable
                MiTabla.Rows.Add(fila)

            End While

        Catch ex As System.Exception
            ' A read error is only shown; the method still returns MiTabla with whatever it holds.
            MsgBox(ex.Message)
        Finally
            ' The file is closed here whether or not the read failed.
            If Sr IsNot Nothing Then Sr.Close()
        End Try

        ' The result is MiTabla itself, not a copy, so a caller that assigns it back to MiTabla
        ' keeps the same object.
        ConstruirDatatable = MiTabla
    End Function

    ' Exporta a csv un dataset , de mas tenemos esta por si perdieramos el acceso a la funcion de datagridview2csv
    Private Sub ExportDatasetToCsv(ByVal RutaCompletaArchivo As String, ByVal Separador As Char, ByVal dt As DataTable)

        ' Writes one line per row, each item's ToString joined by Separador, with no header line;
        ' DBNull items give empty fields. The writer is opened outside the Try, so a path that
        ' cannot be opened raises to the caller, and a failure part-way leaves the lines already
        ' written.
        Dim FirstRow As Boolean = True
        Dim Linea As String
        Dim Sw As New StreamWriter(RutaCompletaArchivo)



        Linea = ""
        Try
            For Each row As DataRow In dt.Rows
                FirstRow = True
                For Each item As Object In row.ItemArray()
                    If Not FirstRow Then Linea = Linea & Separador

                    Linea = Linea & item.ToString
                    FirstRow = False
                Next item
                Sw.WriteLine(Linea)
                Linea = ""
            Next row
        Catch ex As System.Exception
            MsgBox(ex.Message)
        End Try

        Sw.Close()
    End Sub


    ''' <summary>
    ''' The third parameter's type picks the overload. This one writes a header line and then one
    ''' line per record of grid. The header holds the names of columns 0 to 2 only, whatever the
    ''' column count. It is written just before the first record's line, so a grid with no records
    ''' gives an empty file.
    ''' </summary>
    Private Sub ExportDatasetToCsv(ByVal RutaCompletaArchivo As String, ByVal Separador As Char, ByVal grid As DataGridView)

        Dim FirstColum As Boolean = True
        Dim FirstRow As Boolean = True
        Dim Linea As String
        Dim Sw As New StreamWriter(RutaCompletaArchivo)


        Linea = ""
        Try
            For Each row As DataGridViewRow In grid.Rows
                ' The grid's row for a new entry holds no data and is not exported.
                If row.IsNewRow Then Continue For
                FirstColum = True
                For Each Celda As DataGridViewColumn In grid.Columns
                    If Not FirstColum Then Linea = Linea & Separador

                    ' A cell whose Value is Nothing makes ToString throw; the message is shown,
                    ' and the file keeps the lines written before that row.
                    Linea = Linea & grid.Item(Celda.Index, row.Index).Value.ToString
                    FirstColum = False
                Next Celda
                If FirstRow Then
                    Sw.WriteLine(grid.Columns(0).Name & Separador & grid.Columns(1).Name & Separador & grid.Columns(2).Name)
                End If


                Sw.WriteLine(Linea)
                Linea = ""
                FirstRow = False
            Next row
        Catch ex As System.Exception
            MsgBox(ex.Message)
        End Try

        Sw.Close()
    End Sub

    ' ponemos las filas en la tabla temporal
    Private Sub AddFilaTabla(ByVal MiTablaTemp As DataTable, ByVal Year As Integer, ByVal Month As Integer, ByVal Day As Integer, ByVal Hour As Integer, ByVal Minute As Integer, ByVal Second As Integer, _
                                ByVal Color As Integer, ByVal Pulsador As Integer)


        Dim Fechayhora As DateTime
        Dim stringtabla As String
        Dim fila As DataRow


        ' The row is added only when year, month and day are all non-zero, so a record with a zero
        ' date part is dropped. Years count from 2000: 23, 4, 7, 13, 5, 9 becomes "2023-04-07
        ' 13:05:09". CreateGraph reads that text back with CDate, and its fixed-width fields sort
        ' as text in time order. Parts out of range, such as month 13, make the DateTime
        ' constructor throw to the caller.
        fila = MiTablaTemp.NewRow()
        Fechayhora = Nothing

        ' METEMOS LAS FILAS QUE VIENEN EL ARCHIVO O EN EL DISPOSITIVI MOVIL AL GRID

        If Year <> 0 And Month <> 0 And Day <> 0 Then

            Fechayhora = New DateTime(Year + 2000, Month, Day, Hour, Minute, Second)
            stringtabla = Fechayhora.ToString("yyyy-MM-dd HH:mm:ss")

            fila.Item(0) = stringtabla

            ' Inside this method Color is the Integer parameter, which hides the Color type.
            fila.Item(1) = Color
            fila.Item(2) = Pulsador

            MiTablaTemp.Rows.Add(fila)
        End If

    End Sub




#End Region

#Region "Eventos de objetos "

    ''' <summary>
    ''' Buttons whose names end in 2 chart DataGrid, the grid of an opened file; the others chart
    ''' DataGrid2. Ln, Br and Cr pick tipo 0, 1 and 2.
    ''' </summary>
    Private Sub btGenerarGraficoLn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btGenerarGraficoLn2.Click
        CreateGraph(Grafico, DataGrid, 0)
    End Sub

    Private Sub btGenerarGraficoLn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btGenerarGraficoLn.Click
        CreateGraph(Grafico, DataGrid2, 0)
    End Sub

    ''' <summary>
    ''' With nothing selected, SelectedIndex is -1 and Items(-1) throws. That, or a failed Open,
    ''' runs DesconectarMenu_Click to put the connection controls back.
    ''' </summary>
    Private Sub ConectarMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConectarMenu.Click
        Try

            ' METEMOS EL PUERTO Y CONECTAMOS

            SerialPort1.PortName = SelPuertoMenu.Items(SelPuertoMenu.SelectedIndex).ToString
            SerialPort1.Open()

            ConectarMenu.Enabled = False
            SelPuertoMenu.Enabled = False
            DesconectarMenu.Enabled = True

            txtDataReceived.Clear()
            txtDataReceived.AppendText("Conectado" & vbNewLine)
            Conectado = True
            EstadoMenu.Text = "Conectado con :"
            EstadoMenu.BackColor = Color.Green


            ' When both flags are set, the Logeado2 block runs last, so its wider set of menus
            ' wins. With neither flag set, only the connection controls and status change.
            If Logeado = True Then

                ConexionMenu.Enabled = True
                DatosMenu.Enabled = True
                PedirDatosDassMenu.Enabled = True
                GenerarArchivoMenu.Enabled = True
                AbrirArchivoMenu.Enabled = True
                BorrarDatosDassMenu.Enabled = False
                GraficoMenu.Enabled = True
                ConfigurarMenu.Enabled = False
                FirmwareMenu.Enabled = False

            End If

            If Logeado2 = True Then

                ConexionMenu.Enabled = True
                DatosMenu.Enabled = True
                PedirDatosDassMenu.Enabled = True
                GenerarArchivoMenu.Enabled = True
                AbrirArchivoMenu.Enabled = True
                BorrarDatosDassMenu.Enabled = True
                GraficoMenu.Enabled = True
                ConfigurarMenu.Enabled = True
                FirmwareMenu.Enabled = True

            End If


        Catch ex As System.Exception
            DesconectarMenu_Click(Me, e)
        End Try


    End Sub

    ''' <summary>
    ''' The three lines before the Try always run. On a port that is not open, DiscardInBuffer
    ''' throws, and the empty Catch then skips the Close and every status change below, leaving the
    ''' status label as it was.
    ''' </summary>
    Private Sub DesconectarMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DesconectarMenu.Click

        DesconectarMenu.Enabled = False
        ConectarMenu.Enabled = True
        SelPuertoMenu.Enabled = True

        Try

            SerialPort1.DiscardInBuffer()
            SerialPort1.DiscardOutBuffer()
            SerialPort1.Close()

            ConexionMenu.Enabled = True
            DatosMenu.Enabled = True
            PedirDatosDassMenu.Enabled = False
            GenerarArchivoMenu.Enabled = False
            AbrirArchivoMenu.Enabled = True
            EstadoMenu.Text = "Desconectado"
            EstadoMenu.BackColor = Color.Red
        Catch ex As System.Exception

        End Try


    End Sub

    ''' <summary>
    ''' ShowDialog's result is not checked; a cancel normally leaves FileName empty, which skips the
    ''' load. With CheckFileExists off, the name of a missing file reaches ConstruirDatatable, which
    ''' shows the error and returns an empty table.
    ''' </summary>
    Private Sub AbrirArchivoMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AbrirArchivoMenu.Click

        Dim OPF As New OpenFileDialog()
        Dim NombreFichero As String

        OPF.Filter = "Archivos csv (*.csv)|*.csv"
        OPF.Multiselect = False
        OPF.CheckFileExists = False
        OPF.Title = "Selección de fichero"

        OPF.ShowDialog()

        If OPF.FileName <> "" Then
            NombreFichero = OPF.FileName
            MiTabla = ConstruirDatatable(NombreFichero, ";"c)
            ' Setting DataSource to Nothing first makes the grid rebuild its columns, since the
            ' same MiTabla object comes back with its columns replaced.
            DataGrid.DataSource = Nothing
            DataGrid.DataSource = MiTabla
        End If
    End Sub

    ''' <summary>
    ''' Each of these panel handlers shows one of the five panels and hides the other four.
    ''' </summary>
    Private Sub ConfigurarFechaMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigurarFechaMenu.Click
        PanelFecha.Visible = True
        PanelGrafico.Visible = False
        PanelModificarParametro.Visible = False
        PanelLogueo.Visible = False
        PanelLamparas.Visible = False
    End Sub

    Private Sub ConfigurarParametrosMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigurarParametrosMenu.Click
        PanelFecha.Visible = False
        PanelGrafico.Visible = False
        PanelModificarParametro.Visible = True
        PanelLogueo.Visible = False
        PanelLamparas.Visible = False
    End Sub

    Private Sub ConfigurarPulsadoresMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigurarPulsadoresMenu.Click
        PanelFecha.Visible = False
        PanelGrafico.Visible = False
        PanelModificarParametro.Visible = False
        PanelLogueo.Visible = False
        PanelLamparas.Visible = True
    End Sub

    Private Sub GraficoMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraficoMenu.Click
        PanelFecha.Visible = False
        PanelGrafico.Visible = True
        PanelModificarParametro.Visible = False
        PanelLogueo.Visible = False
        PanelLamparas.Visible = False
    End Sub

    ''' <summary>
    ''' This handler has no Handles clause, so it runs only when attached with AddHandler.
    ''' </summary>
    Private Sub DatosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PanelFecha.Visible = False
        PanelGrafico.Visible = False
        PanelModificarParametro.Visible = False
        PanelLogueo.Visible = True
        PanelLamparas.Visible = False
    End Sub

    Private Sub AcercaDeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AcercaDeToolStripMenuItem.Click
        My.Forms.FormAcerca.Visible = True
    End Sub

    Private Sub GenerarArchivoMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GenerarArchivoMenu.Click
        Dim SFD As New SaveFileDialog()
        Dim NombreFichero As String

        SFD.Filter = "Archivos csv (*.csv)|*.csv"
        SFD.CheckFileExists = False
        SFD.OverwritePrompt = True
        SFD.Title = "Guardar Datos en Fichero"

        SFD.ShowDialog()

        If SFD.FileName <> "" Then
            ' Opening and closing a writer creates or empties the chosen file before the export
            ' opens it again to write DataGrid2 with ";" as separator.
            Dim writer As New StreamWriter(SFD.FileName)
            writer.Close()
            NombreFichero = SFD.FileName

            ExportDatasetToCsv(NombreFichero, ";"c, DataGrid2)

        End If

    End Sub

    Private Sub actualizargrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles actualizargrid.Click

        ' Sorting by the Fecha text gives time order when the text has the yyyy-MM-dd HH:mm:ss
        ' form that AddFilaTabla writes. The table must have a column named Fecha.
        MiTablaTemp.DefaultView.Sort = "Fecha"

        DataGrid2.DataSource = Nothing
        ' Rebinding through Nothing makes the grid show the table's default view, now sorted.
        DataGrid2.DataSource = MiTablaTemp

    End Sub

    ''' <summary>
    ''' Copies each record row of miDataGrid into Tabla cell by cell, by column index, so Tabla must
    ''' already have at least as many columns as the grid, with types that accept the cell values.
    ''' On any exception, the ByRef Tabla is replaced by a new empty DataTable, so the caller's
    ''' variable no longer reaches the rows copied so far.
    ''' </summary>
    Public Shared Sub ExportarDataGridViewADataTable(ByVal miDataGrid As DataGridView, ByRef Tabla As DataTable)

        Dim miDataRow As DataRow
        Dim Columnas As Integer
        Dim c As Integer

        Try

            Columnas = miDataGrid.ColumnCount

            '//tabla toda
            For Each FilaGrid As DataGridViewRow In miDataGrid.Rows
                ' The grid's row for a new entry holds no data and is not copied.
                If FilaGrid.IsNewRow Then Continue For
                miDataRow = Tabla.NewRow()
                '//columnas una a una
                For c = 0 To Columnas - 1
                    miDataRow(c) = FilaGrid.Cells(c).Value
                Next
                Tabla.Rows.Add(miDataRow)
            Next
        Catch ex As System.Exception

            Tabla = New DataTable

        End Try

    End Sub

    ''' <summary>
    ''' The six-byte command frames here share their first three and last two bytes and differ only
    ''' in byte 3. A failed write, such as on a closed port, runs DesconectarMenu_Click.
    ''' </summary>
    Private Sub btPedirIDtren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPedirIDtren.Click
        ' A VB array bound is an upper index, so bound 5 gives the six bytes of the frame.
        Dim CommandoPedirIDtren(5) As Byte

        CommandoPedirIDtren(0) = &HAA
        CommandoPedirIDtren(1) = &H0
        CommandoPedirIDtren(2) = &H6
        CommandoPedirIDtren(3) = &H5
        CommandoPedirIDtren(4) = &H55
        CommandoPedirIDtren(5) = &H55

        Try
            SerialPort1.Write(CommandoPedirIDtren, 0, CommandoPedirIDtren.Length)
        Catch ex As Exception
            DesconectarMenu_Click(Me, e)
        End Try


    End Sub

    ''' <summary>
    ''' Sends the same frame as BorrarDatosDassMenu_Click.
    ''' </summary>
    Private Sub btBorrarEEPROM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btBorrarEEPROM.Click

        Dim CommandoBorrarRam(5) As Byte
        CommandoBorrarRam(0) = &HAA
        CommandoBorrarRam(1) = &H0
        CommandoBorrarRam(2) = &H6
        CommandoBorrarRam(3) = &H2
        CommandoBorrarRam(4) = &H55
        CommandoBorrarRam(5) = &H55

        Try
            SerialPort1.Write(CommandoBorrarRam, 0, CommandoBorrarRam.Length)
        Catch ex As Exception
            DesconectarMenu_Click(Me, e)
        End Try


    End Sub

    ''' <summary>
    ''' Builds a fourteen-byte frame that opens with &amp;HAA, &amp;H0 like the six-byte frames,
    ''' carries the eight bytes of txtIdTren in positions 4 to 11, and ends with the same &amp;H55,
    ''' &amp;H55 pair.
    ''' </summary>
    Private Sub btModificarIDtrenParametro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btModificarIDtrenParametro.Click
        Dim Commando(13) As Byte
        Commando(0) = &HAA
        Commando(1) = &H0
        Commando(2) = &HE
        Commando(3) = &H6


        ' txtIdTren must hold at least eight characters, each fitting in a byte; otherwise the
        ' error is shown and nothing is sent. Characters after the eighth are not sent.
        Try
            Commando(4) = CByte(AscW(txtIdTren.Text(0)))
            Commando(5) = CByte(AscW(txtIdTren.Text(1)))
            Commando(6) = CByte(AscW(txtIdTren.Text(2)))
            Commando(7) = CByte(AscW(txtIdTren.Text(3)))
            Commando(8) = CByte(AscW(txtIdTren.Text(4)))
            Commando(9) = CByte(AscW(txtIdTren.Text(5)))
            Commando(10) = CByte(AscW(txtIdTren.Text(6)))
            Commando(11) = CByte(AscW(txtIdTren.Text(7)))
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try


        Commando(12) = &H55
        Commando(13) = &H55


        Try
            SerialPort1.Write(Commando, 0, Commando.Length)
        Catch ex As Exception
            DesconectarMenu_Click(Me, e)
        End Try


    End Sub

    Private Sub btGenerarGraficoBr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btGenerarGraficoBr.Click


        CreateGraph(Grafico, DataGrid2, 1)


    End Sub

    Private Sub btGenerarGraficoCr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btGenerarGraficoCr.Click
        CreateGraph(Grafico, DataGrid2, 2)
    End Sub

    Private Sub btGenerarGraficoBr2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btGenerarGraficoBr2.Click


        CreateGraph(Grafico, DataGrid, 1)


    End Sub

    Private Sub btGenerarGraficoCr2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btGenerarGraficoCr2.Click
        CreateGraph(Grafico, DataGrid, 2)
    End Sub

    Private Sub ActualizarFirmwareToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActualizarFirmwareToolStripMenuItem.Click

        Dim CommandoFirmware(5) As Byte
        CommandoFirmware(0) = &HAA
        CommandoFirmware(1) = &H0
        CommandoFirmware(2) = &H6
        CommandoFirmware(3) = &HB
        CommandoFirmware(4) = &H55
        CommandoFirmware(5) = &H55

        Try
            SerialPort1.Write(CommandoFirmware, 0, CommandoFirmware.Length)
        Catch ex As Exception
            DesconectarMenu_Click(Me, e)
        End Try

        ' Runs even when the write failed, so DesconectarMenu_Click can run twice, and the port is
        ' closed before the bootloader starts. Shell starts the program without waiting for it to
        ' finish, and a missing file raises an exception that this method does not catch.
        DesconectarMenu_Click(Me, e)


        ' The bootloader is looked for in this program's folder: the working directory (CurDir)
        ' can be another one, such as the folder a file dialog last opened.
        Shell(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DassBootloader.exe"), AppWinStyle.NormalFocus)

    End Sub

    Private Sub ComprobarVersionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComprobarVersionToolStripMenuItem.Click

        Dim CommandoComprobarVersion(5) As Byte

        CommandoComprobarVersion(0) = &HAA
        CommandoComprobarVersion(1) = &H0
        CommandoComprobarVersion(2) = &H6
        CommandoComprobarVersion(3) = &HC
        CommandoComprobarVersion(4) = &H55
        CommandoComprobarVersion(5) = &H55

        Try
            SerialPort1.Write(CommandoComprobarVersion, 0, CommandoComprobarVersion.Length)
        Catch ex As Exception
            DesconectarMenu_Click(Me, e)
        End Try

    End Sub

    Private Sub PedirDatosDassMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PedirDatosDassMenu.Click

        ProgressBar1.Value = 0
        ' Emptying the temporary table first keeps a new download from appending to the previous
        ' one. The grid lets go of it first, so that it is not left on an empty table.
        DataGrid2.DataSource = Nothing
        MiTablaTemp.Clear()
        PedirDatos(e)

    End Sub

    Private Sub principal_Resize()


    End Sub

    ''' <summary>
    ''' Sends the same frame as btBorrarEEPROM_Click. This menu is enabled only by connecting after
    ''' a Logeado2 login.
    ''' </summary>
    Private Sub BorrarDatosDassMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarDatosDassMenu.Click

        Dim Commando(5) As Byte
        Commando(0) = &HAA
        Commando(1) = &H0
        Commando(2) = &H6
        Commando(3) = &H2
        Commando(4) = &H55
        Commando(5) = &H55


        Try
            SerialPort1.Write(Commando, 0, Commando.Length)
        Catch ex As Exception
            DesconectarMenu_Click(Me, e)
        End Try


    End Sub

    Private Sub btLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLogin.Click
        ' Each account sets its own flag, and connecting enables menus by those flags. Login
        ' leaves download and erase disabled until a connection is made. The passwords are
        ' settings of the program's .config file; a missing one lets nobody in.
        If txtUsuario.Text = "u1" Then
            If String.Equals(mtxtPassword.Text, ConfigurationManager.AppSettings("ClaveU1")) Then
                Logeado = True
                PanelLogueo.Visible = False
                PanelGrafico.Visible = True
                ConexionMenu.Enabled = True
                DatosMenu.Enabled = True
                PedirDatosDassMenu.Enabled = False
                GenerarArchivoMenu.Enabled = False
                AbrirArchivoMenu.Enabled = True
                BorrarDatosDassMenu.Enabled = False
            End If
        End If

        ' Both checks run, so two logins in turn can leave both flags set. A wrong password
        ' changes nothing and shows no message.
        If txtUsuario.Text = "u2" Then
            If String.Equals(mtxtPassword.Text, ConfigurationManager.AppSettings("ClaveU2")) Then
                Logeado2 = True
                PanelLogueo.Visible = False
                PanelGrafico.Visible = True
                ConexionMenu.Enabled = True
                DatosMenu.Enabled = True
                PedirDatosDassMenu.Enabled = False
                GenerarArchivoMenu.Enabled = False
                AbrirArchivoMenu.Enabled = True
                BorrarDatosDassMenu.Enabled = False
            End If
        End If


    End Sub

#End Region

    Private Sub Panel1_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub
End Class
