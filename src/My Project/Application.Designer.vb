Namespace My

    ' The application framework: frmMain is the main form, so frmMain and every form used
    ' through its default instance are one instance.
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.FC3_School.frmMain
        End Sub
    End Class

End Namespace
