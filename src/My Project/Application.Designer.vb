Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.ForJIA2.ForJIA2
        End Sub
    End Class
End Namespace
