''' <summary>
''' Closes with OK only when the inland box, the international box or both are checked. With neither
''' checked it warns and stays open. Cancel closes with Cancel as the result.
''' </summary>
Public Class soundDialog

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If cbInland.Checked = False And cbInternational.Checked = False Then
            MsgBox("Please check at least one of the rule type options.", MsgBoxStyle.Exclamation, "Invalid selection")
            Exit Sub
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
