''' <summary>
''' Builds quiz questions from colon-separated text records and tracks a user's progress through
''' them. A QuestionClass record holds an ID, four True/False flags and two help strings, followed
''' by one field per part; each of those fields is passed to qpHash to get a QuestionPartClass. Call
''' initialize before use: it resets the current-part index and each part's asked, complete and
''' correct state, and reshuffles the part's choices. NextPart and PreviousPart move through the
''' parts, TakeAGuess on the current part records answers, and complete, correct and asked combine
''' the per-part state into one result for the question.
''' </summary>
Public Class QuestionClass
    Private nID As Integer
    Private bInland, bInternational As Boolean
    Private bBasic, bAdvanced As Boolean
    Private strInlandHelp, strInternationalHelp As String

    Private qCurrentPart As Integer
    Private part() As QuestionPartClass
    Private numberOfParts As Integer

    Public Sub New(ByVal data As String)
        Dim fields() As String = data.Split(":")
        Dim count As Integer
        Dim i As Integer

        ' Val yields 0 for text that does not start with a number, so a bad ID field gives nID 0
        ' rather than an exception.
        nID = CInt(Val(fields(Qid)))

        ' Only the exact strings "True" and "False" are accepted; anything else is logged and
        ' leaves the flag at its default of False.
        If fields(Qinland) = "True" Then
            bInland = True
        ElseIf fields(Qinland) = "False" Then
            bInland = False
        Else
            DPRINT("Error: invalid inland.  Qid = " & Str(nID))
        End If

        If fields(Qinternational) = "True" Then
            bInternational = True
        ElseIf fields(Qinternational) = "False" Then
            bInternational = False
        Else
            DPRINT("Error: invalid international.  Qid = " & Str(nID))
        End If

        If fields(Qbasic) = "True" Then
            bBasic = True
        ElseIf fields(Qbasic) = "False" Then
            bBasic = False
        Else
            DPRINT("Error: invalid basic.  Qid = " & Str(nID))
        End If

        If fields(Qadvanced) = "True" Then
            bAdvanced = True
        ElseIf fields(Qadvanced) = "False" Then
            bAdvanced = False
        Else
            DPRINT("Error: invalid advanced.  Qid = " & Str(nID))
        End If

        strInternationalHelp = fields(QinternationalHelp)
        strInlandHelp = fields(QinlandHelp)

        numberOfParts = 0
        ' The part count is fields.Length - 7; e.g. 10 fields give 3 parts. With no parts, part
        ' becomes an empty array: complete and correct read True, asked reads False, and
        ' CurrentQuestionPart throws.
        For i = QnumQparts To fields.Length - 1
            numberOfParts += 1
        Next
        ' The array is sized once here and never resized, so NumParts always equals part.Length.
        ReDim Preserve part(numberOfParts - 1)
        count = 0
        For i = QnumQparts To fields.Length - 1
            ' The part objects come from passing each trailing field to qpHash, so their content
            ' depends on that call, not on the rest of this record.
            part(count) = qpHash(fields(i))
            count += 1
        Next
    End Sub
    ''' <summary>
    ''' Must run before the question is shown or quizzed, because the parts' shuffled choice text
    ''' and their asked, complete and correct state are only set up by their own initialize.
    ''' </summary>
    Public Sub initialize()
        qCurrentPart = 0
        For i = 0 To numberOfParts - 1
            part(i).initialize()
        Next
    End Sub
    Public ReadOnly Property inland() As Boolean
        Get
            inland = bInland
        End Get
    End Property
    Public ReadOnly Property international() As Boolean
        Get
            international = bInternational
        End Get
    End Property
    Public ReadOnly Property basic() As Boolean
        Get
            basic = bBasic
        End Get
    End Property
    Public ReadOnly Property advanced() As Boolean
        Get
            advanced = bAdvanced
        End Get
    End Property
    Public ReadOnly Property id() As Integer
        Get
            id = nID
        End Get
    End Property
    Public ReadOnly Property CurrentQuestionPart() As QuestionPartClass
        Get
            ' NextPart and PreviousPart keep qCurrentPart within 0 to part.Length - 1, so this
            ' index stays valid while there is at least one part.
            CurrentQuestionPart = part(qCurrentPart)
        End Get
    End Property
    ''' <summary>
    ''' Returns whether the index moved; at the last part it returns False and leaves the index
    ''' where it is.
    ''' </summary>
    Public Function NextPart(Optional ByVal IsQuiz As Boolean = False) As Boolean
        ' With 3 parts the index goes 0, 1, 2, and the next call at 2 returns False.
        If qCurrentPart < part.Length - 1 Then
            If IsQuiz = True Then
                ' In quiz mode the user cannot move past a part until it is complete, which means
                ' answered correctly or study-only with no answer.
                If part(qCurrentPart).complete Then
                    qCurrentPart += 1
                    NextPart = True
                Else
                    NextPart = False
                End If
            Else
                qCurrentPart += 1
                NextPart = True
            End If
        Else
            NextPart = False
        End If
    End Function
    Public Function PreviousPart() As Boolean
        ' At the first part it returns False and the index stays at 0.
        If qCurrentPart = 0 Then
            PreviousPart = False
        Else
            qCurrentPart -= 1
            PreviousPart = True
        End If
    End Function
    Public ReadOnly Property NumParts() As Integer
        Get
            NumParts = numberOfParts
        End Get
    End Property
    Public ReadOnly Property CurrentPart() As Integer
        Get
            CurrentPart = qCurrentPart
        End Get
    End Property
    Public ReadOnly Property complete() As Boolean
        Get
            ' True only if every part is complete; the loop does not stop early, so every part is
            ' checked.
            complete = True
            For i = 0 To numberOfParts - 1
                If part(i).complete = False Then
                    complete = False
                End If
            Next
        End Get
    End Property
    Public ReadOnly Property correct() As Boolean
        Get
            ' A question is correct only if no part has had a wrong guess since initialize.
            correct = True
            For i = 0 To numberOfParts - 1
                If part(i).correct = False Then
                    correct = False
                End If
            Next
        End Get
    End Property
    Public ReadOnly Property asked() As Boolean
        Get
            ' True as soon as any one part has had at least one guess.
            asked = False
            For i = 0 To numberOfParts - 1
                If part(i).asked = True Then
                    asked = True
                End If
            Next
        End Get
    End Property
    Public ReadOnly Property inlandHelp() As String
        Get
            inlandHelp = strInlandHelp
        End Get
    End Property
    Public ReadOnly Property internationalHelp() As String
        Get
            internationalHelp = strInternationalHelp
        End Get
    End Property
End Class
''' <summary>
''' One step of a question: learning text, an image and a sound reference, up to four quiz choices
''' whose order can be shuffled, and the guess state for the current session.
''' </summary>
Public Class QuestionPartClass
    Private qid As String
    Private qimage As String
    Private qsound As String
    Private qlearnCaption As String
    Private qlearnText As String
    Private qquizCaption As String
    Private qquizChoices(4) As String
    Private qcorrectChoice As String
    Private qrandomizable As Integer

    Private qtext(4) As String 'randomized text, only first qRandomizable text's used if applicable
    Private qcomplete As Boolean
    Private qcorrect As Boolean
    Private qasked As Boolean

    Public Sub New(ByVal data As String)
        Dim fields() As String = data.Split(":")
        qid = fields(QPid) 'qid is not used very much
        qimage = fields(QPimage)
        qsound = fields(QPsound)
        qlearnCaption = fields(QPlearnCaption)
        qlearnText = fields(QPlearnText)
        qquizCaption = fields(QPquizCaption)
        qquizChoices(0) = fields(QPquizA)
        qquizChoices(1) = fields(QPquizB)
        qquizChoices(2) = fields(QPquizC)
        qquizChoices(3) = fields(QPquizD)
        ' An empty answer field marks a study-only part that has no quiz answer.
        If fields(QPcorrect) = "" Then
            qcorrectChoice = ""
        Else
            ' The field is a 1-based choice number, and the stored answer is the choice text
            ' itself: "3" stores qquizChoices(2), the QPquizC text, which TakeAGuess later
            ' compares against.
            qcorrectChoice = qquizChoices(CDbl(fields(QPcorrect)) - 1)
        End If
        If fields(QPrandomizable) = "" Then
            qrandomizable = 0
        Else
            ' Val reads only a leading number, so text that is not numeric gives 0, which means no
            ' shuffle.
            qrandomizable = Val(fields(QPrandomizable))
        End If
    End Sub
    Public Sub randomize()
        Dim s As String
        Dim i, j As Integer

        ' Starting from a fresh copy each time keeps shuffles from building on each other and
        ' keeps qquizChoices in its original order for unrandomized QuizText reads.
        qtext = CType(qquizChoices.Clone(), String())
        If qrandomizable = 0 Then Exit Sub

        ' Partial Fisher–Yates shuffle: with qrandomizable 3, i=0 swaps with a random j from 0 to
        ' 2, i=1 with 1 to 2, and i=2 with itself; entries from index 3 on keep their place.
        For i = 0 To qrandomizable - 1
            j = rnd.Next(i, qrandomizable)
            s = qtext(i)
            qtext(i) = qtext(j)
            qtext(j) = s
        Next


    End Sub
    Public Sub initialize()
        'resets whether question is completed, correct, asked
        qcomplete = False
        qasked = False
        ' A part with no answer counts as complete at once, so quiz-mode NextPart passes straight
        ' through it.
        If qcorrectChoice = "" Then qcomplete = True 'info that can just be studied for no quiz
        ' qcorrect starts True and only a wrong guess in TakeAGuess clears it.
        qcorrect = True

        randomize()
    End Sub
    Public ReadOnly Property image() As String
        Get
            image = qimage
        End Get
    End Property
    Public ReadOnly Property LearnCaption() As String
        Get
            LearnCaption = qlearnCaption
        End Get
    End Property
    Public ReadOnly Property LearnText() As String
        Get
            LearnText = qlearnText
        End Get
    End Property
    Public ReadOnly Property QuizCaption() As String
        Get
            QuizCaption = qquizCaption
        End Get
    End Property
    ''' <summary>
    ''' index is 0-based; randomized reads come from qtext, which holds only Nothing until
    ''' initialize has run randomize.
    ''' </summary>
    Default Public ReadOnly Property QuizText(ByVal index As Integer, Optional ByVal randomized As Boolean = True) As String
        Get

            If randomized Then
                QuizText = qtext(index)
            Else
                QuizText = qquizChoices(index)
            End If
        End Get
    End Property
    Public ReadOnly Property id() As String
        Get
            id = qid
        End Get
    End Property
    Public ReadOnly Property randomizable() As Integer
        Get
            randomizable = qrandomizable
        End Get
    End Property
    Public ReadOnly Property SoundFileId() As String
        Get
            SoundFileId = qsound
        End Get
    End Property

    Public ReadOnly Property complete() As Boolean
        Get
            complete = qcomplete
        End Get
    End Property
    Public ReadOnly Property correct() As Boolean
        Get
            correct = qcorrect
        End Get
    End Property
    Public ReadOnly Property correctId() As String
        Get
            correctId = qcorrectChoice
        End Get
    End Property
    Public ReadOnly Property asked() As Boolean
        Get
            asked = qasked
        End Get
    End Property
    Public Function TakeAGuess(ByVal s As String) As Boolean
        ' Once a part is complete, further guesses return True without changing asked or correct;
        ' study-only parts always take this path.
        If qcomplete Then Return True

        qasked = True
        ' Guesses are compared as choice text, not as indexes. A wrong guess clears qcorrect until
        ' the next initialize but leaves the part incomplete, so it can be tried again.
        If s <> qcorrectChoice Then
            qcorrect = False
            TakeAGuess = False
        Else
            'Correct!
            qcomplete = True
            TakeAGuess = True 'return that correct
        End If
    End Function

End Class
