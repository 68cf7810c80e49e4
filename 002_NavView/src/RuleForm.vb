Imports System.Drawing.Drawing2D
Public Class RuleForm
    Inherits System.Windows.Forms.Form
    ' This is the shape drawn in a particular rule.
    ' Thie shape data (e.g., file name) is stored in QList

    Dim rule_index As Integer
    Dim rule_bitmap As Bitmap

    Public Sub SetID(id As Integer)
        Dim newHeight As Integer, formFrameSize As Integer
        rule_index = id
        Dim thisQP As QuestionPartClass = QList(rule_index).CurrentQuestionPart()
        formFrameSize = Me.Height - Me.ClientRectangle.Height
        ' Keep this layout in step with RuleForm_Paint: the text starts five pixels below the
        ' picture box and each line takes the font height plus one pixel.
        newHeight = Me.PictureBox1.Location.Y + Me.PictureBox1.Height + 5  ' bottom of the picture box, plus a five pixel margin before the text
        If (thisQP.LearnText = "S_ALL") Then
            ' S_ALL always draws three lines, and a fourth only when part 3 is not empty. With the
            ' 27 + 300 picture box and a 13 pixel font, four lines give 332 + 4 * 14 = 388.
            newHeight += 3 * (My.Settings.font.Height + 1)
            If thisQP.QuizText(3, False) <> "" Then newHeight += My.Settings.font.Height + 1  ' We have four lines of text to display
        Else
            newHeight += My.Settings.font.Height + 1
        End If
        'Bottom of text plus half a font size.
        Me.Height = newHeight + formFrameSize + My.Settings.font.Height / 2
    End Sub
    Public Sub SetBitmap(bmp As Bitmap)
        rule_bitmap = bmp
        PictureBox1.Image = bmp
    End Sub

    Public Sub SetBackgroundColor(color As System.Drawing.Color)
        PictureBox1.BackColor = color
    End Sub

    Private Sub RuleForm_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Draw the text
        Dim graphic As System.Drawing.Graphics
        Dim thisQP As QuestionPartClass = QList(rule_index).CurrentQuestionPart()
        graphic = e.Graphics
        Dim y As Integer
        y = PictureBox1.Location.Y + PictureBox1.Height + 5  ' bottom of the picture box, plus a five pixel margin before the text
        ' Line positions here must match the height worked out in SetID, or the last line is
        ' clipped or extra space is left.
        Select Case thisQP.LearnText
            Case "S_ALL"
                graphic.DrawString(stringHash.item(thisQP.QuizText(0, False)), My.Settings.font, System.Drawing.Brushes.Black, 5, y)
                y += My.Settings.font.Height + 1
                graphic.DrawString(stringHash.item(thisQP.QuizText(1, False)), My.Settings.font, System.Drawing.Brushes.Black, 5, y)
                y += My.Settings.font.Height + 1
                graphic.DrawString(stringHash.item(thisQP.QuizText(2, False)), My.Settings.font, System.Drawing.Brushes.Black, 5, y)
                y += My.Settings.font.Height + 1
                If thisQP.QuizText(3, False) <> "" Then
                    graphic.DrawString(stringHash.item(thisQP.QuizText(3, False)), My.Settings.font, System.Drawing.Brushes.Black, 5, y)
                End If
            Case Else
                Dim message As String
                message = thisQP.LearnText()
                message = stringHash.item(message)
                graphic.DrawString(message, My.Settings.font, System.Drawing.Brushes.Black, 1, y)
        End Select
    End Sub

    Private Sub RuleForm_SizeChanged(sender As Object, e As System.EventArgs) Handles Me.SizeChanged
        Dim framewindowX As Integer
        Dim pictureboxX As Integer
        Dim currentPicboxposY As Integer
        framewindowX = Me.ClientSize.Width
        pictureboxX = PictureBox1.ClientSize.Width
        currentPicboxposY = PictureBox1.Location.Y
        ' Only the horizontal position changes; the picture box is centred in the client width and
        ' keeps its Y.
        PictureBox1.Location = New Point((framewindowX - pictureboxX) / 2, currentPicboxposY)

    End Sub

    Private Sub PictureBox1_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        ' Draw the picture
        Dim graphic As System.Drawing.Graphics
        Dim thisQP As QuestionPartClass = QList(rule_index).CurrentQuestionPart()
        Dim ic As ImageClass = imageHash.item(thisQP.image)
        graphic = e.Graphics

        ' When the form is expanded, we need to draw the background image
        If Not rule_bitmap Is Nothing Then graphic.DrawImage(rule_bitmap, 1, 1)
        Dim y As Integer = 1

        ' Draw international or inland
        If My.Settings.displayRuleType = True Then
            If QList(rule_index).international Then
                graphic.DrawString("International", My.Settings.font, System.Drawing.Brushes.Black, 1, y)
            End If
            If QList(rule_index).inland Then
                ' Inland goes one line lower so that it does not overlap International when a rule
                ' is both.
                graphic.DrawString("Inland", My.Settings.font, System.Drawing.Brushes.Black, 1, y + My.Settings.font.Height + 1)
            End If

            ' Draw viewing angle
            Dim the_angle As String
            the_angle = Nothing
            Select Case QList(rule_index).viewing_angle
                Case "S_BOW_VIEW"
                    the_angle = "Bow view"
                Case "S_STERN_VIEW"
                    the_angle = "Stern view"
                Case "S_STARBOARD_VIEW"
                    the_angle = "Starboard view"
                Case "S_PORT_VIEW"
                    the_angle = "Port view"
            End Select
            If Not the_angle Is Nothing Then
                Dim size As System.Drawing.Size = System.Windows.Forms.TextRenderer.MeasureText(the_angle, _
                                                                                                My.Settings.font)
                ' The view name is right-aligned five pixels in from the picture box edge.
                graphic.DrawString(the_angle, My.Settings.font, System.Drawing.Brushes.Black, PictureBox1.Width - size.Width - 5, y)
            End If

        End If

        ' Draw all lights and shapes that are on
        Dim i As Integer
        For i = 0 To ic.numLights - 1
            Dim l As LightClass
            l = ic.getLight(i)
            Dim lightX As Integer
            Dim lightY As Integer
            lightX = l.x
            lightY = l.y

            ' Draw all the steady lights
            Select Case l.type
                Case LIGHT_WHITE
                    graphic.FillEllipse(System.Drawing.Brushes.White, lightX, lightY, 12, 12)
                    Continue For
                Case LIGHT_RED
                    graphic.FillEllipse(System.Drawing.Brushes.Red, lightX, lightY, 12, 12)
                    Continue For
                Case LIGHT_GREEN
                    graphic.FillEllipse(System.Drawing.Brushes.Green, lightX, lightY, 12, 12)
                    Continue For
                Case LIGHT_YELLOW
                    graphic.FillEllipse(System.Drawing.Brushes.Yellow, lightX, lightY, 12, 12)
                    Continue For
            End Select

            ' This list of flashing types must match the one in Timer1_Tick, or a light is drawn
            ' but never toggled, or toggled but never drawn.
            Select Case l.type
                Case LIGHT_YELLOW_120    ' slow 2, OFF, ON, OFF, repeat
                Case LIGHT_YELLOW_ALT1   ' slow 2, ON, OFF, ON, repeat
                Case LIGHT_YELLOW_ALT2   ' quick 3, OFF, OFF, ON ON, ON, repeat
                Case LIGHT_YELLOW_60     ' quick 3, ON, ON, OFF, OFF, OFF, repeat
                Case LIGHT_YELLOW_60_A   ' slow 4, slow flash ON, ON, ON, OFF, OFF, OFF, repeat
                Case LIGHT_YELLOW_60_B   ' quick 6, flash ON, OFF, ON, OFF, ON, ON, OFF, ON, OFF, ON, OFF, OFF, repeat
                Case LIGHT_YELLOW_60_C   ' S-O-S
                Case LIGHT_SUBMARINE     ' <UNKNOWN>
                Case Else
                    Continue For
            End Select
            ' A flashing light is drawn in yellow only while its current state is on. In the off
            ' state the picture underneath shows through.
            If l.isLit(1) Then graphic.FillEllipse(System.Drawing.Brushes.Yellow, lightX, lightY, 12, 12)

            ' The timer is started once an image has a flashing light, lit or not, so rules with
            ' only steady lights do no timed redraws, and only while Options' Animate lights is set.
            Timer1.Enabled = My.Settings.animateLights
        Next

    End Sub


    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        ' Redraw all the animated objects in the current picturebox that need to be redrawn.
        Try
            ' Draw the picture
            Dim thisQP As QuestionPartClass = QList(rule_index).CurrentQuestionPart()
            Dim ic As ImageClass = imageHash.item(thisQP.image)

            Dim i As Integer
            For i = 0 To ic.numLights - 1
                Dim l As LightClass
                l = ic.getLight(i)
                Select Case l.type
                    Case LIGHT_YELLOW_120    ' slow 2, OFF, ON, OFF, repeat
                    Case LIGHT_YELLOW_ALT1   ' slow 2, ON, OFF, ON, repeat
                    Case LIGHT_YELLOW_ALT2   ' quick 3, OFF, OFF, ON ON, ON, repeat
                    Case LIGHT_YELLOW_60     ' quick 3, ON, ON, OFF, OFF, OFF, repeat
                    Case LIGHT_YELLOW_60_A   ' slow 4, slow flash ON, ON, ON, OFF, OFF, OFF, repeat
                    Case LIGHT_YELLOW_60_B   ' quick 6, flash ON, OFF, ON, OFF, ON, ON, OFF, ON, OFF, ON, OFF, OFF, repeat
                    Case LIGHT_YELLOW_60_C   ' S-O-S
                    Case LIGHT_SUBMARINE     ' <UNKNOWN>
                    Case Else
                        Continue For
                End Select
                If l.clockTick(1) Then
                    ' If the state of the light changed, invalidate the region containing the light
                    ' so it is redrawn in the next update cycle
                    Dim r As System.Drawing.Rectangle
                    ' This rectangle must match the 12 by 12 ellipse drawn in PictureBox1_Paint,
                    ' or parts of the light are left stale.
                    r = New System.Drawing.Rectangle(l.x, l.y, 12, 12)
                    Me.PictureBox1.Invalidate(r)
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Function ApplicationPath() As String
        ' soldatro.pdf is looked up in the process working directory, not the folder holding the
        ' executable.
        Return System.Environment.CurrentDirectory
    End Function

    Private Sub CurrentRuleToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CurrentRuleToolStripMenuItem.Click
        ' Show the acrobat reader for the current rule
        Dim s As String
        s = ApplicationPath()
        Dim lhelp As String
        ' The rules type set in the settings comes first. The other help tag is used when that one
        ' is empty.
        If My.Settings.displayInternationalRules Then
            lhelp = QList(rule_index).internationalHelp
            If (lhelp = "") Then lhelp = QList(rule_index).inlandHelp
        Else
            lhelp = QList(rule_index).inlandHelp
            If (lhelp = "") Then lhelp = QList(rule_index).internationalHelp
        End If
        Dim idx As Integer = lhelp.IndexOf("page(")
        If idx = -1 Then
            DPRINT("Bogus help tag: " & lhelp)
            Exit Sub
        End If
        ' A tag such as "page(42)" becomes "42": everything after "page(" is kept and every ")" is
        ' removed.
        lhelp = lhelp.Substring(idx + "page(".Length())
        lhelp = lhelp.Replace(")", "")
        Try
            HelpForm.Show()
            HelpForm.AcroPDF1.LoadFile(s & "\soldatro.pdf")
            HelpForm.AcroPDF1.setCurrentPage(Int(lhelp))
        Catch ex As Exception
            DPRINT("exception: " & ex.Message() & " (" & ex.ToString & ")")
            MsgBox("You must have the Adobe Acrobat Reader installed in order to view the Navigation Rules.  See http://get.adobe.com/reader/ to download it.")
        End Try
    End Sub

    Private Sub NavigationRulesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles NavigationRulesToolStripMenuItem.Click
        Try
            Dim s As String = ApplicationPath()
            HelpForm.Show()
            HelpForm.AcroPDF1.LoadFile(s & "\soldatro.pdf")
            ' The full rules document always opens at page 3.
            HelpForm.AcroPDF1.setCurrentPage(3)
        Catch ex As Exception
            DPRINT("exception: " & ex.Message() & " (" & ex.ToString & ")")
            MsgBox("You must have the Adobe Acrobat Reader installed in order to view the Navigation Rules.  See http://get.adobe.com/reader/ to download it.")
        End Try
    End Sub

    Private Sub USCGNavigationRulesOnTheWebToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles USCGNavigationRulesOnTheWebToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.vendor-site.example/3.0/navcen.html")
    End Sub

    Private Sub SoldaTroWebsiteToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SoldaTroWebsiteToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.vendor-site.example")
    End Sub

    Private Sub CheckForUpdateToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CheckForUpdateToolStripMenuItem.Click
        Dim updateAvailable As Boolean = False
        Dim url As String = ""
        Dim major As Integer, minor As Integer, build As Integer
        ' The download below blocks the UI thread. The item stays disabled until the result is
        ' shown, so a second check cannot be started meanwhile.
        CheckForUpdateToolStripMenuItem.Enabled = False
        ' Do a very simple, stupid text file check
        Dim lines() As String, line As String, bits() As String
        Try
            Dim objWC As New System.Net.WebClient()
            Dim result As String = objWC.DownloadString("http://www.vendor-site.example/3.0/version.txt")
            ' version.txt holds key=value lines split on line feeds, for example "major=2",
            ' "minor=1", "build=0", "url=...". Unknown keys are ignored, and a missing key leaves
            ' its value at 0.
            lines = result.Split(vbLf)
            For Each line In lines
                bits = line.Split("=")
                Select Case bits(0)
                    Case "major"
                        major = Int(bits(1))
                    Case "minor"
                        minor = Int(bits(1))
                    Case "build"
                        build = Int(bits(1))
                    Case "url"
                        ' Only the text between the first and second "=" is kept as the URL.
                        url = bits(1)
                End Select
            Next
        Catch ex As Exception

        End Try
        ' If the download fails, all three numbers stay 0, no comparison succeeds, and the user is
        ' told they have the latest version. Example: 2.1.0 on the server is newer than 2.0.5
        ' because the majors are equal and minor 1 > 0.
        If major > My.Application.Info.Version.Major Then updateAvailable = True
        If major = My.Application.Info.Version.Major And minor > My.Application.Info.Version.Minor Then updateAvailable = True
        If major = My.Application.Info.Version.Major And minor = My.Application.Info.Version.Minor And build > My.Application.Info.Version.Build Then updateAvailable = True
        If updateAvailable Then
            If MsgBox("A new version of SoldaTro is available!  Would you like to learn more about it?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim updateUri As Uri = Nothing
                ' Only an absolute http or https URL is handed to Process.Start. Any other text
                ' from the file could name a program or file to run.
                If Uri.TryCreate(url, UriKind.Absolute, updateUri) AndAlso _
                   (updateUri.Scheme = Uri.UriSchemeHttp OrElse updateUri.Scheme = Uri.UriSchemeHttps) Then
                    System.Diagnostics.Process.Start(updateUri.AbsoluteUri)
                Else
                    DPRINT("Bogus update url: " & url)
                End If
            End If
        Else
            MsgBox("You are currently running the latest version of SoldaTro!")
        End If
        CheckForUpdateToolStripMenuItem.Enabled = True
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        SplashScreen.Show()
    End Sub

End Class
