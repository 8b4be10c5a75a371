Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Runs before each setting is assigned; setting e.Cancel to True keeps the old value.
        ''' </summary>
        Private Sub MySettings_SettingChanging(ByVal sender As Object, ByVal e As System.Configuration.SettingChangingEventArgs) Handles Me.SettingChanging
        End Sub

    End Class
End Namespace
