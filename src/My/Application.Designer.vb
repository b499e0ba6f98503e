Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.MaintPro.MDIMaint
        End Sub
    End Class
End Namespace
