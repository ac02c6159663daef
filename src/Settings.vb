Namespace My

    Partial Friend NotInheritable Class MySettings

        ' Mono's settings provider writes a setting that was never set as empty, which loses its
        ' default; each setting is set to its own value before it is saved.
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each prop As Global.System.Configuration.SettingsProperty In Me.Properties
                If prop.Attributes.Contains(GetType(Global.System.Configuration.UserScopedSettingAttribute)) Then Me(prop.Name) = Me(prop.Name)
            Next
        End Sub
    End Class
End Namespace
