' Stand-in for the DASS unit on the serial line. It makes a pseudo-terminal, links it at the port
' name given on its command line, and answers the program's commands from its own state: a clock,
' parameters by id, the train id, the lamp configuration, a firmware version and a log of button
' presses read from a file (one press a line: yyyy-MM-dd HH:mm:ss;colour;button). It prints in hex
' each lot of bytes it gets, once it has answered them.
' Usage: mono DassDevice.exe PORT LOGFILE VERSION
Module DassDevice

    <DllImport("libc", SetLastError:=True)> Private Function posix_openpt(ByVal flags As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function grantpt(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function unlockpt(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function ptsname(ByVal fd As Integer) As IntPtr
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function open(ByVal path As String, ByVal flags As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function tcgetattr(ByVal fd As Integer, ByVal termios As Byte()) As Integer
    End Function
    <DllImport("libc")> Private Sub cfmakeraw(ByVal termios As Byte())
    End Sub
    <DllImport("libc")> Private Function tcsetattr(ByVal fd As Integer, ByVal actions As Integer, ByVal termios As Byte()) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function read(ByVal fd As Integer, ByVal buffer As Byte(), ByVal count As IntPtr) As IntPtr
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function write(ByVal fd As Integer, ByVal buffer As Byte(), ByVal count As IntPtr) As IntPtr
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function symlink(ByVal target As String, ByVal link As String) As Integer
    End Function
    <DllImport("libc")> Private Function unlink(ByVal path As String) As Integer
    End Function

    Private Const O_RDWR As Integer = 2
    Private Const O_NOCTTY As Integer = &H100
    ' Argument bytes after the command byte, by command.
    Private ReadOnly Argumentos As New Dictionary(Of Byte, Integer) From {
        {1, 2}, {2, 0}, {3, 0}, {4, 6}, {5, 0}, {6, 8}, {7, 1}, {8, 3}, {9, 0}, {10, 12}, {11, 0}, {12, 0}}

    Private master As Integer
    Private relojDesfase As TimeSpan = TimeSpan.Zero
    Private ReadOnly parametros As New Dictionary(Of Byte, Byte())
    Private idTren As Byte() = Text.Encoding.ASCII.GetBytes("        ")
    Private lamparas(11) As Byte
    Private version As Byte()
    Private registros As New List(Of Byte())

    Function Main(ByVal args As String()) As Integer
        If args.Length < 3 Then
            Console.Error.WriteLine("usage: DassDevice PORT LOGFILE VERSION")
            Return 2
        End If
        version = Text.Encoding.ASCII.GetBytes(args(2).PadRight(4).Substring(0, 4))
        For Each linea As String In File.ReadAllLines(args(1))
            If linea.Trim() <> "" Then registros.Add(Registro(linea))
        Next

        master = posix_openpt(O_RDWR Or O_NOCTTY)
        If master < 0 OrElse grantpt(master) <> 0 OrElse unlockpt(master) <> 0 Then
            Console.Error.WriteLine("no pseudo-terminal: errno " & Marshal.GetLastWin32Error())
            Return 1
        End If
        Dim esclavo As String = Marshal.PtrToStringAnsi(ptsname(master))
        ' Held open so that the terminal stays raw and the master never reads end of file between
        ' two connections of the program.
        Dim fdEsclavo As Integer = open(esclavo, O_RDWR Or O_NOCTTY)
        Dim termios(255) As Byte
        tcgetattr(fdEsclavo, termios)
        cfmakeraw(termios)
        tcsetattr(fdEsclavo, 0, termios)
        unlink(args(0))
        If symlink(esclavo, args(0)) <> 0 Then
            Console.Error.WriteLine("cannot link " & args(0) & ": errno " & Marshal.GetLastWin32Error())
            Return 1
        End If
        Console.WriteLine("DassDevice on " & args(0) & " (" & esclavo & "), " & registros.Count & " presses")

        Dim recibido As New List(Of Byte)
        Dim buffer(4095) As Byte
        Do
            Dim n As Integer = read(master, buffer, New IntPtr(buffer.Length)).ToInt32()
            If n <= 0 Then Return 1
            recibido.AddRange(buffer.Take(n))
            Atender(recibido)
            Console.WriteLine("RX " & BitConverter.ToString(buffer, 0, n).Replace("-", " "))
        Loop
    End Function

    ' Takes each whole frame AA, 00, length, command, arguments, 55, 55 from the front of the
    ' bytes received; a frame whose length byte is not its own length, and other bytes before a
    ' frame, are dropped.
    Private Sub Atender(ByVal recibido As List(Of Byte))
        Do
            While recibido.Count > 0 AndAlso recibido(0) <> &HAA
                recibido.RemoveAt(0)
            End While
            If recibido.Count < 4 Then Return
            If Not Argumentos.ContainsKey(recibido(3)) Then
                recibido.RemoveAt(0)
                Continue Do
            End If
            Dim largo As Integer = 4 + Argumentos(recibido(3)) + 2
            If recibido(2) <> largo Then
                recibido.RemoveAt(0)
                Continue Do
            End If
            If recibido.Count < largo Then Return
            Responder(recibido(3), recibido.GetRange(4, largo - 6).ToArray())
            recibido.RemoveRange(0, largo)
        Loop
    End Sub

    Private Sub Responder(ByVal comando As Byte, ByVal a As Byte())
        Select Case comando
            Case 1
                Dim paquetes As Integer = Math.Max(1, (registros.Count + 39) \ 40)
                Dim indice As Integer = a(0) * 256 + a(1)
                Dim datos As New List(Of Byte) From {CByte((paquetes - 1) >> 8), CByte((paquetes - 1) And &HFF), a(0), a(1)}
                For Each r As Byte() In registros.Skip(indice * 40).Take(40)
                    datos.AddRange(r)
                Next
                Enviar(comando, datos.ToArray())
            Case 2
                registros.Clear()
                Enviar(comando, New Byte() {})
            Case 3
                Dim ahora As DateTime = DateTime.Now + relojDesfase
                Enviar(comando, New Byte() {CByte(ahora.Year - 2000), CByte(ahora.Month), CByte(ahora.Day), CByte(ahora.Hour), CByte(ahora.Minute), CByte(ahora.Second)})
            Case 4
                relojDesfase = New DateTime(2000 + a(0), a(1), a(2), a(3), a(4), a(5)) - DateTime.Now
                Enviar(comando, a)
            Case 5
                Enviar(comando, idTren)
            Case 6
                idTren = a
                Enviar(comando, idTren)
            Case 7
                Dim valor As Byte() = Nothing
                If Not parametros.TryGetValue(a(0), valor) Then valor = New Byte() {0, 0}
                Enviar(comando, New Byte() {a(0), valor(0), valor(1)})
            Case 8
                parametros(a(0)) = New Byte() {a(1), a(2)}
                Enviar(comando, a)
            Case 9
                Enviar(comando, lamparas)
            Case 10
                lamparas = a
                Enviar(comando, lamparas)
            Case 12
                Enviar(comando, version)
        End Select
    End Sub

    ' 55, source, length of the whole frame, command + 80, payload, two check bytes.
    Private Sub Enviar(ByVal comando As Byte, ByVal carga As Byte())
        Dim trama(carga.Length + 5) As Byte
        trama(0) = &H55
        trama(1) = 1
        trama(2) = CByte(trama.Length)
        trama(3) = comando Or &H80
        carga.CopyTo(trama, 4)
        trama(trama.Length - 2) = &H55
        trama(trama.Length - 1) = &H55
        write(master, trama, New IntPtr(trama.Length))
    End Sub

    ' The six bytes of a press, laid out as SerialPort1_DataReceived decodes them: year 5 bits,
    ' month 4, day 7, hour 5, minute 6, second 6, colour 3 and button 3, then a bit and a byte unused.
    Private Function Registro(ByVal linea As String) As Byte()
        Dim campos As String() = linea.Split(";"c)
        Dim f As DateTime = DateTime.ParseExact(campos(0).Trim(), "yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        Dim color As Integer = CInt(campos(1))
        Dim boton As Integer = CInt(campos(2))
        Return New Byte() {
            CByte(((f.Year - 2000) << 3) Or (f.Month >> 1)),
            CByte(((f.Month And 1) << 7) Or f.Day),
            CByte((f.Hour << 3) Or (f.Minute >> 3)),
            CByte(((f.Minute And 7) << 5) Or (f.Second >> 1)),
            CByte(((f.Second And 1) << 7) Or (color << 4) Or (boton << 1)),
            0}
    End Function

End Module
