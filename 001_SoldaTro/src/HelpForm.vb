''' <summary>
''' Keeps AcroPDF1 filling the form by moving it to the top-left corner and sizing it to the client
''' area on every resize.
''' </summary>
Public Class HelpForm
    Private Sub HelpForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Dim w As Integer = Me.ClientSize.Width
        Dim h As Integer = Me.ClientSize.Height

        With AcroPDF1
            .Location = New Point(0, 0)
            .Width = w
            .Height = h

        End With

    End Sub

End Class
