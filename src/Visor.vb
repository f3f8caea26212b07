Friend Class Visor
    Inherits System.Windows.Forms.Form

	Private Sub Visor_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' FormClosed runs on any close, so the menu comes back however the viewer ends.
        Fondo.IDC_MENU.Enabled = True
    End Sub

    Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = Fondo
        Fondo.Show()
    End Sub
End Class
