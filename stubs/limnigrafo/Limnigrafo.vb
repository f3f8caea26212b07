' Stand-in for the water-level logger (limnígrafo / freatígrafo), a device this machine lacks.
' It makes a pseudo-terminal, links it at the path of --puerto (Mono lists /dev/ttyUSB* as serial
' ports) and answers the logger's serial protocol (shared device-protocol.md) from its own state:
' memory, clock, mode, interval, unit number, range, current reading and firmware version. It
' holds the terminal's other side open itself, so it keeps answering while the program closes and
' reopens the port, and prints each command it receives. It does not record readings over time.
'
' Settings: --puerto PATH (/dev/ttyUSB0), --memoria FILE (a memory image: at least 4096 lines, each
' starting with a 4-digit hex word; without it the memory is empty), --equipo N (1),
' --alcance 0|1|2 (2, that is 20 m), --version TEXT (LF-LINK 1.0), --lectura N (123).
Imports System.Text

Module Limnigrafo

    Private Declare Function posix_openpt Lib "libc" (ByVal flags As Integer) As Integer
    Private Declare Function grantpt Lib "libc" (ByVal fd As Integer) As Integer
    Private Declare Function unlockpt Lib "libc" (ByVal fd As Integer) As Integer
    Private Declare Function ptsname Lib "libc" (ByVal fd As Integer) As IntPtr
    Private Declare Function open Lib "libc" (ByVal ruta As String, ByVal flags As Integer) As Integer
    Private Declare Function read Lib "libc" (ByVal fd As Integer, ByVal buf As Byte(), ByVal n As IntPtr) As IntPtr
    Private Declare Function write Lib "libc" (ByVal fd As Integer, ByVal buf As Byte(), ByVal n As IntPtr) As IntPtr
    Private Declare Function ioctl Lib "libc" (ByVal fd As Integer, ByVal pedido As ULong, ByRef n As Integer) As Integer
    Private Declare Function symlink Lib "libc" (ByVal destino As String, ByVal enlace As String) As Integer

    Private Const O_RDWR As Integer = 2
    Private Const O_NOCTTY As Integer = &H100
    Private Const FIONREAD As ULong = &H541B

    Private ReadOnly Intervalos() As String = {"5  min  ", "10 min  ", "15 min  ", "30 min  ", "1 hora  ", "2 hrs.  ", "4 hrs.  "}
    Private ReadOnly Alcances() As String = {"04", "08", "20"}

    Private Memoria(4095) As Integer
    Private Desfase As TimeSpan            ' device clock less the machine's
    Private Modo As String = "AJ"
    Private Intervalo As Integer = 0
    Private Equipo As Integer = 1
    Private Alcance As Integer = 2
    Private Version As String = "LF-LINK 1.0"
    Private Lectura As Integer = 123

    Sub Main(ByVal args() As String)
        Dim Puerto As String = "/dev/ttyUSB0"
        For i As Integer = 0 To 4095
            Memoria(i) = &HFFFF
        Next
        For i As Integer = 0 To args.Length - 2 Step 2
            Select Case args(i)
                Case "--puerto" : Puerto = args(i + 1)
                Case "--memoria" : Cargar_Memoria(args(i + 1))
                Case "--equipo" : Equipo = CInt(args(i + 1))
                Case "--alcance" : Alcance = CInt(args(i + 1))
                Case "--version" : Version = args(i + 1)
                Case "--lectura" : Lectura = CInt(args(i + 1))
            End Select
        Next

        Dim Maestro As Integer = posix_openpt(O_RDWR Or O_NOCTTY)
        If Maestro < 0 OrElse grantpt(Maestro) <> 0 OrElse unlockpt(Maestro) <> 0 Then
            Throw New InvalidOperationException("No se pudo crear la terminal")
        End If
        Dim Esclavo As String = Runtime.InteropServices.Marshal.PtrToStringAnsi(ptsname(Maestro))
        ' Held open and never read, so the terminal outlives each close of the port.
        open(Esclavo, O_RDWR Or O_NOCTTY)
        IO.File.Delete(Puerto)
        If symlink(Esclavo, Puerto) <> 0 Then Throw New InvalidOperationException("No se pudo enlazar " & Puerto)
        Console.WriteLine("Limnígrafo en " & Puerto & " (" & Esclavo & ")")

        Dim Buf(30000) As Byte
        Do
            ' A command has no terminator: it is what arrives until the line is quiet for 50 ms.
            Dim Comando As New StringBuilder()
            Dim n As Integer = read(Maestro, Buf, New IntPtr(Buf.Length)).ToInt32()
            Dim Pendiente As Integer
            Do While n > 0
                Comando.Append(Encoding.ASCII.GetString(Buf, 0, n))
                Threading.Thread.Sleep(50)
                ioctl(Maestro, FIONREAD, Pendiente)
                n = If(Pendiente > 0, read(Maestro, Buf, New IntPtr(Buf.Length)).ToInt32(), 0)
            Loop
            If Comando.Length = 0 Then
                Threading.Thread.Sleep(50)
                Continue Do
            End If
            Console.WriteLine(Comando.ToString())
            Dim Respuesta() As Byte = Encoding.ASCII.GetBytes(Responder(Comando.ToString()))
            write(Maestro, Respuesta, New IntPtr(Respuesta.Length))
        Loop
    End Sub

    Private Sub Cargar_Memoria(ByVal Archivo As String)
        Dim Lineas() As String = IO.File.ReadAllLines(Archivo)
        For i As Integer = 0 To 4095
            Memoria(i) = Convert.ToInt32(Lineas(i).Substring(0, 4), 16)
        Next
    End Sub

    Private Function Reloj() As DateTime
        Return DateTime.Now + Desfase
    End Function

    Private Function Primer_Vacio() As Integer
        Dim i As Integer = 0
        Do While i < 4096 AndAlso Memoria(i) <> &HFFFF
            i += 1
        Loop
        Return i
    End Function

    ' The checksum of the status line and of the dump: the sum of the character codes.
    Private Function Suma_De_Codigos(ByVal Texto As String) As Long
        Dim Suma As Long = 0
        For Each ch As Char In Texto
            Suma += AscW(ch)
        Next
        Return Suma
    End Function

    Private Function Dos(ByVal Valor As Integer) As String
        Return Valor.ToString("00")
    End Function

    ''' <summary>
    ''' The reply to one command, CR LF included; "??" for anything it does not know.
    ''' </summary>
    Public Function Responder(ByVal Cmd As String) As String
        Dim Ahora As DateTime = Reloj()
        Dim Fecha As DateTime
        Select Case True
            Case Cmd = New String("U"c, 32)
                Return "OK" & vbCrLf
            Case Cmd = "V"
                Return Version & vbCrLf
            Case Cmd = "L"
                Dim EnUso As Integer = 0
                For Each w As Integer In Memoria
                    If w <> &HFFFF Then EnUso += 1
                Next
                Dim s As String = Equipo.ToString("000") & " " & Alcances(Alcance) & " " & Lectura.ToString("0000") & " " &
                    Dos(Ahora.Day) & "/" & Dos(Ahora.Month) & "/" & Dos(Ahora.Year Mod 100) & " " &
                    Dos(Ahora.Hour) & ":" & Dos(Ahora.Minute) & " " & Intervalos(Intervalo) & " " & Modo & " " &
                    EnUso.ToString("0000")
                Return s & (Suma_De_Codigos(s) Mod 10000).ToString("0000") & vbCrLf
            Case Cmd = "AAA"
                Modo = "AJ"
                Return "OK" & vbCrLf
            Case Cmd = "RRR"
                Return Pasar_A_Registro(Ahora)
            Case Cmd Like "H##:##" AndAlso Leer_Fecha(Cmd, "HH:mm", Fecha)
                Desfase = Ahora.Date + Fecha.TimeOfDay - DateTime.Now
                Return "OK" & vbCrLf
            Case Cmd Like "I#" AndAlso Val(Mid(Cmd, 2)) <= 6
                Intervalo = Val(Mid(Cmd, 2))
                Return "OK" & vbCrLf
            Case Cmd Like "F##/##/##" AndAlso Leer_Fecha(Cmd, "dd/MM/yy", Fecha)
                Desfase = Fecha + Ahora.TimeOfDay - DateTime.Now
                Return "OK" & vbCrLf
            Case Cmd = "DDD"
                Dim d As New StringBuilder()
                For Each w As Integer In Memoria
                    d.Append(w.ToString("X4")).Append(" ")
                Next
                Return d.ToString() & ((Suma_De_Codigos(d.ToString()) Mod 65536) Mod 10000).ToString("0000") & " " & vbCrLf
            Case Cmd = "BBB" AndAlso Modo = "AJ"
                For i As Integer = 0 To 4095
                    Memoria(i) = &HFFFF
                Next
                Return "OK" & vbCrLf
        End Select
        Return "??" & vbCrLf
    End Function

    ' Reads the value after the command letter; False for a time or date that does not exist.
    Private Function Leer_Fecha(ByVal Cmd As String, ByVal Formato As String, ByRef Fecha As DateTime) As Boolean
        Return DateTime.TryParseExact(Cmd.Substring(1), Formato, Globalization.CultureInfo.InvariantCulture,
                                      Globalization.DateTimeStyles.None, Fecha)
    End Function

    ''' <summary>
    ''' Starts a block at the first empty word: "PE" (staying in AJUSTE) when fewer than 6 words are
    ''' left there, "MI" when a word in use stands after it, else "OK".
    ''' </summary>
    Private Function Pasar_A_Registro(ByVal Ahora As DateTime) As String
        If Modo = "RE" Then Return "OK" & vbCrLf
        Dim f As Integer = Primer_Vacio()
        If 4096 - f < 6 Then Return "PE" & vbCrLf
        Dim Encabezado() As Integer = {&HAA55, Alcance * 256 + Equipo, Intervalo * 256 + Ahora.Hour,
                                       Ahora.Minute * 256 + Ahora.Day, Ahora.Month * 256 + Ahora.Year Mod 100}
        Dim Inconsistente As Boolean = False
        For i As Integer = f + 1 To 4095
            If Memoria(i) <> &HFFFF Then Inconsistente = True
        Next
        For i As Integer = 0 To 4
            Memoria(f + i) = Encabezado(i)
        Next
        Modo = "RE"
        Return If(Inconsistente, "MI", "OK") & vbCrLf
    End Function
End Module
