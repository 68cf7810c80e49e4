''' <summary>
''' Runs the main window of a rules trainer. At startup it handles the install, uninstall and debug
''' switches, then loads five colon-separated data files into the shared string, image, sound, part
''' and question tables, checking versions, checksums and cross-references and ending the program on
''' most errors. A menu choice builds QList through Initialize. Next, Previous and the A to D
''' buttons then move a question index and each question's own part cursor, UpdateDisplay refreshes
''' text, timer and sound, and PictureBox_Paint draws the background and lights. DisplayRules marks
''' an active session and gates most handlers, cleanup returns everything to idle, and reportResults
''' scores a quiz and may restart it on the missed questions.
''' </summary>
Public Class mainForm
    ''' <summary>
    ''' Questions of the current session in presentation order. cleanup empties it and Initialize
    ''' rebuilds it, so its length is the session size.
    ''' </summary>
    Dim QList() As QuestionClass
    ''' <summary>
    ''' Position in QList of the question on screen. Initialize also uses it as a running count
    ''' while filling QList and resets it to 0 afterwards.
    ''' </summary>
    Private Qindex As Integer
    ''' <summary>
    ''' True only while a learning or quiz session is active. Next, Previous, Quit, painting, F1
    ''' help and the quit prompts check it before touching QList.
    ''' </summary>
    Private DisplayRules As Boolean = False
    ''' <summary>
    ''' True when the session is a quiz, which enables the answer buttons and holds back most images
    ''' until a question is complete.
    ''' </summary>
    Private Quiz As Boolean
    ''' <summary>
    ''' One-based position in DebugString of the next character the key handler expects.
    ''' </summary>
    Private DebugIndex As Integer = 1
    ''' <summary>
    ''' A single Options dialog instance, shown modally again each time its menu item is chosen.
    ''' </summary>
    Private opt As New Options
    ''' <summary>
    ''' The inland and international choices of the last Initialize call. DisplayHelp uses the
    ''' international one to decide which help tag to try first.
    ''' </summary>
    Private bInternational As Boolean = False
    Private bInland As Boolean = False

    ' a bitmap that holds the ghosted background displayed when a rule is shown
    Private displayBitmap As Bitmap

    Private penGreen As New Pen(Color.Green)
    Private penRed As New Pen(Color.Red)
    Private penWhite As New Pen(Color.White)
    Private penYellow As New Pen(Color.Yellow)

    Private Sub mainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Stops the light timer so no tick runs against the session while the form closes.
        Timer.Enabled = False
    End Sub

    Private Sub mainForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        DPRINT("key down " & e.KeyCode)
        ' F1 opens help only during a session, because DisplayHelp reads the question at Qindex.
        If e.KeyCode = Keys.F1 AndAlso DisplayRules Then
            DisplayHelp()
        End If
    End Sub

    ' mainForm_keypress -- look for the string ~debug to enable debug 
    ' capability.  You must have the string, and then hit the enter key.
    ' If at any time you hit the wrong key, reset it (i.e. even if you are
    ' midway in the string and hit a wrong key, then you start over).
    Private Sub mainForm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        DPRINT("pressed " & e.KeyChar)
        ' The Enter test comes before the match test. Once every character of DebugString has been
        ' typed, DebugIndex is Len+1 and Enter turns debug on; Enter itself then fails to match
        ' and resets the index to 1.
        If DebugIndex = Len(DebugString) + 1 And e.KeyChar = ControlChars.Cr Then
            DebugEnabled = True
            DPRINT("Enabling debug mode")
            DebugForm.Show()
        End If
        ' Mid returns an empty string once DebugIndex passes the end, so any key after the full
        ' string other than Enter resets the sequence. With a six-character string, six matching
        ' keys leave DebugIndex at 7, the value the Enter test needs.
        If e.KeyChar = Mid(DebugString, DebugIndex, 1) Then
            DebugIndex += 1
            DPRINT("DebugIndex = " & Str(DebugIndex))
        Else
            DebugIndex = 1
        End If
    End Sub

    ''' <summary>
    ''' This handles Resize, so it runs on every change of size (a drag, maximize or restore) and
    ''' when Load calls it directly.
    ''' </summary>
    Private Sub mainForm_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Dim x As Integer
        Dim y As Integer
        Dim w As Integer
        Dim h As Integer
        Dim bw As Integer

        ' determine how much of the window the various bits and pieces take
        w = ClientSize.Width
        h = ClientSize.Height
        ' Heights of the three bottom strips, which are stacked upward from the bottom edge:
        ' buttons, then text box, then status text.
        Dim bH As Integer = buttonPanel.Size.Height
        Dim tH As Integer = textBox.Size.Height
        Dim sH As Integer = textStatus.Size.Height

        ' set up the picture box

        Dim pW As Integer = PictureBox.ClientSize.Width
        ' The picture box keeps its own size; only its position is recomputed below.
        Dim pH As Integer = PictureBox.ClientSize.Height

        ' put the bottom bits where they go
        buttonPanel.Location = New Point(0, h - bH)
        ' Example: with a client area 600 high, a panel 40 high and a text box 30 high, the panel
        ' sits at y 560 and the text box at y 530.
        textBox.Location = New Point(0, h - bH - tH)
        textStatus.Location = New Point(0, h - bH - tH - sH)

        ' make everyone the same width
        buttonPanel.Width = w
        textBox.Width = w
        textStatus.Width = w

        ' now the picturebox -- it can take whatever area is left.

        x = (w - pW) / 2
        ' x centers the picture box horizontally and y centers it in the space above the status
        ' text. The / operator yields a Double that is rounded back to Integer on assignment, so w
        ' 801 and pW 600 give 100.5, which rounds to 100.
        y = (textStatus.Location.Y - pH) / 2

        ' and center it halfway up the remaining area
        bw = Size.Height - ClientSize.Height
        ' bw is the height that the window frame and title bar add to the client area. y never
        ' drops below it, so a picture box taller than the free space is pinned near the top
        ' instead of getting a negative offset.
        If y < bw Then
            y = bw
        End If

        PictureBox.Location = New Point(x, y)
    End Sub

    Private Sub mainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' check the commandline
        Dim s As String
        ' Each switch is tested against every argument, including the program path that
        ' GetCommandLineArgs returns first.
        For Each s In System.Environment.GetCommandLineArgs()
            If s = "/install" Then
                ' /install writes the marker file id.nd, holding the current time, only if it does
                ' not exist yet. End then stops the program before any window is shown.
                If Not System.IO.File.Exists("id.nd") Then
                    Dim dt As Date = Date.Now
                    Dim sw As New System.IO.StreamWriter("id.nd")

                    sw.WriteLine("date=" & dt)
                    sw.Close()
                End If

                End
            End If
            If s = "/uninstall" Then
                ' /uninstall removes that marker file and also ends at once.
                If System.IO.File.Exists("id.nd") Then
                    System.IO.File.Delete("id.nd")
                End If

                End
            End If
            ' /debug turns on debug output and the debug window. Unlike the other two switches, it
            ' lets startup go on.
            If s = "/debug" Then
                DebugEnabled = True
                DPRINT("Enabling debug mode")
                DebugForm.Show()
            End If
        Next

        ' Blanks the status and answer labels so the idle window shows no leftover designer text.
        textStatusLabel.Text = ""
        Label1.Text = ""
        Label2.Text = ""
        Label3.Text = ""
        Label4.Text = ""

        ' Called here because Resize does not fire for the first layout.
        mainForm_Resize(sender, e)

        ' if nag screen turned off, we must be registered
        Dim reg As Boolean = isRegistered()

        ' isRegistered decides how the splash form is used. When True, it appears without its
        ' buttons during loading and is closed afterwards; when False, it is shown modally only
        ' after the main window appears.
        If reg Then
            SplashScreen.HideSplashScreenButtons()
            SplashScreen.Show()
            SplashScreen.Refresh()
            ' delay just a bit so people get the splash screen before the window
            ' is updated with stuff
            System.Threading.Thread.Sleep(1000)
        End If

        Try
            ' An exception from loading is only logged, so the window still opens with whatever
            ' tables were filled before the failure. The checks inside that stop the program do so
            ' through End, not through exceptions.
            LoadAndVerifyData()
        Catch ex As Exception
            DPRINT(ex.ToString)
        End Try

        ' delay just a bit so people get the splash screen before the window
        ' is updated with stuff
        System.Threading.Thread.Sleep(1000)

        If reg Then
            SplashScreen.Close()
            SplashScreen.Dispose()
        End If

        ' Show and Refresh make the main window visible and painted before the modal splash below
        ' blocks.
        Show()
        MenuStrip1.Visible = True
        Refresh()

        If Not reg Then
            SplashScreen.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Checks the version line of a data file. A mismatch logs the file name and shows a warning,
    ''' but loading continues.
    ''' </summary>
    Private Sub VerifyFileVersion(ByVal data As String, ByVal file As String)
        Dim i As Integer
        Dim s As String

        ' Only the text after the first colon is kept: "v:X" becomes "X". With no colon, IndexOf
        ' returns -1, so Substring(0) keeps the whole line.
        i = data.IndexOf(":")
        data = data.Substring(i + 1)

        If data <> version Then
            s = "FILE " & file & " shows " & data & " but should be nav3.0"
            DPRINT(s)
            MsgBox("WARNING: Old data files have been detected.  SoldaTro may not run properly.  Please re-install SoldaTro to ensure the proper data files are being used.")
        End If
    End Sub

    ''' <summary>
    ''' Finishes a running checksum with GetCrc32 and compares its Hex text with the stored value;
    ''' any difference ends the program. Hex gives uppercase digits with no leading zeros, so the
    ''' stored value must be written in exactly that form for the string compare to pass.
    ''' </summary>
    Private Sub VerifyCRC(ByVal fileCRC As Integer, ByVal value As String, ByVal file As String)
        If Hex(crc.GetCrc32(fileCRC)) <> value Then
            DPRINT("File: " & file & " crc: " & Hex(crc.GetCrc32(fileCRC)) & " should be: " & value)
            MsgBox("Error: Data file " & file & " appears to be corrupt.  Please re-install.")
            End
        End If
    End Sub

    ''' <summary>
    ''' Fills stringHash, imageHash, soundHash, qpHash and questionHash in a fixed order, because
    ''' each later file is validated against tables filled earlier. crc.nd needs images, strings and
    ''' sounds, qp.nd needs images, sounds and strings, and questions.nd needs parts. A missing file
    ''' or a failed check shows a message and ends the program.
    ''' </summary>
    Private Sub LoadAndVerifyData()
        Dim line As String
        Dim fileCRC As Integer
        Dim parts(3) As String     ' temporary storage for each line

        ' load up the strings
        If IO.File.Exists(fdStrings) Then
            Dim strStream As New IO.StreamReader(fdStrings)

            ' Each file's CRC starts from a fresh seed and folds in version ("nav3.0"), not the
            ' version line actually read. The stored "ck" value therefore covers that tag plus
            ' every record line before the "ck" line. The check only runs when a "ck" line is
            ' reached, and nothing after it is read.
            fileCRC = crc.InitCrc32(&HEDB88320, -1)

            line = strStream.ReadLine  ' first line is file version
            VerifyFileVersion(line, fdStrings)
            fileCRC = crc.AddCrc32(version, fileCRC)

            ' Each record has the form key:value. Split cuts at every colon, so only the text
            ' between the first and second colon becomes the value.
            Do While strStream.Peek <> -1
                System.Threading.Thread.Sleep(0)
                line = strStream.ReadLine
                parts = line.Split(":")
                If parts(0) = "ck" Then
                    ' we are done -- so check the CRC value
                    VerifyCRC(fileCRC, parts(1), fdStrings)
                    strStream.Close()
                    Exit Do
                End If

                ' The raw line, not the parsed parts, feeds the checksum, so the checksum covers
                ' the exact text of every record.
                fileCRC = crc.AddCrc32(line, fileCRC)

                ' Add throws on a repeated key. The exception leaves this method and is logged by
                ' the Load handler, so the later files are never loaded.
                stringHash.Add(parts(0), parts(1))
                DPRINT("key [" & parts(0) & "] value [" & parts(1) & "]")
            Loop
        Else
            MsgBox("File strings.ndDoes Not Exist")
            End
        End If

        ' load up the images
        If IO.File.Exists(fdImages) Then
            Dim imgStream As New IO.StreamReader(fdImages)
            Dim img As ImageClass

            ' Images use the same version, checksum and ck scheme as strings. The first field is
            ' the image id, and ImageClass parses the whole line.
            fileCRC = crc.InitCrc32(&HEDB88320, -1)

            line = imgStream.ReadLine  ' first line is file version
            VerifyFileVersion(line, fdImages)
            fileCRC = crc.AddCrc32(version, fileCRC)

            Do While imgStream.Peek <> -1
                System.Threading.Thread.Sleep(0)
                line = imgStream.ReadLine
                parts = line.Split(":")
                If parts(0) = "ck" Then
                    ' we are done -- so check the CRC value
                    VerifyCRC(fileCRC, parts(1), fdImages)
                    imgStream.Close()
                    Exit Do
                End If

                ' The record is parsed and stored before it is added to the checksum, so a
                ' duplicate id throws before the ck comparison is reached.
                img = New ImageClass(line)
                imageHash.Add(parts(0), img)

                fileCRC = crc.AddCrc32(line, fileCRC)
            Loop
        Else
            MsgBox("File images.ndDoes Not Exist")
            End
        End If

        ' load up the sounds
        If IO.File.Exists(fdSounds) Then
            Dim sndStream As New IO.StreamReader(fdSounds)
            Dim snd As SoundClass

            ' Sounds follow the same scheme: SoundClass parses the line, and the first field is
            ' the sound id.
            fileCRC = crc.InitCrc32(&HEDB88320, -1)

            line = sndStream.ReadLine  ' first line is file version
            VerifyFileVersion(line, fdSounds)
            fileCRC = crc.AddCrc32(version, fileCRC)

            Do While sndStream.Peek <> -1
                line = sndStream.ReadLine
                parts = line.Split(":")
                If parts(0) = "ck" Then
                    ' we are done -- so check the CRC value
                    VerifyCRC(fileCRC, parts(1), fdSounds)
                    sndStream.Close()
                    Exit Do
                End If

                snd = New SoundClass(line)
                soundHash.Add(parts(0), snd)

                fileCRC = crc.AddCrc32(line, fileCRC)
            Loop
        Else
            MsgBox("File sounds.ndDoes Not Exist")
            End
        End If

        ' do extended data validation 
        If IO.File.Exists(fdCRC) Then
            Dim crcStream As New IO.StreamReader(fdCRC)
            Dim crcCRC As Integer
            Dim img As ImageClass
            Dim snd As SoundClass
            Dim bmpFileName As String
            Dim wavFileName As String
            Dim bmpFileCRC As Integer
            Dim wavFileCRC As Integer

            crcCRC = crc.InitCrc32(&HEDB88320, -1)

            line = crcStream.ReadLine  ' first line is file version
            VerifyFileVersion(line, fdCRC)

            Do While crcStream.Peek <> -1
                line = crcStream.ReadLine
                parts = line.Split(":")
                If parts(0) = "I" Then
                    ' the next bit is just the id of an image
                    img = imageHash(parts(1))
                    ' An image stores a string key for its bitmap, so the file name comes from
                    ' stringHash; a sound stores its wave file name directly.
                    bmpFileName = pathImages & stringHash(img.getBitmap())
                    ' calculateFileCRC gives a value that VerifyCRC finishes and compares, so the
                    ' contents of each listed media file are checked against the stored value at
                    ' startup.
                    bmpFileCRC = crc.calculateFileCRC(bmpFileName)
                    VerifyCRC(bmpFileCRC, parts(2), bmpFileName)
                ElseIf parts(0) = "S" Then
                    ' the next bit is just the id of a sound
                    snd = soundHash(parts(1))
                    wavFileName = pathSounds & snd.getWavFile()
                    wavFileCRC = crc.calculateFileCRC(wavFileName)
                    DPRINT("Verifying sound file " & wavFileName)
                    VerifyCRC(wavFileCRC, parts(2), wavFileName)
                Else
                    MsgBox("Error: File crc.nd appears to be corrupt.")
                    End
                End If
            Loop
            crcStream.Close()
        Else
            MsgBox("File crc.ndDoes Not Exist")
            End
        End If

        ' load up the simple questions
        If IO.File.Exists(fdQP) Then
            ' Question parts are checked field by field before they are stored. The QP constants
            ' give the field positions within the colon-separated record.
            Dim qpStream As New IO.StreamReader(fdQP)
            Dim qp As QuestionPartClass
            Dim qpCRC As Integer
            Dim num As Integer
            Dim randomizable As Double

            qpCRC = crc.InitCrc32(&HEDB88320, -1)

            line = qpStream.ReadLine  ' first line is file version
            VerifyFileVersion(line, fdQP)
            qpCRC = crc.AddCrc32(version, qpCRC)

            Do While qpStream.Peek <> -1
                line = qpStream.ReadLine
                parts = line.Split(":")
                If parts(0) = "ck" Then
                    ' we are done -- so check the CRC value
                    VerifyCRC(qpCRC, parts(1), fdQP)
                    qpStream.Close()
                    Exit Do
                End If

                ' verify each of the fields in qp records
                If parts(QPimage) <> "" And imageHash(parts(QPimage)) Is Nothing Then
                    DPRINT("QP " & parts(QPid) & ": invalid image " & parts(QPimage))
                    MsgBox("Error: File qp.nd appears to be corrupt.")
                    End
                End If

                If parts(QPsound) <> "" And soundHash(parts(QPsound)) Is Nothing Then
                    DPRINT("QP " & parts(QPid) & ": invalid sound " & parts(QPsound))
                    MsgBox("Error: File qp.nd appears to be corrupt.")
                    End
                End If

                ' The learn caption and learn text keys are required, and each must map to a
                ' non-empty string.
                If stringHash(parts(QPlearnCaption)) = "" Then
                    DPRINT("QP " & parts(QPid) & ": invalid learn caption " & parts(QPlearnCaption))
                    MsgBox("Error: File qp.nd appears to be corrupt.")
                    End
                End If

                If stringHash(parts(QPlearnText)) = "" Then
                    DPRINT("QP " & parts(QPid) & ": invalid learn text " & parts(QPlearnText))
                    MsgBox("Error: File qp.nd appears to be corrupt.")
                    End
                End If

                ' The quiz caption and the four choices are optional, but when present each key
                ' must map to a non-empty string.
                If parts(QPquizCaption) <> "" And stringHash(parts(QPquizCaption)) = "" Then
                    DPRINT("QP " & parts(QPid) & ": invalid quiz caption " & parts(QPquizCaption))
                    MsgBox("Error: File qp.nd appears to be corrupt.")
                    End
                End If

                If parts(QPquizA) <> "" And stringHash(parts(QPquizA)) = "" Then
                    DPRINT("QP " & parts(QPid) & ": invalid quiz choice A " & parts(QPquizA))
                    MsgBox("Error: File qp.nd appears to be corrupt.")
                    End
                End If

                If parts(QPquizB) <> "" And stringHash(parts(QPquizB)) = "" Then
                    DPRINT("QP " & parts(QPid) & ": invalid quiz choice B " & parts(QPquizB))
                    MsgBox("Error: File qp.nd appears to be corrupt.")
                    End
                End If

                If parts(QPquizC) <> "" And stringHash(parts(QPquizC)) = "" Then
                    DPRINT("QP " & parts(QPid) & ": invalid quiz choice C " & parts(QPquizC))
                    MsgBox("Error: File qp.nd appears to be corrupt.")
                    End
                End If

                If parts(QPquizD) <> "" And stringHash(parts(QPquizD)) = "" Then
                    DPRINT("QP " & parts(QPid) & ": invalid quiz choice D " & parts(QPquizD))
                    MsgBox("Error: File qp.nd appears to be corrupt.")
                    End
                End If

                If parts(QPcorrect) <> "" Then
                    ' Val reads the leading number, and the result must be 1 to 4, one value per
                    ' answer button: "3" passes, while "0" or "5" ends the program.
                    num = Val(parts(QPcorrect))

                    If num < 1 Or num > 4 Then
                        DPRINT("QP " & parts(QPid) & ": invalid correct value " & parts(QPcorrect))
                        MsgBox("Error: File qp.nd appears to be corrupt.")
                        End
                    End If
                End If

                If parts(QPrandomizable) <> "" Then
                    ' randomizable must lie between 0 and 4. Val yields 0 for text without a
                    ' leading number.
                    randomizable = Val(parts(QPrandomizable))

                    If randomizable < 0 Or randomizable > 4 Then
                        DPRINT("QP " & parts(QPid) & ": invalid randomizable " & parts(QPrandomizable))
                        MsgBox("Error: File qp.nd appears to be corrupt.")
                        End
                    End If
                End If

                ' Only a record that passed every check is parsed and stored under its id.
                qp = New QuestionPartClass(line)
                qpHash.Add(parts(QPid), qp)

                qpCRC = crc.AddCrc32(line, qpCRC)
            Loop
        Else
            MsgBox("File qp.ndDoes Not Exist")
            End
        End If

        ' load up the questions
        If IO.File.Exists(fdQuestions) Then
            ' Questions are checked against qpHash, so qp.nd must already be loaded.
            Dim qStream As New IO.StreamReader(fdQuestions)
            Dim q As QuestionClass
            Dim qCRC As Integer
            Dim i As Integer

            qCRC = crc.InitCrc32(&HEDB88320, -1)

            line = qStream.ReadLine  ' first line is file version
            VerifyFileVersion(line, fdQuestions)
            qCRC = crc.AddCrc32(version, qCRC)

            Do While qStream.Peek <> -1
                line = qStream.ReadLine
                parts = line.Split(":")
                If parts(0) = "ck" Then
                    ' we are done -- so check the CRC value
                    VerifyCRC(qCRC, parts(1), fdQuestions)
                    qStream.Close()
                    Exit Do
                End If

                ' Each of the four flags must be the literal text True or False.
                If parts(Qinland) <> "True" And parts(Qinland) <> "False" Then
                    DPRINT("Question " & parts(Qid) & ": invalid inland " & parts(Qinland))
                    MsgBox("Error: File questions.nd appears to be corrupt.")
                    End
                End If

                If parts(Qinternational) <> "True" And parts(Qinternational) <> "False" Then
                    DPRINT("Question " & parts(Qid) & ": invalid international " & parts(Qinternational))
                    MsgBox("Error: File questions.nd appears to be corrupt.")
                    End
                End If

                If parts(Qbasic) <> "True" And parts(Qbasic) <> "False" Then
                    DPRINT("Question " & parts(Qid) & ": invalid basic " & parts(Qbasic))
                    MsgBox("Error: File questions.nd appears to be corrupt.")
                    End
                End If

                If parts(Qadvanced) <> "True" And parts(Qadvanced) <> "False" Then
                    DPRINT("Question " & parts(Qid) & ": invalid advanced " & parts(Qadvanced))
                    MsgBox("Error: File questions.nd appears to be corrupt.")
                    End
                End If

                ' A question flagged inland or international must carry the help tag for that rule
                ' set, which DisplayHelp later parses for a page number.
                If parts(Qinland) = "True" And parts(QinlandHelp) = "" Then
                    DPRINT("Question " & parts(Qid) & ": invalid inland help " & parts(QinlandHelp))
                    MsgBox("Error: File questions.nd appears to be corrupt.")
                    End
                End If

                If parts(Qinternational) = "True" And parts(QinternationalHelp) = "" Then
                    DPRINT("Question " & parts(Qid) & ": invalid international help " & parts(QinternationalHelp))
                    MsgBox("Error: File questions.nd appears to be corrupt.")
                    End
                End If

                ' Every field from QnumQparts to the end is a part id, so a question may list any
                ' number of parts, and each one must already be in qpHash. A record whose fields
                ' end with two ids has both looked up.
                For i = QnumQparts To parts.Length - 1
                    If qpHash.Contains(parts(i)) = False Then
                        DPRINT("Question " & parts(Qid) & ": invalid qid " & parts(i))
                        MsgBox("Error: File questions.nd appears to be corrupt.")
                        End
                    End If
                Next

                ' QuestionClass parses the whole line, and its id field is the key that Initialize
                ' later walks over in questionHash.
                q = New QuestionClass(line)
                questionHash.Add(parts(Qid), q)

                qCRC = crc.AddCrc32(line, qCRC)
            Loop
        Else
            MsgBox("File questions.ndDoes Not Exist")
            End
        End If
    End Sub

    ''' <summary>
    ''' Returns True without asking when no session is active. Otherwise it asks the user, naming
    ''' quiz or training, and returns True only for Yes.
    ''' </summary>
    Private Function AskIfEnding() As Boolean
        Dim res As DialogResult
        Dim resString As String

        If DisplayRules = False Then
            Return True
        End If

        If Quiz Then
            resString = "You are currently taking a quiz. "
        Else
            resString = "You are currently training. "
        End If
        resString &= "Are you sure you want to quit?"

        res = MessageBox.Show(resString, "Quit?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        Return res = DialogResult.Yes

    End Function

    ''' <summary>
    ''' Learning entry for lights. Like the seven menu handlers that follow, it confirms ending the
    ''' current session and calls cleanup before showing the options dialog, so a cancel leaves the
    ''' window idle; it then copies the choices and calls Initialize.
    ''' </summary>
    Private Sub LightsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LearnLightsMenuItem.Click
        Dim randomOrder As Boolean
        Dim basic As Boolean
        Dim advanced As Boolean
        Dim inland As Boolean
        Dim international As Boolean

        ' see if they are OK with ending what they are currently doing
        If AskIfEnding() = False Then
            Return
        End If

        ' go to a known state
        cleanup()

        ' get the sequencing they would like
        If lightDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            ' they cancelled out
            lightDialog.Dispose()
            Return
        End If

        ' All values are read before the dialog is disposed.
        randomOrder = lightDialog.rbRandom.Checked
        basic = lightDialog.cbBasic.Checked
        advanced = lightDialog.cbAdvanced.Checked
        inland = lightDialog.cbInland.Checked
        international = lightDialog.cbInternational.Checked

        ' Disposing the default form instance means the next use of lightDialog gets a fresh
        ' dialog.
        lightDialog.Dispose()

        ' Learning mode (doQuiz False) over lights, filtered by all four flag choices.
        Initialize(qtLights, False, randomOrder, inland, international, basic, advanced)
    End Sub

    Private Sub SoundsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LearnSoundsMenuItem.Click
        Dim randomOrder As Boolean
        Dim inland As Boolean
        Dim international As Boolean

        ' see if they are OK with ending what they are currently doing
        If AskIfEnding() = False Then
            Return
        End If

        ' go to a known state
        cleanup()

        ' get the sequencing they would like
        If soundDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            ' they cancelled out
            soundDialog.Dispose()
            Return
        End If

        randomOrder = soundDialog.rbRandom.Checked
        inland = soundDialog.cbInland.Checked
        international = soundDialog.cbInternational.Checked

        soundDialog.Dispose()

        ' Sounds filter on inland and international only. basic and advanced keep their False
        ' defaults, which the sounds branch of Initialize never reads.
        Initialize(qtSounds, False, randomOrder, inland, international)
    End Sub

    Private Sub DayshapesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LearnDayshapesMenuItem.Click
        Dim randomOrder As Boolean

        ' see if they are OK with ending what they are currently doing
        If AskIfEnding() = False Then
            Return
        End If

        ' go to a known state
        cleanup()

        ' The same dialog serves both dayshapes and all rules, so its title is set before each
        ' showing.
        shapesDialog.Text = "Dayshapes"

        ' get the sequencing they would like
        If shapesDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            ' they cancelled out
            shapesDialog.Dispose()
            Return
        End If

        randomOrder = shapesDialog.rbRandom.Checked

        shapesDialog.Dispose()

        ' Dayshapes and all rules ignore every flag, so only the order choice is passed.
        Initialize(qtDaymarks, False, randomOrder)
    End Sub

    Private Sub AllRulesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LearnAllMenuItem.Click
        Dim randomOrder As Boolean

        ' see if they are OK with ending what they are currently doing
        If AskIfEnding() = False Then
            Return
        End If

        ' go to a known state
        cleanup()

        shapesDialog.Text = "All Rules"

        ' get the sequencing they would like
        If shapesDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            ' they cancelled out
            shapesDialog.Dispose()
            Return
        End If

        randomOrder = shapesDialog.rbRandom.Checked

        shapesDialog.Dispose()

        Initialize(qtAll, False, randomOrder)
    End Sub

    ''' <summary>
    ''' Returns the window to idle: no session, an empty QList, no background bitmap, timer off,
    ''' answer and navigation controls disabled and labels blank. Every menu entry calls it before
    ''' starting a new session, and the quit and end paths call it when no restart follows.
    ''' </summary>
    Private Sub cleanup()
        If displayBitmap IsNot Nothing Then
            displayBitmap.Dispose()
            displayBitmap = Nothing
        End If

        DisplayRules = False
        Timer.Enabled = False

        ' Reset everything to known starting state
        Qindex = 0
        ' Resizing to zero leaves an empty array rather than Nothing, so QList.Length stays
        ' usable.
        Array.Resize(QList, 0)

        button_PlaySound.Enabled = False
        button_PlaySound.Visible = False

        textStatusLabel.Text = ""

        Label1.Text = ""
        Label2.Text = ""
        Label3.Text = ""
        Label4.Text = ""

        Label1.ForeColor = Color.Black
        Label2.ForeColor = Color.Black
        Label3.ForeColor = Color.Black
        Label4.ForeColor = Color.Black

        button_A.ForeColor = Color.Black
        button_B.ForeColor = Color.Black
        button_C.ForeColor = Color.Black
        button_D.ForeColor = Color.Black

        button_A.Enabled = False
        button_B.Enabled = False
        button_C.Enabled = False
        button_D.Enabled = False

        button_Next.Enabled = False
        button_Previous.Enabled = False
        button_Quit.Enabled = False

        EndQuizToolStripMenuItem.Enabled = False

        PictureBox.Invalidate()

        ' we do this to force the message loop to process a WM_PAINT message
        ' so that we know the picBox has its invalidated rectangle updated
        System.Threading.Thread.Sleep(0)

        CurrentRuleToolStripMenuItem.Enabled = False

        PictureBox.BackColor = Color.Silver
    End Sub

    ''' <summary>
    ''' Builds QList for the chosen rule type and mode, orders it, sets the controls for learning or
    ''' quiz, and shows the first part through UpdateDisplay. The optional flags matter only for
    ''' lights (all four) and sounds (inland and international).
    ''' </summary>
    Private Sub Initialize(ByVal ruletype As Integer, ByVal doQuiz As Boolean, ByVal randomize As Boolean, _
                           Optional ByVal inland As Boolean = False, Optional ByVal international As Boolean = False, _
                           Optional ByVal basic As Boolean = False, Optional ByVal advanced As Boolean = False)
        Dim de As DictionaryEntry
        Dim q As QuestionClass
        Dim i As Integer
        Dim gen As Random
        Dim r As Integer
        Dim j, k As Integer

        Qindex = 0
        ' The loop does not rely on the order of this walk, because QList is shuffled or sorted
        ' below before use.
        For Each de In questionHash
            q = de.Value
            If ruletype = qtLights Then
                ' A light question joins when its inland or its international flag equals the
                ' chosen value, and its basic or its advanced flag equals the chosen value, and
                ' its id is in the light range. With inland chosen and international not, a
                ' question with inland False and international True matches neither equality and
                ' is left out.
                If (q.inland = inland Or q.international = international) And _
                    (q.basic = basic Or q.advanced = advanced) And q.id >= LIGHT_MIN And q.id <= LIGHT_MAX Then
                    ' QList grows by one slot per match, with Qindex as the running count.
                    Array.Resize(QList, Qindex + 1)
                    QList(Qindex) = q
                    Qindex += 1
                End If
            ElseIf ruletype = qtSounds Then
                If (q.inland = inland Or q.international = international) And _
                    (q.id >= SOUND_MIN And q.id <= SOUND_MAX) Then
                    ' don't ignore inland for sound statements
                    Array.Resize(QList, Qindex + 1)
                    QList(Qindex) = q
                    Qindex += 1
                End If
            ElseIf ruletype = qtDaymarks Then
                If (q.id >= DAYMARK_MIN And q.id <= DAYMARK_MAX) Then
                    ' simple dayshape questions
                    Array.Resize(QList, Qindex + 1)
                    QList(Qindex) = q
                    Qindex += 1
                End If
            ElseIf ruletype = qtAll Then
                ' everything
                Array.Resize(QList, Qindex + 1)
                QList(Qindex) = q
                Qindex += 1
            End If
        Next

        ' randomize the replies
        For i = 0 To Qindex - 1
            ' initialize is called once on each selected question before the session starts;
            ' reportResults does the same for the questions it restarts with.
            QList(i).initialize()
        Next

        If randomize Then
            ' randomize the questions
            gen = New Random()
            For i = 0 To Qindex - 1
                ' Random.Next's upper bound is exclusive, so r runs from i to Qindex-1 and every
                ' question, the last one too, can land in any slot.
                r = gen.Next(i, Qindex)
                q = QList(i)
                QList(i) = QList(r)
                QList(r) = q
            Next
        Else
            ' sort the questions (bubble sort)
            For j = 1 To Qindex - 1
                ' Each pass j compares QList(j) with every slot from 0 to j and swaps when
                ' QList(j) holds the smaller id, which leaves the ids ascending. For ids 3,1,2,
                ' j=1 swaps to give 1,3,2, and j=2 swaps with slot 1 to give 1,2,3.
                For k = 0 To j
                    If QList(j).id < QList(k).id Then
                        q = QList(j)
                        QList(j) = QList(k)
                        QList(k) = q
                    End If
                Next
            Next
        End If

        ' The answer buttons are enabled only in a quiz; in learning mode they stay disabled from
        ' cleanup.
        Quiz = doQuiz

        If Quiz Then
            button_A.Enabled = True
            button_B.Enabled = True
            button_C.Enabled = True
            button_D.Enabled = True
        End If

        button_Next.Enabled = True
        button_Previous.Enabled = False
        button_Quit.Enabled = True
        EndQuizToolStripMenuItem.Enabled = doQuiz

        DisplayRules = True
        ' Qindex was a count until here. It now becomes the position of the first question.
        Qindex = 0

        ' These values are kept for DisplayHelp. For dayshapes and all rules they are False from
        ' the optional defaults.
        bInland = inland
        bInternational = international

        CurrentRuleToolStripMenuItem.Enabled = True

        UpdateDisplay()
    End Sub

    ''' <summary>
    ''' Redraws everything for the current part of QList(Qindex): background colour, optional
    ''' ghosted bitmap, status caption, the four labels, button tags, light timer and sound button.
    ''' It then requests a repaint and may play the sound. Initialize, Next, Previous, ProcessChoice
    ''' and reportResults call it after moving the cursor.
    ''' </summary>
    Private Sub UpdateDisplay()
        Dim id As Integer

        ' get rid of any previous bitmap
        If displayBitmap IsNot Nothing Then
            displayBitmap.Dispose()
            displayBitmap = Nothing
        End If

        Dim qp As QuestionPartClass = QList(Qindex).CurrentQuestionPart
        ' An empty or unknown image id gives no ImageClass, and later code checks for that before
        ' reading lights.
        Dim image As ImageClass = imageHash(qp.image)

        id = QList(Qindex).id
        ' Lights are shown on the night colour from settings, the part with image id
        ' RESTRICTED_VISIBILITY on the fog colour, and everything else on light blue.
        If id >= LIGHT_MIN And id <= LIGHT_MAX Then
            PictureBox.BackColor = My.Settings.nightColor
        ElseIf qp.image = "RESTRICTED_VISIBILITY" Then
            PictureBox.BackColor = My.Settings.fogColor
        Else
            PictureBox.BackColor = Color.LightBlue
        End If

        ' if they are quizzing, don't show an image for questions that they haven't answered yet
        If qp.image <> "" AndAlso imageHash.Contains(qp.image) AndAlso image.getBitmap <> "" Then
            ' The bitmap is loaded in learning mode, for a completed quiz question, or for any
            ' dayshape id. Otherwise displayBitmap stays Nothing and only the lights are painted.
            If Quiz = False Or (Quiz And QList(Qindex).complete) Or (id >= DAYMARK_MIN And id <= DAYMARK_MAX) Then
                ' load the bitmap and make it ghosted
                Dim filename As String = pathImages & stringHash(image.getBitmap())
                ' MakeTransparent on white lets the picture box colour show through the white
                ' areas of the drawing.
                displayBitmap = New Bitmap(filename)
                displayBitmap.MakeTransparent(Color.White)
            End If
        End If

        Dim s As String

        Label1.ForeColor = Color.Black
        Label2.ForeColor = Color.Black
        Label3.ForeColor = Color.Black
        Label4.ForeColor = Color.Black

        ' Colours and fonts are reset on every redraw, which also clears the red marking that
        ' ProcessChoice leaves on a wrong answer.
        Label1.Font = My.Settings.font
        Label2.Font = My.Settings.font
        Label3.Font = My.Settings.font
        Label4.Font = My.Settings.font
        button_A.ForeColor = Color.Black
        button_B.ForeColor = Color.Black
        button_C.ForeColor = Color.Black
        button_D.ForeColor = Color.Black
        button_A.Font = My.Settings.font
        button_B.Font = My.Settings.font
        button_C.Font = My.Settings.font
        button_D.Font = My.Settings.font
        textStatusLabel.Font = My.Settings.font

        If Quiz Then
            If qp.complete Then
                ' NOT an error -- if a part is completed, we are learning the results of a quiz statement
                s = qp.LearnCaption
                textStatusLabel.Text = CStr(stringHash(s))
                s = qp.LearnText
                ' S_ALL as the learn text means the four choice strings are shown as the
                ' explanation. A fourth choice of S_ALL leaves the last label empty.
                If s = "S_ALL" Then
                    Label1.Text = CStr(stringHash(qp(0, False)))
                    Label2.Text = CStr(stringHash(qp(1, False)))
                    Label3.Text = CStr(stringHash(qp(2, False)))
                    If qp(3, False) <> "S_ALL" Then
                        Label4.Text = CStr(stringHash(qp(3, False)))
                    Else
                        Label4.Text = ""
                    End If
                Else
                    s = CStr(stringHash(s))
                    Label1.Text = s
                    Label2.Text = ""
                    Label3.Text = ""
                    Label4.Text = ""
                End If
            Else
                ' we can update all the button tags with new idx values
                ' the X_QUIZ stuff is already randomized -- so we send false to the 
                ' randomizer.  For all questions where the answer is statically placed
                ' we send true in.
                button_A.Tag = qp(0, True)
                ' Each button's Tag keeps the string key of its choice, which ProcessChoice later
                ' hands to TakeAGuess. The label shows the looked-up text with its letter.
                Label1.Text = "A: " + CStr(stringHash(button_A.Tag))

                button_B.Tag = qp(1, True)
                Label2.Text = "B: " + CStr(stringHash(button_B.Tag))

                button_C.Tag = qp(2, True)
                Label3.Text = "C: " + CStr(stringHash(button_C.Tag))

                button_D.Tag = qp(3, True)
                Label4.Text = "D: " + CStr(stringHash(button_D.Tag))

                s = qp.QuizCaption  ' same for all parts of a single question
                textStatusLabel.Text = CStr(stringHash(s))
            End If
        Else
            s = qp.LearnCaption
            textStatusLabel.Text = CStr(stringHash(s))
            s = qp.LearnText
            ' The same S_ALL handling as the quiz review branch above.
            If s = "S_ALL" Then
                Label1.Text = CStr(stringHash(qp(0, False)))
                Label2.Text = CStr(stringHash(qp(1, False)))
                Label3.Text = CStr(stringHash(qp(2, False)))
                If qp(3, False) <> "S_ALL" Then
                    Label4.Text = CStr(stringHash(qp(3, False)))
                Else
                    Label4.Text = ""
                End If
            Else
                s = CStr(stringHash(s))
                Label1.Text = s
                Label2.Text = ""
                Label3.Text = ""
                Label4.Text = ""
            End If
        End If

        ' The timer runs only while the part has at least one light whose type falls between
        ' LIGHT_YELLOW_120 and LIGHT_SUBMARINE. The loop stops at the first such light.
        Timer.Enabled = False
        Dim i As Integer
        ' A part with no image, which qp.nd allows, has no lights.
        If image IsNot Nothing Then
            For i = 0 To image.numLights - 1
                Dim light As LightClass = image.getLight(i)

                Select Case light.type
                    Case LIGHT_YELLOW_120 To LIGHT_SUBMARINE
                        Timer.Enabled = True
                        Exit For
                End Select
            Next
        End If

        ' The play button appears only for parts that have a sound id.
        If qp.SoundFileId = "" Then
            button_PlaySound.Enabled = False
            button_PlaySound.Visible = False
        Else
            button_PlaySound.Enabled = True
            button_PlaySound.Visible = True
        End If

        ' force a draw to the screen
        PictureBox.Invalidate()

        ' show the current set of parts to the user
        If DebugEnabled Then
            DebugForm.DisplayRule(QList(Qindex), Quiz)
        End If

        ' With automatic sound on, DoEvents lets the queued repaint run so the new picture is on
        ' screen before playback starts.
        If My.Settings.playSound And qp.SoundFileId <> "" Then
            System.Windows.Forms.Application.DoEvents()
            Me.PlaySound()
        End If
    End Sub

    ''' <summary>
    ''' Moves forward one part, then one question. Past the last part of the last question it offers
    ''' to end the session: on the final question, NextPart returning False with Qindex equal to
    ''' QList.Length-1 reaches the end prompt.
    ''' </summary>
    Private Sub button_Next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Next.Click
        Dim msg As DialogResult
        Dim EndIt As Boolean = True

        If Me.DisplayRules = False Then
            Return
        End If

        ' Any forward step leaves something to go back to, so Previous is enabled before moving.
        button_Previous.Enabled = True

        ' if there are more parts, move to them
        If QList(Qindex).NextPart(Quiz) = True Then
            UpdateDisplay()
            Return
        End If

        ' if this is not the last question, go to the next page
        If Qindex < QList.Length - 1 Then
            Qindex += 1
            UpdateDisplay()
            Return
        End If

        ' if we get here, then we are at the end of the list of questions. If
        ' the user wants a warning, let them know we are ending.

        If My.Settings.endWarning Then
            ' With the warning setting off, EndIt stays True and the session ends without asking.
            msg = MessageBox.Show("This is the last question in the current group. Do you want to end this session?", "SoldaTro", MessageBoxButtons.YesNo)
            EndIt = msg = Windows.Forms.DialogResult.Yes
        End If

        ' When a quiz is to end, reportResults returns True when the results dialog restarted with
        ' the missed questions. The session ends only when it did not.
        If Quiz And EndIt Then
            EndIt = Not reportResults()
        End If

        ' cleanup runs only if the session really ends, because after a restart the new QList must
        ' stay.
        If EndIt Then
            cleanup()
        End If
    End Sub

    ''' <summary>
    ''' Draws the screen for the current part: the ghosted bitmap at (1,1), optional rule-set
    ''' captions stacked at the left edge, then each light as a 12 pixel circle at its x and y.
    ''' Outside a session nothing is drawn, so the idle box shows only its background colour.
    ''' </summary>
    Private Sub PictureBox_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox.Paint
        If Me.DisplayRules = False Then
            Return
        End If

        ' draw the background image
        Dim g As Graphics = e.Graphics
        If displayBitmap IsNot Nothing Then
            g.DrawImage(displayBitmap, 1, 1)
        End If

        ' draw all the lights
        Dim qp As QuestionPartClass = QList(Qindex).CurrentQuestionPart
        Dim image As ImageClass = imageHash(qp.image)

        ' mark each question with international/inland
        If My.Settings.displayType = True Then
            ' Each caption moves the next one down by the font height plus one pixel, so a
            ' question that is both international and inland shows two lines.
            Dim ypos As Integer = 1
            If QList(Qindex).international Then
                g.DrawString("International Rule", My.Settings.font, Brushes.Black, 1, ypos)
                ypos += (My.Settings.font.Height + 1)
            End If
            If QList(Qindex).inland Then
                g.DrawString("Inland Rule", My.Settings.font, Brushes.Black, 1, ypos)
            End If
        End If

        If image Is Nothing Then
            Return
        End If

        Dim i As Integer
        For i = 0 To image.numLights - 1
            Dim light As LightClass = image.getLight(i)

            Select Case light.type
                Case LIGHT_WHITE
                    ' nothing fancy
                    g.FillEllipse(Brushes.White, light.x, light.y, 12, 12)
                Case LIGHT_RED
                    ' nothing fancy
                    g.FillEllipse(Brushes.Red, light.x, light.y, 12, 12)
                Case LIGHT_GREEN
                    ' nothing fancy
                    g.FillEllipse(Brushes.Green, light.x, light.y, 12, 12)
                Case LIGHT_YELLOW
                    ' nothing fancy
                    g.FillEllipse(Brushes.Yellow, light.x, light.y, 12, 12)
                Case LIGHT_YELLOW_120 To LIGHT_SUBMARINE
                    ' These lights are painted only while isLit is True. Timer_Tick invalidates
                    ' their small rectangles so that this branch runs again.
                    If light.isLit Then
                        g.FillEllipse(Brushes.Yellow, light.x, light.y, 12, 12)
                    End If
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Ends the session after an optional confirmation. reportResults returns False outside a quiz,
    ''' so a learning session always goes straight to cleanup; a quiz shows its score first and may
    ''' restart on the missed questions instead.
    ''' </summary>
    Private Sub button_Quit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Quit.Click
        Dim msg As DialogResult

        If Me.DisplayRules = False Then
            Return
        End If

        If My.Settings.endWarning Then
            msg = MessageBox.Show("Are you sure you want to quit?", "SoldaTro", MessageBoxButtons.YesNo)
            If msg = Windows.Forms.DialogResult.No Then
                Return
            End If
            If reportResults() = False Then
                cleanup()
            End If
        Else
            If reportResults() = False Then
                cleanup()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The quiz version of the lights entry: the same steps, but Initialize gets doQuiz True.
    ''' </summary>
    Private Sub QuizLightsMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuizLightsMenuItem.Click
        Dim randomOrder As Boolean
        Dim basic As Boolean
        Dim advanced As Boolean
        Dim inland As Boolean
        Dim international As Boolean

        ' see if they are OK with ending what they are currently doing
        If AskIfEnding() = False Then
            Return
        End If

        ' go to a known state
        cleanup()

        ' get the sequencing they would like
        If lightDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            ' they cancelled out
            lightDialog.Dispose()
            Return
        End If

        randomOrder = lightDialog.rbRandom.Checked
        basic = lightDialog.cbBasic.Checked
        advanced = lightDialog.cbAdvanced.Checked
        inland = lightDialog.cbInland.Checked
        international = lightDialog.cbInternational.Checked

        lightDialog.Dispose()

        Initialize(qtLights, True, randomOrder, inland, international, basic, advanced)
    End Sub

    ''' <summary>
    ''' The quiz version of the sounds entry, with the same inland and international filtering.
    ''' </summary>
    Private Sub QuizSoundsMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuizSoundsMenuItem.Click
        Dim randomOrder As Boolean
        Dim inland As Boolean
        Dim international As Boolean

        ' see if they are OK with ending what they are currently doing
        If AskIfEnding() = False Then
            Return
        End If

        ' go to a known state
        cleanup()

        ' get the sequencing they would like
        If soundDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            ' they cancelled out
            soundDialog.Dispose()
            Return
        End If

        randomOrder = soundDialog.rbRandom.Checked
        inland = soundDialog.cbInland.Checked
        international = soundDialog.cbInternational.Checked

        soundDialog.Dispose()

        Initialize(qtSounds, True, randomOrder, inland, international)
    End Sub

    Private Sub QuizDayshapesMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuizDayshapesMenuItem.Click
        Dim randomOrder As Boolean

        ' see if they are OK with ending what they are currently doing
        If AskIfEnding() = False Then
            Return
        End If

        ' go to a known state
        cleanup()

        shapesDialog.Text = "Dayshapes"

        ' get the sequencing they would like
        If shapesDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            ' they cancelled out
            shapesDialog.Dispose()
            Return
        End If

        randomOrder = shapesDialog.rbRandom.Checked

        shapesDialog.Dispose()

        Initialize(qtDaymarks, True, randomOrder)
    End Sub

    Private Sub QuizAllMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuizAllMenuItem.Click
        Dim randomOrder As Boolean

        ' see if they are OK with ending what they are currently doing
        If AskIfEnding() = False Then
            Return
        End If

        ' go to a known state
        cleanup()

        shapesDialog.Text = "All Rules"

        ' get the sequencing they would like
        If shapesDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            ' they cancelled out
            shapesDialog.Dispose()
            Return
        End If

        randomOrder = shapesDialog.rbRandom.Checked

        shapesDialog.Dispose()

        Initialize(qtAll, True, randomOrder)
    End Sub

    ''' <summary>
    ''' Steps back one part, or to the previous question when PreviousPart returns False.
    ''' </summary>
    Private Sub button_Previous_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_Previous.Click

        If DisplayRules = False Then
            Return
        End If

        If QList(Qindex).PreviousPart = False Then
            ' decrement the question index
            Qindex -= 1
        End If

        ' Previous is disabled only at part 0 of the first question, the one place with nothing
        ' before it.
        If Qindex = 0 Then
            If QList(Qindex).CurrentPart = 0 Then
                button_Previous.Enabled = False
            Else
                button_Previous.Enabled = True
            End If
        Else
            button_Previous.Enabled = True
        End If

        UpdateDisplay()
    End Sub

    ''' <summary>
    ''' Handles an answer button, and clicks on a completed question are ignored. A right guess
    ''' moves on and redraws. A wrong one marks the clicked button and its label red until the next
    ''' UpdateDisplay, and may beep or show a message depending on the settings.
    ''' </summary>
    Private Sub ProcessChoice(ByVal guess As String, ByVal b As System.Windows.Forms.Button, ByVal l As System.Windows.Forms.Label)
        If QList(Qindex).complete Then
            Return
        End If

        DPRINT("Clicked: " & guess & ". index = " & Str(Qindex) & ". Part = " & QList(Qindex).CurrentQuestionPart.id)

        If QList(Qindex).CurrentQuestionPart.TakeAGuess(guess) Then
            ' True is passed here because the answer buttons are enabled only in quiz sessions.
            QList(Qindex).NextPart(True)
            UpdateDisplay()
        Else
            b.ForeColor = Color.Red
            l.ForeColor = Color.Red

            If My.Settings.errorBeep Then
                MessageBeep(MB_ICONASTERISK)
            End If
            If My.Settings.errorMessage Then
                MessageBox.Show("Incorrect!")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each button passes its own Tag, set by UpdateDisplay, together with the label that shows the
    ''' same choice.
    ''' </summary>
    Private Sub button_A_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_A.Click
        ProcessChoice(button_A.Tag, button_A, Label1)
    End Sub

    Private Sub button_B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_B.Click
        ProcessChoice(button_B.Tag, button_B, Label2)
    End Sub

    Private Sub button_C_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_C.Click
        ProcessChoice(button_C.Tag, button_C, Label3)
    End Sub

    Private Sub button_D_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_D.Click
        ProcessChoice(button_D.Tag, button_D, Label4)
    End Sub

    ''' <summary>
    ''' The button is disabled around the call and enabled again when PlaySound returns.
    ''' </summary>
    Private Sub button_PlaySound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_PlaySound.Click
        button_PlaySound.Enabled = False
        ' we do this to force the message loop to process a WM_PAINT message
        ' so that we know the picBox has its invalidated rectangle updated
        System.Threading.Thread.Sleep(0)
        PlaySound()
        button_PlaySound.Enabled = True
    End Sub

    ''' <summary>
    ''' Looks up the current part's sound id in soundHash, builds the path of its wave file under
    ''' pathSounds and hands that path to PlayWav. Callers reach it only for parts with a non-empty
    ''' sound id.
    ''' </summary>
    Private Sub PlaySound()
        Dim qp As QuestionPartClass = QList(Qindex).CurrentQuestionPart
        Dim s As String = qp.SoundFileId
        Dim snd As SoundClass = soundHash(s)
        Dim path As String = pathSounds & snd.getWavFile()

        DPRINT("Sound: " & s & "(" & path & ")")

        DPRINT(s + " : " + path)
        PlayWav(path)
    End Sub

    Private Sub OptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionsToolStripMenuItem.Click
        opt.ShowDialog()
    End Sub

    ' Return true if the results dialog restarted the session with the missed questions, false any other time
    Private Function reportResults() As Boolean
        ' Only questions that were both asked and completed count. For 8 such questions with 6
        ' correct, score is 0.75 and is shown as a percentage through the P format; with no
        ' counted questions the score stays 0 and the perfect-score note is empty.
        Dim qr As QuizResults
        Dim correct As Integer
        Dim i As Integer
        Dim total As Integer = 0
        Dim score As Single = 0.0
        Dim wrong() As QuestionClass
        Dim ri As Integer

        If Not (Quiz) Then
            Return False
        End If

        correct = 0
        For i = 0 To QList.Length - 1
            If QList(i).asked And QList(i).complete Then
                total += 1
                If QList(i).correct Then
                    correct += 1
                End If
            End If
        Next

        If total > 0 Then
            score = CSng(correct / total)
        End If

        qr = New QuizResults
        ' Str puts a leading space before non-negative numbers, so the counts reach the dialog as
        ' text such as " 8".
        qr.asked = Str(total)
        qr.correct = Str(correct)
        qr.score = String.Format("{0:P}", score)

        If total = correct Then
            If total = 0 Then
                qr.PerfectScore("")
            Else
                qr.PerfectScore("Perfect score!")
            End If
        End If

        ' Any result other than Cancel, with at least one miss, restarts the session on the missed
        ' questions. The dialog's quiz flag decides whether the rerun is a quiz or a review in
        ' learning mode.
        If qr.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            If total <> correct Then
                DisplayRules = True

                Quiz = qr.quiz

                ' The array holds exactly the misses: total 8 and correct 6 give ReDim wrong(1),
                ' two slots, which the loop below fills in list order.
                ReDim wrong(total - correct - 1)

                ri = 0
                For i = 0 To QList.Length - 1
                    If QList(i).asked And QList(i).complete And QList(i).correct = False Then
                        wrong(ri) = QList(i)
                        ri += 1
                    End If
                Next

                ' The missed questions replace the session list and keep their previous relative
                ' order.
                QList = wrong

                ' reinit our action info
                Qindex = 0
                For i = 0 To QList.Length - 1
                    QList(i).initialize()
                Next

                button_A.Enabled = qr.quiz
                button_B.Enabled = qr.quiz
                button_C.Enabled = qr.quiz
                button_D.Enabled = qr.quiz
                button_Next.Enabled = True
                button_Previous.Enabled = False
                button_Quit.Enabled = True
                EndQuizToolStripMenuItem.Enabled = qr.quiz

                UpdateDisplay()

                ' True tells the caller not to call cleanup.
                Return True
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' The same flow as the Quit button, from the menu item that Initialize and reportResults
    ''' enable only for quizzes.
    ''' </summary>
    Private Sub EndQuizToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndQuizToolStripMenuItem.Click
        Dim msg As DialogResult

        If My.Settings.endWarning Then
            msg = MessageBox.Show("Are you sure you want to quit?", "SoldaTro", MessageBoxButtons.YesNo)
            If msg = Windows.Forms.DialogResult.No Then
                Return
            End If
            If reportResults() = False Then
                cleanup()
            End If
        Else
            If reportResults() = False Then
                cleanup()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs while the current part has lights in the timed range. For each light whose clockTick
    ''' call returns True, only its 12 by 12 rectangle is invalidated, so the paint handler redraws
    ''' just that light. Any exception during a tick is swallowed.
    ''' </summary>
    Private Sub Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer.Tick
        Try
            Dim qp As QuestionPartClass = QList(Qindex).CurrentQuestionPart
            Dim image As ImageClass = imageHash(qp.image)
            Dim i As Integer

            For i = 0 To image.numLights - 1
                Dim light As LightClass = image.getLight(i)

                Select Case light.type
                    Case LIGHT_YELLOW_120 To LIGHT_SUBMARINE
                        If light.clockTick Then
                            Dim irect As New Rectangle(light.x, light.y, 12, 12)
                            PictureBox.Invalidate(irect)
                        End If
                End Select
            Next
        Catch ex As Exception

        End Try

    End Sub

    Private Sub AboutToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem1.Click
        ' About shows the same splash form, modally.
        SplashScreen.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the rules PDF from the current working directory at page 3 in the help form's viewer
    ''' control. Any failure to load it is logged and reported to the user.
    ''' </summary>
    Private Sub NavigationRulesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NavigationRulesToolStripMenuItem.Click
        Try
            Dim path As String = ApplicationPath()

            HelpForm.Show()
            HelpForm.AcroPDF1.LoadFile(path + "\soldatro.pdf")

            HelpForm.AcroPDF1.setCurrentPage(3)
        Catch ex As Exception
            DPRINT("exception: " & ex.Message & " (" & ex.ToString & ")")
            MsgBox("You must have the Adobe Acrobat Reader installed in order to view the Navigation Rules.  See http://get.adobe.com/reader/ to download it.")

        End Try
    End Sub

    Private Sub CurrentRuleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurrentRuleToolStripMenuItem.Click
        DisplayHelp()
    End Sub

    ''' <summary>
    ''' Returns the process's current working directory, which need not be the folder of the
    ''' executable. Both PDF handlers build the file path from it.
    ''' </summary>
    Private Function ApplicationPath() As String
        Return System.Environment.CurrentDirectory
    End Function

    ''' <summary>
    ''' Shows the rule page for the current question. When international was chosen in the last
    ''' Initialize, the international help tag is tried first and the inland one is used if it is
    ''' empty; otherwise the order is reversed.
    ''' </summary>
    Private Sub DisplayHelp()
        Dim path As String = ApplicationPath()
        Dim help As String

        If bInternational Then
            help = QList(Qindex).internationalHelp
            If help = "" Then
                help = QList(Qindex).inlandHelp
            End If
        Else
            help = QList(Qindex).inlandHelp
            If help = "" Then
                help = QList(Qindex).internationalHelp
            End If
        End If

        ' The tag must contain page(. The text after it, with every closing parenthesis removed,
        ' is the page number: "page(42)" gives "42", which Int turns into 42. An empty or
        ' malformed tag is only logged.
        Dim i As Integer = help.IndexOf("page(")

        If i = -1 Then
            DPRINT("Bogus help tag: " + help)
            Return
        End If

        help = help.Substring(i + "page(".Length)
        help = help.Replace(")", "")

        Try
            HelpForm.Show()
            HelpForm.AcroPDF1.LoadFile(path + "\soldatro.pdf")
            HelpForm.AcroPDF1.setCurrentPage(Int(help))
        Catch ex As Exception
            DPRINT("exception: " & ex.Message & " (" & ex.ToString & ")")
            MsgBox("You must have the Adobe Acrobat Reader installed in order to view the Navigation Rules.  See http://get.adobe.com/reader/ to download it.")

        End Try
    End Sub

    Private Sub USCGNavigationRuelsOnTheWebToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles USCGNavigationRuelsOnTheWebToolStripMenuItem.Click
        ' Hands a fixed web address to the shell, which opens it in the default browser.
        System.Diagnostics.Process.Start("http://www.marinetrainer.example/3.0/navcen.html")
    End Sub

    Private Sub SoldaTroWebsiteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SoldaTroWebsiteToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.marinetrainer.example")
    End Sub

    ''' <summary>
    ''' Downloads a key=value text file, reads the major, minor and build numbers and a url from it,
    ''' and compares them with the running application's version.
    ''' </summary>
    Private Sub CheckForUpdateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckForUpdateToolStripMenuItem.Click
        Dim major As Integer
        Dim minor As Integer
        Dim build As Integer
        Dim parts() As String
        Dim lines() As String
        Dim url As String          ' url to display if they want an update
        Dim updateAvailable As Boolean

        url = ""
        updateAvailable = False

        ' The menu item stays disabled while the download runs and is enabled again on both the
        ' failure and the success paths.
        CheckForUpdateToolStripMenuItem.Enabled = False

        Try
            Dim wc As New System.Net.WebClient
            Dim s As String

            s = wc.DownloadString("http://www.marinetrainer.example/3.0/version.txt")

            ' s contains all the possible properties
            lines = s.Split(vbLf)

            ' Lines are split on line feed only. Split with a count of 2 keeps any further =
            ' inside the value. Other keys are ignored, and a missing key leaves its number at 0.
            For Each s In lines
                parts = s.Split(New Char() {"="c}, 2)

                Select Case parts(0)
                    Case "major"
                        ' A known key with no = has no parts(1), and a non-numeric value fails in
                        ' Int. Either case lands in the Catch, which reports that the check
                        ' failed.
                        major = Int(parts(1))
                    Case "minor"
                        minor = Int(parts(1))
                    Case "build"
                        build = Int(parts(1))
                    Case "url"
                        url = parts(1)
                End Select
            Next
        Catch ex As Exception
            MsgBox("Unable to check for an update.  Please try again later.")
            CheckForUpdateToolStripMenuItem.Enabled = True
            Return
        End Try

        ' The three tests compare the version parts in order, so a higher later part counts only
        ' when all earlier parts are equal. Running 3.0.5, a remote 3.1.0 is an update through
        ' minor, while a remote 2.9.9 is not.
        If major > My.Application.Info.Version.Major Then
            updateAvailable = True
        End If
        If major = My.Application.Info.Version.Major And minor > My.Application.Info.Version.Minor Then
            updateAvailable = True
        End If
        If major = My.Application.Info.Version.Major And minor = My.Application.Info.Version.Minor And build > My.Application.Info.Version.Build Then
            updateAvailable = True
        End If

        If updateAvailable Then
            If MsgBox("A new version of SoldaTro is available!  Would you like to learn more about it?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' only open web addresses
                If url.StartsWith("http://", StringComparison.OrdinalIgnoreCase) Or url.StartsWith("https://", StringComparison.OrdinalIgnoreCase) Then
                    System.Diagnostics.Process.Start(url)
                End If
            End If
        Else
            MsgBox("You are currently running the latest version of SoldaTro!")
        End If

        CheckForUpdateToolStripMenuItem.Enabled = True
    End Sub

    ''' <summary>
    ''' End stops the process at once, so FormClosing does not run. The confirmation prompt appears
    ''' only during a session.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        If DisplayRules Then
            If MsgBox("Are you sure you want to quit?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                End
            End If
        Else
            End
        End If
    End Sub

End Class
