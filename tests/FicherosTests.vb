''' <summary>
''' Checks saving and opening CSV files and drawing charts from the tables, on the same running
''' program and device as the other test classes. File dialogs and message boxes are modal, so tests
''' open them with PulsarSinEsperar and answer them with ElegirFichero or Aceptar. The shared temp
''' file is deleted or rewritten by each test before use.
''' </summary>
<Collection("Programa")>
Public Class FicherosTests
    Private ReadOnly x As Programa
    ''' <summary>
    ''' One path in the system temp folder. Each test that uses it writes or deletes it first, so no
    ''' test depends on another's content.
    ''' </summary>
    Private ReadOnly fichero As String = Path.Combine(Path.GetTempPath(), "fichero.csv")

    Public Sub New(ByVal programa As Programa)
        x = programa
    End Sub

    Private Sub Abrir(ByVal ruta As String)
        ' Does not wait, because the click opens a modal file dialog; ElegirFichero then types the
        ' path into that dialog and returns once it has closed.
        x.PulsarSinEsperar(x.P.AbrirArchivoMenu)
        x.ElegirFichero(ruta)
    End Sub

    ' The share of the screen where Grafico stands in PanelGrafico that shows the bare panel's colour.
    Private Function PanelDesnudo() As Double
        Return x.Ui(Function()
                        ' Refresh first, so the chart is painted before the screen is copied.
                        x.P.Refresh()
                        ' Grafico's bounds are relative to PanelGrafico, so they are mapped to the
                        ' screen through the panel.
                        Dim zona As Rectangle = x.P.PanelGrafico.RectangleToScreen(x.P.Grafico.Bounds)
                        Using captura As New Bitmap(zona.Width, zona.Height)
                            Using g As Graphics = Graphics.FromImage(captura)
                                g.CopyFromScreen(zona.Location, Point.Empty, zona.Size)
                            End Using
                            ' Samples every fifth pixel each way: a 400 by 300 chart gives 80 by
                            ' 60, which is 4800 points.
                            Dim puntos = From px In Enumerable.Range(0, zona.Width \ 5) From py In Enumerable.Range(0, zona.Height \ 5)
                                         Select captura.GetPixel(px * 5, py * 5).ToArgb()
                            ' Where the chart is not drawn over the panel, the panel's colour
                            ' shows and this share moves toward 1.
                            Return puntos.Count(Function(c) c = x.P.PanelGrafico.BackColor.ToArgb()) / puntos.Count()
                        End Using
                    End Function)
    End Function

    <Fact>
    Public Sub GenerarCsvGuardaLaTablaDelEquipo()
        ' Deleted first, so the assert reads only what this save wrote.
        File.Delete(fichero)
        x.Conectar()
        x.Descargar(x.P.PedirDatosDassMenu)
        x.PulsarSinEsperar(x.P.GenerarArchivoMenu)
        x.ElegirFichero(fichero)
        ' The grid's row for a new entry is not exported: the save ends with no message box.
        Assert.Empty(x.Ui(Function() Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso f.Modal).Select(Function(f) f.Text).ToArray()))
        ' The file must hold the header and then the log's lines, in the order a string sort of
        ' pulsaciones.txt gives.
        Assert.Equal({"Fecha;Color;Pulsador"}.Concat(x.Pulsaciones.OrderBy(Function(l) l)), File.ReadAllLines(fichero))
    End Sub

    <Fact>
    Public Sub AbrirCsvLlenaLaTablaDelFicheroOMuestraSuError()
        File.WriteAllLines(fichero, {"Fecha;Color;Pulsador", "2025-03-15 08:00:00;1;2", "2025-03-16 09:30:00;3;1"})
        ' Logs in as u1, which enables AbrirArchivoMenu without the menus that only u2 gets.
        x.Conectar("u1", "1234")
        Abrir(fichero)
        ' The grid is bound to Variables.MiTabla once the load ends; waiting on that avoids
        ' reading a half-filled table.
        x.Esperar(Function() x.P.DataGrid.DataSource Is Variables.MiTabla)
        Assert.Equal({"Fecha", "Color", "Pulsador"}, x.Ui(Function() Variables.MiTabla.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName).ToArray()))
        ' Joining each row's values with ";" must give back the two data lines exactly.
        Assert.Equal({"2025-03-15 08:00:00;1;2", "2025-03-16 09:30:00;3;1"}, x.Ui(Function() Variables.MiTabla.Rows.Cast(Of DataRow)().Select(Function(r) String.Join(";", r.ItemArray)).ToArray()))

        Dim falta As String = Path.Combine(Path.GetTempPath(), "no-esta.csv")
        File.Delete(falta)
        Abrir(falta)
        ' Aceptar gathers the message box's string fields, so the message must name the missing
        ' path.
        Assert.Contains(falta, x.Aceptar())
        ' A failed open leaves the shared table empty and the main form shown.
        x.Esperar(Function() Variables.MiTabla.Rows.Count = 0 AndAlso x.P.Visible)
    End Sub

    <Fact>
    Public Sub GraficosDeCadaTabla()
        ' Four data rows over three dates; the point counts and pie labels asserted below come
        ' from these rows.
        File.WriteAllLines(fichero, {"Fecha;Color;Pulsador", "2025-03-15 08:00:00;1;2", "2025-03-15 09:00:00;1;1", "2025-03-16 10:00:00;3;1", "2025-03-17 11:00:00;0;4"})
        x.Conectar()
        x.Pulsar(x.P.GraficoMenu) ' login shows PanelGrafico, but leaves a screen another test showed above it
        x.Descargar(x.P.PedirDatosDassMenu)
        Abrir(fichero)
        x.Esperar(Function() x.P.DataGrid.DataSource Is Variables.MiTabla)
        Dim curvas As Func(Of ZedGraph.CurveList) = Function() x.Ui(Function() x.P.Grafico.GraphPane.CurveList)

        ' Each pair is a button and the number of points its single curve must have: one per line
        ' of pulsaciones.txt for the downloaded table, and 4, one per row, for the opened file.
        For Each caso In {(x.P.btGenerarGraficoLn, x.Pulsaciones.Length), (x.P.btGenerarGraficoLn2, 4)}
            x.Pulsar(caso.Item1)
            Assert.IsType(Of ZedGraph.LineItem)(Assert.Single(curvas()))
            Assert.Equal(caso.Item2, curvas()(0).Points.Count)
        Next
        ' Under Mono the chart's window stayed outside the form unless Principal_Load moved it back in.
        Assert.InRange(PanelDesnudo(), 0.0, 0.5)
        For Each caso In {(x.P.btGenerarGraficoBr, x.Pulsaciones.Length), (x.P.btGenerarGraficoBr2, 4)}
            x.Pulsar(caso.Item1)
            Assert.IsType(Of ZedGraph.BarItem)(Assert.Single(curvas()))
            Assert.Equal(caso.Item2, curvas()(0).Points.Count)
        Next
        x.Pulsar(x.P.btGenerarGraficoCr)
        ' Five slices, each labelled with its count out of all the presses; for the downloaded log
        ' every label reads 9/45.
        Assert.Equal({"Pulsador Verde 9/45", "Pulsador Amarillo 9/45", "Pulsador Rojo 9/45", "Pulsador Blanco 9/45", "Pulsador Apagado 9/45"},
                     curvas().Select(Function(c) c.Label.Text))
        x.Pulsar(x.P.btGenerarGraficoCr2)
        ' The file's counts add up to its 4 rows: 2+0+1+0+1.
        Assert.Equal({"Pulsador Verde 2/4", "Pulsador Amarillo 0/4", "Pulsador Rojo 1/4", "Pulsador Blanco 0/4", "Pulsador Apagado 1/4"},
                     curvas().Select(Function(c) c.Label.Text))
        Assert.All(curvas(), Sub(c) Assert.IsType(Of ZedGraph.PieItem)(c))

        ' A table with no records draws nothing, and the program goes on.
        File.WriteAllLines(fichero, {"Fecha;Color;Pulsador"})
        Abrir(fichero)
        x.Esperar(Function() Variables.MiTabla.Rows.Count = 0)
        x.Pulsar(x.P.btGenerarGraficoLn2)
        ' The old curves are dropped rather than left from the previous chart.
        Assert.Empty(curvas())
    End Sub

    <Fact>
    Public Sub ExportarDataGridViewADataTableCopiaLasFilasODaUnaTablaNueva()
        ' Runs on the form's thread, since the grid is a control.
        x.Ui(Sub()
                 Dim grid As New DataGridView() ' with its row for a new entry
                 grid.Columns.Add("Fecha", "Fecha")
                 grid.Columns.Add("Color", "Color")
                 grid.Rows.Add("2025-03-15 08:00:00", "1")
                 grid.Rows.Add("2025-03-16 09:30:00", "3")
                 Dim tabla As New DataTable()
                 tabla.Columns.Add("A")
                 tabla.Columns.Add("B")
                 ' Two columns into two: the two filled rows are copied, and the grid's row for a
                 ' new entry is not.
                 Principal.ExportarDataGridViewADataTable(grid, tabla)
                 Assert.Equal({"2025-03-15 08:00:00;1", "2025-03-16 09:30:00;3"}, tabla.Rows.Cast(Of DataRow)().Select(Function(r) String.Join(";", r.ItemArray)))

                 ' A table with fewer columns than the grid. The argument is replaced, so it is
                 ' passed ByRef, and the new table is empty.
                 Dim corta As New DataTable()
                 corta.Columns.Add("A")
                 Dim dada As DataTable = corta
                 Principal.ExportarDataGridViewADataTable(grid, corta)
                 Assert.NotSame(dada, corta)
                 Assert.Equal(0, corta.Columns.Count + corta.Rows.Count)
             End Sub)
    End Sub

End Class
