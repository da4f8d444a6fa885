Namespace My
    Partial Friend NotInheritable Class MySettings
        ' Mono saves a setting that still holds its default as an empty value, so a default such as
        ' Lang "German" or FirstStart True would be lost: give each one its value before saving.
        Private Sub MySettings_SettingsSaving(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each value As System.Configuration.SettingsPropertyValue In PropertyValues
                Me(value.Name) = value.PropertyValue
            Next
        End Sub
    End Class
End Namespace
