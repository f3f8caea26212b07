''' <summary>
''' Form that fetches a 20487-character memory dump from a device over the shared serial port,
''' verifies it and stores it. Clicking Command1 picks and checks a destination file, wakes the
''' device with 32 "U" characters expecting "OK" CR LF, sends "DDD" and splits the reply into 4098
''' five-character records in the shared Memoria array. When the checksum matches, the records go to
''' a read-only backup in GenDirBak and a DUMP.$$$ copy, then through Guarda_En_Archivo to the
''' chosen file and to temp.tmp, which mostrarDatos loads into List1. noPuedoSalir blocks closing
''' while the dump arrives; loading disables the Fondo menu, and closing restores the device mode
''' read through the "L" command and re-enables the Fondo items.
''' </summary>
Friend Class Memo

    ''' <summary>
    ''' Destination chosen in Command1_Click; once the naming loop exits normally it ends in ".csv"
    ''' or ".txt", and the backup extension and the separator are both picked from it.
    ''' </summary>
    Private Nombre_Archivo As String
    ''' <summary>
    ''' Two characters taken from the "L" reply when the form closes; only "AJ" and "RE" lead to a
    ''' follow-up command.
    ''' </summary>
    Private Backup_Modo As String ' Modo de funcionamiento del equipo

    ''' <summary>
    ''' True only from sending "DDD" to the end of the receive loop; Memo_FormClosing cancels every
    ''' close request while it is set.
    ''' </summary>
    Private noPuedoSalir As Boolean

    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        ' The window is restored and messages pumped so the form repaints before the modal save
        ' dialog opens.
        WindowState = FormWindowState.Normal
        System.Windows.Forms.Application.DoEvents()
        List1.Items.Clear()
        ProgressBar1.Visible = True

        ' Stale bytes left in the serial input would otherwise be taken as part of the device's
        ' reply.
        If Comunicacion.serie.BytesToRead > 0 Then Comunicacion.serie.ReadExisting()
        Datos_Salvados = False
        Text1.Visible = False
        CommonDialog1Save.Filter = "CSV (delimitado por comas) (*.csv)|*.csv|Texto (delimitado por tabulaciones) (*.txt)|*.txt"
        CommonDialog1Save.FilterIndex = 0

        Dim Tipo_Escritura As Integer
        Dim Hay_Error As String
        Dim Ans As Integer

        Dim I As Integer
        Dim Slash_Pos As Integer

        Dim Archivo_Existe As String

        ChDir(GenDirDato)
        ' While the name is chosen, cancelling the dialog or any run-time error jumps to L6, which
        ' only re-enables the button.
        On Error GoTo L6
        CommonDialog1Save.InitialDirectory = GenDirDato

        Do
            If CommonDialog1Save.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then GoTo L6
            Nombre_Archivo = CommonDialog1Save.FileName
            ' The extension follows the selected filter, not what was typed; CSV is used when the
            ' index is neither 1 nor 2.
            Dim extension_archivo As String = "csv"
            If CommonDialog1Save.FilterIndex = 1 Then
                extension_archivo = "csv"
            ElseIf CommonDialog1Save.FilterIndex = 2 Then
                extension_archivo = "txt"
            End If
            ' Slash_Pos ends at the last path separator.
            For I = 1 To Len(Nombre_Archivo)
                If Mid(Nombre_Archivo, I, 1) = IO.Path.DirectorySeparatorChar Then
                    Slash_Pos = I
                End If
            Next I
            Dim punto_temporal As String = Nombre_Archivo
            Dim punto_pos As Integer = Len(Nombre_Archivo)
            ' Takes the first dot after the last path separator. If none is found, punto_pos keeps the
            ' full length.
            For I = Slash_Pos To Len(Nombre_Archivo)
                If Mid(punto_temporal, I, 1) = "." Then
                    punto_pos = I
                    Exit For
                End If
            Next I
            ' Example with the CSV filter: "C:\d\a.b.txt" stops at the first dot after the last
            ' separator, so "C:\d\a.csv" is proposed; "C:\d\a.csv" equals its own proposal and is
            ' accepted without asking.
            If punto_pos = Len(Nombre_Archivo) Then
                Nombre_Archivo = Mid(Nombre_Archivo, 1, punto_pos - 1) & "." & extension_archivo
                Exit Do
            Else
                punto_temporal = (Mid(Nombre_Archivo, 1, punto_pos - 1) & "." & extension_archivo)
                If punto_temporal = Nombre_Archivo Then
                    Exit Do
                Else
                    ' Accepting the proposal still asks before replacing an existing file;
                    ' declining either question loops back to the dialog with the proposed name
                    ' prefilled.
                    If MsgBox("Debido a incongruencias en el nombre del archivo especificado, el programa ha elegido el siguiente nombre: " & punto_temporal & vbCrLf & "¿Esta de acuerdo? De no estarlo se le permitirá elegir un nuevo nombre.", vbYesNo, "Alerta") = MsgBoxResult.Yes Then
                        CommonDialog1Save.FileName = punto_temporal
                        Nombre_Archivo = punto_temporal
                        If FileExist(Nombre_Archivo) Then
                            Dim resp As Integer = MsgBox("El nombre de archivo seleccionado ya existe. ¿Desea reemplazarlo?", MsgBoxStyle.YesNo)
                            If resp <> MsgBoxResult.Yes Then GoTo siguiente
                        End If
                        Exit Do
siguiente:
                    Else
                        CommonDialog1Save.FileName = punto_temporal
                    End If
                End If
            End If
        Loop
        ' From here until trapping is turned off, file errors are turned into messages at L7.
        On Error GoTo L7
        Archivo_Existe = Dir(Nombre_Archivo)

        If Archivo_Existe <> "" Then
            Tipo_Escritura = GetAttr(Nombre_Archivo)
            ' Only a plain file (attribute 0) or one with just the archive bit (32) passes; a
            ' read-only, hidden or system bit, alone or combined with others, is refused.
            If Tipo_Escritura <> FileAttribute.Normal And Tipo_Escritura <> FileAttribute.Archive Then
                Hay_Error = "Permiso denegado."
                Ans = MsgBox(Hay_Error, vbExclamation, "Advertencia!!!")
                Exit Sub
            End If
        End If
        Dim Archivo As Integer = FreeFile()
        ' Opening for append creates a missing file and proves it is writable without truncating
        ' it, before the device is contacted; FileClose with no argument closes every file opened
        ' through FileOpen.
        FileOpen(Archivo, Nombre_Archivo, OpenMode.Append)
        FileClose()

        On Error GoTo 0


        Command1.Enabled = False

        Espere.Show()
        System.Windows.Forms.Application.DoEvents()

        Dim comando As String = New String("U", 32) '32 caracteres U para Kronos
        Dim largoRespuesta As Short = 4
        ' Enviar_Comando waits for a 4-character reply; anything but "OK" CR LF closes the form
        ' without sending the dump command.
        Dim respuesta As String = Enviar_Comando(comando, largoRespuesta)

        Espera_Entre_Comandos()
        Espere.Close()
        System.Windows.Forms.Application.DoEvents()

        Select Case respuesta
            Case "OK" & vbCr & vbLf
            Case Else
                Hay_Error = "El equipo no responde de manera adecuada." & Chr(10)
                Hay_Error = Hay_Error & "Vuelva a intentar el procedimiento."
                Ans = MsgBox(Hay_Error, vbExclamation, "Problema en el enlace")
                Me.Close()
                Exit Sub
        End Select
        ProgressBar1.Visible = True
        ' Closing is refused until the dump has been received.
        noPuedoSalir = True
        'send command 
        Comunicacion.serie.Write("DDD")
        ProgressBar1.Minimum = 0
        ' The bar counts received characters.
        ProgressBar1.Maximum = 20487 'memoria total del equipo
        Label1.Visible = True
        Label1.Text = "Recibiendo ..."

        'espera que se llene el buffer de 20487 o pasen 45 segundos
        Dim t_Inicial As Long = Environment.TickCount
        ' The dump is collected as it arrives: a tty holds fewer unread bytes than the whole dump.
        Dim cadena_recibida As String = ""
        Do
            System.Windows.Forms.Application.DoEvents()
            If Comunicacion.serie.BytesToRead > 0 Then cadena_recibida = cadena_recibida & Comunicacion.serie.ReadExisting()
            ' ReadExisting returns whatever is buffered, so the total can pass 20487; the bar is
            ' only set while within its Maximum, because a larger Value throws.
            If Len(cadena_recibida) > 20487 Then
            Else
                ProgressBar1.Value = Len(cadena_recibida)
            End If
        Loop Until Len(cadena_recibida) >= 20487 Or Math.Abs(Environment.TickCount - t_Inicial) > 40000 + 5000

        noPuedoSalir = False

        Dim contador As Integer = 0
        Dim number_temp As Integer = 0
        Dim Leido As Integer = 0

        Dim letra As Char


        ' A short dump is padded with "*" to full length so the slicing below always yields 4098
        ' records; the shortfall is reported but processing goes on, and the checksum test then
        ' decides whether anything is saved.
        Leido = Len(cadena_recibida) ' la data enviada por el Escalon
        Do While Len(cadena_recibida) < 20487
            cadena_recibida = cadena_recibida & "*"
        Loop
        If Leido < 20487 Then
            Ans = MsgBox("El lazo de comunicación se ha interrumpido." & vbLf, MsgBoxStyle.Exclamation, "Problema en el enlace")

        End If

        ' Record n covers characters 5n+1 to 5n+5: records 0-4095 hold the 20480 data characters,
        ' record 4096 (characters 20481-20485) holds the device's checksum, and record 4097 takes
        ' what follows.
        For contador = 0 To 4097
            Memoria(contador) = Mid(cadena_recibida, (contador * 5) + 1, 5)
        Next contador
        Label1.Text = "Verificando ..."
        Refresh()

        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 4097

        ' The relative DUMP.$$$ check below resolves in this directory.
        ChDir(GenDirBak)

        Dim checksum As Long = 0
        Dim posicion As Integer = 0

        ' Only the 20480 data characters are summed; the checksum record is excluded.
        For posicion = 1 To 20480
            letra = Mid(cadena_recibida, posicion, 1)
            number_temp = Asc(letra)
            checksum = checksum + number_temp
        Next posicion

        Dim hexString As String = Hex(checksum)
        Debug.Print("checksum = " & checksum & ", hexString = " & hexString)
        Dim fullHex As String = Strings.Right(hexString, 4)


        Dim Digito4 As Char
        Dim Digito3 As Char
        Dim Digito2 As Char
        Dim Digito1 As Char

        Digito4 = Mid(fullHex, 4, 1)
        Digito3 = Mid(fullHex, 3, 1)
        Digito2 = Mid(fullHex, 2, 1)
        Digito1 = Mid(fullHex, 1, 1)

        Dim checksumtotalhex As String
        Dim combinachecksumhex As Long
        Dim combinachecksumhex1 As String
        Dim resultadofinalhex As Integer

        ' The sum is cut to its last four hex digits, rebuilt as a number, and that number's last
        ' four decimal digits are compared with record 4096. Example: a sum of 109517 is hex
        ' 1ABCD, giving ABCD = 43981 and so 3981.
        combinachecksumhex = 4096 * Val("&H" & Digito1) + 256 * Val("&H" & Digito2) + 16 * Val("&H" & Digito3) + Val("&H" & Digito4)
        combinachecksumhex1 = CStr(combinachecksumhex)
        checksumtotalhex = Strings.Right(combinachecksumhex1, 4)
        resultadofinalhex = Val(checksumtotalhex)


        Debug.Print("resultado final  =  " & resultadofinalhex)

        Dim valor_original_hex As Integer

        ' Val reads the leading decimal digits of the 5-character record.
        valor_original_hex = Val(Memoria(4096))

        Debug.Print("valor checksum contenido en la cadena recivida = " & valor_original_hex)

        Dim resta_check_numerica As Integer

        resta_check_numerica = valor_original_hex - resultadofinalhex
        If resta_check_numerica = 0 Then
            Debug.Print("checksum ok")
        Else
            Debug.Print("checksum wrong")
            MsgBox("Hubo un problema durante la recepción", MsgBoxStyle.Exclamation, "Checksum wrong")
            ' Nothing is saved from a dump that fails the checksum.
            Command1.Enabled = True
            ProgressBar1.Visible = False
            Exit Sub
        End If


        Dim archivo_fisico As Integer = FreeFile()

        ' The backup replaces the extension with ".$%c" for CSV or ".$%t" for text;
        ' "C:\Datos\p.csv" becomes "p.$%c" in GenDirBak.
        If Nombre_Archivo Like "*.csv" Then
            Archivo_Existe = Strings.Left(Nombre_Archivo, Len(Nombre_Archivo) - 4)
            Archivo_Existe = Archivo_Existe & ".$%c"
        ElseIf Nombre_Archivo Like "*.txt" Then
            Archivo_Existe = Strings.Left(Nombre_Archivo, Len(Nombre_Archivo) - 4)
            Archivo_Existe = Archivo_Existe & ".$%t"

        Else
            Archivo_Existe = Nombre_Archivo & ".$%&"
        End If

        I = Len(Archivo_Existe)

        Do
            I = I - 1
            Slash_Pos = InStr(I, Archivo_Existe, IO.Path.DirectorySeparatorChar)
        Loop Until I = 0 Or Slash_Pos <> 0
        Archivo_Existe = GenDirBak & Mid(Archivo_Existe, I)

        ' A backup of the same name was left read-only by an earlier run, so the attribute is
        ' cleared before Kill can delete it; the Hidden flag makes Dir match hidden files too.
        If Dir(Archivo_Existe, FileAttribute.Hidden) <> "" Then
            SetAttr(Archivo_Existe, FileAttribute.Normal)
            Kill(Archivo_Existe)
        End If
        Label1.Text = "Procesando ..."
        FileOpen(archivo_fisico, Archivo_Existe, OpenMode.Output)
        ' One record per line, with the bar now counting records up to 4097.
        For contador = 0 To 4097
            PrintLine(archivo_fisico, Memoria(contador))
            ProgressBar1.Value = contador
        Next contador

        FileClose(archivo_fisico)

        If Dir("DUMP.$$$", FileAttribute.Normal) <> "" Then Kill("DUMP.$$$")
        FileCopy(Archivo_Existe, GenDirBak & "\DUMP.$$$")

        SetAttr(Archivo_Existe, FileAttribute.ReadOnly)

        Dim Separador_Temp As Char

        ' CSV output is semicolon-separated and text output tab-separated; temp.tmp is always
        ' tab-separated for the list view.
        If LCase(Nombre_Archivo) Like "*.csv" Then
            Separador_Temp = ";"
        Else
            Separador_Temp = Chr(9)
        End If
        Label1.Text = "Guardando ..."
        Guarda_En_Archivo(Nombre_Archivo, Separador_Temp)

        Separador_Temp = Chr(9)
        ' mostrarDatos reads temp.tmp back, so it must be written first.
        Guarda_En_Archivo("temp.tmp", Separador_Temp)
        Label1.Text = "Guardado."
        ProgressBar1.Value = 0

        Command1.Enabled = True
        ProgressBar1.Visible = False
        Text1.Visible = True
        Text1.Text = "Datos en: " & Nombre_Archivo

        Datos_Salvados = True

        mostrarDatos()

        Exit Sub
L6:
        On Error GoTo 0
        Command1.Enabled = True

        Exit Sub

' Known file error numbers become Spanish messages; any other number is raised again with Error,
' leaving this handler.
L7:
        Select Case Err.Number
            Case 76
                Hay_Error = "No existe el directorio solicitado." & Chr(10)
                Hay_Error = Hay_Error & "Créelo y vuelva a intentar"
            Case 55
                Hay_Error = "El archivo solicitado ya está" & Chr(10)
                Hay_Error = Hay_Error & "abierto. Ciérrelo y vuelva a" & Chr(10)
                Hay_Error = Hay_Error & "intentar."
            Case 64
                Hay_Error = "El nombre solicitado es incorrecto." & Chr(10)
                Hay_Error = Hay_Error & "Verifique que tenga 8 letras" & Chr(10)
                Hay_Error = Hay_Error & "de nombre y 3 de extensión"
            Case 70
                Hay_Error = "Permiso denegado."
            Case 71
                Hay_Error = "La unidad de disco no está lista."
            Case Else
                Error(Err.Number)
        End Select

        Ans = MsgBox(Hay_Error, vbExclamation, "Problema de archivo")

        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' Loads temp.tmp line by line into List1, opened relative to the current directory. Error 61
    ''' (disk full) is reported as data saved but not viewable; any other error is raised again.
    ''' </summary>
    Private Sub mostrarDatos()
        List1.Items.Clear()
        Label1.Text = "Por favor espere."
        Dim Hay_Error As String
        Dim Ans As Integer
        Dim temp As String

        On Error GoTo L0
        Dim Archivo As Integer = FreeFile()
        FileOpen(Archivo, "temp.tmp", OpenMode.Input)

        While Not EOF(Archivo)
            temp = LineInput(Archivo)
            List1.Items.Add(temp)
        End While

        FileClose(Archivo)
        On Error GoTo 0
        Label1.Text = "Guardado."
        Exit Sub
L0:
        If Err.Number = 61 Then
            Hay_Error = "El disco está lleno y por esta razón " & Chr(10)
            Hay_Error = Hay_Error & "NO PODRÁ VISUALIZAR LOS DATOS RECOGIDOS." & Chr(10)
            Hay_Error = Hay_Error & "Sin embargo los mismos AÚN ESTÁN GUARDADOS" & Chr(10)
            Hay_Error = Hay_Error & "en el archivo que Usted ha solicitado." & Chr(10)
            Ans = MsgBox(Hay_Error, 48, "Advertencia !!!")
            On Error GoTo 0
            Label1.Text = "Guardado."
            Exit Sub
        End If

        Error(Err.Number)
    End Sub

    ''' <summary>
    ''' The Fondo menu stays disabled while this form is open; Memo_FormClosed re-enables it.
    ''' </summary>
    Private Sub Memo_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Fondo.IDC_MENU.Enabled = False
    End Sub

    Private Sub Memo_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Every close, including Me.Close from Command1_Click, is cancelled while the dump is
        ' being received.
        eventArgs.Cancel = Me.noPuedoSalir

    End Sub

    Private Sub Memo_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Fondo.Cursor = Cursors.WaitCursor

        'send L command and get the backup modo reading out  current value 
        Dim cadena As String
        cadena = Enviar_Comando("L", Len_Comando_L)
        ' Characters 37-38 of the "L" reply hold the mode; the 4-character replies to "AAA" and
        ' "RRR" are not checked.
        Backup_Modo = Mid(cadena, 37, 2)

        ' Aquí se deben volver a colocar los parámetros iniciales del
        ' funcionamiento parametrizado
        If Backup_Modo = "AJ" Then
            cadena = Enviar_Comando("AAA", 4)
        End If
        If Backup_Modo = "RE" Then
            cadena = Enviar_Comando("RRR", 4)
        End If

        If Dir("AMORTI.TMP", FileAttribute.Normal) <> "" Then
            Kill("AMORTI.TMP")
        End If

        ' Re-enables the Fondo items, including the menu disabled in Memo_Load.
        Fondo.IDC_MEMO.Enabled = True
        Fondo.IDC_SETUP.Enabled = True
        Fondo.IDC_PROGRAMADOR.Enabled = True
        Fondo.IDC_MENU.Enabled = True

        Fondo.Cursor = Cursors.Default

    End Sub

    Private Sub TableLayoutPanel2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles TableLayoutPanel2.Paint

    End Sub
End Class
