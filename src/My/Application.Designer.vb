Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.RENVODOR.tnmenu
        End Sub
    End Class
End Namespace
