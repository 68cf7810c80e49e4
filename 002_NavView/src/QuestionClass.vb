#Region " Option Statements "

Option Explicit On
Option Strict On

#End Region

''' <summary>
''' class to represent questions
''' </summary>
''' <remarks>questions have multiple parts since each question can have more than one picture</remarks>
Public Class QuestionClass


#Region " Member Variables "

    ''' <summary>
    ''' ID for the question
    ''' </summary>
    Private nID As Integer

    ''' <summary>
    ''' indicates if the question comes from an inland map
    ''' </summary>
    Private bInland As Boolean

    ''' <summary>
    ''' indicates if the question comes from an international map
    ''' </summary>
    Private bInternational As Boolean

    ''' <summary>
    ''' indicates if the question applies to basic navigation
    ''' </summary>
    ''' <remarks>
    ''' This parameter is used to separate questions for the quiz into basic and
    ''' advanced quizzes. If a person wants to be quizzed on only basic questions
    ''' then basic will be true for all questions that they will be quized on, and advanced will
    ''' be false.
    ''' </remarks>
    Private bBasic As Boolean

    ''' <summary>
    ''' indicates if the question applies to advanced navigation
    ''' </summary>
    ''' <remarks>
    ''' The advanced parameter is used to separate quizzes into basic and advanced
    ''' portions. If a person wants to be quizzed only on basic questions then advanced
    ''' will be false for all questions that are asked. If a person wants to be quizzed on
    ''' all questions then advanced will be true for all questions that are asked.
    ''' </remarks>
    Private bAdvanced As Boolean

    ''' <summary>
    ''' help for inland maps
    ''' </summary>
    Private strInlandHelp As String

    ''' <summary>
    ''' help for international maps
    ''' </summary>
    Private strInternationalHelp As String


    ''' <summary>
    ''' current question part
    ''' </summary>
    Private qCurrentPart As Integer


    ''' <summary>
    ''' the various pictures for this question
    ''' </summary>
    Private part() As QuestionPartClass

    ''' <summary>
    ''' number of parts to the question
    ''' </summary>
    Private numberOfParts As Integer

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Builds a question from one colon-separated record: id, four True/False flags (inland,
    ''' international, basic, advanced), international help, inland help, then one part id per
    ''' remaining field. For example, "12:True:False:True:False:a:b:p1:p2" gives id 12 and two
    ''' parts. A record must have at least seven fields.
    ''' </summary>
    Public Sub New(ByVal data As String)
        ' construct a question object from a string
        Dim x As Integer
        Dim fields() As String
        Dim i, j As Integer

        ' Because fields are split on every colon, neither help text can contain one.
        fields = data.Split(New Char() {":"c})

        ' get our ID
        nID = CInt(Val(fields(Qid)))

        ' get our general question options

        If fields(Qinland) = "True" Then
            bInland = True
        ElseIf fields(Qinland) = "False" Then
            bInland = False
        Else
            ' A flag other than the exact text "True" or "False" is only logged, and the field
            ' keeps its default of False.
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

        ' The help fields come international first, then inland, which is the reverse of the order
        ' of the flags.
        strInternationalHelp = fields(QinternationalHelp)
        strInlandHelp = fields(QinlandHelp)

        ' count up the number of parts for this question
        numberOfParts = 0
        ' This leaves numberOfParts = fields.Length - 7. With no part fields the part array is
        ' empty, so CurrentQuestionPart and viewing_angle cannot be used.
        For x = QnumQparts To fields.Length - 1
            numberOfParts += 1
        Next


        ' allocate question parts
        ReDim Preserve part(numberOfParts - 1)

        ' create the question parts
        i = 0
        For j = QnumQparts To fields.Length - 1
            ' Parts are looked up in qpHash by id and kept in the order they appear in the record.
            part(i) = CType(qpHash(fields(j)), QuestionPartClass)
            i += 1
        Next

    End Sub


#End Region

#Region " Methods "

    ''' <summary>
    ''' Call this before each pass. Every part's initialize clears asked and complete, sets correct
    ''' back to True and reshuffles its choices.
    ''' </summary>
    Public Sub initialize()
        ' resets this question to the un-asked status

        qCurrentPart = 0
        For x As Integer = 0 To numberOfParts - 1 Step 1
            part(x).initialize()
        Next

    End Sub

#End Region

#Region " Properties "

    ReadOnly Property inland() As Boolean
        Get
            Return bInland
        End Get
    End Property

    ReadOnly Property international() As Boolean
        Get
            Return bInternational
        End Get
    End Property

    ReadOnly Property basic() As Boolean
        Get
            Return bBasic
        End Get
    End Property

    ReadOnly Property advanced() As Boolean
        Get
            Return bAdvanced
        End Get
    End Property

    ReadOnly Property id() As Integer
        Get
            Return nID
        End Get
    End Property


    ''' <summary>
    ''' Indexes by qCurrentPart, which NextPart and PreviousPart keep between 0 and the last part.
    ''' </summary>
    ReadOnly Property CurrentQuestionPart() As QuestionPartClass
        Get
            Return part(qCurrentPart)
        End Get
    End Property

    ''' <summary>
    ''' False means either that this is already the last part or, in a quiz, that the current part
    ''' is not yet complete. The caller cannot tell which. For example, with 3 parts and
    ''' qCurrentPart = 2 it always returns False.
    ''' </summary>
    Function NextPart(Optional ByVal IsQuiz As Boolean = False) As Boolean
        ' prepares next part of the question
        ' false is returned if this is the last part
        If qCurrentPart < part.Length - 1 Then
            If IsQuiz Then
                '---------------------------------------------------------------
                ' questions in a quiz can only be passed if the
                ' question was completed
                '---------------------------------------------------------------
                If part(qCurrentPart).complete = True Then
                    qCurrentPart += 1
                    Return True
                Else
                    Return False
                End If
            Else
                qCurrentPart += 1
                Return True
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Going back is never gated on completion, even in a quiz.
    ''' </summary>
    Function PreviousPart() As Boolean
        ' Sets the Current part to the previous one
        If qCurrentPart = 0 Then
            Return False
        Else
            qCurrentPart -= 1
            Return True
        End If
    End Function

    ReadOnly Property NumParts() As Integer
        Get
            Return numberOfParts
        End Get
    End Property

    ReadOnly Property CurrentPart() As Integer
        Get
            Return qCurrentPart
        End Get
    End Property

    ''' <summary>
    ''' No part is skipped, and with zero parts this returns True.
    ''' </summary>
    ReadOnly Property complete() As Boolean
        Get
            ' returns true only if all parts of this question are complete
            Complete = True

            For i As Integer = 0 To numberOfParts - 1 Step 1
                If part(i).complete = False Then
                    Complete = False
                End If
            Next
        End Get
    End Property

    ''' <summary>
    ''' A part reads correct until it gets a wrong guess, so a question nobody has answered still
    ''' reports True.
    ''' </summary>
    ReadOnly Property correct() As Boolean
        Get
            ' returns true only if all parts of this question are correct
            Correct = True

            For i As Integer = 0 To numberOfParts - 1 Step 1
                If part(i).correct = False Then
                    correct = False
                End If
            Next
        End Get
    End Property

    ''' <summary>
    ''' With zero parts this returns False.
    ''' </summary>
    ReadOnly Property asked() As Boolean
        Get
            ' returns true only if any parts of this question have been asked
            Asked = False

            For i As Integer = 0 To numberOfParts - 1 Step 1
                If part(i).asked = True Then
                    Asked = True
                End If
            Next
        End Get
    End Property

    ReadOnly Property inlandHelp() As String
        Get
            Return strInlandHelp
        End Get
    End Property

    ReadOnly Property internationalHelp() As String
        Get
            Return strInternationalHelp
        End Get
    End Property

    ''' <summary>
    ''' Comes from the first part's LearnCaption.
    ''' </summary>
    ReadOnly Property viewing_angle() As String

        Get

            Return part(0).viewing_angle

        End Get
    End Property

#End Region

End Class
