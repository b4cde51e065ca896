<Collection("Programa")>
Public Class DescargaTests
    Private ReadOnly x As Programa
    ' The unit's press log, each line as the row it must give: date and time;colour;button.
    Private ReadOnly pulsaciones As String() = File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "pulsaciones.txt"))

    Public Sub New(ByVal programa As Programa)
        x = programa
    End Sub

    Private Function Filas() As String()
        Return x.Ui(Function() Variables.MiTablaTemp.Rows.Cast(Of DataRow)().Select(Function(r) String.Join(";", r.ItemArray)).ToArray())
    End Function

    Private Function FechasEnLaTabla() As String()
        Return x.Ui(Function() x.P.DataGrid2.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray())
    End Function

    Private Sub Descargar(ByVal boton As Object)
        x.Ui(Sub() x.P.txtDataReceived.Clear())
        If TypeOf boton Is Button Then x.Pulsar(CType(boton, Button)) Else x.Pulsar(CType(boton, ToolStripItem))
        x.Esperar(Function() x.P.txtDataReceived.Text.Contains("COMPLETO"), "for COMPLETO")
    End Sub

    <Fact>
    Public Sub PedirDatosDassTraeElRegistroPaqueteAPaquete()
        x.Conectar()
        Dim antes As Double = Variables.CntRxBuffer
        Descargar(x.P.PedirDatosDassMenu)
        Assert.True(x.Recibio("AA 00 06 01 00 00 55 55") AndAlso x.Recibio("AA 00 06 01 00 01 55 55"))
        Assert.Equal(pulsaciones, Filas())
        Assert.Equal(pulsaciones.Length, FechasEnLaTabla().Length)
        Assert.Equal(New Integer() {1, 1}, x.Ui(Function() New Integer() {x.P.ProgressBar1.Value, x.P.ProgressBar1.Maximum}))
        Assert.Equal((antes + 6 * pulsaciones.Length).ToString(), x.Ui(Function() x.P.txtCntDatos.Text))
    End Sub

    <Fact>
    Public Sub PedirDatosDeParametrosTraeElRegistro()
        x.Conectar()
        x.Pulsar(x.P.ConfigurarParametrosMenu)
        Descargar(x.P.btnPedirDatos)
        Assert.Equal(pulsaciones, Filas())
    End Sub

    <Fact>
    Public Sub ClearPoneElContadorACero()
        x.Conectar()
        x.Pulsar(x.P.ConfigurarParametrosMenu)
        Descargar(x.P.btnPedirDatos)
        x.Pulsar(x.P.btclearcnt)
        Descargar(x.P.btnPedirDatos)
        Assert.Equal((6 * pulsaciones.Length).ToString(), x.Ui(Function() x.P.txtCntDatos.Text))
    End Sub

    <Fact>
    Public Sub ActualizarTablaLaMuestraPorFecha()
        x.Conectar()
        Descargar(x.P.PedirDatosDassMenu)
        x.Ui(Sub() x.P.DataGrid2.DataSource = Nothing)
        x.Pulsar(x.P.ConfigurarParametrosMenu)
        x.Pulsar(x.P.actualizargrid)
        Assert.Equal(pulsaciones.Select(Function(l) l.Split(";"c)(0)).OrderBy(Function(f) f), FechasEnLaTabla())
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
        For Each borrar As Action In {Sub() x.Pulsar(x.P.BorrarDatosDassMenu),
                                      Sub()
                                          x.Pulsar(x.P.ConfigurarParametrosMenu)
                                          x.Pulsar(x.P.btBorrarEEPROM)
                                      End Sub}
            x.Conectar()
            borrar()
            x.Esperar(Function() x.Recibio("AA 00 06 02 55 55"), "for the erase at the unit")
            Thread.Sleep(300) ' as a user would: an answer that comes with the next one is lost
            Descargar(x.P.PedirDatosDassMenu)
            Assert.Empty(Filas())
        Next
    End Sub

    <Fact>
    Public Sub ActualizarFirmwareCierraElPuertoYArrancaElBootloader()
        Dim registro As String = Path.Combine(Environment.CurrentDirectory, "DassBootloader.log")
        File.Delete(registro)
        x.Conectar()
        x.Pulsar(x.P.ActualizarFirmwareToolStripMenuItem)
        x.Esperar(Function() x.Recibio("AA 00 06 0B 55 55"), "for the command at the unit")
        Assert.False(x.Ui(Function() x.P.SerialPort1.IsOpen))
        x.Esperar(Function() File.Exists(registro) AndAlso File.ReadAllText(registro) <> "", "for the bootloader")
        Assert.Equal("DassBootloader started in " & Environment.CurrentDirectory, File.ReadAllText(registro).Trim())
    End Sub

End Class
