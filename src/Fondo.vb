''' <summary>
''' Main window that puts most instrument actions behind a serial-link check. The dump, programmer
''' and erase buttons first send 32 "U" characters through Enviar_Comando, and they continue only
''' when the reply is exactly "OK" followed by CR LF. Handlers that open another form
''' (Borrar_Memoria, Descompresor, Memo, Supervisor, Opciones) disable some of IDC_MEMO, IDC_SETUP
''' and IDC_PROGRAMADOR before showing it. Loading runs NOLA.Main and, except on a first run, opens
''' the port and waits for it. Closing can send a final mode command before the port is closed. The
''' viewer checks a .txt or .csv file's characters and lists its lines in Visor.
''' </summary>
Friend Class Fondo
	Inherits System.Windows.Forms.Form
	Public Sub IDC_ACERCA_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles IDC_ACERCA.Click
		AboutBox.Show(Me)
	End Sub

	Public Sub IDC_BORRAR_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles IDC_BORRAR.Click
		Dim resp As Integer
		Dim msg As String
        Dim responde As String
        Dim estado As String

		Refresh()
		' If Datos_Salvados is nonzero, the erase form opens straight away. Otherwise the link is
		' checked and the device mode is read only so the user can be told why erasing is refused.
		If Datos_Salvados <> 0 Then
            IDC_MEMO.Enabled = False
			IDC_SETUP.Enabled = False
			IDC_PROGRAMADOR.Enabled = False
			Borrar_Memoria.Show()
		Else
            Cursor = System.Windows.Forms.Cursors.WaitCursor
			Application.DoEvents()
			'  Chequea si hay enlace
			
			responde = Enviar_Comando(New String("U"c, 32), 4)
			Espera_Entre_Comandos()
			Refresh()
			Application.DoEvents()
			
			' Only the exact reply "OK" plus CR LF counts as a working link. An empty, partial or
			' different reply shows the no-link dialog instead.
			Select Case responde
				
				Case "OK" & vbCrLf
					responde = Enviar_Comando("L", Len_Comando_L)
					Espera_Entre_Comandos()
					
					' Characters 37 and 38 of the "L" reply hold the mode code. "AJ" takes the
					' adjustment-mode branch. Any other value takes the registration-mode branch,
					' including the empty string Mid returns when the reply is shorter than 37
					' characters.
					estado = Mid(responde, 37, 2)
					Cursor = System.Windows.Forms.Cursors.Default
					If estado <> "AJ" Then
						Datos_Salvados = False
						msg = "El equipo se encuentra en Modo REGISTRO, y aún no ha leído los datos." & vbLf
						
						msg = msg & "Para poder borrar la memoria, deberá:" & vbLf
						msg = msg & "   - Pasar a Modo AJUSTE." & vbLf
						msg = msg & "   - Leer la Memoria." & vbLf
						msg = msg & "   - Ejecutar nuevamente el comando de Borrar la Memoria." & vbLf
						resp = MsgBox(msg, MsgBoxStyle.Exclamation, "Atención!!!")
					Else
						msg = "Para poder borrar la memoria, debe haberla leído previamente." & vbLf
                        msg = msg & "Lea la memoria y podrá acceder al menú de borrado." & vbLf
                        resp = MsgBox(msg, MsgBoxStyle.Exclamation, "Atención!!!")
                    End If
                Case Else
                    ventanaNoSePuedeEnlazar()
			End Select
			
			Cursor = System.Windows.Forms.Cursors.Default
		End If
	End Sub
	
	Public Sub IDC_DESCOMPRIME_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles IDC_DESCOMPRIME.Click
        IDC_PROGRAMADOR.Enabled = False
        IDC_MEMO.Enabled = False
        IDC_SETUP.Enabled = False
        Descompresor.Show()
    End Sub

	Public Sub IDC_DUMP_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles IDC_DUMP.Click
        Dim responde As String

        Refresh()
		IDC_SETUP.Enabled = False
		Cursor = System.Windows.Forms.Cursors.WaitCursor
		'  Chequea si hay enlace
		
		responde = Enviar_Comando(New String("U"c, 32), 4)
		
		' IDC_SETUP was disabled at the start of this handler. It is enabled again only when the
		' link fails, so it stays disabled while Memo is open.
		Select Case responde
			
			Case "OK" & vbCrLf
				Memo.Show()
			Case Else
				ventanaNoSePuedeEnlazar()
				IDC_SETUP.Enabled = True
		End Select
		Cursor = System.Windows.Forms.Cursors.Arrow
		
	End Sub
	
	Public Sub IDC_PROGRAMADOR_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles IDC_PROGRAMADOR.Click
        Dim responde As String

        Refresh()
		IDC_SETUP.Enabled = False
		Cursor = System.Windows.Forms.Cursors.WaitCursor
		'  Chequea si hay enlace
		
		responde = Enviar_Comando(New String("U"c, 32), 4)
		
		' Works like the dump handler, except that a good link opens Supervisor.
		Select Case responde
			
			Case "OK" & vbCrLf
				Supervisor.Show()
			Case Else
				ventanaNoSePuedeEnlazar()
				IDC_SETUP.Enabled = True
		End Select
		Cursor = System.Windows.Forms.Cursors.Arrow
		
	End Sub
	
	Public Sub IDC_SALIR_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles IDC_SALIR.Click
		' Close raises FormClosing, which sends the closing commands and then calls End itself.
		' The End below only runs if the closing handler returns.
		Me.Close()
		End
	End Sub

	Public Sub IDC_SETUP_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles IDC_SETUP.Click
		IDC_MEMO.Enabled = False
		' Unlike the other handlers, this one leaves IDC_SETUP enabled while IDC_MEMO and
		' IDC_PROGRAMADOR are disabled.
		IDC_SETUP.Enabled = True
		IDC_PROGRAMADOR.Enabled = False
		Opciones.Show()
	End Sub

    Private Sub Fondo_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Dim Est_actual As String
        Dim responde As String

        ' The shutdown exchange only runs while IDC_PROGRAMADOR is enabled. Mode "AJ" is answered
        ' with "AAA" and "RE" with "RRR". Any other code, including a short reply, sends nothing
        ' further.
        If IDC_PROGRAMADOR.Enabled = True Then
            Espere.Label2.Text = "Terminando el enlace de comunicaciones"
            Espere.Show()
            Application.DoEvents()
            responde = Enviar_Comando("L", Len_Comando_L)
            Est_actual = Mid(responde, 37, 2)
            Espere.Label2.Text = "Enlace terminado"
            Espere.Refresh()
            If Est_actual = "AJ" Then
                responde = Enviar_Comando("AAA", 4)
            End If
            If Est_actual = "RE" Then
                responde = Enviar_Comando("RRR", 4)
            End If
        End If
        ' The port is closed whether or not the commands above were sent, and End then stops the
        ' program.
        Comunicacion.Close()
        End
    End Sub

    Private Sub Fondo_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim inicio_tiempo As Long
        Dim mensaje As String

        Call NOLA.Main()

        ' On a first run the port is not opened and Inicial is not shown.
        If Not Primera_Corrida Then
            Comunicacion.cargar()
            inicio_tiempo = System.Environment.TickCount
            ' DoEvents keeps the UI responsive while the port opens. The loop ends when the port
            ' is open or more than 2000 ms of TickCount have passed. For example, starting at
            ' 10000, the loop gives up at 12001 and the warning follows. Inicial is shown in
            ' either case.
            Do
                Application.DoEvents()
            Loop Until Comunicacion.serie.IsOpen = True Or System.Environment.TickCount - inicio_tiempo > 2000
            If System.Environment.TickCount - inicio_tiempo > 2000 Then
                mensaje = "El programa no puede abrir el puerto seleccionado (" & nombrePuertoSerie & ")" & vbLf
                mensaje = mensaje & "Verifique que el puerto seleccionado sea el correcto y que no este siendo utilizado por otra aplicación." & vbLf
                mensaje = mensaje & "Puede seleccionar otro puerto de comunicaciones desde desde Menú/Opciones."
                MsgBox(mensaje, MsgBoxStyle.Exclamation, Me.Text)
            End If
            Inicial.Show()
        End If
    End Sub

    Public Sub visualizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles visualizar.Click
        Dim selectedFile As String
        Dim FileChain As String
        Dim hand As Integer
        Dim current_coma As Integer
        Dim noOk As Boolean

        CommonDialog1Open.ShowReadOnly = False
        CommonDialog1Open.CheckFileExists = True
        CommonDialog1Open.Filter = "Todos los archivos (*.*)|*.*|Archivo(*.txt)|*.txt| CSV (*.csv)|*.csv"
        CommonDialog1Open.FilterIndex = 0
        CommonDialog1Open.InitialDirectory = GenDirDato
        If CommonDialog1Open.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            selectedFile = CommonDialog1Open.FileName
            ' LCase makes the extension check case-insensitive, so "DATOS.CSV" matches "*.csv". A
            ' file with any other extension is rejected before its content is read.
            If Not (LCase(selectedFile) Like "*.txt" Or LCase(selectedFile) Like "*.csv") Then
                MsgBox("La extensión del archivo es incorrecta.", MsgBoxStyle.Exclamation)
                Return
            End If
            Cursor = System.Windows.Forms.Cursors.WaitCursor
            noOk = (fVerificarContenido(selectedFile) <> "ok")
            Cursor = System.Windows.Forms.Cursors.Arrow
            If noOk Then
                MsgBox("El archivo seleccionado, no es un archivo valido, parece no contener datos del limnigrafo-freatigrafo.", MsgBoxStyle.Exclamation)
                Return
            End If
            IDC_MENU.Enabled = False
            Visor.Show()
            Application.DoEvents()
            Visor.List1.Items.Clear()
            Visor.Text = selectedFile
            hand = FreeFile()
            FileOpen(hand, selectedFile, OpenMode.Input)
            Do Until EOF(hand)
                FileChain = LineInput(hand)
                current_coma = InStr(FileChain, ";")
                ' The Mid statement replaces each ";" with a tab in place, so the next InStr,
                ' starting at the same position, finds the following semicolon. For example,
                ' "12;3,4;ok" becomes "12", tab, "3,4", tab, "ok".
                While current_coma
                    Mid(FileChain, current_coma) = vbTab
                    current_coma = InStr(current_coma, FileChain, ";")
                End While
                Visor.List1.Items.Add(FileChain)
            Loop
            FileClose(hand)
        End If
    End Sub
    ''' <summary>
    ''' Reads the file one character at a time and stops at the first double quote (code 34) or the
    ''' first character missing from charOk. Any file error jumps to fEx. The result is the text
    ''' "ok" or "notOk", which the caller compares against "ok". An empty file returns "ok".
    ''' </summary>
    Private Function fVerificarContenido(ByRef selectedFile As String) As String
        Dim noOk As Boolean
        Dim charOk As String
        Dim indice As Integer
        Dim temp As Char
        Dim valor As Integer
        ' The allowed set is letters (including some accented Spanish ones), digits, space, / º .
        ' : ;, CR, LF and tab. Commas and minus signs are not in it, so files containing them
        ' return "notOk".
        charOk = " /º.:áóúíéñÑÉÁabcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ1234567890;" & Chr(13) & Chr(10) & vbTab

        On Error GoTo fEx
        noOk = False
        indice = FreeFile()
        FileOpen(indice, selectedFile, OpenMode.Input)
        Do Until EOF(indice)
            temp = CChar(InputString(indice, 1))
            valor = Asc(temp)
            If 34 = valor Then
                noOk = True
                Exit Do
            End If
            If InStr(charOk, temp) = 0 Then
                noOk = True
                Exit Do
            End If
        Loop
        FileClose(indice)
        If noOk Then Return "notOk"
        Return "ok"
fEx:
        ' An error can happen after the file was opened, so fEx closes it before reporting
        ' failure.
        FileClose(indice)
        Return "notOk"

    End Function
End Class
