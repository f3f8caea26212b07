' Lets the user set a clock time on a device through NOLA and returns to the Supervisor form when
' it closes. On load, the hour and minute lists start at the device's reported time. Accepting
' sends the chosen time as one command and checks the reply. A checkbox can make a timer keep both
' lists matched to the PC clock.
Option Strict Off
Option Explicit On
Friend Class Prog_Hora
	Inherits System.Windows.Forms.Form
    
    Private Sub Boton_Aceptar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Boton_Aceptar.Click
        Dim Largo_Respuesta As Short
        Dim Comando As String
        Dim Respuesta As String
        Boton_Cancelar.Enabled = False
        ' Item indexes equal their values, so 7 hours and 5 minutes become "H07:05".
        Comando = "H" & Microsoft.VisualBasic.Right("0" & CStr(Combo_Horas.SelectedIndex), 2) & ":"
        Comando = Comando & Microsoft.VisualBasic.Right("0" & CStr(Combo_Minutos.SelectedIndex), 2)
        ' Four characters fit every expected reply: two letters plus CR and LF.
        Largo_Respuesta = 4
        Respuesta = NOLA.Enviar_Comando(Comando, Largo_Respuesta)
        Select Case Respuesta
            ' OK needs no action; the form just closes.
            Case "OK" & vbCrLf
            Case "NC" & vbCrLf
                Call misVentanas.ventanaNC()
            Case Else
                Call misVentanas.ventanaOtraRespuesta()
        End Select
        Me.Close()
    End Sub
    Private Sub Boton_Cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Boton_Cancelar.Click
        Me.Close()
    End Sub
    Private Sub Prog_Hora_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' DoEvents lets the hide take effect before Supervisor is shown.
        Me.Hide()
        System.Windows.Forms.Application.DoEvents()
        My.Forms.Supervisor.Show()
    End Sub
    Private Sub Prog_Hora_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim Cont As Integer
        For Cont = 0 To 23
            Combo_Horas.Items.Add(Cont)
        Next
        ' Val turns the status text into the index of the matching hour.
        Combo_Horas.SelectedIndex = CInt(Val(NOLA.Status_Hora))
        For Cont = 0 To 59
            Combo_Minutos.Items.Add(Cont)
        Next
        Combo_Minutos.SelectedIndex = CInt(Val(NOLA.Status_Minuto))
    End Sub
    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        Combo_Horas.SelectedIndex = Hour(Now)
        Combo_Minutos.SelectedIndex = Minute(Now)
    End Sub
    Private Sub Tomar_Hora_PC_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Tomar_Hora_PC.CheckStateChanged
        ' Each change flips the timer and both lists, so the lists are locked while they follow
        ' the PC clock.
        Timer1.Enabled = Not Timer1.Enabled
        Combo_Horas.Enabled = Not Combo_Horas.Enabled
        Combo_Minutos.Enabled = Not Combo_Minutos.Enabled
        Combo_Horas.SelectedIndex = Hour(Now)
        Combo_Minutos.SelectedIndex = Minute(Now)
    End Sub
End Class
