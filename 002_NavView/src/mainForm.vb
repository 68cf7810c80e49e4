''' <summary>
''' The main window. On load it reads command-line switches, shows a splash screen depending on
''' isRegistered, then reads and checksums the data files into the shared stringHash, imageHash,
''' qpHash and questionHash tables. It then builds QList from questionHash and draws one animated
''' thumbnail per question. The order LoadAndVerifyData, Initialize(True, True), CreateThumbnails is
''' required, because each step reads what the one before it filled. A timer passes ticks to every
''' thumbnail, resizing lays the grid out again, and the menus open help, options and an online
''' update check.
''' </summary>
Public Class mainForm

    ''' <summary>
    ''' DisplayRules gates both F1 help and the exit confirmation; while it is False, F1 does
    ''' nothing and Exit quits at once.
    ''' </summary>
    Dim DisplayRules As Boolean = False
    Dim Quiz As Boolean
    ''' <summary>
    ''' 1-based position in DebugString of the next character the user must type; mainForm_KeyPress
    ''' advances it on a match and resets it to 1 on any other key.
    ''' </summary>
    Dim DebugIndex As Integer = 1
    ''' <summary>
    ''' A single Options dialog is created with the form and shown modally again on each menu click,
    ''' so whatever state it holds carries over between openings.
    ''' </summary>
    Dim opt As Options = New Options()
    Dim bInternational As Boolean = False
    Dim bInland As Boolean = False

    ' Array of interactive thumbnails
    Dim Thumbs() As ThumbnailClass = New ThumbnailClass(0) {}

    Dim displayBitmap As Bitmap

    ' Pens in different colors
    Dim penGreen As Pen = New Pen(Color.Green)
    Dim penRed As Pen = New Pen(Color.Red)
    Dim penWhite As Pen = New Pen(Color.White)
    Dim penYellow As Pen = New Pen(Color.Yellow)

    ' Window manipulation
    Private Sub mainForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Stopping the timer first keeps Timer_Tick from calling into thumbnails while the form is
        ' closing.
        Timer.Enabled = False
    End Sub


    Private Sub mainForm_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        DPRINT("key down " & e.KeyCode)

        If e.KeyCode = Keys.F1 Then
            If DisplayRules Then
                DisplayHelp()
            End If
        End If
    End Sub


    Private Sub mainForm_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        DPRINT("pressed " & e.KeyChar)

        ' The Enter test runs before the character match. After every character of DebugString has
        ' been typed in order, DebugIndex is its length plus one; for a three-character string
        ' that is 4, and a carriage return then turns debug mode on. The Enter key itself then
        ' fails the match below, because Mid past the end gives an empty string, so the index
        ' returns to 1.
        If DebugIndex = Len(DebugString) + 1 And e.KeyChar = ControlChars.Cr Then
            DebugEnabled = True
            DPRINT("Enabling debug mode")
            DebugForm.Show()
        End If
        If e.KeyChar = Mid(DebugString, DebugIndex, 1) Then
            DebugIndex = DebugIndex + 1
            DPRINT("DebugIndex = " & Str(DebugIndex))
        Else
            ' Any wrong key restarts the sequence, so the characters must be typed one after
            ' another with nothing in between.
            DebugIndex = 1
        End If
    End Sub


    ''' <summary>
    ''' Uses the same grid rule as CreateThumbnails, so after a resize each thumbnail lands where
    ''' creation would have placed it at the new width.
    ''' </summary>
    Private Sub reposition_thumbnails()
        Dim top, left As Integer
        left = thumbnail_x_offset
        top = thumbnail_y_offset

        For i = 0 To Thumbs.Length - 1
            ' Empty slots still move the cursor below, so a thumbnail's position follows its array
            ' index.
            If Thumbs(i) IsNot Nothing Then
                Thumbs(i).reposition(left, top)
            End If
            left = left + thumbnail_x_size + thumbnail_x_offset
            ' The wrap test runs after advancing: a new row starts when the next thumbnail's right
            ' edge would pass the form width. With offset 10, size 100 and Width 350, lefts run
            ' 10, 120 and 230; then 340 + 100 > 350 sends the next one back to 10 on a new row,
            ' giving three per row.
            If (left + thumbnail_x_size) > Width Then
                left = thumbnail_x_offset
                top = top + thumbnail_y_size + thumbnail_y_offset
            End If
        Next
    End Sub


    ''' <summary>
    ''' Builds one thumbnail per QList entry from that question's current part, in QList order. It
    ''' relies on Initialize having filled and sorted QList, and on LoadAndVerifyData having filled
    ''' imageHash and stringHash.
    ''' </summary>
    Private Sub CreateThumbnails()
        Dim url As String
        Dim top As Integer = thumbnail_y_offset
        Dim left As Integer = thumbnail_x_offset
        Dim size As Integer = QList.Length
        Dim img As ImageClass
        Dim qpart As QuestionPartClass

        ' ReDim with size gives indices 0 to size, one slot more than QList has; the extra slot
        ' stays Nothing and every loop over Thumbs skips it.
        ReDim Thumbs(size)
        For i = 0 To size - 1
            qpart = QList(i).CurrentQuestionPart
            ' Looked up before the checks below, but only used once those checks pass.
            img = imageHash.Item(qpart.image)

            ' Reset on each pass so that a question without a usable image gets Nothing, not the
            ' previous question's path.
            url = Nothing

            ' AndAlso stops early, so getBitmap is called only after the key is known to be in
            ' imageHash. The path is pathImages plus the bitmap name looked up in stringHash,
            ' built the same way as in the crc.nd check.
            If qpart.image <> "" _
                    AndAlso imageHash.Contains(qpart.image) _
                    AndAlso img.getBitmap() <> "" Then

                url = pathImages & stringHash(img.getBitmap())
            End If

            ' The Boolean argument is True when the id lies in the LIGHT_MIN to LIGHT_MAX range.
            ' The last argument is the index as text from Str, which puts a leading space before
            ' non-negative numbers, so 3 becomes " 3".
            Thumbs(i) = New ThumbnailClass(Me,
                                           QList(i).id,
                                           url,
                                           left,
                                           top,
                                           (QList(i).id >= LIGHT_MIN) And (QList(i).id <= LIGHT_MAX),
                                           Str(i))
            left = left + thumbnail_x_size + thumbnail_x_offset
            If (left + thumbnail_x_size) > Width Then
                left = thumbnail_x_offset
                top = top + thumbnail_y_size + thumbnail_y_offset
            End If
        Next
    End Sub


    ''' <summary>
    ''' Rebuilds QList from questionHash. It disposes the old thumbnails, keeps the light and
    ''' daymark questions that match the flags, sorts them by id and calls NextPart on each.
    ''' CreateThumbnails must run afterwards, because Thumbs is left with a single empty slot.
    ''' </summary>
    Private Sub Initialize(Optional inland As Boolean = False,
                           Optional international As Boolean = False)
        Dim obj As DictionaryEntry
        Dim q As QuestionClass
        Dim qc As Integer

        For i = 0 To Thumbs.Length - 1
            If Thumbs(i) IsNot Nothing Then
                Thumbs(i).Dispose()
            End If
        Next
        ' One Nothing slot keeps the timer and resize loops valid until CreateThumbnails fills the
        ' array again.
        ReDim Thumbs(0)

        ' Walk through the list of questions and gather ourselves
        ' a list of all the ones of the appropriate category
        For Each obj In questionHash
            q = obj.Value
            If (((q.id >= LIGHT_MIN) And (q.id <= LIGHT_MAX)) Or
                ((q.id >= DAYMARK_MIN) And (q.id <= DAYMARK_MAX))) Then
                ' A question is kept when either flag matches, not only when both do; with
                ' Initialize(True, True) every light or daymark question marked inland or
                ' international is taken.
                If ((q.inland = inland) Or
                    (q.international = international)) Then

                    ' QList grows by one element for each kept question, and ReDim Preserve keeps
                    ' the entries already stored.
                    ReDim Preserve QList(qc)
                    QList(qc) = q
                    qc = qc + 1
                    ' Sets up each kept question's current part, which CreateThumbnails reads
                    ' through CurrentQuestionPart.
                    q.NextPart(False)
                End If
            End If
        Next

        ' Perform a simple sort on QList
        For i As Integer = 1 To qc - 1
            ' For each i, QList(i) is compared with every slot from 0 to i and swapped whenever it
            ' is smaller, which leaves slots 0 to i in ascending id order. With ids 30, 10, 20:
            ' i=1 swaps to 10, 30, 20; at i=2, 20 is not below 10 but is below 30, giving 10, 20,
            ' 30.
            For j As Integer = 0 To i
                If (QList(i).id < QList(j).id) Then
                    q = QList(i)
                    QList(i) = QList(j)
                    QList(j) = q
                End If
            Next
        Next
    End Sub


    ' Initialization stuff
    Private Sub mainForm_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Dim ret As Boolean
        Dim infile As IO.StreamWriter
        Dim StartCreationDate As Date
        ' GetCommandLineArgs also returns the program path as its first element, which matches no
        ' switch. /install writes id.nd to the current directory with a single date line and ends
        ' the process, /uninstall deletes that file and ends the process, and /debug opens the
        ' debug window and lets startup continue.
        For Each ss As String In System.Environment.GetCommandLineArgs()
            If ss = "/install" Then
                StartCreationDate = Date.Now
                infile = New IO.StreamWriter("id.nd")
                infile.WriteLine("date=" & StartCreationDate)
                infile.Close()
                End
            End If
            If ss = "/uninstall" Then
                If IO.File.Exists("id.nd") Then
                    IO.File.Delete("id.nd")
                End If
                End
            End If
            If ss = "/debug" Then
                DebugEnabled = True
                DPRINT("Enabling debug mode")
                DebugForm.Show()
            End If
        Next
        ' This one result decides both whether the splash appears briefly now and whether it is
        ' shown modally once the main window is up.
        ret = isRegistered()

        ' If we are registered, show the splash screen
        If ret Then
            SplashScreen.HideSplashScreenButtons()
            SplashScreen.Show()
            SplashScreen.Refresh()
            System.Threading.Thread.Sleep(1000)
        End If
        ' Counting the pauses here and before the splash closes, a registered start waits about
        ' three seconds and an unregistered one two.
        System.Threading.Thread.Sleep(1000)

        ' Read in and verify our data files
        Try
            ' Exceptions are only logged and startup goes on with whatever tables were filled
            ' before the failure. A failed data check inside never reaches this handler, because
            ' it ends the process with End.
            LoadAndVerifyData()
        Catch ex As Exception
            DPRINT(ex.ToString)
        End Try

        ' Now kill the splash screen
        System.Threading.Thread.Sleep(1000)
        If ret Then
            SplashScreen.Close()
            SplashScreen.Dispose()
        End If

        ' create the master list of questions
        Initialize(True, True)

        ' Now load the images for all of the thumbnails
        CreateThumbnails()

        ' The window and its menu appear only after the thumbnails exist.
        Me.Show()
        MenuStrip1.Visible = True
        Refresh()

        If Not ret Then
            ' ShowDialog blocks here until the user closes the splash shown over the main window.
            SplashScreen.ShowDialog()
        End If
    End Sub


    ''' <summary>
    ''' Keeps the text after the first colon and compares it with version; for "ver:x" that is "x".
    ''' With no colon, IndexOf gives -1, the substring starts at 0 and the whole line is compared. A
    ''' mismatch only warns, and loading continues.
    ''' </summary>
    Private Sub VerifyFileVersion(ByVal data As String, ByVal file As String)
        data = data.Substring(data.IndexOf(":") + 1)
        If data <> version Then
            DPRINT("FILE " & file & " shows " & data & " but should be nav3.0")
            MsgBox("WARNING: Old data files have been detected.  NavView may not run properly.  Please re-install SoldaTro to ensure the proper data files are being used.")
        End If
    End Sub


    ''' <summary>
    ''' GetCrc32 turns the running value into the final checksum, and Hex writes it in uppercase
    ''' without leading zeros, so the stored value must use the same form. A mismatch ends the
    ''' program.
    ''' </summary>
    Private Sub VerifyCRC(ByVal fileCRC As Integer, ByVal value As String, file As String)
        If Hex(crc.GetCrc32(fileCRC)) <> value Then
            DPRINT("File: " & file & " " & _
                   "crc: " & Hex(crc.GetCrc32(fileCRC)) & " " & _
                   "should be: " & value)
            MsgBox("Error: Data file " + file + " appears to be corrupt.  Please re-install.")
            End
        End If
    End Sub


    ''' <summary>
    ''' Loads strings, images, image checksums, question parts and questions in that order. Each
    ''' later file looks keys up in tables that earlier files filled: image names in stringHash,
    ''' image keys in imageHash, part ids in qpHash. A missing file, bad reference or bad checksum
    ''' shows a message and ends the program.
    ''' </summary>
    Private Sub LoadAndVerifyData()
        Dim splitrow(3) As String
        Dim row As String
        Dim filecrc As Integer
        Dim infile As System.IO.StreamReader
        Dim stringscrc As Integer

        Dim file As System.IO.StreamReader
        Dim img As ImageClass
        Dim bmpname As String
        Dim bmpcrc As Integer

        Dim cfile As System.IO.StreamReader
        Dim contentscrc As Integer

        Dim qpfile As System.IO.StreamReader
        Dim qp As QuestionPartClass
        Dim correct As Integer
        Dim randomizable As Double

        Dim qfile As System.IO.StreamReader
        Dim question As QuestionClass

        ' Load the strings file and store all the values into a dictionary
        If (System.IO.File.Exists(fdStrings)) Then
            infile = New System.IO.StreamReader(fdStrings)
            ' Every checksummed file starts its running CRC from the same InitCrc32 arguments, so
            ' each ck value covers only the version and data lines of its own file.
            stringscrc = crc.InitCrc32(-306674912, -1)
            row = infile.ReadLine()
            VerifyFileVersion(row, fdStrings)
            ' The running CRC is seeded with version ("nav3.0"), not with the header actually
            ' read. A file with a different header therefore gets a warning but must still have
            ' been checksummed as if its header said nav3.0. The same applies to the other data
            ' files.
            stringscrc = crc.AddCrc32(version, stringscrc)

            ' Read every line of the file and split it out per the template
            Do While infile.Peek() <> -1
                ' Sleep(0) gives up the rest of the time slice on each line, letting other ready
                ' threads run during a long load.
                Threading.Thread.Sleep(0)
                row = infile.ReadLine()
                splitrow = row.Split(CType(":", Char()))

                ' The final line on the file should be the CRC check
                If splitrow(0) = "ck" Then
                    VerifyCRC(stringscrc, splitrow(1), fdStrings)
                    infile.Close()
                    Exit Do
                End If

                ' The whole raw line goes into the CRC, so text after a second colon is
                ' checksummed even though only the first two fields are stored.
                stringscrc = crc.AddCrc32(row, stringscrc)

                ' Put the value into the hash
                stringHash.Add(splitrow(0), splitrow(1))
                DPRINT("strings.nd : key [" & splitrow(0) & "] value [" & splitrow(1) & "]")
            Loop
        Else
            MsgBox("File strings.ndDoes Not Exist")
            End
        End If

        ' Load the images file and put it into a dictionary
        If (System.IO.File.Exists(fdImages)) Then
            file = New System.IO.StreamReader(fdImages)
            filecrc = crc.InitCrc32(-306674912, -1)
            row = file.ReadLine()
            VerifyFileVersion(row, fdImages)
            filecrc = crc.AddCrc32(version, filecrc)

            ' Read every line of the file and split it out per the template
            Do While file.Peek() <> -1
                Threading.Thread.Sleep(0)
                row = file.ReadLine()
                splitrow = row.Split(CType(":", Char()))

                ' The final line on the file should be the CRC check
                If splitrow(0) = "ck" Then
                    VerifyCRC(filecrc, splitrow(1), fdImages)
                    file.Close()
                    Exit Do
                End If

                ' Create a new image object with this file data
                img = New ImageClass(row)
                ' Images are keyed by their first field, and ImageClass receives the whole row to
                ' parse.
                imageHash.Add(splitrow(0), img)
                filecrc = crc.AddCrc32(row, filecrc)
                DPRINT("images.nd : " & row)
            Loop
        Else
            MsgBox("File images.ndDoes Not Exist")
            End
        End If

        ' load the crc file to verify all the images files
        If (System.IO.File.Exists(fdCRC)) Then
            ' Unlike the other files, crc.nd is not summed line by line and has no ck line. Each
            ' "I" line instead names an imageHash key and the expected CRC of that image's file on
            ' disk.
            cfile = New System.IO.StreamReader(fdCRC)
            contentscrc = crc.InitCrc32(-306674912, -1)
            row = cfile.ReadLine()
            VerifyFileVersion(row, fdCRC)

            ' Read every line of the file and split it out per the template
            Do While cfile.Peek() <> -1
                row = cfile.ReadLine()
                splitrow = row.Split(CType(":", Char()))

                DPRINT("crc.nd : " & row)

                ' Verify this bitmap's crc
                If splitrow(0) = "I" Then
                    ' The key must already be in imageHash, so images.nd has to be loaded first.
                    img = imageHash.Item(splitrow(1))
                    bmpname = pathImages & stringHash(img.getBitmap())
                    ' The checksum is taken over the bitmap file's contents, and VerifyCRC ends
                    ' the program on a mismatch.
                    bmpcrc = crc.calculateFileCRC(bmpname)
                    VerifyCRC(bmpcrc, splitrow(2), bmpname)
                ElseIf splitrow(0) = "S" Then
                    ' Nothing to do with sound files
                Else
                    MsgBox("Error: File crc.nd appears to be corrupt.")
                    End
                End If
            Loop
            cfile.Close()
        Else
            MsgBox("File crc.ndDoes Not Exist")
            End
        End If

        ' Now digest all of the bits of information for our questions
        If (System.IO.File.Exists(fdQP)) Then
            qpfile = New System.IO.StreamReader(fdQP)
            contentscrc = crc.InitCrc32(-306674912, -1)
            row = qpfile.ReadLine()
            VerifyFileVersion(row, fdQP)
            contentscrc = crc.AddCrc32(version, contentscrc)

            ' Read every line of the file and split it out per the template
            Do While qpfile.Peek() <> -1
                row = qpfile.ReadLine()
                splitrow = row.Split(CType(":", Char()))

                ' The final line on the file should be the CRC check
                If splitrow(0) = "ck" Then
                    VerifyCRC(contentscrc, splitrow(1), fdQP)
                    qpfile.Close()
                    Exit Do
                End If

                DPRINT("qp.nd : " & row)

                ' Verify our images, sounds, and strings.  (Some are allowed to be empty
                ' in certain situations).
                If ((splitrow(QPimage) <> "") And imageHash(splitrow(QPimage)) Is Nothing) Then
                    DPRINT("QP " & splitrow(QPid) & ": invalid image " & splitrow(QPimage))
                    MsgBox("Error: File qp.nd appears to be corrupt.")
                    End
                End If
                If ((splitrow(QPsound) <> "") And soundHash(splitrow(QPsound) = "")) Then
                    DPRINT("QP " & splitrow(QPid) & ": invalid sound " & splitrow(QPsound))
                    MsgBox("Error: File qp.nd appears to be corrupt.")
                    End
                End If
                If stringHash(splitrow(QPlearnCaption)) = "" Then
                    DPRINT("QP " & splitrow(QPid) & ": invalid learn caption " & splitrow(QPlearnCaption))
                    MsgBox("Error: File qp.nd appears to be corrupt.")
                    End
                End If
                If stringHash(splitrow(QPlearnText)) = "" Then
                    DPRINT("QP " & splitrow(QPid) & ": invalid learn text " & splitrow(QPlearnText))
                    MsgBox("Error: File qp.nd appears to be corrupt.")
                    End
                End If
                If ((splitrow(QPquizCaption) <> "") And stringHash(splitrow(QPquizCaption)) = "") Then
                    DPRINT("QP " & splitrow(QPid) & ": invalid quiz caption " & splitrow(QPquizCaption))
                    MsgBox("Error: File qp.nd appears to be corrupt.")
                    End
                End If

                If ((splitrow(QPquizA) <> "") And stringHash(splitrow(QPquizA)) = "") Then
                    DPRINT("QP " & splitrow(QPid) & ": invalid quiz choice A " & splitrow(QPquizA))
                    MsgBox("Error: File qp.nd appears to be corrupt.")
                    End
                End If
                If ((splitrow(QPquizB) <> "") And stringHash(splitrow(QPquizB)) = "") Then
                    DPRINT("QP " & splitrow(QPid) & ": invalid quiz choice B " & splitrow(QPquizB))
                    MsgBox("Error: File qp.nd appears to be corrupt.")
                    End
                End If

                If ((splitrow(QPquizC) <> "") And stringHash(splitrow(QPquizC)) = "") Then
                    DPRINT("QP " & splitrow(QPid) & ": invalid quiz choice C " & splitrow(QPquizC))
                    MsgBox("Error: File qp.nd appears to be corrupt.")
                    End
                End If
                If ((splitrow(QPquizD) <> "") And stringHash(splitrow(QPquizD)) = "") Then
                    DPRINT("QP " & splitrow(QPid) & ": invalid quiz choice D " & splitrow(QPquizD))
                    MsgBox("Error: File qp.nd appears to be corrupt.")
                    End
                End If

                ' Val reads the leading number and gives 0 for non-numeric text, so "x" is
                ' rejected. Only 1 to 4 pass, one value for each of the choices A to D.
                If (splitrow(QPcorrect) <> "") Then
                    correct = Val(splitrow(QPcorrect))
                    If ((correct < 1) Or (correct > 4)) Then
                        DPRINT("QP " & splitrow(QPid) & ": invalid correct value " & splitrow(QPcorrect))
                        MsgBox("Error: File qp.nd appears to be corrupt.")
                        End
                    End If
                End If
                If (splitrow(QPrandomizable) <> "") Then
                    ' Because randomizable is a Double, a value such as 2.5 passes, and
                    ' non-numeric text becomes 0, which also passes.
                    randomizable = Val(splitrow(QPrandomizable))
                    If ((randomizable < 0) Or (randomizable > 4)) Then
                        DPRINT("QP " & splitrow(QPid) & ": invalid randomizable " & splitrow(QPrandomizable))
                        MsgBox("Error: File qp.nd appears to be corrupt.")
                        End
                    End If
                End If

                ' Create a new object with the specified information
                qp = New QuestionPartClass(row)
                ' Parts are keyed by QPid; questions.nd refers to parts by these keys, so it must
                ' be read after this file.
                qpHash.Add(splitrow(QPid), qp)
                contentscrc = crc.AddCrc32(row, contentscrc)
            Loop
        Else
            MsgBox("File qp.ndDoes Not Exist")
            End
        End If

        ' Now digest all of the bits of information for our questions
        If (System.IO.File.Exists(fdQuestions)) Then
            qfile = New System.IO.StreamReader(fdQuestions)
            contentscrc = crc.InitCrc32(-306674912, -1)
            row = qfile.ReadLine()
            VerifyFileVersion(row, fdQuestions)
            contentscrc = crc.AddCrc32(version, contentscrc)

            ' Read every line of the file and split it out per the template
            Do While qfile.Peek() <> -1
                row = qfile.ReadLine()
                splitrow = row.Split(CType(":", Char()))

                ' The final line on the file should be the CRC check
                If splitrow(0) = "ck" Then
                    VerifyCRC(contentscrc, splitrow(1), fdQuestions)
                    qfile.Close()
                    Exit Do
                End If

                DPRINT("questions.nd : " & row)

                ' Each flag field must be exactly "True" or "False", so values such as "true" or
                ' "1" end the program.
                If ((splitrow(Qinland) = "True") = False) And ((splitrow(Qinland) = "False") = False) Then
                    DPRINT("Question " & splitrow(Qid) & ": invalid inland " & splitrow(Qinland))
                    MsgBox("Error: File questions.nd appears to be corrupt.")
                    End
                End If
                If ((splitrow(Qinternational) = "True") = False) And ((splitrow(Qinternational) = "False") = False) Then
                    DPRINT("Question " & splitrow(Qid) & ": invalid international " & splitrow(Qinternational))
                    MsgBox("Error: File questions.nd appears to be corrupt.")
                    End
                End If
                If ((splitrow(Qbasic) = "True") = False) And ((splitrow(Qbasic) = "False") = False) Then
                    DPRINT("Question " & splitrow(Qid) & ": invalid basic " & splitrow(Qbasic))
                    MsgBox("Error: File questions.nd appears to be corrupt.")
                    End
                End If
                If ((splitrow(Qadvanced) = "True") = False) And ((splitrow(Qadvanced) = "False") = False) Then
                    DPRINT("Question " & splitrow(Qid) & ": invalid advanced " & splitrow(Qadvanced))
                    MsgBox("Error: File questions.nd appears to be corrupt.")
                    End
                End If

                ' Inland help text is required only when inland is "True", and the next check does
                ' the same for international help.
                If ((splitrow(Qinland) = "True") And (splitrow(QinlandHelp) = "")) Then
                    DPRINT("Question " & splitrow(Qid) & ": invalid inland help " & splitrow(QinlandHelp))
                    MsgBox("Error: File questions.nd appears to be corrupt.")
                    End
                End If
                If ((splitrow(Qinternational) = "True") And (splitrow(QinternationalHelp) = "")) Then
                    DPRINT("Question " & splitrow(Qid) & ": invalid international help " & splitrow(QinternationalHelp))
                    MsgBox("Error: File questions.nd appears to be corrupt.")
                    End
                End If

                ' Every field from QnumQparts to the end of the row is a part id, so a question
                ' may list any number of parts. Each one must already be in qpHash.
                For index = QnumQparts To splitrow.Length - 1
                    If qpHash.Contains(splitrow(index)) = False Then
                        DPRINT("Question " & splitrow(Qid) & ": invalid qid " & splitrow(index))
                        MsgBox("Error: File questions.nd appears to be corrupt.")
                        End
                    End If
                Next

                ' Create a new object with the specified information
                question = New QuestionClass(row)
                ' Initialize later reads these entries to build QList.
                questionHash.Add(splitrow(Qid), question)
                contentscrc = crc.AddCrc32(row, contentscrc)
            Loop
        Else
            MsgBox("File questions.ndDoes Not Exist")
            End
        End If

        DPRINT("********* FINISHED READING DATA FILES ")
    End Sub


    Private Sub OptionsToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles OptionsToolStripMenuItem.Click
        opt.ShowDialog()
    End Sub


    ''' <summary>
    ''' Passes each tick to every existing thumbnail; the empty trailing slot is skipped.
    ''' </summary>
    Private Sub Timer_Tick(sender As Object, e As System.EventArgs) Handles Timer.Tick
        For i = 0 To Thumbs.Length - 1
            If Thumbs(i) IsNot Nothing Then
                Thumbs(i).do_timer_click()
            End If
        Next
    End Sub


    Public Sub enable_timer()
        ' The timer runs only while the animateLights setting is True; calling this again after
        ' the setting changes applies the new value.
        Timer.Enabled = My.Settings.animateLights
    End Sub

    Private Sub AboutToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem1.Click
        SplashScreen.ShowDialog()
    End Sub

    Private Sub NavigationRulesToolStripMenuItem_Click(ByVal sender As System.Object,
                                                       ByVal e As System.EventArgs) Handles NavigationRulesToolStripMenuItem.Click

        Try
            Dim apppath As String = ApplicationPath()
            HelpForm.Show()
            ' The PDF path is built from the current working directory and then opened at page 3.
            ' Any failure, including a missing file, produces the same Acrobat Reader message.
            HelpForm.AcroPDF1.LoadFile(apppath & "\soldatro.pdf")
            HelpForm.AcroPDF1.setCurrentPage(3)
        Catch ex As Exception
            DPRINT("exception: " & ex.Message & " (" & ex.ToString & ")")
            MsgBox("You must have the Adobe Acrobat Reader installed in order to view the Navigation Rules.  See http://get.adobe.com/reader/ to download it.")
        End Try

    End Sub

    Private Sub CurrentRuleToolStripMenuItem_Click(sender As Object, e As EventArgs)
        DisplayHelp()
    End Sub

    Private Function ApplicationPath() As String
        ' Returns the process's working directory, which need not be the folder holding the
        ' executable; both help paths depend on it.
        Return System.Environment.CurrentDirectory
    End Function

    ''' <summary>
    ''' Opens the same PDF as the Navigation Rules menu but without moving to a set page. F1 reaches
    ''' it only while DisplayRules is True.
    ''' </summary>
    Private Sub DisplayHelp()
        Dim apppath As String = ApplicationPath()

        Try
            HelpForm.Show()
            HelpForm.AcroPDF1.LoadFile(apppath & "\soldatro.pdf")
        Catch ex As Exception
            DPRINT("exception: " & ex.Message & " (" & ex.ToString & ")")
            MsgBox("You must have the Adobe Acrobat Reader installed in order to view the Navigation Rules.  See http://get.adobe.com/reader/ to download it.")
        End Try
    End Sub

    Private Sub USCGNavigationRuelsOnTheWebToolStripMenuItem_Click(ByVal sender As System.Object,
                                                                   ByVal e As System.EventArgs) Handles USCGNavigationRuelsOnTheWebToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.boating-app.example/3.0/navcen.html")
    End Sub

    Private Sub SoldaTroWebsiteToolStripMenuItem_Click(ByVal sender As System.Object,
                                                       ByVal e As System.EventArgs) Handles SoldaTroWebsiteToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.boating-app.example")
    End Sub


    Private Sub CheckForUpdateToolStripMenuItem_Click(ByVal sender As System.Object,
                                                      ByVal e As System.EventArgs) Handles CheckForUpdateToolStripMenuItem.Click
        Dim major, minor, build As Integer
        Dim url As String = ""
        Dim update As Boolean = False

        Dim lines() As String
        Dim line As String
        Dim bits() As String

        ' The menu item stays disabled while the download runs and is enabled again on both the
        ' failure path and the normal path.
        CheckForUpdateToolStripMenuItem.Enabled = False
        Try
            Dim client As New System.Net.WebClient
            line = client.DownloadString("http://www.boating-app.example/3.0/version.txt")

            ' The reply is split on line feeds into key=value lines. Splitting into at most two
            ' parts lets the url keep any '=' it contains. Unknown keys are ignored, and a missing
            ' number stays 0, so an incomplete reply offers no update.
            lines = line.Split(CType(vbLf, Char()))
            For Each line In lines
                bits = line.Split(CType("=", Char()), 2)
                Select Case bits(0)
                    Case "major"
                        ' Int on non-numeric text throws, which sends the check to the Catch block
                        ' and its retry message.
                        major = Int(bits(1))
                    Case "minor"
                        minor = Int(bits(1))
                    Case "build"
                        build = Int(bits(1))
                    Case "url"
                        url = bits(1)
                End Select
            Next
        Catch ex As Exception
            MsgBox("Unable to check for an update.  Please try again later.")
            CheckForUpdateToolStripMenuItem.Enabled = True
            Return
        End Try

        ' Versions compare major first, then minor, then build. If 3.1.5 is running, a server
        ' 3.2.0 or 3.1.9 offers an update, while 3.1.4 does not.
        If major > My.Application.Info.Version.Major Then
            update = True
        End If
        If major = My.Application.Info.Version.Major Then
            If minor > My.Application.Info.Version.Minor Then
                update = True
            End If
        End If
        If major = My.Application.Info.Version.Major Then
            If minor = My.Application.Info.Version.Minor Then
                If build > My.Application.Info.Version.Build Then
                    update = True
                End If
            End If
        End If

        If update Then
            If MsgBox("A new version of SoldaTro is available!  Would you like to learn more about it?",
                      MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' Only open web addresses from the update information
                Dim target As Uri = Nothing
                ' Only absolute http or https addresses are opened; for any other url, answering
                ' Yes does nothing.
                If Uri.TryCreate(url, UriKind.Absolute, target) AndAlso
                        (target.Scheme = Uri.UriSchemeHttp OrElse target.Scheme = Uri.UriSchemeHttps) Then
                    System.Diagnostics.Process.Start(target.AbsoluteUri)
                End If
            End If
        Else
            MsgBox("You are currently running the latest version of SoldaTro!")
        End If
        CheckForUpdateToolStripMenuItem.Enabled = True
    End Sub


    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object,
                                            ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click

        ' Confirmation is asked only while DisplayRules is True; otherwise Exit ends the program
        ' at once.
        If DisplayRules Then
            If MsgBox("Are you sure you want to quit?",
                      MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                End
            End If
        Else
            End
        End If
    End Sub


    Private Sub mainForm_SizeChanged(ByVal sender As Object,
                                     ByVal e As EventArgs) Handles Me.SizeChanged
        ' Lays the thumbnail grid out again so the number per row matches the new width.
        reposition_thumbnails()
    End Sub

End Class
