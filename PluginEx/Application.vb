Namespace My
    ' The application framework starts frmMain.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = My.Forms.frmMain
        End Sub
    End Class
End Namespace
