Option Strict Off
Option Explicit On

''' <summary>
''' Shows the program's name and maker; its only button closes it.
''' </summary>
Friend Class AboutBox
    Inherits System.Windows.Forms.Form

    Private Sub Boton_Aceptar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Boton_Aceptar.Click
        Me.Close()
    End Sub
End Class
