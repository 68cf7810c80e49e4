''' <summary>
''' Shows diagnostic text for a question in a resizable text box and lets the user copy it.
''' DisplayRule rebuilds the whole text from a QuestionClass and its current part, and DisplayText
''' appends single lines to what is already shown; DPRINT in Globals routes to DisplayText.
''' Disposing the window turns DebugEnabled off.
''' </summary>
Public Class DebugForm
    ''' <summary>
    ''' Replaces any earlier text, then writes the version, the mode (quiz when quiz is True,
    ''' otherwise learn), the question id and four fields of the current part, each on its own line;
    ''' q is only read.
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

        ' Display the question ID
        DebugText.Text &= "Question ID: " & Str(q.id)
        DebugText.Text &= Environment.NewLine

        ' Display which part we are currently showing
        DebugText.Text &= "Current Part: " & q.CurrentQuestionPart.id
        DebugText.Text &= Environment.NewLine

        DebugText.Text &= "Part image: " & q.CurrentQuestionPart.image
        DebugText.Text &= Environment.NewLine

        DebugText.Text &= "Part randomizable: " & q.CurrentQuestionPart.randomizable
        DebugText.Text &= Environment.NewLine

        DebugText.Text &= "Part answer: " & q.CurrentQuestionPart.correctId
        DebugText.Text &= Environment.NewLine
    End Sub

    ''' <summary>
    ''' Appends without clearing, so lines pile up after the last DisplayRule output until the next
    ''' DisplayRule call.
    ''' </summary>
    Public Sub DisplayText(ByVal txt As String)

        DebugText.Text &= txt
        DebugText.Text &= Environment.NewLine

    End Sub

    Private Sub DebugForm_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed

        DPRINT("Deactivating debug window")
        ' Cleared here so the rest of the program can see that the window is gone.
        DebugEnabled = False
    End Sub

    Private Sub DebugForm_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd
        Dim x_size As Integer
        Dim y_size As Integer
        Dim button_y As Integer
        Dim button_height As Integer

        x_size = ClientSize.Width
        y_size = ClientSize.Height

        button_y = CopyToClipboard.Location.Y
        button_height = CopyToClipboard.Height

        ' Keeps the same margin on both sides: with a client width of 400 and DebugText.Left of 8,
        ' the width becomes 384.
        DebugText.Width = x_size - (DebugText.Left * 2)
        ' Height is what remains after the button's top offset, its height and one margin: a
        ' client height of 300, button Y 10 and height 23, and a left of 8 give 259.
        DebugText.Height = y_size - button_height - button_y - DebugText.Left
    End Sub

    Private Sub CopyToClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToClipboard.Click
        Try
            ' Clipboard.SetText throws on an empty string, so copying an empty window ends in the
            ' message box below.
            Clipboard.SetText(DebugText.Text)
        Catch ex As System.Exception
            MsgBox("Error: Unable to copy text to clipboard.  " _
               & ex.ToString, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    Private Sub DebugForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
