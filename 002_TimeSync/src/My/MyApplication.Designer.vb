Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.TimeSync.TimeSyncDialog
        End Sub

    End Class
End Namespace
