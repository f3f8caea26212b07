' Guides the user through erasing a device's memory over the serial port held by Comunicacion.
' Command1_Click asks for confirmation and sends a 32-character U command and then an L command.
' Only when the L reply shows AJ (adjust mode) does it send BBB and poll the port until an OK, KO
' or ?? reply arrives or a computed timeout passes. While it polls, noPuedoSalir blocks closing
' the form. On close the mode is read again, AAA or RRR is sent to match it, and the main form's
' menu entries are re-enabled.
#Region "Imports statements"
Imports System.IO.Ports

Imports LFLink_10_21.NOLA
#End Region


Friend Class Borrar_Memoria
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Timeout for the erase in milliseconds, measured against Environment.TickCount differences
    ''' and recomputed on each erase attempt.
    ''' </summary>
    Private T_Fin_Borrado As Integer
	''' <summary>
	''' Two characters taken from the L reply; AJ and RE are the only values the code acts on.
	''' </summary>
	Private Backup_Modo As String
    ''' <summary>
    ''' True only while the erase reply is being polled, so FormClosing cancels any close requested
    ''' during the DoEvents calls.
    ''' </summary>
    Private noPuedoSalir As Boolean

	#Region "Manejo de Botones"
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        Dim T_Actual As Long
        Dim resp As String
        Dim respuesta As Integer
		
        Dim mensaje As String
		
		mensaje = "Se dispone a borrar la memoria." & Chr(10)
		mensaje = mensaje & "¿Confirma el borrado?" & Chr(10)
		
        respuesta = MsgBox(mensaje, MsgBoxStyle.YesNo, "Atención!!!")
		Refresh()
        If respuesta <> MsgBoxResult.Yes Then Exit Sub
		
		sDesHabilitar()

        Dim comando As String
        Dim Largo_Respuesta As Short

        comando = New String("U", 32)
        Largo_Respuesta = 4
        resp = Enviar_Comando(comando, Largo_Respuesta)

        comando = "L"
        Largo_Respuesta = Len_Comando_L
        resp = Enviar_Comando(comando, Largo_Respuesta)

        Espera_Entre_Comandos()

        ' Mid is 1-based, so this takes the 37th and 38th characters. A reply shorter than 37
        ' characters gives an empty string, which fails the AJ test and leads to the REGISTRO
        ' message.
        Backup_Modo = Mid(resp, 37, 2)
		If Backup_Modo <> "AJ" Then
			Datos_Salvados = 0
			
			mensaje = "El equipo se encuentra en Modo REGISTRO" & Chr(10)
			mensaje = mensaje & "Para poder borrar la memoria, deberá:" & Chr(10)
			mensaje = mensaje & "   - pasar a Modo AJUSTE." & Chr(10)
			mensaje = mensaje & "   - volver a Leer la Memoria." & Chr(10)
            mensaje = mensaje & "   - Ejecutar nuevamente el comando de Borrar la Memoria." & Chr(10)
			
			respuesta = MsgBox(mensaje, MsgBoxStyle.Exclamation, "Atención!!!")
			
			Command1.Enabled = True
			Me.Close()

		Else
			Refresh()
			
			' Input left over from the earlier commands is dropped so that resp1 gathers only the
			' reply to BBB.
			Comunicacion.serie.DiscardInBuffer()
			If Comunicacion.serie.BytesToRead > 0 Then resp = Comunicacion.serie.ReadExisting()
			
			' Example: with Vacio = 4000 the timeout is (4096 - 4000) * 30 + 2000 = 4880 ms and
			' the bar maximum is 3880, so the bar fills one second before the wait ends.
			T_Fin_Borrado = (4096 - Vacio) * 30 + 2000
			
			ProgressBar1.Maximum = T_Fin_Borrado - 1000
			
            Dim resp1 As String = ""
            Dim T_Base As Long
			T_Base = Environment.TickCount
			Comunicacion.serie.Write("BBB")
			
            noPuedoSalir = True
            Do
                ' Elapsed milliseconds scaled by 1000. The loop ends once this passes
                ' T_Fin_Borrado * 1000, and the bar shows the unscaled value while it is positive
                ' and below the maximum.
                T_Actual = (Environment.TickCount - T_Base) * 1000

                If T_Actual < ProgressBar1.Maximum * 1000 And T_Actual > 0 Then
                    ProgressBar1.Value = T_Actual / 1000
                End If
                ' DoEvents keeps the form painting and responsive during the wait, which is why
                ' noPuedoSalir has to block closing.
                Application.DoEvents()

                If Comunicacion.serie.BytesToRead > 0 Then
                    resp1 = resp1 & Comunicacion.serie.ReadExisting()
                End If

                ' Replies match only as whole strings ending in CRLF; a partial reply keeps the
                ' loop running until more bytes arrive or time runs out.
                If resp1 = "OK" & vbCrLf Then
                    ProgressBar1.Value = ProgressBar1.Maximum
                    MsgBox("La memoria ha sido borrada y verificada exitosamente.", MsgBoxStyle.Exclamation)
                    Refresh()
                    System.Windows.Forms.Application.DoEvents()
                    Exit Do
                ElseIf resp1 = "KO" & vbCrLf Then
                    mensaje = "La memoria no pudo ser borrada correctamente." & Chr(10)
                    mensaje = mensaje & "Reintente el borrado." & Chr(10)
                    mensaje = mensaje & "Si el problema persiste contacte al fabricante"
                    MsgBox(mensaje, MsgBoxStyle.Exclamation)
                    Refresh()
                    ProgressBar1.Value = 0
                    Exit Do
                ElseIf resp1 = "??" & vbCrLf Then
                    Call ventanaPregPreg()
                    ProgressBar1.Value = 0
                    Exit Do
                End If

            Loop While (T_Actual - (T_Fin_Borrado * 1000)) <= 0
			noPuedoSalir = False
			
			Refresh()
			
            ' After a timeout, text that matched none of the three replies is reported as
            ' unexpected, while no text at all goes to ventanaNC instead.
            If resp1 <> "OK" & vbCrLf And _
            resp1 <> "KO" & vbCrLf And _
            resp1 <> "??" & vbCrLf And _
            resp1 <> "" Then
                ventanaRespuestaInesperada()
				ProgressBar1.Value = 0
				Refresh()
			End If
			
            If resp1 = "" Then
                ventanaNC()
                ProgressBar1.Value = 0
                Refresh()
			End If
			
			sHabilitar()
			
            ' The form closes itself only on success; after KO, ?? or a timeout it stays open with
            ' the button enabled for a retry.
            If resp1 = "OK" & vbCrLf Then
                Me.Close()
            End If
			
		End If
    End Sub
	#End Region
	
	
	Private Sub Borrar_Memoria_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' The main menu stays disabled while this form is open, and FormClosed re-enables it.
		Fondo.IDC_MENU.Enabled = False
		ProgressBar1.Value = 0
	End Sub
	
    Private Sub Borrar_Memoria_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        eventArgs.Cancel = noPuedoSalir
    End Sub
	
	Private Sub Borrar_Memoria_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim resp As String
        Dim comando As String
        Dim Largo_Respuesta As Short

        Fondo.Cursor = System.Windows.Forms.Cursors.WaitCursor

        comando = "L"
        Largo_Respuesta = Len_Comando_L
        resp = Enviar_Comando(comando, Largo_Respuesta)

        ' The mode is read again on close: AJ sends AAA, RE sends RRR, and any other value sends
        ' nothing.
        Backup_Modo = Mid(resp, 37, 2)

        If Backup_Modo = "AJ" Then
            comando = "AAA"
            Largo_Respuesta = 4
            resp = Enviar_Comando(comando, Largo_Respuesta)
        End If

        If Backup_Modo = "RE" Then
            comando = "RRR"
            Largo_Respuesta = 4
            resp = Enviar_Comando(comando, Largo_Respuesta)
        End If

        Fondo.IDC_MEMO.Enabled = True
        Fondo.IDC_SETUP.Enabled = True
        Fondo.IDC_PROGRAMADOR.Enabled = True
        Fondo.IDC_MENU.Enabled = True

        Fondo.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
	
	Sub sHabilitar()
        Command1.Enabled = True
        Cursor = System.Windows.Forms.Cursors.Default
    End Sub
	
	Sub sDesHabilitar()
        Command1.Enabled = False
        Cursor = System.Windows.Forms.Cursors.WaitCursor
    End Sub
End Class
