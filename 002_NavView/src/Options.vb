''' <summary>
''' Edits application settings through a dialog. Options_Load copies stored settings into the
''' controls, OK_Button_Click copies the controls back and saves, and Cancel_Button_Click reloads
''' stored values to drop unsaved edits. The chosen font waits in fontSample until OK, but a picked
''' night colour goes straight into My.Settings, so Save or Reload decides whether it is kept.
''' </summary>
Public Class Options

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Save changes to settings
        Me.DialogResult = Windows.Forms.DialogResult.OK
        ' Reads the font from the sample rather than the dialog, so a font chosen in btnFont_Click
        ' reaches settings only through this line.
        My.Settings.font = fontSample.Font
        My.Settings.animateLights = cbAnimateLights.Checked
        My.Settings.displayRuleType = cbRuleType.Checked
        ' After OK at least one rule set is always enabled, because Inland is the fallback when
        ' neither other button is checked.
        If rbBoth.Checked Then
            My.Settings.displayInlandRules = True
            My.Settings.displayInternationalRules = True
        ElseIf rbInternational.Checked Then
            My.Settings.displayInlandRules = False
            My.Settings.displayInternationalRules = True
        Else
            My.Settings.displayInlandRules = True
            My.Settings.displayInternationalRules = False
        End If
        My.Settings.Save()
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Restore settings
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        ' Reload also undoes a night colour picked in this session, since btnNightColor_Click
        ' wrote it into settings without saving.
        My.Settings.Reload()
        Me.Close()
    End Sub

    Private Sub btnFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFont.Click
        If FontDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            fontSample.Font = FontDialog.Font
        End If
    End Sub

    Private Sub btnNightColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNightColor.Click
        If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            My.Settings.nightColor = ColorDialog.Color
            nightPanel.BackColor = My.Settings.nightColor
            DPRINT("Night color = " & Hex(My.Settings.nightColor.ToArgb))
        End If
    End Sub

    Private Sub Options_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        nightPanel.BackColor = My.Settings.nightColor
        fontSample.Font = My.Settings.font
        cbAnimateLights.Checked = My.Settings.animateLights
        cbRuleType.Checked = My.Settings.displayRuleType
        ' If both flags are stored False, the Else branch shows Inland, and the next OK saves
        ' Inland only.
        If My.Settings.displayInlandRules And My.Settings.displayInternationalRules Then
            rbBoth.Checked = True
        ElseIf My.Settings.displayInternationalRules Then
            rbInternational.Checked = True
        Else
            rbInland.Checked = True
        End If
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ' Clear settings
        My.Settings.Reset()
        ' Update controls
        nightPanel.BackColor = My.Settings.nightColor
        ' The controls are refreshed from the reset values so that a later OK saves those values
        ' rather than the earlier control state.
        fontSample.Font = My.Settings.font
        cbAnimateLights.Checked = My.Settings.animateLights
        cbRuleType.Checked = My.Settings.displayRuleType
        If My.Settings.displayInlandRules And My.Settings.displayInternationalRules Then
            rbBoth.Checked = True
        ElseIf My.Settings.displayInternationalRules Then
            rbInternational.Checked = True
        Else
            rbInland.Checked = True
        End If
    End Sub

End Class
