Imports System.IO.Ports
Imports System.Threading
Imports System.Text
Imports System.Drawing.Imaging

Partial Public Class Principal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles one device frame per event. Every header check below needs byte 2 to equal the
    ''' number of bytes read in this event, so a frame split across two events matches no branch and
    ''' its bytes are consumed.
    ''' </summary>
    Private Sub SerialPort1_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived

        Dim data_rx As String
        Dim BytesToRead As Integer
        Dim RxBuffer() As Byte

        ' The dump starts with one space and gets " " plus the decimal value per byte, so bytes
        ' &H55, 0 give "  85 0".
        data_rx = New String(" ", 1)
        BytesToRead = SerialPort1.BytesToRead
        ' A VB array bound is an upper index, so the array has BytesToRead + 1 elements and the
        ' last one stays zero; the Length checks below count that extra element.
        ReDim RxBuffer(BytesToRead)


        If BytesToRead <> 0 Then

            For MyIndex = 0 To (BytesToRead - 1)
                RxBuffer(MyIndex) = SerialPort1.ReadByte
                data_rx = data_rx & " " & RxBuffer(MyIndex)
            Next MyIndex

            data_rx = data_rx & vbNewLine

            ' Header checks read indexes 0 to 3, so shorter reads are dropped before any index is
            ' touched.
            If BytesToRead < 4 Then
                Exit Sub
            End If

            'Revisa que que la cabecera de los datos recividos el maestro antes de continuar
            If RxBuffer(0) = &H55 And RxBuffer(3) = &H81 And RxBuffer(2) = BytesToRead AndAlso RxBuffer.Length > 7 Then

                Variables.RxBuffer = RxBuffer
                ' Counts only record bytes: eight header bytes and two check bytes are left out,
                ' so a 34-byte frame adds 24.
                Variables.CntRxBuffer = Variables.CntRxBuffer + BytesToRead - 10

                ' Byte times the Integer literal &H100 widens to Integer, so this big-endian pair
                ' cannot overflow; &H01, &H2C gives 300.
                Variables.PaquetesTotales = (RxBuffer(4) * &H100) + RxBuffer(5)

                Variables.PaqueteRecivido = (RxBuffer(6) * &H100) + RxBuffer(7)

                'datos
                For myindex_payload = 0 To 40

                    ' Stops before a record whose fifth byte would fall outside the array.
                    If myindex_payload * 6 + 12 >= RxBuffer.Length Then
                        Exit For
                    End If

                    ' Year is the top 5 bits. Month is the low 3 bits shifted up one, plus the top
                    ' bit of the next byte; day is that byte's low 7 bits. &HC9, &H8F gives year
                    ' 25, month 3, day 15.
                    Dim Ano As Byte = RxBuffer(myindex_payload * 6 + 8) >> 3
                    Dim MesAno As Byte = ((RxBuffer(myindex_payload * 6 + 8) And &H7) * 2) + (RxBuffer(myindex_payload * 6 + 9) >> 7)
                    Dim DiaMes As Byte = RxBuffer(myindex_payload * 6 + 9) And &H7F

                    ' Hour is the top 5 bits. Minute is the low 3 bits shifted up three, plus the
                    ' top 3 bits of the next byte. &H62, &HA0 gives 12:21. Second is the low 5 bits
                    ' shifted up one, plus the top bit of the next byte.
                    Dim HoraDia As Byte = RxBuffer(myindex_payload * 6 + 10) >> 3
                    Dim Minuto As Byte = ((RxBuffer(myindex_payload * 6 + 10) And &H7) << 3) + (RxBuffer(myindex_payload * 6 + 11) >> 5)
                    Dim SegundoHora As Byte = ((RxBuffer(myindex_payload * 6 + 11) And &H1F) << 1) + (RxBuffer(myindex_payload * 6 + 12) >> 7)

                    ' Variables que guardan el color y el pulsador
                    Dim ColorPulsador As Byte = (RxBuffer(myindex_payload * 6 + 12) And &H70) >> 4
                    ' Both fields are 3-bit values taken from the record's fifth byte: bits 6-4
                    ' and bits 3-1.
                    Dim Pulsador As Byte = (RxBuffer(myindex_payload * 6 + 12) And &HE) >> 1

                    ' The table can be bound to DataGrid2, so rows are added on the form's thread.
                    Me.Invoke(New Action(Sub() AddFilaTabla(Variables.MiTablaTemp, Ano, MesAno, DiaMes, HoraDia, Minuto, SegundoHora, ColorPulsador, Pulsador)))


                Next myindex_payload
                ' The next request follows the index the device reported, not the index that was
                ' asked for.
                Variables.PaqueteActual = Variables.PaqueteRecivido + 1

                ' The progress maximum is set only from the reply to packet 0.
                If Variables.PaqueteRecivido = 0 Then
                    SetProgressBar(Variables.PaquetesTotales)
                End If


                ' Requests continue until the received index reaches the total, so a total of 3
                ' fetches indexes 0 through 3.
                If Variables.PaqueteRecivido < Variables.PaquetesTotales Then
                    ' This sends the next request from the serial event thread, not the UI thread.
                    PedirDatos(e)
                Else
                    ' Reset so the next download starts again at packet 0.
                    Variables.PaqueteActual = 0
                    data_rx = "_______________COMPLETO_________________"


                End If
                ' Runs once per data packet, and each call advances the progress bar by one step.
                SetText(data_rx, Variables.CntRxBuffer)

            ElseIf RxBuffer(0) = &H55 And RxBuffer(3) = &H83 And RxBuffer(2) = BytesToRead AndAlso RxBuffer.Length > 9 Then

                ' Bytes 4 to 9 are year, month, day, hour, minute and second. The year is the
                ' two-digit offset that the set-date command sends.
                SetFecha(RxBuffer(4).ToString, RxBuffer(5).ToString, RxBuffer(6).ToString, RxBuffer(7).ToString, RxBuffer(8).ToString, RxBuffer(9).ToString)


            ElseIf RxBuffer(0) = &H55 And RxBuffer(3) = &H84 And RxBuffer(2) = BytesToRead AndAlso RxBuffer.Length > 9 Then

                Variables.intYear = RxBuffer(4)
                Variables.intMonth = RxBuffer(5)
                Variables.intDay = RxBuffer(6)
                Variables.intHour = RxBuffer(7)
                Variables.intMinute = RxBuffer(8)
                Variables.intSecond = RxBuffer(9)

                SetFecha(Variables.intYear.ToString, Variables.intMonth.ToString, Variables.intDay.ToString, Variables.intHour.ToString, Variables.intMinute.ToString, Variables.intSecond.ToString)

            ElseIf RxBuffer(0) = &H55 And RxBuffer(3) = &H87 And RxBuffer(2) = BytesToRead AndAlso RxBuffer.Length > 6 Then

                Variables.intIdParametro = RxBuffer(4)
                ' Big-endian 16-bit value, 0 to 65535.
                Variables.intValorParametro = (RxBuffer(5) * &H100) + RxBuffer(6)

                SetParametro(Variables.intIdParametro.ToString, Variables.intValorParametro.ToString)

            ElseIf RxBuffer(0) = &H55 And RxBuffer(3) = &H88 And RxBuffer(2) = BytesToRead AndAlso RxBuffer.Length > 6 Then

                Variables.intIdParametro = RxBuffer(4)
                Variables.intValorParametro = (RxBuffer(5) * &H100) + RxBuffer(6)

                SetParametro(Variables.intIdParametro.ToString, Variables.intValorParametro.ToString)

            ElseIf RxBuffer(0) = &H55 And RxBuffer(3) = &H89 And RxBuffer(2) = BytesToRead AndAlso RxBuffer.Length > 15 Then

                ' Three bytes per lamp (colour 1, colour 2, config) for lamps 1 to 4, in the same
                ' order the set command writes them.
                SetConfigLamp(RxBuffer(4), RxBuffer(5), RxBuffer(6), RxBuffer(7), RxBuffer(8), RxBuffer(9), RxBuffer(10), RxBuffer(11), RxBuffer(12), RxBuffer(13), RxBuffer(14), RxBuffer(15))

            ElseIf RxBuffer(0) = &H55 And RxBuffer(3) = &H8A And RxBuffer(2) = BytesToRead AndAlso RxBuffer.Length > 15 Then

                SetConfigLamp(RxBuffer(4), RxBuffer(5), RxBuffer(6), RxBuffer(7), RxBuffer(8), RxBuffer(9), RxBuffer(10), RxBuffer(11), RxBuffer(12), RxBuffer(13), RxBuffer(14), RxBuffer(15))

            ElseIf RxBuffer(0) = &H55 And RxBuffer(3) = &H82 And RxBuffer(2) = BytesToRead Then

            ElseIf RxBuffer(0) = &H55 And RxBuffer(3) = &H85 And RxBuffer(2) = BytesToRead AndAlso RxBuffer.Length > 11 Then
                Dim IdTren As String

                ' Eight bytes, each taken as one character by its code point.
                IdTren = ChrW(RxBuffer(4))
                IdTren += ChrW(RxBuffer(5))
                IdTren += ChrW(RxBuffer(6))
                IdTren += ChrW(RxBuffer(7))
                IdTren += ChrW(RxBuffer(8))
                IdTren += ChrW(RxBuffer(9))
                IdTren += ChrW(RxBuffer(10))
                IdTren += ChrW(RxBuffer(11))

                SetIDTren(IdTren)


            ElseIf RxBuffer(0) = &H55 And RxBuffer(3) = &H86 And RxBuffer(2) = BytesToRead AndAlso RxBuffer.Length > 11 Then
                Dim IdTren As String

                IdTren = ChrW(RxBuffer(4))
                IdTren += ChrW(RxBuffer(5))
                IdTren += ChrW(RxBuffer(6))
                IdTren += ChrW(RxBuffer(7))
                IdTren += ChrW(RxBuffer(8))
                IdTren += ChrW(RxBuffer(9))
                IdTren += ChrW(RxBuffer(10))
                IdTren += ChrW(RxBuffer(11))
                SetIDTren(IdTren)

            ElseIf RxBuffer(0) = &H55 And RxBuffer(3) = &H8C And RxBuffer(2) = BytesToRead AndAlso RxBuffer.Length > 7 Then
                Dim vsoft As String

                ' Four bytes, each taken as one character.
                vsoft = ChrW(RxBuffer(4))
                vsoft += ChrW(RxBuffer(5))
                vsoft += ChrW(RxBuffer(6))
                vsoft += ChrW(RxBuffer(7))
                SetVSoft(vsoft)

            Else
                data_rx = "TRAMA NO RECONOCIZA POR PC!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!"
            End If


        End If

    End Sub


    Private Sub SetText(ByVal [text] As String, ByVal [text2] As String)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        ' The form is asked, not a box of the Parametros screen: under Mono a box whose window was
        ' never made answers False even on another thread.
        If Me.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetText)
            ' Invoke is synchronous, so the serial thread waits here until the UI update is done.
            Me.Invoke(d, New Object() {[text], [text2]})
        Else

            Me.ProgressBar1.PerformStep()
            Me.txtDataReceived.AppendText([text])

            Me.txtCntDatos.Text = [text2]

            ' The columns are created without a type and so hold strings, which makes this sort
            ' compare text.
            Variables.MiTablaTemp.DefaultView.Sort = "Fecha"

            ' Clearing first makes the grid rebind even though the same table object is assigned
            ' again.
            DataGrid2.DataSource = Nothing
            DataGrid2.DataSource = Variables.MiTablaTemp

        End If


    End Sub


    Private Sub SetVSoft(ByVal [text] As String)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        ' The form is asked, as in SetText: FormVSoft on this thread would be a new instance of
        ' its own, and the dialog would open on the serial thread.
        If Me.InvokeRequired Then
            Dim d As New SetVSoftCallback(AddressOf SetVSoft)
            Me.Invoke(d, New Object() {[text]})
        Else


            ' Stored before the dialog opens.
            Variables.vsoft = [text]

            ' Modal. Because this runs inside Invoke, the serial thread that called it stays
            ' blocked until the dialog is closed.
            FormVSoft.ShowDialog()


        End If
    End Sub


    Private Sub SetFecha(ByVal [yeard] As String, ByVal [month] As String, ByVal [day] As String, ByVal [hour] As String, ByVal [minute] As String, ByVal [second] As String)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        ' The form is asked, as in SetText.
        If Me.InvokeRequired Then
            Dim d As New SetFechaCallback(AddressOf SetFecha)
            Me.Invoke(d, New Object() {[yeard], [month], [day], [hour], [minute], [second]})
        Else

            Me.DatePicker1.Value = DateSerial(2000 + CInt([yeard]), CInt([month]), CInt([day]))

            Me.TxtYeard.Text = yeard
            Me.TxtMonth.Text = month
            Me.TxtDay.Text = day
            Me.TxtHour.Text = [hour]
            Me.TxtMinute.Text = [minute]
            Me.TxtSecond.Text = [second]

        End If

    End Sub


    Private Sub SetConfigLamp(ByVal Color1Lamp1 As Integer, ByVal Color2Lamp1 As Integer, ByVal configLamp1 As Integer, ByVal Color1Lamp2 As Integer, ByVal Color2Lamp2 As Integer, ByVal configLamp2 As Integer, ByVal Color1Lamp3 As Integer, ByVal Color2Lamp3 As Integer, ByVal configLamp3 As Integer, ByVal Color1Lamp4 As Integer, ByVal Color2Lamp4 As Integer, ByVal configLamp4 As Integer)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        ' The form is asked, as in SetText.
        If Me.InvokeRequired Then
            Dim d As New SetConfigLampCallback(AddressOf SetConfigLamp)
            Me.Invoke(d, New Object() {Color1Lamp1, Color2Lamp1, configLamp1, Color1Lamp2, Color2Lamp2, configLamp2, Color1Lamp3, Color2Lamp3, configLamp3, Color1Lamp4, Color2Lamp4, configLamp4})
        Else

            ' Each byte must be a valid index for its combo box, or setting SelectedIndex throws.
            Me.ComboBoxColor1Lamp1.SelectedIndex = Color1Lamp1
            Me.ComboBoxColor2Lamp1.SelectedIndex = Color2Lamp1
            Me.ComboBoxConfigLamp1.SelectedIndex = configLamp1

            Me.ComboBoxColor1Lamp2.SelectedIndex = Color1Lamp2
            Me.ComboBoxColor2Lamp2.SelectedIndex = Color2Lamp2
            Me.ComboBoxConfigLamp2.SelectedIndex = configLamp2

            Me.ComboBoxColor1Lamp3.SelectedIndex = Color1Lamp3
            Me.ComboBoxColor2Lamp3.SelectedIndex = Color2Lamp3
            Me.ComboBoxConfigLamp3.SelectedIndex = configLamp3

            Me.ComboBoxColor1Lamp4.SelectedIndex = Color1Lamp4
            Me.ComboBoxColor2Lamp4.SelectedIndex = Color2Lamp4
            Me.ComboBoxConfigLamp4.SelectedIndex = configLamp4

        End If
    End Sub


    Private Sub SetParametro(ByVal IdParametro As String, ByVal ValorParametro As String)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        ' The form is asked, as in SetText.
        If Me.InvokeRequired Then
            Dim d As New SetParametroCallback(AddressOf SetParametro)
            Me.Invoke(d, New Object() {IdParametro, ValorParametro})
        Else

            Me.txtIdParametro.Text = IdParametro
            Me.txtValorParametro.Text = ValorParametro

        End If
    End Sub



    Private Sub SetIDTren(ByVal [ID] As String)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.

        ' The form is asked, as in SetText.
        If Me.InvokeRequired Then


            Dim d As New SetIDTrenCallback(AddressOf SetIDTren)
            Me.Invoke(d, New Object() {[ID]})


        Else


            Me.txtIdTren.Text = ID


        End If


    End Sub


    Private Sub SetProgressBar(ByVal [max] As Integer)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.ProgressBar1.InvokeRequired Then
            Dim d As New SetProgressBarCallback(AddressOf SetProgressBar)
            Me.Invoke(d, New Object() {[max]})
        Else
            ' One step per packet, so the bar fills as packet indexes arrive.
            Me.ProgressBar1.Maximum = [max]
            Me.ProgressBar1.Step = 1
        End If

    End Sub

    Private Sub btnSendData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendData.Click
        Try
            SerialPort1.Write(txtData.Text)
        Catch ex As Exception
            ' Any write failure is handled as a disconnect.
            DesconectarMenu_Click(Me, e)
        End Try
    End Sub

    Private Sub btnPedirDatos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPedirDatos.Click

        ' The table and progress bar are reset before the first request so rows from an earlier
        ' download are not mixed in.
        ProgressBar1.Value = 0

        DataGrid2.DataSource = Nothing
        Variables.MiTablaTemp.Clear()

        ' Starts from PaqueteActual, which is set back to 0 when a download completes.
        PedirDatos(e)

    End Sub

    Private Sub PedirDatos(ByVal e As System.EventArgs)

        Dim Trama(7) As Byte

        Trama(0) = &HAA     'START BYTE

        Trama(1) = 0        'SOURCE

        Trama(2) = 8        'LENGTH

        Trama(3) = 1        'COMMAND

        ' Packet index big-endian in bytes 4 and 5, so 300 gives &H01, &H2C.
        Trama(4) = (Variables.PaqueteActual And &HFF00) >> 8
        Trama(5) = (Variables.PaqueteActual And &HFF)

        ' Every frame built in this file sends &H55 for both check bytes.
        Trama(6) = &H55     'CHECKSUM MSB
        Trama(7) = &H55     'CHECKSUM LSB 

        Try
            SerialPort1.Write(Trama, 0, Trama.Length)
        Catch ex As Exception
            DesconectarMenu_Click(Me, e)
        End Try
    End Sub

    Private Sub btclearcnt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btclearcnt.Click

        ' Resets the record-byte count shown in txtCntDatos.
        Variables.CntRxBuffer = 0

    End Sub

    Private Sub BtPedirFecha_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtPedirFecha.Click

        Dim Trama(5) As Byte

        Trama(0) = &HAA     'START BYTE

        Trama(1) = 0        'SOURCE

        Trama(2) = 6        'LENGTH

        Trama(3) = 3        'COMMAND

        Trama(4) = &H55     'CHECKSUM MSB
        Trama(5) = &H55     'CHECKSUM LSB 

        Try
            SerialPort1.Write(Trama, 0, Trama.Length)
        Catch ex As Exception
            DesconectarMenu_Click(Me, e)
        End Try

    End Sub

    Private Sub BtModificarFecha_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtModificarFecha.Click

        Dim Trama(11) As Byte

        ' The year goes as an offset from 2000 in one byte, so 2024 is sent as 24.
        Variables.intYear = DatePicker1.Value.Year - 2000
        Variables.intMonth = DatePicker1.Value.Month
        Variables.intDay = DatePicker1.Value.Day
        ' Each time combo box needs a selection: index -1 makes Items throw before anything is
        ' sent.
        Variables.intHour = ComboBoxHour.Items(ComboBoxHour.SelectedIndex)
        Variables.intMinute = ComboBoxMinute.Items(ComboBoxMinute.SelectedIndex)
        Variables.intSecond = ComboBoxSecond.Items(ComboBoxSecond.SelectedIndex)


        Trama(0) = &HAA     'START BYTE

        Trama(1) = 0        'SOURCE

        Trama(2) = 12       'LENGTH

        Trama(3) = 4        'COMMAND

        Trama(4) = Variables.intYear      'ANO
        Trama(5) = Variables.intMonth      'MES
        Trama(6) = Variables.intDay      'DIA
        Trama(7) = Variables.intHour      'HORA
        Trama(8) = Variables.intMinute      'MINUTO
        Trama(9) = Variables.intSecond       'SEGUNDO

        Trama(10) = &H55     'CHECKSUM MSB
        Trama(11) = &H55     'CHECKSUM LSB 


        Try
            SerialPort1.Write(Trama, 0, Trama.Length)
        Catch ex As Exception
            DesconectarMenu_Click(Me, e)
        End Try

    End Sub

    Private Sub Principal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' All panels share one position and size, so only their Visible flags decide what shows.
        Me.ClientSize = New System.Drawing.Size(1280, 640)

        Me.PanelGrafico.Location = New System.Drawing.Point(0, 25)
        Me.PanelGrafico.Size = New System.Drawing.Size(1280, 640)
        Me.PanelGrafico.Visible = True

        Me.PanelModificarParametro.Location = New System.Drawing.Point(0, 25)
        Me.PanelModificarParametro.Size = New System.Drawing.Size(1280, 640)
        Me.PanelModificarParametro.Visible = False

        Me.PanelFecha.Location = New System.Drawing.Point(0, 25)
        Me.PanelFecha.Size = New System.Drawing.Size(1280, 640)
        Me.PanelFecha.Visible = False

        Me.PanelLamparas.Location = New System.Drawing.Point(0, 25)
        Me.PanelLamparas.Size = New System.Drawing.Size(1280, 640)
        Me.PanelLamparas.Visible = False

        Me.PanelLogueo.Location = New System.Drawing.Point(0, 25)
        Me.PanelLogueo.Size = New System.Drawing.Size(1280, 640)
        Me.PanelLogueo.Visible = True

        ' ZedGraphControl makes its window before the designer puts it in PanelGrafico; Mono leaves
        ' that window outside the form, so it is put back once the panel has its own.
        Me.PanelGrafico.Controls.Remove(Me.Grafico)
        Me.PanelGrafico.Controls.Add(Me.Grafico)

        ' These columns must exist before the first data packet adds rows.
        Variables.MiTablaTemp.Columns.Add(New DataColumn("Fecha"))
        Variables.MiTablaTemp.Columns.Add(New DataColumn("Color"))
        Variables.MiTablaTemp.Columns.Add(New DataColumn("Pulsador"))


    End Sub

    Private Sub btPedirParametro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPedirParametro.Click

        ' Non-numeric text throws here. CByte below also throws for values outside 0 to 255.
        Variables.intIdParametro = txtIdParametro.Text

        Dim Trama(6) As Byte

        Trama(0) = &HAA     'START BYTE

        Trama(1) = 0        'SOURCE

        Trama(2) = 7        'LENGTH

        Trama(3) = 7        'COMMAND

        Trama(4) = CByte(Variables.intIdParametro) 'ID PARAMETRO SOLICITADO TAMANO 1 BYTE

        Trama(5) = &H55     'CHECKSUM MSB
        Trama(6) = &H55     'CHECKSUM LSB 

        Try
            SerialPort1.Write(Trama, 0, Trama.Length)
        Catch ex As Exception
            DesconectarMenu_Click(Me, e)
        End Try

    End Sub

    Private Sub btModificarParametro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btModificarParametro.Click
        ' Both boxes must hold numbers: the ID must fit in a byte and the value must be in 0 to
        ' 65535, or the conversion throws before sending.
        Dim IntIdParametro As Integer = txtIdParametro.Text
        Dim UShortValorParametro As UInt16 = txtValorParametro.Text

        Dim Trama(8) As Byte

        Trama(0) = &HAA     'START BYTE

        Trama(1) = 0        'SOURCE

        Trama(2) = 9        'LENGTH

        Trama(3) = 8        'COMMAND

        Trama(4) = IntIdParametro   'ID PARAMETRO SOLICITADO TAMANO 1 BYTE

        ' Big-endian split, so 1000 gives &H03, &HE8.
        Trama(5) = (UShortValorParametro And &HFF00) >> 8     'MSB
        Trama(6) = (UShortValorParametro And &HFF)           'LSB 

        Trama(7) = &H55     'CHECKSUM MSB
        Trama(8) = &H55     'CHECKSUM LSB 

        Try
            SerialPort1.Write(Trama, 0, Trama.Length)
        Catch ex As Exception
            DesconectarMenu_Click(Me, e)
        End Try

    End Sub

    Private Sub BtLeerConfLamp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtLeerConfLamp.Click

        Dim Trama(5) As Byte

        Trama(0) = &HAA     'START BYTE

        Trama(1) = 0        'SOURCE

        Trama(2) = 6        'LENGTH

        Trama(3) = 9        'COMMAND

        Trama(4) = &H55     'CHECKSUM MSB
        Trama(5) = &H55     'CHECKSUM LSB 

        Try
            SerialPort1.Write(Trama, 0, Trama.Length)
        Catch ex As Exception
            DesconectarMenu_Click(Me, e)
        End Try
    End Sub

    Private Sub BtModificarConfLamp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtModificarConfLamp.Click
        Dim Trama(17) As Byte

        Trama(0) = &HAA     'START BYTE

        Trama(1) = 0        'SOURCE

        Trama(2) = 18        'LENGTH

        Trama(3) = 10        'COMMAND

        ' A combo box with no selection gives -1, and converting that to Byte throws, so every
        ' lamp box needs a selection.
        Trama(4) = ComboBoxColor1Lamp1.SelectedIndex     'Color1Lamp1
        Trama(5) = ComboBoxColor2Lamp1.SelectedIndex     'Color2Lamp1
        Trama(6) = ComboBoxConfigLamp1.SelectedIndex     'configLamp1

        Trama(7) = ComboBoxColor1Lamp2.SelectedIndex     'Color1Lamp2
        Trama(8) = ComboBoxColor2Lamp2.SelectedIndex     'Color2Lamp2
        Trama(9) = ComboBoxConfigLamp2.SelectedIndex     'configLamp2

        Trama(10) = ComboBoxColor1Lamp3.SelectedIndex   'Color1Lamp3
        Trama(11) = ComboBoxColor2Lamp3.SelectedIndex       'Color2Lamp3
        Trama(12) = ComboBoxConfigLamp3.SelectedIndex       'configLamp3

        Trama(13) = ComboBoxColor1Lamp4.SelectedIndex       'Color1Lamp4
        Trama(14) = ComboBoxColor2Lamp4.SelectedIndex       'Color2Lamp4
        Trama(15) = ComboBoxConfigLamp4.SelectedIndex       'configLamp4

        Trama(16) = &H55     'CHECKSUM MSB
        Trama(17) = &H55     'CHECKSUM LSB 

        Try
            SerialPort1.Write(Trama, 0, Trama.Length)
        Catch ex As Exception
            DesconectarMenu_Click(Me, e)
        End Try
    End Sub

End Class
