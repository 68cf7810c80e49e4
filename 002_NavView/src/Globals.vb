Option Strict On

Imports System.Runtime.InteropServices

Module Globals

    'Declare the text parameters for the version file
    Public Const version As String = "nav3.0"
    Public Const url_prefix As String = "http://www.quizmaker.example"

    ' These specify the size of the thumbnail
    Public Const thumbnail_x_size As Integer = 220
    Public Const thumbnail_y_size As Integer = 120
    Public Const thumbnail_x_offset As Integer = 10
    Public Const thumbnail_y_offset As Integer = 10

    '  The main list of questions
    Public QList() As QuestionClass

    '  Names of the files that contain the database schema
    Public Const fdCRC As String = "crc.nd"
    Public Const fdStrings As String = "strings.nd"
    Public Const fdSounds As String = "sounds.nd"
    Public Const fdImages As String = "images.nd"
    Public Const fdQP As String = "qp.nd"
    Public Const fdQuestions As String = "questions.nd"
    ''' <summary>
    ''' isRegistered opens this file by its bare name, so it is looked up in the process's current
    ''' directory.
    ''' </summary>
    Public Const fdInstallationData As String = "id.nd"

    ' Relative locations of picture and sound directories
    Public Const pathImages As String = "bitmaps/"
    Public Const pathSounds As String = "sounds/"

    ''' <summary>
    ''' Light codes run consecutively from 4000 to 4011.
    ''' </summary>
    Public Const LIGHT_WHITE As Integer = 4000
    Public Const LIGHT_RED As Integer = 4001
    Public Const LIGHT_GREEN As Integer = 4002
    Public Const LIGHT_YELLOW As Integer = 4003
    Public Const LIGHT_YELLOW_120 As Integer = 4004

    Public Const LIGHT_YELLOW_ALT1 As Integer = 4005
    Public Const LIGHT_YELLOW_ALT2 As Integer = 4006

    Public Const LIGHT_YELLOW_60 As Integer = 4007 ' Alternating sequence
    Public Const LIGHT_YELLOW_60_A As Integer = 4008
    Public Const LIGHT_YELLOW_60_B As Integer = 4009
    Public Const LIGHT_YELLOW_60_C As Integer = 4010

    Public Const LIGHT_SUBMARINE As Integer = 4011


    ' These are truth values for the QP hash table index
    Public Const QPid As Integer = 0
    Public Const QPimage As Integer = QPid + 1
    Public Const QPsound As Integer = QPimage + 1
    Public Const QPlearnCaption As Integer = QPsound + 1
    Public Const QPlearnText As Integer = QPlearnCaption + 1
    Public Const QPquizCaption As Integer = QPlearnText + 1
    Public Const QPquizA As Integer = QPquizCaption + 1
    Public Const QPquizB As Integer = QPquizA + 1
    Public Const QPquizC As Integer = QPquizB + 1
    Public Const QPquizD As Integer = QPquizC + 1
    Public Const QPcorrect As Integer = QPquizD + 1
    Public Const QPrandomizable As Integer = QPcorrect + 1

    ' These are truth values for the question hashtable index
    Public Const Qid As Integer = 0
    Public Const Qinland As Integer = Qid + 1
    Public Const Qinternational As Integer = Qinland + 1
    Public Const Qbasic As Integer = Qinternational + 1
    Public Const Qadvanced As Integer = Qbasic + 1
    Public Const QinternationalHelp As Integer = Qadvanced + 1
    Public Const QinlandHelp As Integer = QinternationalHelp + 1
    Public Const QnumQparts As Integer = QinlandHelp + 1

    ' These are the truth values for the question type
    Public Const qtLights As Integer = 1
    Public Const qtSounds As Integer = 2
    Public Const qtDaymarks As Integer = 3
    Public Const qtAll As Integer = 4

    ' These are the truth values for the question id ranges
    Public Const LIGHT_MIN As Integer = 10
    Public Const LIGHT_MAX As Integer = 1000
    Public Const SOUND_MIN As Integer = 3000
    Public Const SOUND_MAX As Integer = 3240
    Public Const DAYMARK_MIN As Integer = 2000
    Public Const DAYMARK_MAX As Integer = 2100

    ''' <summary>
    ''' Shared across the whole program, since they are public module fields with no owner.
    ''' </summary>
    Public stringHash As New Collections.Hashtable
    Public imageHash As New Collections.Hashtable
    Public soundHash As New Collections.Hashtable
    Public qpHash As New Collections.Hashtable
    Public questionHash As New Collections.Hashtable

    ' The following variables are used for the debugging window, if activated
    Public DebugEnabled As Boolean = False
    Public Const DebugString As String = "~debug"

    ''' <summary>
    ''' With SND_FILENAME the first argument is read as a file path; no SND_ASYNC flag is passed, so
    ''' the call returns only after playback ends.
    ''' </summary>
    Private Declare Auto Function PlaySound Lib "winmm.dll" ( _
            ByVal lpszSoundName As String, _
            ByVal hModule As Int32, _
            ByVal dwFlags As Int32) As Int32
    Private Const SND_FILENAME As Int32 = &H20000

    ''' <summary>
    ''' Returns True only when PlaySound reports success; any exception from the call, such as a
    ''' failure to load winmm.dll, is swallowed and gives False.
    ''' </summary>
    Public Function PlayWav(ByVal fileFullPath As String) As Boolean
        Dim result As Int32 = 0 'Store function's return value.
        Try 'Make the function call.
            result = PlaySound(fileFullPath, 0, SND_FILENAME)
        Catch
        End Try

        Return (result <> 0)
    End Function

    ''' <summary>
    ''' Builds the string that registration keys are checked against: lowercase, trimmed, runs of
    ''' spaces collapsed, spaces turned into "*", then wrapped with the version. For example, "  Foo
    ''' Bar " becomes "nav3.0 + [foo*bar]".
    ''' </summary>
    Private Function NormalizeName(ByVal strName As String) As String
        Dim stringTmp As String
        Dim stringLast As String
        Dim strReturn As String

        stringTmp = strName.ToLower()
        stringLast = ""

        ' This test runs before the trim, so a name made only of spaces passes it and returns
        ' "nav3.0 + []" rather than "".
        If (stringTmp = "") Then
            NormalizeName = ""
            Exit Function
        End If

        ' Get rid of leading and trailing spaces
        stringTmp = stringTmp.Trim()

        ' Each Replace pass halves runs of spaces, so the loop repeats until a pass changes
        ' nothing.
        While stringTmp <> stringLast
            stringLast = stringTmp
            stringTmp = stringTmp.Replace("  ", " ")
        End While

        stringTmp = stringTmp.Replace(" ", "*")

        strReturn = version & " + [" & stringTmp & "]"
        Return (strReturn)
    End Function

    ''' <summary>
    ''' The expected key is the hex CRC of the normalized name followed by the hex CRC of that
    ''' string written twice, padded with "F" up to 16 characters. The given key counts as a match
    ''' once its dashes are removed, and the comparison ignores case.
    ''' </summary>
    Public Function verifyRegistration(ByVal strName As String, ByVal strKey As String) As Boolean
        Dim strTemp As String
        Dim strCheck As String
        Dim uIntCrc32 As Integer

        strTemp = NormalizeName(strName)
        ' InitCrc32 also fills the lookup table, so it has to run before any AddCrc32 call.
        uIntCrc32 = CInt(crc.InitCrc32())
        If (strTemp = "") Then
            verifyRegistration = False
            Exit Function
        End If

        uIntCrc32 = crc.AddCrc32(strTemp, uIntCrc32)
        ' Hex drops leading zeros, so each half can be shorter than 8 digits; the padding below is
        ' added only at the end.
        strCheck = Hex(crc.GetCrc32(uIntCrc32))

        strTemp = strTemp & strTemp
        uIntCrc32 = CInt(crc.InitCrc32())
        uIntCrc32 = crc.AddCrc32(strTemp, uIntCrc32)
        strCheck = strCheck & Hex(crc.GetCrc32(uIntCrc32))

        While Len(strCheck) < 16
            strCheck = strCheck & "F"
        End While

        ' strKey is passed ByVal, so removing dashes here does not change the caller's string.
        strKey = strKey.Replace("-", "")

        verifyRegistration = (strKey.ToLower() = strCheck.ToLower())
    End Function

    ''' <summary>
    ''' Reads lines of the form key=value from the installation data file, keeping the last name and
    ''' key it sees, and returns True only when both are non-empty and verifyRegistration accepts
    ''' them. A missing file gives the default False.
    ''' </summary>
    Public Function isRegistered() As Boolean
        Dim data As String
        Dim idFile As System.IO.StreamReader
        Dim name As String = ""
        Dim key As String = ""
        Dim dateString As String = ""

        ' See if the id file exists
        If Not System.IO.File.Exists(fdInstallationData) Then
            Exit Function
        End If

        ' If it does, read it
        idFile = New System.IO.StreamReader(fdInstallationData)
        isRegistered = False
        While (idFile.Peek <> -1)
            data = idFile.ReadLine()
            ' Only the text between the first and second "=" is kept as the value.
            Dim retData As String() = data.Split(CType("=", Char()))

            If retData(0) = "date" Then
                dateString = retData(1)
            End If
            If retData(0) = "name" Then
                name = retData(1)
            End If
            If retData(0) = "key" Then
                key = retData(1)
            End If
        End While

        idFile.Close()

        If (name <> "") And (key <> "") And verifyRegistration(name, key) Then
            isRegistered = True
        End If

    End Function

    Public Declare Function MessageBeep Lib "user32" (ByVal wType As Integer) As Integer

    '    Declare constants for intrinsic sounds/messages
    Public Const MB_ICONASTERISK As Long = &H40&
    Public Const MB_ICONEXCLAMATION As Long = &H30&
    Public Const MB_ICONHAND As Long = &H10&
    Public Const MB_ICONINFORMATION As Long = &H40&
    Public Const MB_ICONMASK As Long = &HF0&
    Public Const MB_ICONQUESTION As Long = &H20&
    Public Const MB_ICONSTOP As Long = &H10&


    ''' <summary>
    ''' Does not check DebugEnabled, so it appends to the form's default instance whenever it is
    ''' called.
    ''' </summary>
    Public Sub DPRINT(ByVal s As String)
        DebugForm.DisplayText(s)
    End Sub


End Module
