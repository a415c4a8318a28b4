' Adds two private handlers to the partial settings class, with signatures matching the
' setting-changing and settings-saving events; both bodies are empty.
Namespace My

    Partial Friend NotInheritable Class MySettings
        Private Sub SettingChangingEventHandler(ByVal sender As Object, ByVal e As System.Configuration.SettingChangingEventArgs)

        End Sub

        Private Sub SettingsSavingEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

        End Sub

    End Class

End Namespace
