Namespace Global.SoldaTro.Tests

    Friend Module SoldaTroProgram
        ''' <summary>
        ''' Set once for the whole run, because later tests add entries to the shared tables and
        ''' remove them again.
        ''' </summary>
        Private loaded As Boolean

        ' A main window with the shipped data loaded once, as mainForm_Load loads it at start.
        Public Function NewMainForm() As mainForm
            StartInOutputFolder()
            Dim form As New mainForm
            ' Loading happens only for the first form, and every other form reuses the same
            ' tables.
            If Not loaded Then
                CallPrivate(form, "LoadAndVerifyData")
                loaded = True
            End If
            Return form
        End Function

        ' Starts a session as the Learn and Quiz menus do once their dialog is answered.
        Public Function Session(ByVal form As mainForm, ByVal ruletype As Integer, ByVal quiz As Boolean, ByVal random As Boolean, _
                                Optional ByVal inland As Boolean = False, Optional ByVal international As Boolean = False, _
                                Optional ByVal basic As Boolean = False, Optional ByVal advanced As Boolean = False) As Integer()
            ' Sound is switched off so that sessions play nothing.
            My.Settings.playSound = False
            ' ruletype 1 is lights, 2 sounds, 3 dayshapes and 4 every question; the four flags
            ' choose the rule sets and the level.
            CallPrivate(form, "Initialize", ruletype, quiz, random, inland, international, basic, advanced)
            Return Ids(form)
        End Function

        Public Function Ids(ByVal form As mainForm) As Integer()
            ' QList is private to the form here, unlike the list in NavView.
            Return CType(PrivateField(form, "QList"), QuestionClass()).Select(Function(q) q.id).ToArray()
        End Function

        ' A click on a button of the main window, which the tests don't show.
        Public Sub Click(ByVal form As mainForm, ByVal button As String, Optional ByVal times As Integer = 1)
            For i As Integer = 1 To times
                ' Each click calls the named handler directly, with the form as sender.
                CallPrivate(form, button & "_Click", form, EventArgs.Empty)
            Next
        End Sub

        Public Function Text(ByVal key As String) As String
            Return CStr(stringHash(key))
        End Function
    End Module

    Public Class SoldaTroJobTests

        <Fact>
        Public Sub Start_LoadsAndVerifiesEveryDataFile()
            NewMainForm()

            ' Counts of the shipped data files; any added entry must be removed before the test
            ' ends, or these counts change.
            Assert.Equal(64, stringHash.Count)
            Assert.Equal(14, imageHash.Count)
            Assert.Equal(4, soundHash.Count)
            Assert.Equal(18, qpHash.Count)
            Assert.Equal(17, questionHash.Count)
            Assert.Equal("short.wav", CType(soundHash("SND_SHORT"), SoundClass).getWavFile())
        End Sub

        <Fact>
        Public Sub CommandLine_InstallWritesIdNdOnce_UninstallRemovesIt()
            InNewFolder(Sub(folder)
                            Dim idFile As String = Path.Combine(folder, "id.nd")
                            ' Installing twice must not overwrite id.nd, so the line added between
                            ' the two runs survives.
                            RunProgram("SoldaTro.exe", folder, "/install")
                            Assert.StartsWith("date=", File.ReadAllText(idFile))

                            File.AppendAllText(idFile, "name=Jane Doe" & vbLf)
                            RunProgram("SoldaTro.exe", folder, "/install")
                            Assert.Contains("name=Jane Doe", File.ReadAllText(idFile))

                            RunProgram("SoldaTro.exe", folder, "/uninstall")
                            Assert.False(File.Exists(idFile))
                        End Sub)
        End Sub

        <Fact>
        Public Sub DebugKeys_OnlyTheWholeSequenceThenEnterEnablesDebug()
            Dim form As mainForm = NewMainForm()
            ' Sends each character through the KeyPress handler as typing would.
            Dim type As Action(Of String) = Sub(keys) keys.ToList().ForEach(Sub(c) CallPrivate(form, "mainForm_KeyPress", form, New KeyPressEventArgs(c)))
            DebugEnabled = False
            Try
                ' A near miss followed by Enter leaves debug off; only the full word then Enter
                ' turns it on and shows DebugForm.
                type("~debx" & vbCr)
                Assert.False(DebugEnabled)

                type("~debug" & vbCr)
                Assert.True(DebugEnabled)
                Assert.True(My.MyProject.Forms.DebugForm.Visible)
            Finally
                My.MyProject.Forms.DebugForm.Hide()
                DebugEnabled = False
            End Try
        End Sub

        <Fact>
        Public Sub LearnLights_FiltersByRuleSetAndPattern_AndStepsThroughParts()
            Dim form As mainForm = NewMainForm()

            ' International plus advanced gives rules 40, 50 and 70; inland plus basic gives 10,
            ' 20 and 30.
            Assert.Equal({40, 50, 70}, Session(form, 1, False, False, international:=True, advanced:=True))
            Assert.Equal({10, 20, 30}, Session(form, 1, False, False, inland:=True, basic:=True))
            Assert.Equal(Text("S_BOW_VIEW"), form.textStatusLabel.Text)
            Assert.Equal(Text("T_PDV"), form.Label1.Text)
            Assert.Equal(My.Settings.nightColor, form.PictureBox.BackColor)
            ' Rule 10's first part has no flashing light, so the blink timer stays off.
            Assert.False(form.Timer.Enabled)

            ' Rule 10's second part is study text shown as four lines.
            Click(form, "button_Next")
            Assert.Equal(Text("S_STERN_VIEW"), form.textStatusLabel.Text)
            Assert.Equal({Text("L_MASTHEAD"), Text("L_SIDELIGHTS"), Text("L_STERNLIGHT"), Text("L_SECOND_MASTHEAD")}, _
                         {form.Label1.Text, form.Label2.Text, form.Label3.Text, form.Label4.Text})

            Click(form, "button_Next")
            Assert.Equal(Text("T_SAIL"), form.Label1.Text)
            Click(form, "button_Previous")
            Assert.Equal(Text("L_MASTHEAD"), form.Label1.Text)
            Click(form, "button_Previous")
            Assert.Equal(Text("T_PDV"), form.Label1.Text)
            ' Previous is disabled at the first part.
            Assert.False(form.button_Previous.Enabled)

            ' A flashing light starts the blink timer.
            Session(form, 1, False, False, international:=True, advanced:=True)
            Click(form, "button_Next")
            Assert.True(form.Timer.Enabled)
        End Sub

        <Fact>
        Public Sub LearnSoundsDayshapesAndAll_TakeTheirIdRanges()
            Dim form As mainForm = NewMainForm()

            ' Sound rules use the fog colour and enable the play button; dayshapes use light blue,
            ' and there is no sound to play.
            Assert.Equal({3000, 3010, 3020, 3110}, Session(form, 2, False, False, inland:=True))
            Assert.Equal(My.Settings.fogColor, form.PictureBox.BackColor)
            Assert.True(form.button_PlaySound.Enabled)

            Assert.Equal({2000, 2010, 2020, 2030}, Session(form, 3, False, False))
            Assert.Equal(Color.LightBlue, form.PictureBox.BackColor)
            Assert.False(form.button_PlaySound.Enabled)

            ' With ruletype 4 the session holds every question in the table, ordered by id.
            Assert.Equal(questionHash.Values.Cast(Of QuestionClass)().Select(Function(q) q.id).OrderBy(Function(id) id), Session(form, 4, False, False))

            ' A part with no image, which qp.nd allows, shows its text and draws no lights.
            qpHash.Add("QP3005", New QuestionPartClass("QP3005::SND_SHORT:S_MANEUVER:T_STARBOARD:Q_MANEUVER:A_STARBOARD:A_PORT_PASSING:A_OVERTAKING:A_DOUBT:1:4"))
            ' Its inland flag is True, so the inland sound session takes it and orders it by id
            ' between 3000 and 3010.
            questionHash.Add("3005", New QuestionClass("3005:True:False:False:False:::QP3005"))
            Try
                Assert.Equal({3000, 3005, 3010, 3020, 3110}, Session(form, 2, False, False, inland:=True))
                Click(form, "button_Next")
                Assert.Equal(Text("T_STARBOARD"), form.Label1.Text)
                Assert.False(form.Timer.Enabled)
                PaintPicture(form, "PictureBox_Paint", form.PictureBox)
            Finally
                ' Removed again, because other tests count these tables.
                qpHash.Remove("QP3005")
                questionHash.Remove("3005")
            End Try
        End Sub

        <Fact>
        Public Sub RandomOrder_KeepsEveryQuestion_AndCanMoveEachOne()
            Dim form As mainForm = NewMainForm()
            Dim lastIds As New HashSet(Of Integer)

            For i As Integer = 1 To 40
                Dim order As Integer() = Session(form, 3, False, True)
                Assert.Equal({2000, 2010, 2020, 2030}, order.OrderBy(Function(id) id))
                ' The last id is recorded so the test can check the shuffle moves more than the
                ' first place.
                lastIds.Add(order(3))
            Next
            ' The chance that 40 shuffles keep the same last id is about (1/4)^39.
            Assert.True(lastIds.Count > 1)
        End Sub

        <Fact>
        Public Sub Quiz_WrongAnswerTurnsRed_RightAnswerCompletes_ResultsRetryTheMissed()
            Dim form As mainForm = NewMainForm()
            ' No message box on a wrong answer, a beep instead, and no warning at the end, so the
            ' end goes straight to results.
            My.Settings.errorMessage = False
            My.Settings.errorBeep = True
            My.Settings.endWarning = False

            Session(form, 3, True, False)
            Assert.Equal(Text("Q_DAYSHAPE"), form.textStatusLabel.Text)

            ' ProcessChoice takes the chosen answer id and the button and label that show it. A
            ' wrong answer turns both red and keeps the question showing.
            CallPrivate(form, "ProcessChoice", "A_NUC", form.button_B, form.Label2)
            Assert.Equal(Color.Red, form.button_B.ForeColor)
            Assert.Equal(Color.Red, form.Label2.ForeColor)
            Assert.Equal(Text("Q_DAYSHAPE"), form.textStatusLabel.Text)

            ' The right answer switches to the part's study view, with its caption and text.
            CallPrivate(form, "ProcessChoice", "A_ANCHOR", form.button_A, form.Label1)
            Assert.Equal(Text("S_DAYSHAPE"), form.textStatusLabel.Text)
            Assert.Equal(Text("T_BALL"), form.Label1.Text)

            Dim results As String() = Nothing
            ' The handler runs when the results dialog appears; it records the shown figures and
            ' chooses to retry the missed questions.
            WhenShown(Of QuizResults)(Sub(dialog)
                                          results = {dialog.txtAsked.Text, dialog.txtCorrect.Text, dialog.txtScore.Text}
                                          dialog.quizButton.PerformClick()
                                      End Sub)
            Assert.True(CBool(CallPrivate(form, "reportResults")))

            ' One question asked, none right first time, a score of 0 %; the retry list holds only
            ' the missed rule 2000.
            Assert.Equal({" 1", " 0", String.Format("{0:P}", 0.0!)}, results)
            Assert.Equal({2000}, Ids(form))
            Assert.True(form.button_A.Enabled)
            Assert.Equal(Text("Q_DAYSHAPE"), form.textStatusLabel.Text)

            ' With the end warning on, No at the last question keeps the quiz there, with no results.
            My.Settings.endWarning = True
            Session(form, 3, True, False)
            ' Three Next clicks reach the last of the four questions.
            Click(form, "button_Next", 3)
            Dim resultsShown As Boolean = False
            Dim resultsPoll As Timer = WhenShown(Of QuizResults)(Sub(dialog)
                                                                     resultsShown = True
                                                                     dialog.DialogResult = DialogResult.Cancel
                                                                 End Sub)
            ' Answers No to the end warning, so the next click stays on the last question.
            WhenAsked("No")
            Click(form, "button_Next")
            ' Stops the results poll, since no results dialog comes up on this path.
            resultsPoll.Stop()
            Assert.False(resultsShown)
            ' The question list still holds all four dayshape rules.
            Assert.Equal({2000, 2010, 2020, 2030}, Ids(form))
            Assert.True(form.button_A.Enabled)
        End Sub

        <Fact>
        Public Sub Options_OkSaves_CancelReloads_ResetRestoresDefaults()
            ' Starts with no saved settings; Reset in Finally puts the defaults back for later
            ' tests.
            StartWithNoSavedSettings(My.Settings)
            Try
                Dim options As New Options
                options.Show()
                options.cbBeep.Checked = False
                options.cbTextDisplay.Checked = False
                options.OK_Button.PerformClick()
                My.Settings.Reload()
                Assert.False(My.Settings.errorBeep)
                Assert.False(My.Settings.displayType)
                ' Both colours survive the save because the SettingsSaving handler sets them again
                ' before writing.
                Assert.Equal(Color.Navy, My.Settings.nightColor)
                Assert.Equal(Color.Gray, My.Settings.fogColor)

                options = New Options
                options.Show()
                Assert.False(options.cbBeep.Checked)
                My.Settings.nightColor = Color.Red
                ' Cancel reloads the saved settings, which throws away the unsaved red.
                options.Cancel_Button.PerformClick()
                Assert.Equal(Color.Navy, My.Settings.nightColor)

                options = New Options
                options.Show()
                ' Reset only fills the form with defaults; the OK click that follows saves them.
                options.btnReset.PerformClick()
                Assert.True(options.cbBeep.Checked)
                options.OK_Button.PerformClick()
                My.Settings.Reload()
                Assert.True(My.Settings.errorBeep)
                Assert.True(My.Settings.displayType)
            Finally
                My.Settings.Reset()
            End Try
        End Sub

        <Fact>
        Public Sub Help_OpensTheCurrentRulesPage_AndTheRulesAtPageThree()
            Dim form As mainForm = NewMainForm()
            Dim viewer As AxAcroPDFLib.AxAcroPDF = My.MyProject.Forms.HelpForm.AcroPDF1

            Session(form, 1, False, False, inland:=True, international:=True, basic:=True)
            ' F1 opens the current rule's page: 24 with both rule sets, 25 with inland only.
            CallPrivate(form, "mainForm_KeyDown", form, New KeyEventArgs(Keys.F1))
            Assert.EndsWith("soldatro.pdf" & Environment.NewLine & "page 24", viewer.Text)

            Session(form, 1, False, False, inland:=True, basic:=True)
            form.CurrentRuleToolStripMenuItem.PerformClick()
            Assert.EndsWith("page 25", viewer.Text)

            ' With no inland help the international page is used.
            Session(form, 2, False, False, international:=True)
            ' The last sound question here is 3100; three Next clicks reach it, and it opens page
            ' 40.
            Assert.Equal(3100, Ids(form).Last())
            Click(form, "button_Next", 3)
            form.CurrentRuleToolStripMenuItem.PerformClick()
            Assert.EndsWith("page 40", viewer.Text)

            form.NavigationRulesToolStripMenuItem.PerformClick()
            Assert.EndsWith("page 3", viewer.Text)
            My.MyProject.Forms.HelpForm.Hide()
        End Sub

        <Fact>
        Public Sub Registration_RefusesAWrongKeyAndAnEmptyName_AndTheTrialCounts()
            ' A key that does not match the name is refused, and so are an empty name and a blank
            ' one.
            Assert.False(verifyRegistration("Jane Doe", "0123-4567-89AB-CDEF"))
            Assert.False(verifyRegistration("", "FFFF-FFFF-FFFF-FFFF"))
            Assert.False(verifyRegistration("   ", ""))

            StartInOutputFolder()
            Try
                ' A trial started 45 days ago with a failing key stays unregistered. The about box
                ' counts the days, shows Register, and keeps the text out of red.
                File.WriteAllText("id.nd", "date=" & Date.Now.AddDays(-45) & vbLf & "name=Jane Doe" & vbLf & "key=0123-4567-89AB-CDEF" & vbLf)
                Assert.False(isRegistered())
                Dim about As New SplashScreen
                about.Show()
                Assert.StartsWith("Unregistered for 45 days", about.Registered_To.Text)
                Assert.True(about.Register_Button.Visible)
                Assert.NotEqual(Color.Red, about.Registered_To.ForeColor)
                about.Close()

                ' At 90 days the trial text turns red.
                File.WriteAllText("id.nd", "date=" & Date.Now.AddDays(-90) & vbLf)
                about = New SplashScreen
                about.Show()
                Assert.Equal(Color.Red, about.Registered_To.ForeColor)
                about.Close()

                ' With no id.nd the about box shows the plain unregistered text and writes a new
                ' id.nd.
                File.Delete("id.nd")
                about = New SplashScreen
                about.Show()
                Assert.Equal("Unregistered.  Please register SoldaTro!", about.Registered_To.Text)
                Assert.True(File.Exists("id.nd"))
                about.Close()
            Finally
                ' Deletes id.nd so the output folder is left without one for the next test.
                File.Delete("id.nd")
            End Try
        End Sub
    End Class

End Namespace
