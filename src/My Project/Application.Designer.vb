Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.LFLink_10_21.Fondo
        End Sub
    End Class
End Namespace
