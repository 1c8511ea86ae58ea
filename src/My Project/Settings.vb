Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Mono's settings provider writes a setting that still holds its default as empty, and the
        ''' next start cannot read an empty number back; so such settings are given their default
        ''' text before each save.
        ''' </summary>
        Private Sub MySettings_SettingsSaving(sender As Object, e As ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each value As Configuration.SettingsPropertyValue In PropertyValues
                If String.IsNullOrEmpty(TryCast(value.SerializedValue, String)) Then value.SerializedValue = value.Property.DefaultValue
            Next
        End Sub

    End Class

End Namespace
