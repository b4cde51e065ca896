''' <summary>
''' Drives the running program against the simulated unit through the shared Programa fixture: each
''' test connects, presses menu items or buttons, and then checks the frames the unit received, the
''' rows of Variables.MiTablaTemp, the unit's table and the form's controls. Tests in the "Programa"
''' collection share one fixture, so state such as the byte counter and the working folder carries
''' from one test to the next.
''' </summary>
<Collection("Programa")>
Public Class DescargaTests
    Private ReadOnly x As Programa

    Public Sub New(ByVal programa As Programa)
        x = programa
    End Sub

    ''' <summary>
    ''' Each row's fields are joined with ";" on the form's thread, so the rows compare directly
    ''' with x.Pulsaciones.
    ''' </summary>
    Private Function Filas() As String()
        Return x.Ui(Function() Variables.MiTablaTemp.Rows.Cast(Of DataRow)().Select(Function(r) String.Join(";", r.ItemArray)).ToArray())
    End Function

    <Fact>
    Public Sub PedirDatosDassTraeElRegistroPaqueteAPaquete()
        x.Conectar()
        ' The counter is read first because earlier tests in the collection may already have
        ' raised it.
        Dim antes As Double = Variables.CntRxBuffer
        x.Descargar(x.P.PedirDatosDassMenu)
        ' Command 1 carries a two-byte packet index, so its frame length is 4 + 2 + 2 = 8; the
        ' test requires the requests for packets 0 and 1.
        Assert.True(x.Recibio("AA 00 08 01 00 00 55 55") AndAlso x.Recibio("AA 00 08 01 00 01 55 55"))
        Assert.Equal(x.Pulsaciones, Filas())
        Assert.Equal(x.Pulsaciones.Length, x.TablaDelEquipo().Length)
        Assert.Equal(New Integer() {1, 1}, x.Ui(Function() New Integer() {x.P.ProgressBar1.Value, x.P.ProgressBar1.Maximum}))
        ' The unit sends six bytes for each press, so the counter rises by 6 per press.
        Assert.Equal((antes + 6 * x.Pulsaciones.Length).ToString(), x.Ui(Function() x.P.txtCntDatos.Text))
    End Sub

    ' Under Mono a box of a screen never shown answered False to InvokeRequired: the rows were bound
    ' on the serial thread while the form painted them, and the program ended.
    <Fact>
    Public Sub LaPrimeraDescargaEnlazaLaTablaEnElHiloDelFormulario()
        Assert.Equal(x.Pulsaciones.OrderBy(Function(l) l), x.PrimeraDescarga)
        Assert.True(x.EnlazadaEnSuHilo)
        Assert.True(x.Ui(Function() x.P.Visible))
    End Sub

    <Fact>
    Public Sub PedirDatosDeParametrosTraeElRegistro()
        x.Conectar()
        x.Pulsar(x.P.ConfigurarParametrosMenu)
        x.Descargar(x.P.btnPedirDatos)
        Assert.Equal(x.Pulsaciones, Filas())
    End Sub

    <Fact>
    Public Sub ClearPoneElContadorACero()
        x.Conectar()
        x.Pulsar(x.P.ConfigurarParametrosMenu)
        x.Descargar(x.P.btnPedirDatos)
        x.Pulsar(x.P.btclearcnt)
        x.Descargar(x.P.btnPedirDatos)
        ' After the clear, the counter holds only the second download's bytes.
        Assert.Equal((6 * x.Pulsaciones.Length).ToString(), x.Ui(Function() x.P.txtCntDatos.Text))
    End Sub

    <Fact>
    Public Sub ActualizarTablaLaMuestraPorFecha()
        x.Conectar()
        x.Descargar(x.P.PedirDatosDassMenu)
        ' The grid source is emptied so that the check below sees what actualizargrid binds.
        x.Ui(Sub() x.P.DataGrid2.DataSource = Nothing)
        x.Pulsar(x.P.ConfigurarParametrosMenu)
        x.Pulsar(x.P.actualizargrid)
        Assert.Equal(x.Pulsaciones.OrderBy(Function(l) l), x.TablaDelEquipo())
    End Sub

    <Fact>
    Public Sub EnvioMandaElTextoDeSuCaja()
        x.Conectar()
        x.Pulsar(x.P.ConfigurarParametrosMenu)
        x.Ui(Sub() x.P.txtData.Text = "hola")
        x.Pulsar(x.P.btnSendData)
        x.Esperar(Function() x.Recibio("68 6F 6C 61"), "for the text at the unit")
    End Sub

    <Fact>
    Public Sub BorrarVaciaElRegistroDelEquipo()
        ' Both erase paths are run in turn, and each must send the six-byte command 2, which has
        ' no arguments.
        For Each borrar As Action In {Sub() x.Pulsar(x.P.BorrarDatosDassMenu),
                                      Sub()
                                          x.Pulsar(x.P.ConfigurarParametrosMenu)
                                          x.Pulsar(x.P.btBorrarEEPROM)
                                      End Sub}
            x.Conectar()
            borrar()
            x.Esperar(Function() x.Recibio("AA 00 06 02 55 55"), "for the erase at the unit")
            Thread.Sleep(300) ' as a user would: an answer that comes with the next one is lost
            x.Descargar(x.P.PedirDatosDassMenu)
            Assert.Empty(Filas())
        Next
    End Sub

    ' The bootloader is the one in the program's folder, wherever a file dialog left the working
    ' folder (on Windows they move it).
    <Fact>
    Public Sub ActualizarFirmwareCierraElPuertoYArrancaElBootloader()
        Dim registro As String = Path.Combine(Environment.CurrentDirectory, "DassBootloader.log")
        File.Delete(registro)
        x.Conectar()
        ' The log is sought beside the bootloader in the first folder, while its working folder is
        ' expected to be this temporary one.
        Environment.CurrentDirectory = Path.GetTempPath()
        Try
            x.Pulsar(x.P.ActualizarFirmwareToolStripMenuItem)
            ' Command 0B has no arguments, and the port must be closed once it is sent.
            x.Esperar(Function() x.Recibio("AA 00 06 0B 55 55"), "for the command at the unit")
            Assert.False(x.Ui(Function() x.P.SerialPort1.IsOpen))
            x.Esperar(Function() File.Exists(registro) AndAlso File.ReadAllText(registro) <> "", "for the bootloader")
            Assert.Equal("DassBootloader started in " & Environment.CurrentDirectory, File.ReadAllText(registro).Trim())
        Finally
            ' The working folder is restored for the tests that follow on the same fixture.
            Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        End Try
    End Sub

End Class
