' Runs the program once for all the tests as stubs/start does: its own entry point through
' SerialEvents, in this process, with a DassDevice stand-in that Conectar starts on Puerto.
<CollectionDefinition("Programa")>
Public Class ProgramaColeccion
    Implements ICollectionFixture(Of Programa)
End Class

Public Class Programa
    Implements IDisposable

    Public Const Puerto As String = "/dev/ttyUSB8"
    Public ReadOnly P As Principal
    ' The login panel and the five menus of the top bar, as the program showed them at its start.
    Public ReadOnly Inicio As Boolean()
    ' The unit's press log, each line as the row it must give: date and time;colour;button.
    Public ReadOnly Pulsaciones As String() = File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "pulsaciones.txt"))
    ' The first download of the run, right after the start, before any screen but Grafico showed:
    ' the rows DataGrid2 then showed, and whether DataGrid2 was bound only on the form's thread.
    Public ReadOnly PrimeraDescarga As String()
    Public ReadOnly EnlazadaEnSuHilo As Boolean
    Private dispositivo As Process
    Private ReadOnly recibido As New List(Of String)

    Public Sub New()
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        Dim hilo As New Thread(Sub() SerialEvents.SerialEvents.Main(New String() {GetType(Principal).Assembly.Location}))
        hilo.SetApartmentState(ApartmentState.STA)
        hilo.IsBackground = True
        hilo.Start()
        Dim limite As DateTime = DateTime.Now.AddSeconds(60)
        While P Is Nothing OrElse Not P.IsHandleCreated
            Thread.Sleep(50)
            If DateTime.Now > limite Then Throw New TimeoutException("the program did not start")
            P = Application.OpenForms.OfType(Of Principal)().FirstOrDefault()
        End While
        Esperar(Function() P.Visible)
        Inicio = Ui(Function() New Boolean() {P.PanelLogueo.Visible, P.ConexionMenu.Enabled, P.DatosMenu.Enabled, P.GraficoMenu.Enabled, P.ConfigurarMenu.Enabled, P.FirmwareMenu.Enabled})
        Conectar()
        Dim enSuHilo As Boolean = True
        Dim enlace As EventHandler = Sub() enSuHilo = enSuHilo AndAlso Not P.InvokeRequired
        AddHandler P.DataGrid2.DataSourceChanged, enlace
        Descargar(P.PedirDatosDassMenu)
        RemoveHandler P.DataGrid2.DataSourceChanged, enlace
        EnlazadaEnSuHilo = enSuHilo
        PrimeraDescarga = TablaDelEquipo()
    End Sub

    ' Runs on the program's own thread; a window left open there fails the test instead of hanging it.
    Public Function Ui(Of T)(ByVal funcion As Func(Of T)) As T
        If Not P.InvokeRequired Then Return funcion()
        Dim llamada As IAsyncResult = P.BeginInvoke(funcion)
        If Not llamada.AsyncWaitHandle.WaitOne(TimeSpan.FromSeconds(20)) Then Throw New TimeoutException("the program does not answer")
        Return CType(P.EndInvoke(llamada), T)
    End Function

    Public Sub Ui(ByVal accion As Action)
        Ui(Function()
               accion()
               Return True
           End Function)
    End Sub

    ' Clicks as a user does: nothing happens unless the control can be clicked on screen. Luego
    ' runs right after the click, before any reply to it can reach the form.
    Public Sub Pulsar(ByVal boton As Button, Optional ByVal luego As Action = Nothing)
        Ui(Sub()
               boton.PerformClick()
               If luego IsNot Nothing Then luego()
           End Sub)
    End Sub

    Public Sub Pulsar(ByVal menu As ToolStripItem)
        Ui(Sub() menu.PerformClick())
    End Sub

    ' For a click that opens a modal dialog: returns at once.
    Public Sub PulsarSinEsperar(ByVal menu As ToolStripItem)
        P.BeginInvoke(New Action(Sub() menu.PerformClick()))
    End Sub

    Public Sub PulsarSinEsperar(ByVal boton As Button)
        P.BeginInvoke(New Action(Sub() boton.PerformClick()))
    End Sub

    Public Sub Esperar(ByVal condicion As Func(Of Boolean), Optional ByVal que As String = "")
        Dim limite As DateTime = DateTime.Now.AddSeconds(20)
        Do Until Ui(condicion)
            If DateTime.Now > limite Then Throw New TimeoutException("waited in vain " & que)
            Thread.Sleep(20)
        Loop
    End Sub

    ' The open form of type T, once it shows; with soloModal, only a modal one.
    Public Function Dialogo(Of T As Form)(Optional ByVal soloModal As Boolean = False) As T
        Dim formulario As T = Nothing
        Esperar(Function()
                    formulario = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible AndAlso (f.Modal OrElse Not soloModal))
                    Return formulario IsNot Nothing
                End Function, GetType(T).Name)
        Return formulario
    End Function

    ' The modal window that is open over the program: a file dialog or a message box.
    Public Function Modal() As Form
        Return Dialogo(Of Form)(True)
    End Function

    ' Types the path into the file dialog that is open and accepts it. Mono's dialog still runs
    ' a call or two after the click: this returns once it has closed.
    Public Sub ElegirFichero(ByVal ruta As String)
        Dim dialogo As Form = Modal()
        Ui(Sub()
               dialogo.ActiveControl.Text = ruta
               dialogo.AcceptButton.PerformClick()
           End Sub)
        Esperar(Function() Not dialogo.Visible, "for the file dialog to close")
    End Sub

    ' Closes the message box that is open and gives back the texts it holds.
    Public Function Aceptar() As String
        Dim mensaje As Form = Modal()
        Dim textos As String = String.Join(" ", From campo In mensaje.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                                                Where campo.FieldType Is GetType(String) Select CStr(campo.GetValue(mensaje)))
        Ui(Sub() mensaje.AcceptButton.PerformClick())
        Return textos
    End Function

    ' The program has no way to log out: this puts the login state back as it starts.
    Public Sub Reiniciar()
        Ui(Sub()
               Variables.Logeado = False
               Variables.Logeado2 = False
               P.PanelLogueo.Visible = True
               For Each menu As ToolStripItem In {P.ConexionMenu, P.DatosMenu, P.GraficoMenu, P.ConfigurarMenu, P.FirmwareMenu}
                   menu.Enabled = False
               Next
           End Sub)
    End Sub

    Public Sub Entrar(ByVal usuario As String, ByVal clave As String)
        Ui(Sub()
               P.txtUsuario.Text = usuario
               P.mtxtPassword.Text = clave
           End Sub)
        Pulsar(P.btLogin)
    End Sub

    ' Logged in anew, connected to a new DassDevice with the press log of stubs/.
    Public Sub Conectar(Optional ByVal usuario As String = "u2", Optional ByVal clave As String = "5678")
        Pulsar(P.DesconectarMenu)
        Cerrar()
        SyncLock recibido
            recibido.Clear()
        End SyncLock
        dispositivo = Process.Start(New ProcessStartInfo("mono", "DassDevice.exe " & Puerto & " pulsaciones.txt V9.9") With {
            .UseShellExecute = False, .RedirectStandardOutput = True})
        AddHandler dispositivo.OutputDataReceived, Sub(s, e)
                                                       SyncLock recibido
                                                           If e.Data IsNot Nothing Then recibido.Add(e.Data)
                                                       End SyncLock
                                                   End Sub
        dispositivo.BeginOutputReadLine()
        Esperar(Function() Recibio("DassDevice on"), "for DassDevice")
        Reiniciar()
        Entrar(usuario, clave)
        Esperar(Function() P.SelPuertoMenu.Items.Contains(Puerto), "for the port in the list")
        Ui(Sub() P.SelPuertoMenu.SelectedItem = Puerto)
        Pulsar(P.ConectarMenu)
        Esperar(Function() P.SerialPort1.IsOpen, "for the connection")
    End Sub

    ' Downloads the unit's log with the menu item or button given, up to COMPLETO.
    Public Sub Descargar(ByVal boton As Object)
        Ui(Sub() P.txtDataReceived.Clear())
        If TypeOf boton Is Button Then Pulsar(CType(boton, Button)) Else Pulsar(CType(boton, ToolStripItem))
        Esperar(Function() P.txtDataReceived.Text.Contains("COMPLETO"), "for COMPLETO")
    End Sub

    ' The rows that Tabla de Datos Dass (DataGrid2) shows, each as date and time;colour;button.
    Public Function TablaDelEquipo() As String()
        Return Ui(Function() P.DataGrid2.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) String.Join(";", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value))).ToArray())
    End Function

    ' Whether DassDevice printed a line holding this text (the frames it got, in hex).
    Public Function Recibio(ByVal texto As String) As Boolean
        SyncLock recibido
            Return recibido.Any(Function(l) l.Contains(texto))
        End SyncLock
    End Function

    Private Sub Cerrar()
        If dispositivo IsNot Nothing AndAlso Not dispositivo.HasExited Then
            dispositivo.Kill()
            dispositivo.WaitForExit()
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Cerrar()
        File.Delete(Puerto)
    End Sub

End Class
