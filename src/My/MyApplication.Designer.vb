Namespace My

    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.ServiceController.frmMain
        End Sub
    End Class
End Namespace
