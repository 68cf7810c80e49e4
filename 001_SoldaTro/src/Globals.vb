Imports System.IO

''' <summary>
''' Constants, shared tables and helper functions used across the program; the functions keep no
''' state beyond these module-level values.
''' </summary>
Module Globals
    'This version string is included at the start of all the files as a CRC.  Since this is the
    'first thing read and verified, if the string doesn't match, then the files are corrupt, so
    'the program exits

    Public Const version As String = "nav3.0"
    Public Const url_prefix As String = "http://www.boatlights.example"

    ''' <summary>
    ''' Data file names are relative, so they resolve against the process's current directory, which
    ''' is how isRegistered opens id.nd.
    ''' </summary>
    Public Const fdCRC As String = "crc.nd"
    Public Const fdStrings As String = "strings.nd"
    Public Const fdSounds As String = "sounds.nd"
    Public Const fdImages As String = "images.nd"
    Public Const fdQP As String = "qp.nd"
    Public Const fdQuestions As String = "questions.nd"
    Public Const fdInstallationData As String = "id.nd"

    ''' <summary>
    ''' Folder prefixes end in a slash so a file name can be appended directly.
    ''' </summary>
    Public Const pathImages As String = "bitmaps/"
    Public Const pathSounds As String = "sounds/"

    ''' <summary>
    ''' Shared lookup tables, created empty when the module is first used.
    ''' </summary>
    Public stringHash As New Hashtable
    Public imageHash As New Hashtable
    Public soundHash As New Hashtable
    Public qpHash As New Hashtable
    Public questionHash As New Hashtable

    Public DebugEnabled As Boolean = False
    ''' <summary>
    ''' One shared Random avoids creating several generators in quick succession, which can start
    ''' from the same time-based seed and repeat values.
    ''' </summary>
    Public rnd As Random = New Random

    'Constants used for managing the code that emulates flashing lights
    Public Const LIGHT_WHITE As Integer = 4000
    Public Const LIGHT_RED As Integer = 4001
    Public Const LIGHT_GREEN As Integer = 4002
    Public Const LIGHT_YELLOW As Integer = 4003
    Public Const LIGHT_YELLOW_120 As Integer = 4004
    Public Const LIGHT_YELLOW_ALT1 As Integer = 4005
    Public Const LIGHT_YELLOW_ALT2 As Integer = 4006
    Public Const LIGHT_YELLOW_60 As Integer = 4007
    Public Const LIGHT_YELLOW_60_A As Integer = 4008
    Public Const LIGHT_YELLOW_60_B As Integer = 4009
    Public Const LIGHT_YELLOW_60_C As Integer = 4010
    Public Const LIGHT_SUBMARINE As Integer = 4011

    ''' <summary>
    ''' Field positions 0 to 11 within a question-part record.
    ''' </summary>
    Public Const QPid As Integer = 0
    Public Const QPimage As Integer = 1
    Public Const QPsound As Integer = 2
    Public Const QPlearnCaption As Integer = 3
    Public Const QPlearnText As Integer = 4
    Public Const QPquizCaption As Integer = 5
    Public Const QPquizA As Integer = 6
    Public Const QPquizB As Integer = 7
    Public Const QPquizC As Integer = 8
    Public Const QPquizD As Integer = 9
    Public Const QPcorrect As Integer = 10
    Public Const QPrandomizable As Integer = 11

    ''' <summary>
    ''' Field positions 0 to 7 within a question record.
    ''' </summary>
    Public Const Qid As Integer = 0
    Public Const Qinland As Integer = 1
    Public Const Qinternational As Integer = 2
    Public Const Qbasic As Integer = 3
    Public Const Qadvanced As Integer = 4
    Public Const QinternationalHelp As Integer = 5
    Public Const QinlandHelp As Integer = 6
    Public Const QnumQparts As Integer = 7

    Public Const qtLights As Integer = 1
    Public Const qtSounds As Integer = 2
    Public Const qtDaymarks As Integer = 3
    Public Const qtAll As Integer = 4

    Public Const LIGHT_MIN As Integer = 10
    Public Const LIGHT_MAX As Integer = 1000
    Public Const SOUND_MIN As Integer = 3000
    Public Const SOUND_MAX As Integer = 3240
    Public Const DAYMARK_MIN As Integer = 2000
    Public Const DAYMARK_MAX As Integer = 2100

    Public Const DebugString As String = "~debug"

    Private Declare Auto Function PlaySound Lib "winmm.dll" (ByVal lpszSoundName As String, ByVal hModule As Integer, _
    ByVal dwFlags As Integer) As Integer
    ''' <summary>
    ''' SND_FILENAME makes PlaySound treat its first argument as a file path, and with no SND_ASYNC
    ''' flag the call waits until playback ends.
    ''' </summary>
    Private Const SND_FILENAME As Integer = &H20000

    ''' <summary>
    ''' Returns True only when PlaySound reports success; any exception, such as winmm.dll failing
    ''' to load, is swallowed and yields False.
    ''' </summary>
    Public Function PlayWav(ByVal fileFullPath As String) As Boolean
        Dim result As Integer = 0
        Try
            result = PlaySound(fileFullPath, 0, SND_FILENAME)
        Catch
        End Try
        Return (result <> 0)
    End Function

    Public Declare Function MessageBeep Lib "user32" (ByVal wType As Integer) As Integer

    ''' <summary>
    ''' Several names share a value: ASTERISK and INFORMATION are both &amp;H40, and HAND and STOP
    ''' are both &amp;H10.
    ''' </summary>
    Public Const MB_ICONASTERISK As Long = &H40&
    Public Const MB_ICONEXCLAMATION As Long = &H30&
    Public Const MB_ICONHAND As Long = &H10&
    Public Const MB_ICONINFORMATION As Long = &H40&
    Public Const MB_ICONMASK As Long = &HF0&
    Public Const MB_ICONQUESTION As Long = &H20&
    Public Const MB_ICONSTOP As Long = &H10&

    ''' <summary>
    ''' Builds the string that registration keys are checked against: lower-cased, trimmed, runs of
    ''' spaces collapsed and spaces turned into '*', then wrapped with the version, so "  John   Doe
    ''' " becomes "nav3.0 + [john*doe]".
    ''' </summary>
    Private Function NormalizeName(ByVal strName As String) As String
        Dim normalized As String
        Dim lastversion As String
        Dim returnvalue As String

        normalized = strName.ToLower
        lastversion = ""
        ' The empty test runs before Trim, so a name made only of spaces passes it and normalizes
        ' to the version followed by " + []".
        If normalized = "" Then
            Return ""
        End If
        normalized = normalized.Trim
        ' Each pass halves runs of spaces, repeating until nothing changes, so four spaces become
        ' two and then one.
        While normalized <> lastversion
            lastversion = normalized
            normalized = normalized.Replace("  ", " ")
        End While
        normalized = normalized.Replace(" ", "*")
        returnvalue = version & " + " & "[" & normalized & "]"
        Return returnvalue
    End Function
    ''' <summary>
    ''' A key is valid when, ignoring dashes and case, it equals the hex CRC32 of the normalized
    ''' name, followed by the hex CRC32 of that name written twice, padded with 'F' to 16
    ''' characters.
    ''' </summary>
    Public Function verifyRegistration(ByVal strName As String, ByVal strKey As String) As Boolean
        Dim normalizedName As String
        Dim verification As String
        Dim Crc32Value As Integer

        normalizedName = NormalizeName(strName)
        Crc32Value = crc.InitCrc32
        If normalizedName = "" Then
            Return False
        End If
        Crc32Value = crc.AddCrc32(normalizedName, Crc32Value)
        verification = Hex(crc.GetCrc32(Crc32Value))

        normalizedName = normalizedName & normalizedName
        Crc32Value = crc.InitCrc32
        Crc32Value = crc.AddCrc32(normalizedName, Crc32Value)
        verification = verification & Hex(crc.GetCrc32(Crc32Value))

        ' Hex drops leading zeros, so the two parts can total fewer than 16 digits; 7 digits plus
        ' 8 digits gets one trailing F.
        While verification.Length < 16
            verification = verification & "F"
        End While

        ' strKey is ByVal, so removing the dashes does not change the caller's string.
        strKey = strKey.Replace("-", "")
        Return strKey.ToLower = verification.ToLower
    End Function

    ''' <summary>
    ''' Reads name=value lines from id.nd. A missing file, an empty name or an empty key each give
    ''' False, and a repeated key keeps its last value.
    ''' </summary>
    Public Function isRegistered() As Boolean
        Dim fs As StreamReader
        Dim tline As String
        Dim data() As String
        Dim name As String
        Dim key As String
        Dim datestring As String
        Dim returnvalue As Boolean

        returnvalue = False

        If File.Exists(fdInstallationData) = False Then
            Return returnvalue
        End If

        fs = New StreamReader(fdInstallationData)
        name = ""
        key = ""
        datestring = ""
        Do While fs.Peek <> -1
            tline = fs.ReadLine
            ' Only the text between the first and second '=' becomes the value.
            data = tline.Split(CChar("="))
            If data(0) = "date" Then
                datestring = data(1)
            End If
            If data(0) = "name" Then
                name = data(1)
            End If
            If data(0) = "key" Then
                key = data(1)
            End If
        Loop

        fs.Close()
        ' VB's And does not short-circuit, so verifyRegistration still runs when name or key is
        ' empty, and it then returns False for the empty name or the mismatched key.
        If name <> "" And key <> "" And verifyRegistration(name, key) Then
            returnvalue = True
        End If

        Return returnvalue
    End Function

    ''' <summary>
    ''' Appends to the DebugForm default instance whether or not DebugEnabled is set.
    ''' </summary>
    Public Sub DPRINT(ByVal s As String)
        DebugForm.DisplayText(s)
    End Sub


End Module
