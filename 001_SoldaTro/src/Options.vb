''' <summary>
''' Lets the user edit the saved settings in a modal dialog. On load, the controls are filled from
''' My.Settings. The color buttons write the chosen color straight into My.Settings, while the
''' checkboxes and font reach it only on OK, which then saves everything. Cancel reloads the stored
''' settings, so colors picked in this session are dropped too.
''' </summary>
Public Class Options

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The dialog's result tells the caller of ShowDialog that OK was chosen; each control is
        ' copied back to the setting that Options_Load read it from.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        My.Settings.errorBeep = cbBeep.Checked
        My.Settings.errorMessage = cbMessage.Checked
        My.Settings.endWarning = cbLastQuestion.Checked
        My.Settings.playSound = cbPlaySound.Checked
        My.Settings.displayType = cbTextDisplay.Checked
        My.Settings.font = fontSample.Font

        ' Save persists everything now in My.Settings, including colors already written by the
        ' color buttons.
        My.Settings.Save()
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        ' Reload discards in-memory changes, which matters because the color handlers change
        ' My.Settings before OK is pressed.
        My.Settings.Reload()
        Me.Close()
    End Sub

    Private Sub btnFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFont.Click
        If FontDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Only the sample changes here; the font reaches My.Settings when OK copies
            ' fontSample.Font.
            fontSample.Font = FontDialog.Font
        End If
    End Sub

    Private Sub btnNightColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNightColor.Click
        If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            My.Settings.nightColor = ColorDialog.Color
            nightPanel.BackColor = My.Settings.nightColor
            ' ToArgb packs alpha and RGB into one integer, so opaque red prints as FFFF0000.
            DPRINT("Night color = " & Hex(My.Settings.nightColor.ToArgb()))
        End If
    End Sub

    Private Sub btnFogColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFogColor.Click
        If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            My.Settings.fogColor = ColorDialog.Color
            fogPanel.BackColor = My.Settings.fogColor
            DPRINT("Fog color = " & Hex(My.Settings.fogColor.ToArgb()))
        End If
    End Sub

    Private Sub Options_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        nightPanel.BackColor = My.Settings.nightColor
        fogPanel.BackColor = My.Settings.fogColor
        fontSample.Font = My.Settings.font
        cbBeep.Checked = My.Settings.errorBeep
        cbMessage.Checked = My.Settings.errorMessage
        cbLastQuestion.Checked = My.Settings.endWarning
        cbPlaySound.Checked = My.Settings.playSound
        cbTextDisplay.Checked = My.Settings.displayType
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ' Reset returns the settings to their defaults, then the controls are refreshed from them
        ' with the same mapping as Options_Load.
        My.Settings.Reset()
        nightPanel.BackColor = My.Settings.nightColor
        fogPanel.BackColor = My.Settings.fogColor
        fontSample.Font = My.Settings.font
        cbBeep.Checked = My.Settings.errorBeep
        cbMessage.Checked = My.Settings.errorMessage
        cbLastQuestion.Checked = My.Settings.endWarning
        cbPlaySound.Checked = My.Settings.playSound
        cbTextDisplay.Checked = My.Settings.displayType
    End Sub
End Class
