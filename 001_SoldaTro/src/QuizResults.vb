''' <summary>
''' Results dialog that shows the asked, correct and score values as text and lets the user choose
''' what to do next. The quiz and learn buttons both close the dialog with OK and set quiz to True
''' or False, and Cancel closes without changing bQuiz.
''' </summary>
Public Class QuizResults
    Private bQuiz As Boolean = False

    Public WriteOnly Property asked() As String
        Set(ByVal Value As String)
            txtAsked.Text = Value
        End Set
    End Property
    Public WriteOnly Property correct() As String
        Set(ByVal Value As String)
            txtCorrect.Text = Value
        End Set
    End Property
    Public WriteOnly Property score() As String
        Set(ByVal Value As String)
            txtScore.Text = Value
        End Set
    End Property
    ''' <summary>
    ''' Hides the learn and cancel buttons, leaving quizButton, relabelled OK, as the only button,
    ''' and clicking it still sets quiz to True.
    ''' </summary>
    Public Sub PerfectScore(Optional ByVal s As String = "Perfect score!")
        txtMessage.Text = s
        learnButton.Visible = False
        cancel_Button.Visible = False
        quizButton.Text = "OK"
    End Sub

    Private Sub quizButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles quizButton.Click
        bQuiz = True
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub learnButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles learnButton.Click
        bQuiz = False
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Public ReadOnly Property quiz() As Boolean
        Get
            quiz = bQuiz
        End Get
    End Property

End Class
