''' <summary>
''' Holds the shared state and routines for sending commands to a device over the serial port and
''' turning its downloaded memory into a text report. Enviar_Comando sends one command, waits for a
''' reply of exactly the expected length, and either matches it against fixed status strings or
''' checks the checksum of a data line. The downloaded words sit in Memoria as hex text such as
''' "AA55 " and "FFFF ". Guarda_En_Archivo walks them from index 0, using Check_Bloque to validate
''' each block header, Check_Dato to accept readings, and SiguienteMomentoMedida with
''' Incrementar_1_Hora to give each reading its time. Main sets the port name and data folders, and
''' on later runs the working directory where the report's temporary files are created.
''' </summary>
Module NOLA
    ''' <summary>
    ''' Primera_Corrida is a Short but Main assigns True or False to it, so it holds -1 or 0.
    ''' </summary>
    Public Titulo As String, Primera_Corrida As Short
    ''' <summary>
    ''' Main reads this from the registry and falls back to COM1 when the stored value is empty.
    ''' </summary>
    Public nombrePuertoSerie As String

    'Indica cantidad de reintentos para información de datos
    Public Const Max_Reintentos As Short = 3

    ''' <summary>
    ''' The wait loops multiply this by 1000 and compare it with Environment.TickCount milliseconds,
    ''' so a reply may take up to 2000 ms.
    ''' </summary>
    Public Const Time_Out_Rta As Short = 2 ' Expresado en segundos
    ''' <summary>
    ''' Length of the pause in Enviar_Comando after a reply times out and before the resync burst is
    ''' sent.
    ''' </summary>
    Public Const Time_Out_Com As Short = 1 ' Expresado en segundos
    ''' <summary>
    ''' Gives a 500 ms busy-wait in Espera_Entre_Comandos before each send attempt.
    ''' </summary>
    Public Const Tiempo_entre_comandos As Double = 0.5 '   Expresado en segundos

    ''' <summary>
    ''' If this is passed as the reply length to Enviar_Comando with command "L", the checksum step
    ''' sums the first 43 characters, reads characters 44 to 47 as a decimal number and leaves the
    ''' last two characters unchecked.
    ''' </summary>
    Public Const Len_Comando_L As Short = 49

    Public Status_Dia As String
    Public Status_Mes As String
    Public Status_Anio As String
    Public Status_Hora As String
    Public Status_Minuto As String
    Public Status_Intervalo As String
    Public Status_Modo As String
    Public Status_Registros As String


    ''' <summary>
    ''' Guarda_En_Archivo resets Datos_Totales, Vacio and Bloques on every run and prints them in
    ''' the summary: readings across all blocks, "FFFF " slots, and headers that passed
    ''' Check_Bloque.
    ''' </summary>
    Public Datos_Totales As Short
    Public Datos_Salvados As Short
    Public Vacio As Short
    Public Bloques As Short


    Public Mes(12) As String
    Public Max_Dias(12) As Short
    ''' <summary>
    ''' Slots 0 to 4098 exist, but the report scan stops when the index reaches 4096, and
    ''' Check_Bloque reads up to four words past a header only when the header index is below 4091.
    ''' </summary>
    Public Memoria(4098) As String

    ''' <summary>
    ''' Folders under My Documents that Main creates; GenDirDato also becomes the current directory
    ''' on runs after the first one.
    ''' </summary>
    Public GenDirDato As String
    Public GenDirBak As String

    ''' <summary>
    ''' Validates the five-word block header at i and moves i as a cursor for the caller. On
    ''' success, i points just past the header (start + 5). If i is at 4091 or beyond, or the word
    ''' is not "AA55 ", i moves by one. If a field is out of range, i is set to start + 1. In every
    ''' case the caller's scan moves forward.
    ''' </summary>
    Public Function Check_Bloque(ByRef i As Short) As Boolean
        Dim iniciobloque As Integer = i
        Dim valor As Integer

        'Verifica si es el ultimo bloque
        If i >= 4091 Then
            i += 1
            Return False
        End If

        'Verifica que sea encabezador de bloque
        If Memoria(i) <> "AA55 " Then
            i += 1
            Return False
        End If
        i += 1

        '***************************************************************
        'obtiene el byte del alcance
        valor = CShort(Val("&H" & Memoria(i)) And &HFF00S) / 256 And &HFF
        If valor > 2 Then
            ' Rewinding to start + 1 lets the caller resume its search for the next header right
            ' after this "AA55 ".
            i = iniciobloque + 1
            Return False
        End If

        '***************************************************************
        'obtiene el byte del intervalo y el de la hora
        i += 1
        valor = CShort(Val("&H" & Memoria(i)) And &HFF00S) / 256 And &HFF
        If valor > 6 Then
            i = iniciobloque + 1
            Return False
        End If

        valor = (Val("&H" & Memoria(i)) And &HFF)
        If valor > 23 Then
            i = iniciobloque + 1
            Return False
        End If


        '***************************************************************
        'obtiene el byte de los minutos y el del dia
        i += 1
        valor = CShort(Val("&H" & Memoria(i)) And &HFF00S) / 256 And &HFF
        If valor > 59 Then
            i = iniciobloque + 1
            Return False
        End If

        ' Only upper bounds are tested, so a day, month or year of zero passes.
        valor = (Val("&H" & Memoria(i)) And &HFFS)
        If valor > 31 Then
            i = iniciobloque + 1
            Return False
        End If


        '***************************************************************
        'obtiene el byte del mes y el del año
        i += 1
        valor = CShort(Val("&H" & Memoria(i)) And &HFF00S) / 256 And &HFF
        If valor > 12 Then
            i = iniciobloque + 1
            Return False
        End If

        valor = (Val("&H" & Memoria(i)) And &HFF)
        If valor > 99 Then
            i = iniciobloque + 1
            Return False
        End If

        ' The 4 in Guarda_En_Archivo's I1 - 5 relies on this final step leaving i five words past
        ' the header.
        i += 1
        Return True

    End Function

    ''' <summary>
    ''' Accepts a reading only if its text sorts between "0000 " and "0FFF " inclusive. "AA55 ",
    ''' "FFFF " and anything else above end the data run because both Case Is branches fall through
    ''' to the default False.
    ''' </summary>
    Public Function Check_Dato(ByRef M As String) As Boolean
        Select Case M

            Case Is < "0000 "
            Case Is > "0FFF "

            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Returns False when Dir finds no match or raises error 76. On Error Resume Next keeps the
    ''' error from propagating, so only these two checks decide the result.
    ''' </summary>
    Public Function DirExist(ByRef Archivo As String) As Boolean
        On Error Resume Next
        Dim a As String = Dir(Archivo, FileAttribute.Directory)

        If a = "" Or Err.Number = 76 Then
            DirExist = False
        Else
            DirExist = True
        End If
        On Error GoTo 0
    End Function


    ''' <summary>
    ''' Makes up to three attempts to send Cmd and get a reply of exactly Largo_Respuesta bytes. It
    ''' returns the reply if it is a known status, a checksummed "L" line or the exact banner. It
    ''' returns "incompatible" for another banner version, "" if the port is closed, and "NC" or
    ''' "KO" with CrLf when resync or all attempts fail.
    ''' </summary>
    Public Function Enviar_Comando(ByRef Cmd As String, ByRef Largo_Respuesta As Short) _
    As String

        Dim rta As String
        Dim cks As Integer
        Dim borrando As String
        Dim j As Integer
        Dim c As Long
        Dim k As Integer


        ' An empty string here is distinct from the "NC" and "KO" results that mean the device did
        ' not answer properly.
        If Not Comunicacion.serie.IsOpen Then
            Return ""
        End If

        For j = 0 To 2
            Espera_Entre_Comandos()
            ' Stale bytes are drained first so the byte-count test below only sees the reply to
            ' this command.
            If Comunicacion.serie.BytesToRead > 0 Then borrando = Comunicacion.serie.ReadExisting()

            Comunicacion.serie.Write(Cmd)
            Debug.Print(Cmd)

            c = System.Environment.TickCount
            ' The test is for equality, so a reply longer than expected is not read here and is
            ' treated like a timeout.
            Do
            Loop Until (Comunicacion.serie.BytesToRead = Largo_Respuesta) Or _
                (System.Math.Abs(System.Environment.TickCount - c) > Time_Out_Rta * 1000)

            'Si se recibio la cantidad esperada antes del timeout
            If (Comunicacion.serie.BytesToRead = Largo_Respuesta) Then
                rta = Comunicacion.serie.ReadExisting()

                If Cmd = "L" Then
                    cks = 0
                    ' The ASCII codes of characters 1 to Largo_Respuesta - 6 are summed. When the
                    ' loop ends, k equals Largo_Respuesta - 5, which is where the four checksum
                    ' digits start.
                    For k = 1 To (Largo_Respuesta - 6)
                        cks += Asc(Mid(rta, k, 1))
                    Next k
                    cks -= Val(Mid(rta, k, 4))
                    ' A mismatch falls through to the status checks below and, if none match, on
                    ' to the next attempt.
                    If cks = 0 Then
                        Return rta
                    End If
                End If

                Select Case rta
                    Case "OK" & vbCrLf
                        Return rta
                    Case "KO" & vbCrLf
                        Return rta
                    Case "??" & vbCrLf
                        Return rta
                    Case "MI" & vbCrLf
                        Return rta
                    Case "PE" & vbCrLf
                        Return rta
                    ' The exact banner must be checked before the Like test below, which would
                    ' also match it.
                    Case "LF-LINK 1.0" & vbCrLf
                        Return rta
                End Select
                ' Each ? matches one character, so any other single-digit version banner is stored
                ' in Inicial.iVersion and reported as incompatible.
                If rta Like "LF-LINK ?.?" & vbCrLf Then
                    Inicial.iVersion = rta
                    Return "incompatible"
                End If

            Else
                ' Resync path: the code waits, discards partial input, then sends 32 "U"
                ' characters and expects a four-byte answer, which is the length of "OK" plus
                ' CrLf.
                c = System.Environment.TickCount
                Do
                Loop Until System.Math.Abs(System.Environment.TickCount - c) > Time_Out_Com * 1000

                If Comunicacion.serie.BytesToRead > 0 Then rta = Comunicacion.serie.ReadExisting()
                Comunicacion.serie.Write(StrDup(32, "U"))
                Debug.Print("ues")

                c = System.Environment.TickCount
                Do
                Loop Until (Comunicacion.serie.BytesToRead = 4) Or _
                      (System.Math.Abs(System.Environment.TickCount - c) > Time_Out_Rta * 1000)

                ' If no byte arrives within the timeout, the code gives up at once without using
                ' the remaining attempts.
                If Comunicacion.serie.BytesToRead = 0 Then
                    Return "NC" & vbCrLf
                End If

                rta = Comunicacion.serie.ReadExisting()
                ' Only an "OK" answer lets the loop go on to resend the original command.
                If rta <> "OK" & vbCrLf Then
                    Return "KO" & vbCrLf
                End If

            End If

        Next

        ' Reached after three attempts that got the right length but an unrecognised reply or a
        ' failed checksum.
        If Comunicacion.serie.BytesToRead > 0 Then borrando = Comunicacion.serie.ReadExisting()
        Return "KO" & vbCrLf

    End Function

    ''' <summary>
    ''' Blocks the calling thread in a spin loop for 500 ms. Abs of the tick difference is compared,
    ''' not a signed elapsed time.
    ''' </summary>
    Public Sub Espera_Entre_Comandos()
        Dim t As Integer
        t = System.Environment.TickCount
        Do

        Loop Until (System.Math.Abs(System.Environment.TickCount - t) > Tiempo_entre_comandos * 1000)


    End Sub

    ''' <summary>
    ''' True when Dir returns any name for the pattern with Normal attributes.
    ''' </summary>
    Public Function FileExist(ByRef Archivo As String) As Boolean
        Dim a As String

        a = Dir(Archivo, FileAttribute.Normal)
        If a = "" Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Writes the report to Nombre: a summary, then per-block details collected in two temporary
    ''' files in the current directory. Readings are printed with their time, and separa is placed
    ''' between the date, time and value. Labels such as encabezado, datos, Vacio, datoerror and fin
    ''' form a state machine driven by the cursor I1.
    ''' </summary>
    Public Sub Guarda_En_Archivo(ByRef Nombre As String, _
        ByRef separa As Char)

        Dim encab As String = ""
        Dim Mensaje As String
        Dim I As Integer
        Dim nfcom As Integer
        Dim D As Integer
        Dim L As String
        Dim nfarchivo As Integer
        Dim nfdat As Integer
        Dim Err_Num As Integer
        Dim i0 As Short
        Dim hh0 As String
        Dim d0 As String
        Dim I1 As Short
        Dim Equipo As Integer
        Dim Intervalo As Integer
        Dim mm0 As Integer
        Dim ms0 As Integer
        Dim an0 As String

        On Error GoTo terror

        'Abre el archivo con el nombre pasado
        nfarchivo = FreeFile()
        ' Output mode creates the file or empties an existing one.
        FileOpen(nfarchivo, Nombre, OpenMode.Output)

        'Abre el archivo temporal con los detalles de mediciones realizadas
        nfdat = FreeFile()
        ' Holds one block's header lines and readings until they are appended to the comments
        ' file.
        FileOpen(nfdat, "DAT$$TORVARIX.SELVARA", OpenMode.Output)

        'Abre el archivo temporal con los comentarios de las mediciones realizadas
        nfcom = FreeFile()
        FileOpen(nfcom, "COM$$TORVARIX.SELVARA", OpenMode.Output)

        Datos_Totales = 0
        Vacio = 0
        Bloques = 0
        I1 = 0 ' Se usa como indice de la memoria

        ' The first word decides the starting state: empty slot, block header, or error scan.
        If Memoria(I1) = "FFFF " Then
            GoTo Vacio
        Else
            If Memoria(I1) = "AA55 " Then
                GoTo encabezado
            Else
                PrintLine(nfcom, "Encabezador de bloque inconsistente ")
                Err_Num = 255
                GoTo datoerror
            End If
        End If

encabezado:

        'arma el encabezado del archivo
        I0 = 0

        ' Check_Bloque moves I1. On success it leaves I1 on the first reading, so the header
        ' fields are read again through I.
        If Check_Bloque(I1) Then
            Bloques += 1
            ' I1 - 5 is the index of "AA55 ". Each I += 1 then steps onto one of the four header
            ' words.
            I = I1 - 5

            '=======================
            I += 1
            ' D is the multiplier later applied to every reading in the block: 1, 2 or 5 for range
            ' codes 0, 1 and 2.
            Select Case CInt(CShort(Val("&H" & Memoria(I)) And &HFF00S) / 256)
                Case 0
                    encab = "4  Metros "
                    D = 1
                Case 1
                    encab = "8  Metros "
                    D = 2
                Case 2
                    encab = "20 Metros "
                    D = 5
            End Select
            PrintLine(nfdat, "Alcance:  " & encab)

            Equipo = Val("&H" & Memoria(I)) And &HFF
            PrintLine(nfdat, "Equipo Nº:  " & Equipo)

            '=======================
            I += 1
            Intervalo = CShort(Val("&H" & Memoria(I)) And &HFF00S) / 256

            Select Case Intervalo
                Case 0
                    encab = "5 minutos"
                Case 1
                    encab = "10 minutos"
                Case 2
                    encab = "15 minutos"
                Case 3
                    encab = "30 minutos"
                Case 4
                    encab = "1 hora    "
                Case 5
                    encab = "2 horas   "
                Case 6
                    encab = "4 horas   "
            End Select
            PrintLine(nfdat, "Intervalo entre lecturas:  " & encab)

            'Almacena la hora del bloque
            hh0 = 255 And (Val("&H" & Memoria(I)))


            '=======================
            I += 1
            mm0 = CShort(Val("&H" & Memoria(I)) And &HFF00S) / 256
            d0 = 255 And (Val("&H" & Memoria(I)))

            '=======================
            I += 1
            ms0 = CShort(Val("&H" & Memoria(I)) And &HFF00S) / 256
            an0 = 255 And (Val("&H" & Memoria(I)))

            ' Right("00" & x, 2) pads to two digits: day 7 becomes "007" and then "07", so encab
            ' reads like "07/03/24  09:05".
            encab = Right("00" & d0, 2) & "/" & Right("00" & ms0, 2)
            encab = encab & "/" & Right("00" & an0, 2) & "  "

            encab = encab & Right("00" & hh0, 2) & ":" & Right("00" & mm0, 2)
            'Termina la hora del bloque en encab

            PrintLine(nfdat, "Inicio del bloque:  " & encab)
            PrintLine(nfdat, "")
            PrintLine(nfdat, "")


            PrintLine(nfcom, " ")
            PrintLine(nfcom, " ")
            PrintLine(nfcom, "Bloque de datos Nº:  " & CStr(Bloques))
            PrintLine(nfcom, " ")

        Else
            PrintLine(nfcom, "Encabezador de bloque inconsistente ")
            Err_Num = 255
            GoTo datoerror
        End If
datos:
        'Toma todos los Datos

        While Check_Dato(Memoria(I1))

            ' I0 counts readings in the current block and is reset at encabezado.
            I0 += 1
            Datos_Totales += 1

            ' The time is advanced before printing, so the first reading is one interval after the
            ' header time. With the header at 10:07 and interval code 0, the first reading is
            ' stamped 10:10.
            SiguienteMomentoMedida(d0, ms0, an0, hh0, mm0, Intervalo)
            encab = Right("00" & d0, 2) & "/" & Right("00" & ms0, 2)

            encab = encab & "/" & Right("00" & an0, 2) & "  "
            encab = encab & separa


            encab = encab & Right("00" & hh0, 2) & ":" & Right("00" & mm0, 2)

            ' The value is the hex word times D. "0100 " in a block with D = 2 prints 512.
            PrintLine(nfdat, encab & separa & Val("&H" & Memoria(I1)) * D)
            I1 += 1

            If I1 = 4096 Then
                PrintLine(nfcom, "Datos Del Bloque:  " & CStr(I0))
                'Imprime los datos en el archivo antes de volver al while de los datos
                FileClose(nfdat)
                ' Flush pattern: the data file is closed, read back line by line into the comments
                ' file, then reopened for output, which empties it for the next block.
                FileOpen(nfdat, "DAT$$TORVARIX.SELVARA", OpenMode.Input)
                While Not EOF(nfdat)
                    L = LineInput(nfdat)
                    PrintLine(nfcom, L)
                End While
                FileClose(nfdat)
                FileOpen(nfdat, "DAT$$TORVARIX.SELVARA", OpenMode.Output)

                GoTo fin
            End If
        End While
        PrintLine(nfcom, "Datos Del Bloque:  " & CStr(I0))

        ' The word that ended the run decides what follows: a new header, the start of empty
        ' space, or an inconsistency.
        If Memoria(I1) = "AA55 " Then
            'Imprime los datos en el archivo antes de volver al while de l
            FileClose(nfdat)
            FileOpen(nfdat, "DAT$$TORVARIX.SELVARA", OpenMode.Input)
            While Not EOF(nfdat)
                L = LineInput(nfdat)
                PrintLine(nfcom, L)
            End While
            FileClose(nfdat)
            FileOpen(nfdat, "DAT$$TORVARIX.SELVARA", OpenMode.Output)

            GoTo encabezado
        Else
            If Memoria(I1) = "FFFF " Then
                'Imprime los datos en el archivo antes de volver al while de l
                FileClose(nfdat)
                FileOpen(nfdat, "DAT$$TORVARIX.SELVARA", OpenMode.Input)
                While Not EOF(nfdat)
                    L = LineInput(nfdat)
                    PrintLine(nfcom, L)
                End While
                FileClose(nfdat)
                FileOpen(nfdat, "DAT$$TORVARIX.SELVARA", OpenMode.Output)
                GoTo Vacio
            Else
                PrintLine(nfcom, " ")
                PrintLine(nfcom, "Bloque con inconsistencias ")
                PrintLine(nfcom, " ")
                Err_Num = 255
                PrintLine(nfdat, "Dato inconsistente ")

                'Imprime los datos en el archivo
                FileClose(nfdat)
                FileOpen(nfdat, "DAT$$TORVARIX.SELVARA", OpenMode.Input)
                While Not EOF(nfdat)
                    L = LineInput(nfdat)
                    PrintLine(nfcom, L)
                End While
                FileClose(nfdat)
                FileOpen(nfdat, "DAT$$TORVARIX.SELVARA", OpenMode.Output)


                GoTo datoerror
            End If

        End If

' Each "FFFF " is counted here before the cursor moves. Any word other than "FFFF " after empty
' space is logged as an inconsistency.
Vacio:
        Vacio += 1
        I1 += 1
        If I1 = 4096 Then GoTo fin
        If Memoria(I1) = "FFFF " Then
            GoTo Vacio
        Else
            Err_Num = 255
            PrintLine(nfcom, "Inconsistencia en la memoria ")
            GoTo datoerror
        End If
datoerror:
        ' Skips forward to the next "AA55 ". If it meets "FFFF " it switches to counting empty
        ' slots, and if it reaches index 4096 it jumps to the summary.
        While Memoria(I1) <> "AA55 "
            If Memoria(I1) = "FFFF " Then
                GoTo Vacio
            End If
            I1 += 1
            If I1 = 4096 Then GoTo fin
        End While

        GoTo encabezado

fin:
        PrintLine(nfarchivo, "Información resumida de los datos ")
        PrintLine(nfarchivo, "registrados en la memoria.")
        PrintLine(nfarchivo, " ")
        ' The value 255 marks a logical inconsistency found during the scan. Any nonzero value
        ' adds the warning line.
        If Err_Num <> 0 Then
            PrintLine(nfarchivo, "Memoria con inconsistencias ")
        End If
        PrintLine(nfarchivo, " ")
        PrintLine(nfarchivo, "Cantidad de bloques de datos:  " & CStr(Bloques))
        PrintLine(nfarchivo, "Cantidad total de lecturas registradas:  " & CStr(Datos_Totales))
        PrintLine(nfarchivo, "Cantidad de lugares vacíos:  " & CStr(Vacio))
        PrintLine(nfarchivo, " ")
        PrintLine(nfarchivo, " ")


        'Copia los comentarios al final del archivo
        FileClose(nfcom)
        FileOpen(nfcom, "COM$$TORVARIX.SELVARA", OpenMode.Input)
        While Not EOF(nfcom)
            L = LineInput(nfcom)
            PrintLine(nfarchivo, L)
        End While
        '==============


        FileClose()
        ' The wildcard deletes every file with this extension in the current directory, not only
        ' the two created here.
        Kill("*.SELVARA")
        On Error GoTo 0


        Exit Sub
' On Error GoTo terror covers the whole routine, so errors during the scan land here as well as
' errors when opening files.
terror:
        ' Other error numbers are raised again. Every path closes all files but leaves the temp
        ' files in place.
        Err_Num = Err.Number

        Select Case Err_Num

            Case 76 ' No existe el directorio
                Mensaje = "No existe el directorio solicitado." & ControlChars.Lf
                Mensaje = Mensaje & "Créelo y vuelva a intentar"
            Case 55 ' no se puede sobreescribir
                Mensaje = "El archivo solicitado ya está" & ControlChars.Lf
                Mensaje = Mensaje & "abierto. Ciérrelo y vuelva a" & ControlChars.Lf
                Mensaje = Mensaje & "intentar."
            Case 64 ' Nombre incorrecto
                Mensaje = "El nombre solicitado es incorrecto." & ControlChars.Lf
                Mensaje = Mensaje & "Verifique que tenga 8 letras" & ControlChars.Lf
                Mensaje = Mensaje & "de nombre y 3 de extensión"
            Case 70 ' Permiso denegado
                Mensaje = "Permiso denegado."
            Case 71 ' Unidad no lista
                Mensaje = "La unidad de disco no está lista."
            Case 61 ' Disco lleno
                Mensaje = "El disco está lleno y por esta razón " & ControlChars.Lf
                Mensaje = Mensaje & "NO SE HAN PODIDO GUARDAR LOS DATOS !!!" & ControlChars.Lf
            Case Else
                On Error GoTo 0
                FileClose()
                Error Err_Num
        End Select

        I = MsgBox(Mensaje)
        On Error GoTo 0
        FileClose()

    End Sub


    ''' <summary>
    ''' Adds one hour and carries into day, month and two-digit year. The parameters are late-bound
    ''' Objects, so callers' variables are updated through ByRef.
    ''' </summary>
    Public Sub Incrementar_1_Hora(ByRef dd As Object, ByRef ms As Object, _
                        ByRef an As Object, ByRef hh As Object, _
                        ByRef mm As Object)


        hh += 1
        If hh = 24 Then
            hh = 0
            dd += 1
            ' February ends after the 28th when the year is not divisible by 4, and after the 29th
            ' when it is.
            If dd = 29 And ms = 2 And an Mod 4 <> 0 Then
                dd = 1
                ms = 3
            Else
                If dd = 30 And ms = 2 And an Mod 4 = 0 Then
                    dd = 1
                    ms = 3
                Else

                    ' Day 31 only rolls over in 30-day months. In other months it is a valid date
                    ' and stays.
                    If dd = 31 Then
                        If ms = 4 Or ms = 6 Or ms = 9 Or ms = 11 Then
                            ms += 1
                            dd = 1
                        End If
                    Else
                        If dd = 32 Then
                            ms += 1
                            dd = 1
                        End If

                        ' Example: 31/12/99 at 23:00 becomes hh 24, then 0 with day 32, then month
                        ' 13 with day 1, then month 1 and year (99 + 1) Mod 100 = 0.
                        If ms = 13 Then
                            ms = 1
                            an = (an + 1) Mod 100
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Holds the WScript.Shell object that Main uses for RegRead and RegWrite.
    ''' </summary>
    Public sh
    ''' <summary>
    ''' Startup routine. It fixes the folders, decides first run or later run from a registry flag,
    ''' and settles the serial port name, showing Opciones when a port must be chosen.
    ''' </summary>
    Public Sub Main()
        sh = CreateObject("WScript.Shell")
        Datos_Salvados = 0
        Titulo = "LF-Link 10 2.1"

        GenDirDato = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\" & "LF-Link 10" & "\" & "Datos"
        GenDirBak = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\" & "LF-Link 10" & "\" & "Bak"

        'Crea los directorios iniciales
        On Error Resume Next
        ' Errors are ignored so folders that already exist do not stop startup.
        MkDir(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\LF-Link 10")
        MkDir(GenDirDato)
        MkDir(GenDirBak)
        On Error GoTo 0

        Dim m As String

        m = ""
        On Error Resume Next
        ' A missing value raises an error that is swallowed, leaving m empty, which is treated as
        ' the first run.
        m = sh.RegRead("HKEY_CURRENT_USER\Software\Lorbetra\" & Titulo & "\firstTimeFlag")
        On Error GoTo 0

        If m = "" Then
            'Escribe el flag para no volver a entrar a esto
            sh.RegWrite("HKEY_CURRENT_USER\Software\Lorbetra\" & Titulo & "\firstTimeFlag", "ok")

            Dim dia As String
            Primera_Corrida = True
            dia = Date.Today.ToString()

            'Escribe la fecha de instalacion de la version actual
            sh.RegWrite("HKEY_CURRENT_USER\Software\Lorbetra\" & Titulo & "\Instalado", dia)

            nombrePuertoSerie = "COM1"
            sh.RegWrite("HKEY_CURRENT_USER\Software\Lorbetra\" & Titulo & "\Com_PORT", nombrePuertoSerie)

            Opciones.Show()
        Else
            Primera_Corrida = False
            ' Relative file names, including the report's temporary files, now resolve inside the
            ' data folder.
            ChDir(GenDirDato)
            On Error Resume Next
            nombrePuertoSerie = sh.RegRead("HKEY_CURRENT_USER\Software\Lorbetra\" & Titulo & "\Com_PORT")
            'Controla que sea una dato valido dentro del registro
            If (nombrePuertoSerie.Length = 0) Then
                Dim t As String
                Dim T1 As Integer
                ' An empty stored port is replaced by COM1 after the message, and Opciones is
                ' opened so the user can pick a port.
                t = "El puerto serial indicado en el registro del sistema es invalido" & vbLf
                t = t & "Seleccione a continuación el puerto a utilizar." & vbLf
                t = t & "Luego lo podrá volver a cambiar desde Menú/Opciones."
                T1 = MsgBox(t, MsgBoxStyle.Information, "Información")
                nombrePuertoSerie = "COM1"
                Opciones.Show()
            End If
        End If
    End Sub

    'crea el siguiente momento de medida
    Public Sub SiguienteMomentoMedida(ByRef dd As Object, ByRef ms As Object, _
                        ByRef an As Object, ByRef hh As Object, _
                        ByRef mm As Object, ByRef Intervalo As Object)
        ' Interval codes 0 to 3 index minute steps and codes 4 to 6 index hour steps. Codes
        ' outside 0 to 6 leave the time unchanged.
        Dim ValorIntervalos As Integer() = New Integer() {5, 10, 15, 30, _
                                            1, 2, 4}
        Select Case Intervalo
            Case 0 To 3
                ' Para los minutos
                mm = (((mm \ ValorIntervalos(Intervalo)) + 1) * ValorIntervalos(Intervalo))
                ' Minutes are rounded up to the next multiple of the step, so 59 with a 30-minute
                ' step becomes (1 + 1) * 30 = 60. That wraps to 0 and adds an hour.
                If mm = 60 Then
                    mm = 0
                    Incrementar_1_Hora(dd, ms, an, hh, mm)
                End If
            Case 4 To 6
                mm = 0
                ' Hours are rounded up the same way with minutes cleared. From 22 with a 2-hour
                ' step, (11 + 1) * 2 = 24.
                hh = (((hh \ ValorIntervalos(Intervalo)) + 1) * ValorIntervalos(Intervalo))
                If hh = 24 Then
                    ' Setting 23 and then adding one hour lets Incrementar_1_Hora wrap to 0 and
                    ' also move the date forward.
                    hh = 23
                    Incrementar_1_Hora(dd, ms, an, hh, mm)
                End If
                ' Para las horas
        End Select

    End Sub


End Module
