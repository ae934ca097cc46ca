Namespace My

    Partial Friend NotInheritable Class MySettings

        ' Mono's settings provider saves a value that was only read as empty, so every loaded
        ' value is marked as changed before the save.
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each loaded As System.Configuration.SettingsPropertyValue In Me.PropertyValues
                loaded.PropertyValue = loaded.PropertyValue
            Next
        End Sub

    End Class

End Namespace
