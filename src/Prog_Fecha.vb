Option Strict Off
Option Explicit On
Friend Class Prog_Fecha
	Inherits System.Windows.Forms.Form

    Private Sub Boton_Aceptar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Boton_Aceptar.Click
        Dim Largo_Respuesta As Short
        Dim Comando As String
        Dim Respuesta As String
        Boton_Cancelar.Enabled = False
        ' Days and months are listed from 1 and years from 0, in order, so 5 March 2027 gives
        ' "F05/03/27", the layout of the date in the status.
        Comando = "F" & Microsoft.VisualBasic.Right("0" & CStr(Combo_Dias.SelectedIndex + 1), 2) & "/"
        Comando = Comando & Microsoft.VisualBasic.Right("0" & CStr(Combo_Meses.SelectedIndex + 1), 2) & "/"
        Comando = Comando & Microsoft.VisualBasic.Right("0" & CStr(Combo_Anios.SelectedIndex), 2)
        Largo_Respuesta = 4
        Respuesta = NOLA.Enviar_Comando(Comando, Largo_Respuesta)
        Select Case Respuesta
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
    Private Sub Prog_Fecha_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Hide()
        System.Windows.Forms.Application.DoEvents()
        My.Forms.Supervisor.Show()
    End Sub
    Private Sub Prog_Fecha_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim Cont As Integer
        Dim Nombres() As String = {"Enero", "Febrero", "Marzo", "Abril", "Mayo", "Junio", "Julio", _
                                   "Agosto", "Septiembre", "Octubre", "Noviembre", "Diciembre"}
        Dim Dias() As Short = {31, 29, 31, 30, 31, 30, 31, 31, 30, 31, 30, 31}
        For Cont = 1 To 12
            NOLA.Mes(Cont) = Nombres(Cont - 1)
            NOLA.Max_Dias(Cont) = Dias(Cont - 1)
            Combo_Meses.Items.Add(NOLA.Mes(Cont))
        Next
        For Cont = 0 To 99
            Combo_Anios.Items.Add(Format(Cont, "00"))
        Next
        ' The month goes first, because choosing it lists its days. The device's date must parse
        ' to a real day, month and two-digit year; any other value makes SelectedIndex throw.
        Combo_Meses.SelectedIndex = CInt(Val(NOLA.Status_Mes)) - 1
        Combo_Dias.SelectedIndex = CInt(Val(NOLA.Status_Dia)) - 1
        Combo_Anios.SelectedIndex = CInt(Val(NOLA.Status_Anio))
    End Sub
    Private Sub Combo_Meses_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Combo_Meses.SelectedIndexChanged
        ' Lists the days of the chosen month; a day past its end becomes the month's last day.
        Dim Dia As Integer = Combo_Dias.SelectedIndex
        Dim Cont As Integer
        Combo_Dias.Items.Clear()
        For Cont = 1 To NOLA.Max_Dias(Combo_Meses.SelectedIndex + 1)
            Combo_Dias.Items.Add(Cont)
        Next
        Combo_Dias.SelectedIndex = Math.Min(Dia, Combo_Dias.Items.Count - 1)
    End Sub
    Private Sub Tomar_Fecha_De_PC()
        Combo_Meses.SelectedIndex = Month(Now) - 1
        Combo_Dias.SelectedIndex = Microsoft.VisualBasic.Day(Now) - 1
        Combo_Anios.SelectedIndex = Year(Now) Mod 100
    End Sub
    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        Tomar_Fecha_De_PC()
    End Sub
    Private Sub Tomar_Fecha_PC_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Tomar_Fecha_PC.CheckStateChanged
        ' Toggles like Prog_Hora: the timer starts off and the lists start enabled.
        Timer1.Enabled = Not Timer1.Enabled
        Combo_Dias.Enabled = Not Combo_Dias.Enabled
        Combo_Meses.Enabled = Not Combo_Meses.Enabled
        Combo_Anios.Enabled = Not Combo_Anios.Enabled
        Tomar_Fecha_De_PC()
    End Sub
End Class
