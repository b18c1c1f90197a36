Namespace My

    Partial Friend NotInheritable Class MySettings

        ' Mono's settings provider writes a setting that has only been read, never set, as an empty
        ' value, which the next start can't use; each one is set to its value before a save.
        Private Sub MySettings_SettingsSaving(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each setting As Global.System.Configuration.SettingsProperty In Properties
                Me(setting.Name) = Me(setting.Name)
            Next
        End Sub
    End Class
End Namespace
