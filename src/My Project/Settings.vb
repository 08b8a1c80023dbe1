Imports System.ComponentModel
Imports System.Configuration

Namespace My
    Partial Friend NotInheritable Class MySettings
        ''' <summary>
        ''' Mono saves a setting that still holds its default as an empty value, which reads back
        ''' wrongly (an empty colour), so every value is assigned before saving to be written in full.
        ''' </summary>
        Private Sub MySettings_SettingsSaving(sender As Object, e As CancelEventArgs) Handles Me.SettingsSaving
            For Each setting As SettingsProperty In Properties
                Me(setting.Name) = Me(setting.Name)
            Next
        End Sub
    End Class
End Namespace
