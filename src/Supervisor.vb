' Polls a measuring device for its status and lets the user switch its mode. Load disables the
' main-form menu and starts Timer1. Each tick calls Leer_Estado, which sends "L" through
' NOLA.Enviar_Comando, shows the parsed reply and stores it in NOLA's shared Status_ fields. The
' mode buttons send "AAA" or "RRR" and then read the status again. A bad reply sets myError and
' closes the form, and FormClosed uses myError, Programando and NOLA.Status_Modo to decide what to
' send and what to re-enable.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Friend Class Supervisor
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set to True (-1) by the programming buttons so that FormClosed keeps the main menu disabled
    ''' while the next form is open. "Not" here works bit by bit on a Short, so only -1 and 0 behave
    ''' as True and False; a value of 1 would still pass the "Not Programando" test.
    ''' </summary>
    Dim Programando As Short 'False (0), True (-1)
    ''' <summary>
    ''' Set when the device answers "NC" or something unknown, so that FormClosed skips sending the
    ''' final mode command.
    ''' </summary>
    Dim myError As Boolean
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        Me.Close()
    End Sub
    Private Sub Supervisor_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        myError = False
        ' Stays disabled for the life of this form; FormClosed turns it back on unless a
        ' programming form follows.
        Fondo.IDC_MENU.Enabled = False
        Me.Left = 0
        Me.Top = 0
        Programando = 0
        ' The first poll comes after half a second; Timer1_Tick then stretches the interval to six
        ' seconds.
        Timer1.Interval = 500
        Timer1.Enabled = True
    End Sub
    Private Sub Supervisor_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Fondo.Cursor = System.Windows.Forms.Cursors.Arrow
        If Not myError Then
            Command1.Enabled = False
            Command1.Refresh()
            Dim respuesta As String
            ' Sends the command for the mode last read by Leer_Estado ("AAA" for AJ, "RRR"
            ' otherwise). The reply length is 4, for example "OK" plus CR LF.
            respuesta = NOLA.Enviar_Comando(If(NOLA.Status_Modo = "AJ", "AAA", "RRR"), 4)
        End If
        ' Programando is -1 after a programming button, so Not gives 0 and the four menu items
        ' stay disabled.
        If Not Programando Then
            Fondo.IDC_MENU.Enabled = True
            Fondo.IDC_MEMO.Enabled = True
            Fondo.IDC_SETUP.Enabled = True
            Fondo.IDC_PROGRAMADOR.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Sends "L" and cuts the reply into fixed-width fields by position, so any change in the
    ''' device's reply layout shifts every field below.
    ''' </summary>
    Private Sub Leer_Estado()
        Dim respuesta As String
        Dim Alcance_Nominal As Integer
        Leyendo.Visible = True
        Fondo.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Leyendo.Refresh()

        respuesta = NOLA.Enviar_Comando("L", NOLA.Len_Comando_L)

        ' Only the reply length is checked; a reply of the right length is parsed as a status
        ' record.
        If Len(respuesta) = NOLA.Len_Comando_L Then
            Equipo.Text = VB.Left(respuesta, 3)
            Alcance.Text = Mid(respuesta, 5, 2)
            ' Alcance_Nominal is an Integer, so the quotient is rounded on assignment: "20" gives
            ' 5, while "10" gives 2.5, which rounds to 2. The reading is that factor times the
            ' four digits at position 8; for example, 5 times "0123" gives 615.
            Alcance_Nominal = Val(Alcance.Text) / 4
            Lectura.Text = Alcance_Nominal * Val(Mid(respuesta, 8, 4))
            Fecha.Text = Mid(respuesta, 13, 8)
            Hora.Text = Mid(respuesta, 22, 5)
            Intervalo.Text = Mid(respuesta, 28, 8)
            ' Day, month and year are taken as the first two, the fourth and fifth, and the last
            ' two characters of the date field.
            NOLA.Status_Dia = VB.Left(Fecha.Text, 2)
            NOLA.Status_Mes = Mid(Fecha.Text, 4, 2)
            NOLA.Status_Anio = VB.Right(Fecha.Text, 2)
            NOLA.Status_Hora = VB.Left(Hora.Text, 2)
            NOLA.Status_Minuto = VB.Right(Hora.Text, 2)
            Debug.Print(Intervalo.Text)
            ' The field is compared with eight-character padded texts and mapped to indexes 0 to
            ' 6. Any other text leaves Status_Intervalo unchanged.
            Select Case Intervalo.Text
                Case "5  min  "
                    NOLA.Status_Intervalo = 0
                Case "10 min  "
                    NOLA.Status_Intervalo = 1
                Case "15 min  "
                    NOLA.Status_Intervalo = 2
                Case "30 min  "
                    NOLA.Status_Intervalo = 3
                Case "1 hora  "
                    NOLA.Status_Intervalo = 4
                Case "2 hrs.  "
                    NOLA.Status_Intervalo = 5
                Case "4 hrs.  "
                    NOLA.Status_Intervalo = 6
            End Select
            NOLA.Status_Modo = Mid(respuesta, 37, 2)
            ' In AJ mode the device can be programmed and switched to RE. RE allows the opposite,
            ' and any other mode code leaves the buttons as they were.
            If NOLA.Status_Modo = "AJ" Then
                Modo.Text = "Equipo en Modo AJUSTE"
                Programador_Intervalo.Enabled = True
                Programar_Fecha.Enabled = True
                Programar_Hora.Enabled = True
                Pasar_Registro.Enabled = True
                Pasar_Ajuste.Enabled = False
            End If
            If NOLA.Status_Modo = "RE" Then
                Modo.Text = "Equipo en Modo REGISTRO"
                NOLA.Datos_Salvados = 0
                Programador_Intervalo.Enabled = False
                Programar_Fecha.Enabled = False
                Programar_Hora.Enabled = False
                Pasar_Registro.Enabled = False
                Pasar_Ajuste.Enabled = True
            End If
            NOLA.Status_Registros = Mid(respuesta, 40, 4)
            ' The memory holds 4096 records. For example, a count of "1000" shows 3096 available.
            If Val(NOLA.Status_Registros) <= 4096 Then
                Registros_Disponibles.Text = (4096 - NOLA.Status_Registros) & " Registros Disponibles"
            Else
                Registros_Disponibles.Text = "Memoria con Inconsistencias"
            End If
            ' Timer1_Tick switched the timer off, so polling resumes only after a valid status
            ' reply. A "??" reply stops polling.
            Timer1.Enabled = True
        Else
            Select Case respuesta
                Case "??" & vbCrLf
                    Call misVentanas.ventanaPregPreg()
                Case "NC" & vbCrLf
                    Call misVentanas.ventanaNC()
                    myError = True 'Hubo un problema
                    ' Exit Sub skips hiding the reading label, because the form is closing anyway.
                    Me.Close()
                    Exit Sub
                Case Else
                    Call misVentanas.ventanaOtraRespuesta()
                    myError = True ' Hubo un problema
                    Me.Close()
                    Exit Sub
            End Select
        End If
        Leyendo.Visible = False
        Fondo.Cursor = System.Windows.Forms.Cursors.Arrow
    End Sub
    Private Sub Pasar_Ajuste_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Pasar_Ajuste.Click
        Dim respuesta As String
        Dim Mens As String
        Dim resp As Integer
        Mens = "Se dispone a pasar al Modo AJUSTE." & vbLf & vbLf
        Mens = Mens & "Se interrumpirá la secuencia de registro" & vbLf
        Mens = Mens & "de lecturas del bloque en curso"
        Mens = Mens & "¿Desea continuar?"
        resp = MsgBox(Mens, MsgBoxStyle.YesNo, "Advertencia!!!")
        Me.Refresh()

        ' Nothing is sent unless the user answers Yes.
        If Not resp = MsgBoxResult.Yes Then Exit Sub
        respuesta = NOLA.Enviar_Comando("AAA", 4)
        Select Case respuesta
            Case "OK" & vbCrLf
                ' After an accepted switch, the status is read at once to refresh the display and
                ' the buttons.
                Call Leer_Estado()
            Case "NC" & vbCrLf
                Call misVentanas.ventanaNC()
                myError = True 'Hubo un problema
                Me.Close()
            Case "??" & vbCrLf
                Call misVentanas.ventanaPregPreg()
            Case Else
                Call misVentanas.ventanaOtraRespuesta()
                myError = True ' Hubo un problema
                Me.Close()
        End Select
    End Sub
    Private Sub Pasar_Registro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Pasar_Registro.Click
        Dim respuesta As String
        Dim Mens As String
        Dim resp As Integer
        Mens = "Se dispone a pasar al Modo REGISTRO." & vbLf & vbLf
        Mens = Mens & "Se creará un nuevo bloque de datos" & vbLf
        Mens = Mens & "en la memoria."
        Mens = Mens & "¿Desea continuar?"
        resp = MsgBox(Mens, MsgBoxStyle.YesNo, "Advertencia!!!")
        Me.Refresh()
        If Not resp = MsgBoxResult.Yes Then Exit Sub
        respuesta = NOLA.Enviar_Comando("RRR", 4)
        Select Case respuesta
            Case "OK" & vbCrLf
                ' Waits through NOLA.Espera_Entre_Comandos before the "L" query that follows the
                ' accepted "RRR".
                NOLA.Espera_Entre_Comandos()
                Leer_Estado()
            Case "MI" & vbCrLf
                Mens = "La memoria del equipo contiene inconsistencias!!!" & vbLf & vbLf
                Mens = Mens & "Podrían perderse datos. Se recomienda" & vbLf
                Mens = Mens & "salir del Modo REGISTRO, leer los datos" & vbLf
                Mens = Mens & "a un archivo de disco, borrar la memoria" & vbLf
                Mens = Mens & "y finalmente reintentar esta operación."
                MsgBox(Mens, MsgBoxStyle.Exclamation)
                NOLA.Espera_Entre_Comandos()
                Leer_Estado()
            ' Unlike the AJUSTE button, this case leaves the form open, but myError still stops
            ' the mode command when the form closes.
            Case "NC" & vbCrLf
                Call misVentanas.ventanaNC()
                myError = True 'Hubo un problema
            Case "??" & vbCrLf
                Call misVentanas.ventanaPregPreg()
            ' The device refuses the switch for lack of space. The status is read again so the
            ' display matches the device.
            Case "PE" & vbCrLf
                Mens = "La memoria del equipo contiene poco espacio libre." & vbLf & vbLf
                Mens = Mens & "El equipo NO pasará a Modo REGISTRO" & vbLf
                Mens = Mens & "Vuelque la memoria en un archivo de disco" & vbLf
                Mens = Mens & "bórrela y vuelva a intentar"
                MsgBox(Mens, MsgBoxStyle.Exclamation)
                Leer_Estado()
            Case Else
                Call misVentanas.ventanaOtraRespuesta()
        End Select
    End Sub
    Private Sub Programador_Intervalo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Programador_Intervalo.Click
        ' Must be set before Close so that FormClosed does not re-enable the main menu. DoEvents
        ' lets the close finish before the next form is shown.
        Programando = True
        Me.Close()
        System.Windows.Forms.Application.DoEvents()
        Prog_Intervalo.Show()

        System.Windows.Forms.Application.DoEvents()
    End Sub
    Private Sub Programar_Fecha_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Programar_Fecha.Click
        Programando = True
        Me.Close()
        System.Windows.Forms.Application.DoEvents()
        Prog_Fecha.Show()

        System.Windows.Forms.Application.DoEvents()
    End Sub
    Private Sub Programar_Hora_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Programar_Hora.Click
        Programando = True
        Me.Close()
        System.Windows.Forms.Application.DoEvents()
        Prog_Hora.Show()

        System.Windows.Forms.Application.DoEvents()
    End Sub
    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        ' The timer stays off during the exchange so that ticks cannot overlap a slow reply.
        ' Leer_Estado switches it back on.
        Timer1.Enabled = False
        Timer1.Interval = 6000
        Call Leer_Estado()
    End Sub
End Class
