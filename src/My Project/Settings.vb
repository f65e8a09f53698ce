Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Mono's settings provider writes a setting that was only read, never assigned, as an empty
        ''' value, which reads back as "" for a String: the 馬指数計算式 default would be lost after
        ''' the first save. Assigning each such value before the save stores it like any other.
        ''' </summary>
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each value As System.Configuration.SettingsPropertyValue In PropertyValues
                If Not value.IsDirty Then
                    Me(value.Name) = value.PropertyValue
                End If
            Next
        End Sub

    End Class

End Namespace
