' Lets the user pick one of seven time intervals and sends it to the device through NOLA as the
' command "I" followed by the list index. The list is preselected from NOLA.Status_Intervalo.
' Closing the form, whether by accept or cancel, hides it and brings up Supervisor.
Option Strict Off
Option Explicit On

Friend Class Prog_Intervalo
	Inherits System.Windows.Forms.Form

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		Me.MdiParent = Fondo

		Fondo.Show()
	End Sub

	Private Sub Boton_Aceptar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Boton_Aceptar.Click
		Dim iRespuesta As String

        ' Cancel is disabled so the form cannot be closed while the command is in flight.
        Boton_Cancelar.Enabled = False

        ' The index is the interval code, so choosing "30 minutos" (index 3) sends "I3".
        Dim comando As String = "I" & Intervalo.SelectedIndex
        iRespuesta = NOLA.Enviar_Comando(comando, 4)

        Select Case iRespuesta
            Case "OK" & Chr(13) & Chr(10)
            Case "NC" & Chr(13) & Chr(10)
                misVentanas.ventanaNC()
            Case Else
                misVentanas.ventanaOtraRespuesta()
        End Select

        Me.Close()
	End Sub
	Private Sub Boton_Cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Boton_Cancelar.Click
		Me.Close()
	End Sub


	Private Sub Prog_Intervalo_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		' The order of these items defines the codes sent in Boton_Aceptar_Click, so inserting or
		' reordering entries changes what the device receives.
		Intervalo.Items.Add(" 5 minutos")
		Intervalo.Items.Add("10 minutos")
		Intervalo.Items.Add("15 minutos")
		Intervalo.Items.Add("30 minutos")
		Intervalo.Items.Add(" 1 hora   ")
		Intervalo.Items.Add(" 2 horas  ")
		Intervalo.Items.Add(" 4 horas  ")

		' NOLA.Status_Intervalo must be a valid index from 0 to 6 for this assignment.
		Intervalo.SelectedIndex = NOLA.Status_Intervalo
	End Sub

	''' <summary>
	''' Runs for both Accept and Cancel. The form is hidden and pending messages are processed
	''' before Supervisor is shown.
	''' </summary>
	Private Sub Prog_Intervalo_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Hide()
        System.Windows.Forms.Application.DoEvents()

        Supervisor.Show()
	End Sub
End Class
