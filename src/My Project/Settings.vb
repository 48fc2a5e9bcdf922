Namespace My
    Partial Friend NotInheritable Class UserSettings
        ''' <summary>
        ''' Mono saves a setting that still holds its default as an empty value, which reads back
        ''' empty (no colour, no number) at the next start. Loading every setting and assigning
        ''' the defaults back makes them saved with their values.
        ''' </summary>
        Private Sub KeepDefaultsOnSave(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each p As System.Configuration.SettingsProperty In Me.Properties
                Dim value As Object = Me(p.Name)
            Next
            For Each v As System.Configuration.SettingsPropertyValue In Me.PropertyValues
                If v.UsingDefaultValue Then Me(v.Name) = v.PropertyValue
            Next
        End Sub
    End Class
End Namespace
