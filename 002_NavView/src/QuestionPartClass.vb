#Region " Option Statements "

Option Explicit On
Option Strict On

#End Region

''' <summary>
''' class to represent questions
''' </summary>
''' <remarks>questions have multiple parts since each question can have more than one picture</remarks>
Public Class QuestionPartClass


#Region " Member Variables "

    ''' <summary>
    ''' ID for the question
    ''' </summary>
    Private qid As String

    ''' <summary>
    ''' the picture for this question
    ''' </summary>
    Private qimage As String

    ''' <summary>
    ''' the sound for this question part
    ''' </summary>
    Private qsound As String

    ''' <summary>
    ''' the caption learn mode displays
    ''' </summary>
    Private qlearnCaption As String

    ''' <summary>
    ''' the text for learn mode
    ''' </summary>
    Private qlearnText As String

    ''' <summary>
    ''' caption for the top of the quiz mode
    ''' </summary>
    Private qquizCaption As String


    ''' <summary>
    ''' the choices for the quiz
    ''' </summary>
    Private qquizChoices(4) As String

    ''' <summary>
    ''' indicates the correct choice
    ''' </summary>
    Private qcorrectChoice As String

    ''' <summary>
    ''' indicates if this part has the item order randomized
    ''' </summary>
    Private qrandomizable As Integer

    ''' <summary>
    ''' indicates the order of the text (possibly randomized)
    ''' </summary>
    Private qtext(4) As String

    ''' <summary>
    ''' indicates if this part to the question is completed
    ''' </summary>
    Private qcomplete As Boolean

    ''' <summary>
    ''' indicates if this part was answered correctly
    ''' </summary>
    Private qcorrect As Boolean

    ''' <summary>
    ''' indicates if we have asked this part in the current quiz
    ''' </summary>
    Private qasked As Boolean

    ''' <summary>
    ''' the random-number generator that shuffles every part, so parts shuffled within the same
    ''' clock tick don't share a seed
    ''' </summary>
    Private Shared Generator As New Random

#End Region

#Region " Constructors "

    ''' <summary>
    ''' A part record needs at least twelve colon-separated fields: id, image, sound, learn caption,
    ''' learn text, quiz caption, four choices, correct choice number and shuffle count. Only choice
    ''' slots 0 to 3 are filled; slot 4 stays Nothing.
    ''' </summary>
    Public Sub New(ByVal data As String)

        Dim fields() As String

        fields = data.Split(New Char() {":"c})

        qid = fields(QPid)
        qimage = fields(QPimage)
        qsound = fields(QPsound)
        qlearnCaption = fields(QPlearnCaption)
        qlearnText = fields(QPlearnText)
        qquizCaption = fields(QPquizCaption)

        qquizChoices(0) = fields(QPquizA)
        qquizChoices(1) = fields(QPquizB)
        qquizChoices(2) = fields(QPquizC)
        qquizChoices(3) = fields(QPquizD)

        If fields(QPcorrect) = "" Then
            ' Marks a part with no correct choice. A guess then matches only if its text is
            ' exactly "-1".
            qcorrectChoice = CStr(-1)
        Else
            ' The correct choice number is 1-based and stored as the choice's text, so it still
            ' matches after shuffling. For example, "2" selects qquizChoices(1).
            qcorrectChoice = qquizChoices(CInt(CDbl(fields(QPcorrect)) - 1))
        End If

        If fields(QPrandomizable) = "" Then
            qrandomizable = 0
        Else
            ' Non-numeric text gives 0, which means no shuffle.
            qrandomizable = CInt(Val(fields(QPrandomizable)))
        End If

    End Sub


#End Region

#Region " Methods "

    Sub randomize()
        '---------------------------------------------------------------------------
        ' this subroutine randomizes the order of the quiz choices from the current
        ' random value on down. For example, if random is 2, then items 2 on down
        ' are scrambled.
        '---------------------------------------------------------------------------

        ' initialize text to the quiz choices order
        qtext = CType(qquizChoices.Clone(), String())

        ' if not randomized then do not randomize, simply return
        If qrandomizable = 0 Then
            Exit Sub
        End If


        Dim tempX As String
        Dim tempI As Integer


        ' Interchange each element in turn with another.
        For i As Integer = 0 To qrandomizable - 1 Step 1
            ' Only the first qrandomizable slots take part, each picking from i up to
            ' qrandomizable - 1. For example, with 3, slots 0 to 2 are shuffled and slot 3 stays
            ' in place. Values above 5 run past qtext.
            tempI = Generator.Next(i, qrandomizable)
            ' Swap the contents of i and tempI.
            tempX = qtext(i)
            qtext(i) = qtext(tempI)
            qtext(tempI) = tempX
        Next

    End Sub

    Sub initialize()

        qcomplete = False
        qasked = False
        ' correct starts True and only a wrong guess clears it.
        qcorrect = True

        randomize()

    End Sub

#End Region

#Region " Properties "

    ReadOnly Property image() As String
        Get
            Return qimage
        End Get
    End Property

    ReadOnly Property LearnCaption() As String
        Get
            Return qlearnCaption
        End Get
    End Property

    ReadOnly Property LearnText() As String
        Get
            Return qlearnText
        End Get
    End Property

    ReadOnly Property QuizCaption() As String
        Get
            Return qquizCaption
        End Get
    End Property

    ''' <summary>
    ''' The shuffled order exists only after initialize; before that, every slot of qtext is
    ''' Nothing.
    ''' </summary>
    ReadOnly Property QuizText(ByVal index As Integer, Optional ByVal randomized As Boolean = True) As String
        Get
            If randomized Then
                Return qtext(index)
            Else
                Return qquizChoices(index)
            End If
        End Get
    End Property

    ReadOnly Property id() As String
        Get
            Return qid
        End Get
    End Property

    ReadOnly Property randomizable() As Integer
        Get
            Return qrandomizable
        End Get
    End Property

    ReadOnly Property SoundFileId() As String
        Get
            Return qsound
        End Get
    End Property

    ReadOnly Property complete() As Boolean
        Get
            Return qcomplete
        End Get
    End Property

    ReadOnly Property correct() As Boolean
        Get
            Return qcorrect
        End Get
    End Property

    ReadOnly Property correctId() As String
        Get
            Return qcorrectChoice
        End Get
    End Property

    ReadOnly Property asked() As Boolean
        Get
            Return qasked
        End Get
    End Property

    ''' <summary>
    ''' Answers are compared by text. Once a part is complete, further guesses return True and
    ''' change nothing. A wrong guess leaves correct False until the next initialize, even if a
    ''' later guess is right.
    ''' </summary>
    Function TakeAGuess(ByVal s As String) As Boolean
        ' returns complete or incorrect - which effectively means false 
        '------------------------------------------------------------------
        ' this function indicates that we are requesting the user to answer
        ' this part of the question and we must return true if correct or
        ' if completed.  If incorrect, we should return false.
        ' This routine should also keep track of how many times
        ' someone has asked
        '------------------------------------------------------------------
        ' if we have already done this successfully then return
        If qcomplete = True Then
            Return True
        End If

        ' otherwise we will be asking the question
        qasked = True

        ' test to see if this was the correct answer
        If s = qcorrectChoice Then
            ' set for correct and complete
            qcomplete = True
            Return True
        Else
            ' set for incorrect and incomplete
            qcorrect = False
            Return False
        End If


    End Function

    ReadOnly Property viewing_angle() As String

        Get

            Return LearnCaption

        End Get
    End Property

#End Region

End Class
