' Under Mono, saving the settings writes every setting still at its default as empty, so the next
' start reads "" (Блок2023, ПутьБД and the rest). Each value is set again just before saving, so
' it is written as it stands.
Namespace My
    Partial Friend NotInheritable Class MySettings
        Private Sub MySettings_SettingsSaving(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each p As System.Configuration.SettingsProperty In Me.Properties
                Me(p.Name) = Me(p.Name)
            Next
        End Sub
    End Class
End Namespace
