Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Mono's settings provider writes every setting that was not changed in this run as an
        ''' empty value, so ApplicationTitle and the other strings would come back empty after the
        ''' first save; marking each value as changed before the save keeps them.
        ''' </summary>
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each value As System.Configuration.SettingsPropertyValue In Me.PropertyValues
                value.PropertyValue = value.PropertyValue
            Next
        End Sub

    End Class

End Namespace
