''' <summary>
''' Makes the AcroPDF1 control fill the whole client area each time the form is resized.
''' </summary>
Public Class HelpForm

    Private Sub HelpForm_Resize(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles Me.Resize
        Dim x_size As Integer
        Dim y_size As Integer

        x_size = Me.ClientSize.Width
        y_size = Me.ClientSize.Height

        AcroPDF1.Location = New System.Drawing.Point(0, 0)
        AcroPDF1.Width = x_size
        AcroPDF1.Height = y_size
    End Sub
End Class
