''' <summary>
''' Drives the running program against the device process that Programa.Conectar restarts. Each test
''' clicks menus and buttons on the form's thread, then waits for the device's reply to refill a
''' field. Where a test waits on a field it cleared, it clears it inside the same call as the click.
''' Written values are checked twice: in the frame the device printed, through Recibio, and in what
''' a later read puts back on screen. All tests but the port-list one call Conectar first, so none
''' relies on the device state an earlier test left.
''' </summary>
<Collection("Programa")>
Public Class DispositivoTests
    ''' <summary>
    ''' The fixture shared by the whole Programa collection, handed in by xUnit through the
    ''' constructor; P is the program's main form.
    ''' </summary>
    Private ReadOnly x As Programa

    Public Sub New(ByVal programa As Programa)
        x = programa
    End Sub

    Private Function FechaLeida() As DateTime
        ' Builds the date from the six boxes in one call on the form's thread. The year box holds
        ' the year past 2000, so "24" gives 2024. An empty or non-numeric box throws, which is why
        ' callers first wait for TxtSecond to fill.
        Return x.Ui(Function() New DateTime(2000 + CInt(x.P.TxtYeard.Text), CInt(x.P.TxtMonth.Text), CInt(x.P.TxtDay.Text),
                                             CInt(x.P.TxtHour.Text), CInt(x.P.TxtMinute.Text), CInt(x.P.TxtSecond.Text)))
    End Function

    <Fact>
    Public Sub ConectarYDesconectarCambianElEstado()
        x.Conectar()
        Assert.Contains(Programa.Puerto, x.Ui(Function() x.P.SelPuertoMenu.Items.Cast(Of String)().ToList()))
        Assert.Equal("Conectado con :", x.Ui(Function() x.P.EstadoMenu.Text))
        Assert.Equal(Color.Green, x.Ui(Function() x.P.EstadoMenu.BackColor))

        ' Conectar clicks DesconectarMenu before every reconnect, so this path must close the port
        ' and turn the status red.
        x.Pulsar(x.P.DesconectarMenu)
        Assert.False(x.Ui(Function() x.P.SerialPort1.IsOpen))
        Assert.Equal("Desconectado", x.Ui(Function() x.P.EstadoMenu.Text))
        Assert.Equal(Color.Red, x.Ui(Function() x.P.EstadoMenu.BackColor))
    End Sub

    ' Ports that come and go while Timer1 lists them: the list follows them, and the program
    ' goes on answering.
    <Fact>
    Public Sub LaListaDePuertosSigueALosQueVanYVienen()
        ' A port path other than Puerto, so the fixture's device is left alone. The Finally
        ' removes it even when a wait times out.
        Const otro As String = "/dev/ttyUSB7"
        Try
            ' For two seconds the path is created and deleted as fast as possible, so Timer1 keeps
            ' finding a list that changed between its reads. The waits below go through the form's
            ' thread, so they fail if that churn stopped the program answering.
            Dim limite As DateTime = DateTime.Now.AddSeconds(2)
            While DateTime.Now < limite
                File.WriteAllText(otro, "")
                File.Delete(otro)
            End While
            ' Left in place this time, the path must show up in SelPuertoMenu within Esperar's 20
            ' seconds.
            File.WriteAllText(otro, "")
            x.Esperar(Function() x.P.SelPuertoMenu.Items.Contains(otro), "for the new port")
            File.Delete(otro)
            x.Esperar(Function() Not x.P.SelPuertoMenu.Items.Contains(otro), "for the port to go")
        Finally
            ' File.Delete does not throw on a missing path, so this also runs cleanly after the
            ' delete above.
            File.Delete(otro)
        End Try
    End Sub

    <Fact>
    Public Sub PedirFechaMuestraElRelojDelEquipo()
        x.Conectar()
        x.Pulsar(x.P.ConfigurarFechaMenu)
        x.Pulsar(x.P.BtPedirFecha)
        x.Esperar(Function() x.P.TxtSecond.Text <> "")
        ' The unit's clock must be within three seconds of this machine's, either way: a reading
        ' of 12:00:02 against 12:00:00 passes, and 12:00:04 fails.
        Assert.InRange((FechaLeida() - DateTime.Now).TotalSeconds, -3, 3)
    End Sub

    <Fact>
    Public Sub ModificarFechaPoneElRelojDelEquipo()
        x.Conectar()
        x.Pulsar(x.P.ConfigurarFechaMenu)
        x.Ui(Sub()
                 x.P.DatePicker1.Value = New DateTime(2024, 2, 29)
                 ' The assert below expects 23:59:30, so these indices give that hour, minute and
                 ' second only if each list starts at 0.
                 x.P.ComboBoxHour.SelectedIndex = 23
                 x.P.ComboBoxMinute.SelectedIndex = 59
                 x.P.ComboBoxSecond.SelectedIndex = 30
             End Sub)
        ' Clearing TxtSecond in the same call as the click means a stale value cannot end the
        ' wait; only the reply refills it.
        x.Pulsar(x.P.BtModificarFecha, Sub() x.P.TxtSecond.Text = "")
        x.Esperar(Function() x.P.TxtSecond.Text <> "")
        Assert.Equal(New DateTime(2024, 2, 29, 23, 59, 30), FechaLeida())

        x.Pulsar(x.P.BtPedirFecha, Sub() x.P.TxtSecond.Text = "")
        x.Esperar(Function() x.P.TxtSecond.Text <> "")
        ' A second read may not go back in time and may be up to three seconds ahead. 23:59:32
        ' passes, while 00:00:01 on 1 March is 31 seconds on and fails.
        Assert.InRange((FechaLeida() - New DateTime(2024, 2, 29, 23, 59, 30)).TotalSeconds, 0, 3)
    End Sub

    <Fact>
    Public Sub ParametroEscritoSeLeeDeVuelta()
        x.Conectar()
        x.Pulsar(x.P.ConfigurarParametrosMenu)
        x.Ui(Sub()
                 x.P.txtIdParametro.Text = "7"
                 x.P.txtValorParametro.Text = "1000"
             End Sub)
        ' The value box is emptied with the click, so the wait ends only when the program writes
        ' 1000 back.
        x.Pulsar(x.P.btModificarParametro, Sub() x.P.txtValorParametro.Text = "")
        x.Esperar(Function() x.P.txtValorParametro.Text = "1000")
        ' The device prints each frame it gets in hex; the write must have reached it as exactly
        ' this frame.
        Assert.True(x.Recibio("AA 00 09 08 07 03 E8 55 55"))

        x.Pulsar(x.P.btPedirParametro, Sub() x.P.txtValorParametro.Text = "")
        x.Esperar(Function() x.P.txtValorParametro.Text <> "")
        Assert.Equal("1000", x.Ui(Function() x.P.txtValorParametro.Text))
        Assert.Equal("7", x.Ui(Function() x.P.txtIdParametro.Text))

        ' Conectar started a fresh device and parameter 8 was never written to it, so the read
        ' must give 0.
        x.Ui(Sub() x.P.txtIdParametro.Text = "8")
        x.Pulsar(x.P.btPedirParametro, Sub() x.P.txtValorParametro.Text = "")
        x.Esperar(Function() x.P.txtValorParametro.Text <> "")
        Assert.Equal("0", x.Ui(Function() x.P.txtValorParametro.Text))
    End Sub

    <Fact>
    Public Sub IdTrenEscritoSeLeeDeVuelta()
        x.Conectar()
        x.Pulsar(x.P.ConfigurarParametrosMenu)
        ' A shorter id is not sent: its error shows, and the program goes on.
        x.Ui(Sub() x.P.txtIdTren.Text = "TREN42")
        ' The refusal opens a modal message box, which would block a waiting Ui call until its
        ' timeout; Aceptar then closes it.
        x.PulsarSinEsperar(x.P.btModificarIDtrenParametro)
        x.Aceptar()
        Assert.False(x.Recibio("AA 00 0E 06"))
        ' Eight characters, the length that is sent.
        x.Ui(Sub() x.P.txtIdTren.Text = "TREN0042")
        x.Pulsar(x.P.btModificarIDtrenParametro, Sub() x.P.txtIdTren.Text = "")
        x.Esperar(Function() x.P.txtIdTren.Text = "TREN0042")

        x.Pulsar(x.P.btPedirIDtren, Sub() x.P.txtIdTren.Text = "")
        x.Esperar(Function() x.P.txtIdTren.Text <> "")
        Assert.Equal("TREN0042", x.Ui(Function() x.P.txtIdTren.Text))
    End Sub

    <Fact>
    Public Sub ConfiguracionDeLamparasEscritaSeLeeDeVuelta()
        ' The twelve lamp combos, in the order colour 1, colour 2 and config for lamps 1 to 4.
        ' Elegidos gives each one its index at the same position, and the expected frame holds
        ' those twelve values in that order.
        Dim cajas As ComboBox() = {x.P.ComboBoxColor1Lamp1, x.P.ComboBoxColor2Lamp1, x.P.ComboBoxConfigLamp1,
                                   x.P.ComboBoxColor1Lamp2, x.P.ComboBoxColor2Lamp2, x.P.ComboBoxConfigLamp2,
                                   x.P.ComboBoxColor1Lamp3, x.P.ComboBoxColor2Lamp3, x.P.ComboBoxConfigLamp3,
                                   x.P.ComboBoxColor1Lamp4, x.P.ComboBoxColor2Lamp4, x.P.ComboBoxConfigLamp4}
        Dim elegidos As Integer() = {1, 2, 3, 4, 0, 1, 2, 3, 2, 1, 4, 3}
        Dim Poner As Action(Of Integer()) = Sub(indices) x.Ui(Sub()
                                                                  For i As Integer = 0 To 11
                                                                      cajas(i).SelectedIndex = indices(i)
                                                                  Next
                                                              End Sub)
        Dim Leidos As Func(Of Integer()) = Function() x.Ui(Function() cajas.Select(Function(c) c.SelectedIndex).ToArray())
        x.Conectar()
        x.Pulsar(x.P.ConfigurarPulsadoresMenu)
        Poner(elegidos)
        ' New Integer(11) is twelve zeros, so every combo is reset with the click, and the wait
        ' ends only when the reply puts the chosen indices back.
        x.Pulsar(x.P.BtModificarConfLamp, Sub() Poner(New Integer(11) {}))
        x.Esperar(Function() Leidos().SequenceEqual(elegidos))
        Assert.True(x.Recibio("AA 00 12 0A 01 02 03 04 00 01 02 03 02 01 04 03 55 55"))

        x.Pulsar(x.P.BtLeerConfLamp, Sub() Poner(New Integer(11) {}))
        x.Esperar(Function() Leidos().SequenceEqual(elegidos))
    End Sub

    <Fact>
    Public Sub ComprobarVersionMuestraLaDelEquipo()
        x.Conectar()
        x.Pulsar(x.P.ComprobarVersionToolStripMenuItem)
        Dim dialogo As FormVSoft = x.Dialogo(Of FormVSoft)()
        Assert.Equal("Version Firmware DASS: V9.9", dialogo.Invoke(Function() dialogo.LabelVersion.Text))
        ' On the form's thread, not on the serial one.
        Assert.Equal(False, dialogo.Invoke(Function() x.P.InvokeRequired))
        ' Closes the dialog so no window is left open for the tests that follow.
        dialogo.Invoke(Sub() dialogo.BtAceptar.PerformClick())
    End Sub

End Class
