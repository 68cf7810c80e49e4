''' <summary>
''' Confirms a light-pattern and rule-type selection. OK closes with DialogResult.OK only if at
''' least one box in each group is checked; Cancel closes with DialogResult.Cancel.
''' </summary>
Public Class lightDialog

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If cbBasic.Checked = False And cbAdvanced.Checked = False Then
            ' Exit Sub keeps the dialog open without a result, so the user can fix the checkboxes
            ' and press OK again.
            MsgBox("Please check at least one of the light pattern options.", MsgBoxStyle.Exclamation, "Invalid selection")
            Exit Sub
        End If
        If cbInland.Checked = False And cbInternational.Checked = False Then
            MsgBox("Please check at least one of the rule type options.", MsgBoxStyle.Exclamation, "Invalid selection")
            Exit Sub
        End If

        ' The caller reads this result to tell a confirmed selection from a cancel.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
