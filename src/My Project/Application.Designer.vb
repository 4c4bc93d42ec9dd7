Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = New Global.SYBENEX.frmFWUpdate
        End Sub
    End Class
End Namespace
