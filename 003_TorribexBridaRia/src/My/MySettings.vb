Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Writes settings out on every change, not only at shutdown.
        ''' </summary>
        Private Sub MySettings_SettingChanging(ByVal sender As Object, ByVal e As System.Configuration.SettingChangingEventArgs) Handles Me.SettingChanging
            Save()
        End Sub

    End Class

End Namespace
