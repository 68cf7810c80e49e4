''' <summary>
''' Shows diagnostic output in the DebugText box. DisplayRule rebuilds the box from the version
''' string, the learn or quiz mode and the current question part's fields, while DisplayText appends
''' one line and is what Globals.DPRINT calls. Disposing the window clears the global DebugEnabled
''' flag, and the copy button puts the whole text on the clipboard.
''' </summary>
Public Class DebugForm
    ''' <summary>
    ''' Clears the box first, so each call shows only the given question; q is passed ByRef but is
    ''' only read.
    ''' </summary>
    Public Sub DisplayRule(ByRef q As QuestionClass, ByVal quiz As Boolean)
        DebugText.Clear()


        DebugText.Text = version
        DebugText.Text &= Environment.NewLine

        If quiz Then
            DebugText.Text &= "quiz"
        Else
            DebugText.Text &= "learn"
        End If
        DebugText.Text &= Environment.NewLine

        ' Str puts a leading space before a non-negative number, so id 5 shows as "Question ID:
        ' 5".
        DebugText.Text &= "Question ID: " & Str(q.id)
        DebugText.Text &= Environment.NewLine
        DebugText.Text &= "Current Part: " & q.CurrentQuestionPart.id
        DebugText.Text &= Environment.NewLine
        DebugText.Text &= "Part image: " & q.CurrentQuestionPart.image
        DebugText.Text &= Environment.NewLine
        DebugText.Text &= "Part randomizable: " & q.CurrentQuestionPart.randomizable
        DebugText.Text &= Environment.NewLine
        DebugText.Text &= "Part answer: " & q.CurrentQuestionPart.correctId
        DebugText.Text &= Environment.NewLine
    End Sub


    Public Sub DisplayText(ByVal txt As String)
        DebugText.Text &= txt
        DebugText.Text &= Environment.NewLine
    End Sub

    Private Sub DebugForm_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        DPRINT("Deactivating debug window")
        DebugEnabled = False
    End Sub

    Private Sub DebugForm_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd

        Dim w As Integer = Me.ClientSize.Width
        Dim h As Integer = Me.ClientSize.Height


        Dim top As Integer = CopyToClipboard.Location.Y
        Dim height As Integer = CopyToClipboard.Height

        ' DebugText.Left serves as the margin, so a 400-pixel client with Left 8 gives a 384-pixel
        ' box; the height leaves room for the copy button's top and height plus one more margin.
        DebugText.Width = w - DebugText.Left * 2
        DebugText.Height = h - height - top - DebugText.Left
    End Sub

    Private Sub CopyToClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToClipboard.Click
        Try
            ' Clipboard.SetText raises an exception on empty text or a busy clipboard, and the
            ' catch turns that into a warning box.
            Clipboard.SetText(DebugText.Text)
        Catch ex As Exception
            MsgBox("Error: Unable to copy text to clipboard.  " & ex.ToString, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    Private Sub DebugForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
