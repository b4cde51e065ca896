' Stand-in for the serial event thread that Windows runs and Mono lacks (Mono's SerialPort never
' raises DataReceived). It runs the program's own entry point in this process and, from a thread of
' its own, raises DataReceived through SerialPort's non-public OnDataReceived whenever a SerialPort
' held by an open form is open with bytes waiting. It changes nothing else.
' Usage: mono SerialEvents.exe PROGRAM.exe
Public Module SerialEvents

    <STAThread()>
    Public Sub Main(ByVal args As String())
        Dim vigia As New Thread(AddressOf Vigilar)
        vigia.IsBackground = True
        vigia.Start()
        Assembly.LoadFrom(args(0)).EntryPoint.Invoke(Nothing, Nothing)
    End Sub

    Private Sub Vigilar()
        Do
            AvisarPuertos()
            Thread.Sleep(5)
        Loop
    End Sub

    ' Raises DataReceived once on each open port of an open form that has bytes waiting, on the
    ' calling thread, and returns when the handlers have.
    Private Sub AvisarPuertos()
        Dim formularios As Form()
        Try
            formularios = Application.OpenForms.Cast(Of Form)().ToArray()
        Catch ex As InvalidOperationException
            Return ' the list changed while it was read; the next round reads it again
        End Try
        For Each formulario As Form In formularios
            For Each campo As FieldInfo In formulario.GetType().GetFields(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
                Dim puerto As SerialPort = TryCast(campo.GetValue(formulario), SerialPort)
                If ConDatos(puerto) Then
                    Dim argumentos As Object = Activator.CreateInstance(GetType(SerialDataReceivedEventArgs), BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, New Object() {SerialData.Chars}, Nothing)
                    Try
                        GetType(SerialPort).GetMethod("OnDataReceived", BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, New Type() {GetType(SerialDataReceivedEventArgs)}, Nothing).Invoke(puerto, New Object() {argumentos})
                    Catch ex As TargetInvocationException
                        Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
                    End Try
                End If
            Next
        Next
    End Sub

    Private Function ConDatos(ByVal puerto As SerialPort) As Boolean
        Try
            Return puerto IsNot Nothing AndAlso puerto.IsOpen AndAlso puerto.BytesToRead > 0
        Catch ex As Exception When TypeOf ex Is InvalidOperationException OrElse TypeOf ex Is IO.IOException
            Return False ' closed between the two looks
        End Try
    End Function

End Module
