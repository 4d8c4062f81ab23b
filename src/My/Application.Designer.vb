Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.WD5_MonitorApi.FrmMain
        End Sub
    End Class
End Namespace
