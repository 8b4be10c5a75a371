Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Runs before each setting is assigned; setting e.Cancel to True keeps the old value.
        ''' </summary>
        Private Sub MySettings_SettingChanging(ByVal sender As Object, ByVal e As System.Configuration.SettingChangingEventArgs) Handles Me.SettingChanging
        End Sub

        ''' <summary>
        ''' Mono's settings provider writes a value still at its default as empty, and a String
        ''' setting then reloads as "": assigning each value to itself has it written as it is.
        ''' </summary>
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each value As System.Configuration.SettingsPropertyValue In PropertyValues
                value.PropertyValue = value.PropertyValue
            Next
        End Sub

    End Class
End Namespace
