' Runs the start-up link check with the attached device once, on the first timer tick. It reveals
' maintenance menu items on Fondo when a command-line switch is given, sends a frame of 32 'U'
' characters and then a 'V' version query through NOLA. On the expected replies it shows a green
' "link established" label for about two seconds and opens the programmer screen through Fondo.
' Other replies show an error window or message and expose the setup entry on Fondo, and the form
' closes itself after every branch.
Option Strict Off
Option Explicit On

Friend Class Inicial
    Inherits System.Windows.Forms.Form

    Public iVersion As String

    ''' <summary>
    ''' Attaches the form to the Fondo MDI container and shows Fondo, so Fondo must be usable before
    ''' this form is created.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = Fondo
        Fondo.Show()

    End Sub

    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        Dim iRespuesta As String
        Dim resultado As Integer
        Dim vRespuestaMaquina As String
        Dim iTime As Long
        Dim mensaje As String

        ' Disables the timer first so the link check runs only once, even though the handler
        ' blocks and pumps messages below.
        Timer1.Enabled = False

        Fondo.IDC_SEPARADOR_2.Visible = False
        Fondo.IDC_MANTENIMIENTO.Visible = False

        ' With no command-line argument, indexing element 1 raises an error, and the handler jumps
        ' straight to ChequearEnlace with the maintenance items left hidden.
        On Error GoTo ChequearEnlace

        If (InStr(UCase(Environment.GetCommandLineArgs()(1)), "/MANTENIMIENTO") > 0) Then
            Fondo.IDC_SEPARADOR_2.Visible = True
            Fondo.IDC_MANTENIMIENTO.Visible = True
        End If

ChequearEnlace:
        On Error GoTo 0
        Dim comando As String = New String("U"c, 32)
        ' The reply "OK" plus CR LF is 4 characters, matching the 4 passed here.
        iRespuesta = NOLA.Enviar_Comando(comando, 4)

        Select Case iRespuesta
            Case "OK" & Chr(13) & Chr(10)
                'Verifica que el software y el firmware sean compatibles
                Label2.Text = "Verificando versión de firmware"
                Me.Refresh()

                'Espera entre la trama anterior y la siguiente
                NOLA.Espera_Entre_Comandos()
                comando = "V"
                ' The 13 passed here equals the length of "LF-LINK 1.0" plus CR LF.
                vRespuestaMaquina = NOLA.Enviar_Comando(comando, 13)
                Select Case vRespuestaMaquina
                    Case "LF-LINK 1.0" & Chr(13) & Chr(10)
                        Fondo.IDC_SETUP.Visible = True
                        Fondo.IDC_SEPARADOR_1.Visible = True
                        Label2.Text = "Enlace establecido"
                        iTime = Environment.TickCount
                        ' Waits about 2000 ms while DoEvents keeps the form repainting. Math.Abs
                        ' keeps the difference positive if TickCount wraps to negative.
                        Do
                            System.Windows.Forms.Application.DoEvents()
                            Label2.Text = "Enlace establecido"
                            Label2.BackColor = System.Drawing.Color.Lime
                        Loop Until Math.Abs(Environment.TickCount - iTime) > 2000
                        ' Opens the programmer screen by calling Fondo's menu handler directly,
                        ' with no sender.
                        Fondo.IDC_PROGRAMADOR_Click(Nothing, New System.EventArgs())

                    Case "NC" & Chr(13) & Chr(10)
                        ' Muestra la ventana de error
                        misVentanas.ventanaNC()
                        Fondo.IDC_SETUP.Visible = True
                        Fondo.IDC_SEPARADOR_1.Visible = True

                    Case "incompatible"
                        '----------------------------------------------------------
                        ' Indica la incompatibilidad entre software y firmware
                        '----------------------------------------------------------
                        mensaje = "Este software no es compatible" & vbLf
                        mensaje = mensaje & "con la versión " & Microsoft.VisualBasic.Left(iVersion, 11)
                        mensaje = mensaje & " de firmware"
                        resultado = MsgBox(mensaje, vbExclamation, "Problema en el enlace")

                        Fondo.IDC_SEPARADOR_1.Visible = True
                        Fondo.IDC_SETUP.Enabled = True
                        Fondo.IDC_SETUP.Visible = True

                    Case Else
                        '----------------------------------------------------------
                        ' Indica la incompatibilidad entre software y firmware
                        '----------------------------------------------------------
                        mensaje = "Este software no es compatible" & vbLf
                        mensaje = mensaje & "con la versión de firmware"
                        resultado = MsgBox(mensaje, vbExclamation, "Problema en el enlace")

                        Fondo.IDC_SETUP.Enabled = True
                        Fondo.IDC_SETUP.Visible = True
                        Fondo.IDC_SEPARADOR_1.Visible = True

                End Select

            Case "NC" & Chr(13) & Chr(10)
                misVentanas.ventanaNC()
                Fondo.IDC_SETUP.Enabled = True
                Fondo.IDC_SETUP.Visible = True
                Fondo.IDC_SEPARADOR_1.Visible = True
            ' Any reply to the 'U' frame other than OK or NC ends up here, including an empty one.
            Case Else
                ' La respuesta a la trama enviada no fue la esperada.
                misVentanas.ventanaNoSePuedeEnlazar()


                Fondo.IDC_SETUP.Enabled = True
                Fondo.IDC_SETUP.Visible = True
                Fondo.IDC_SEPARADOR_1.Visible = True
        End Select

        ' Closes the form after every outcome, so the check cannot repeat until a new Inicial is
        ' created.
        Me.Close()
    End Sub
End Class
