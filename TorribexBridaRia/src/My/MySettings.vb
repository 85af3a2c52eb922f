Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Writes settings out on every change, not only at shutdown, once the new value is set.
        ''' </summary>
        Private Sub MySettings_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Handles Me.PropertyChanged
            Save()
        End Sub

    End Class

End Namespace
