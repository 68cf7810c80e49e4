Namespace My

    Partial Friend NotInheritable Class MySettings

        ' Mono saves a colour that was only read from its default value as an empty value, so it
        ' comes back empty at the next start. Setting each colour again before a save keeps it.
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            Me.nightColor = Me.nightColor
            Me.fogColor = Me.fogColor
        End Sub

    End Class

End Namespace
