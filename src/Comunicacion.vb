' Owns the serial port serie that other forms use to reach the device. It opens the port named by
' nombrePuertoSerie and closes it when this form closes, and the form keeps itself minimized.
#Region "Imports statements"
Imports system.IO.Ports
#End Region


Friend Class Comunicacion
    Inherits System.Windows.Forms.Form

    Sub cargar()

        ' Skipped when Primera_Corrida is True. Otherwise, each failed Open shows Opciones, waits
        ' while it is visible and retries with the current port name, ending only once the port
        ' opens.
        Do While Not Primera_Corrida

            If serie.IsOpen Then serie.Close()

            serie.ReadBufferSize = 25000
            serie.PortName = nombrePuertoSerie

            Try
                serie.Open()
            Catch ex As Exception
                Opciones.Show()
                Do
                    Application.DoEvents()
                Loop While Opciones.Visible
                Continue Do
            End Try

            Exit Do
        Loop

    End Sub
	
	Private Sub Comunicacion_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
		If Not (Me.WindowState = System.Windows.Forms.FormWindowState.Minimized) Then
			Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
		End If
	End Sub

    Private Sub Comunicacion_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim cancel As Boolean = eventArgs.Cancel
        Dim closeReason As System.Windows.Forms.CloseReason = eventArgs.CloseReason

        ' Closes whose reason is None are cancelled, while user, shutdown and other reasons go
        ' through.
        If closeReason = System.Windows.Forms.CloseReason.None Then
            cancel = True
        Else
            cancel = False
        End If

        eventArgs.Cancel = cancel
    End Sub

    Private Sub Comunicacion_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If serie.IsOpen Then serie.Close()
    End Sub

End Class
