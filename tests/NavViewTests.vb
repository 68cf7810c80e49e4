Namespace Global.NavView.Tests

    Friend Module NavViewProgram
        ''' <summary>
        ''' Shared by every test in the run, so the data tables are filled only once and each later
        ''' form reuses them.
        ''' </summary>
        Private loaded As Boolean

        ' A main window built as mainForm_Load builds it: the shipped data, the rule list and the grid.
        Public Function NewMainForm() As mainForm
            ' The data files are read by relative name, so the current folder must be the output
            ' folder before anything loads.
            StartInOutputFolder()
            Dim form As New mainForm
            If Not loaded Then
                CallPrivate(form, "LoadAndVerifyData")
                loaded = True
            End If
            ' Runs on every new form with both flags True; the grid test expects all twelve light
            ' and dayshape rules in the list this builds.
            CallPrivate(form, "Initialize", True, True)
            ' Runs after Initialize; the grid test finds one PictureBox for each entry of QList,
            ' in QList order.
            CallPrivate(form, "CreateThumbnails")
            Return form
        End Function

        Public Function Tiles(ByVal form As mainForm) As PictureBox()
            ' Only PictureBoxes placed directly on the form are returned, in Controls order.
            Return form.Controls.OfType(Of PictureBox)().ToArray()
        End Function

        ' Double-clicks the grid's thumbnail of a rule and returns the rule window it opens.
        Public Function OpenRule(ByVal form As mainForm, ByVal id As Integer) As RuleForm
            ' Thumbs is indexed in the same order as QList. An id not in the list gives -1, and
            ' indexing with it throws.
            Dim index As Integer = Array.FindIndex(QList, Function(q) q.id = id)
            Dim thumbnail As ThumbnailClass = CType(PrivateField(form, "Thumbs"), ThumbnailClass())(index)
            CallPrivate(thumbnail, "thumbnail_picturebox_DoubleClick", thumbnail, EventArgs.Empty)
            ' The window just opened is taken to be the last RuleForm in OpenForms.
            Return Application.OpenForms.OfType(Of RuleForm)().Last()
        End Function

        ' Paints a rule window's picture as the window does when it is drawn.
        Public Sub PaintRule(ByVal rule As RuleForm)
            PaintPicture(rule, "PictureBox1_Paint", rule.PictureBox1)
        End Sub
    End Module

    Public Class NavViewJobTests

        <Fact>
        Public Sub Start_ShowsAThumbnailOfEveryLightAndDayshapeRule_ThatReflowsOnResize()
            Dim form As mainForm = NewMainForm()
            ' Tiles are 230 apart across and 130 down. At width 775 the fourth tile wraps to (10,
            ' 140). At 1200 the fourth and fifth fit at 700 and 930, and the sixth wraps.
            form.Width = 775

            Assert.Equal({10, 20, 30, 40, 50, 60, 70, 80, 2000, 2010, 2020, 2030}, QList.Select(Function(q) q.id))
            Dim grid As PictureBox() = Tiles(form)
            Assert.Equal(12, grid.Length)
            Assert.Equal({New Point(10, 10), New Point(240, 10), New Point(470, 10), New Point(10, 140)}, grid.Take(4).Select(Function(t) t.Location))
            ' Tile 0 (rule 10) is a light rule on the night colour; tile 8 (rule 2000) is a
            ' dayshape on light blue.
            Assert.Equal(My.Settings.nightColor, grid(0).BackColor)
            Assert.Equal(Color.LightBlue, grid(8).BackColor)

            form.Width = 1200
            Assert.Equal({New Point(700, 10), New Point(930, 10), New Point(10, 140)}, grid.Skip(3).Take(3).Select(Function(t) t.Location))
        End Sub

        <Fact>
        Public Sub Start_RefusesAQpRowNamingAMissingImageOrString()
            Dim form As mainForm = NewMainForm()
            ' The loaded tables are kept aside, because the loaded flag stops later tests from
            ' filling new ones.
            Dim shipped As Hashtable() = {stringHash, imageHash, qpHash}
            Try
                ' The first row names image I_NONE, the second names text T_NONE; both are
                ' otherwise well-formed qp records.
                For Each row As String In {"QP1:I_NONE::S_BOW_VIEW:T_PDV:Q_LIGHTS:A_PDV:A_SAIL:A_ANCHOR:A_NUC:1:4", _
                                           "QP1:I_PDV_BOW::S_BOW_VIEW:T_NONE:Q_LIGHTS:A_PDV:A_SAIL:A_ANCHOR:A_NUC:1:4"}
                    InNewFolder(Sub(folder)
                                    For Each name As String In {"strings.nd", "images.nd"}
                                        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name), Path.Combine(folder, name))
                                    Next
                                    File.WriteAllText(Path.Combine(folder, "crc.nd"), "label:nav3.0" & vbLf)
                                    File.WriteAllText(Path.Combine(folder, "qp.nd"), "label:nav3.0" & vbLf & row & vbLf)
                                    Directory.SetCurrentDirectory(folder)
                                    ' Empty tables, so the load starts clean and the bad row is
                                    ' refused before loading ends.
                                    stringHash = New Hashtable
                                    imageHash = New Hashtable
                                    qpHash = New Hashtable
                                    Assert.Equal("Error: File qp.nd appears to be corrupt.", MessageBeforeEnd(Sub() CallPrivate(form, "LoadAndVerifyData")))
                                End Sub)
                Next
            Finally
                stringHash = shipped(0)
                imageHash = shipped(1)
                qpHash = shipped(2)
                ' Puts the current folder back after SetCurrentDirectory moved it into the
                ' temporary one.
                StartInOutputFolder()
            End Try
        End Sub

        <Fact>
        Public Sub CommandLine_InstallWritesIdNd_UninstallRemovesIt()
            InNewFolder(Sub(folder)
                            Dim idFile As String = Path.Combine(folder, "id.nd")
                            ' Run in a fresh folder, so id.nd in the output folder is not touched.
                            RunProgram("NavView.exe", folder, "/install")
                            Assert.StartsWith("date=", File.ReadAllText(idFile))

                            RunProgram("NavView.exe", folder, "/uninstall")
                            Assert.False(File.Exists(idFile))
                        End Sub)
        End Sub

        <Fact>
        Public Sub RuleWindow_SizesForTheRulesTextLines_AndAnimatesOnlyWhileSet()
            Dim form As mainForm = NewMainForm()
            ' Each text line adds the font's height plus one pixel. With a font 13 high, three
            ' extra lines make 42 pixels.
            Dim lineHeight As Integer = My.Settings.font.Height + 1

            ' Rule 10's shown part lists four lines of study text, rule 20's has one.
            Dim fourLines As RuleForm = OpenRule(form, 10)
            Dim oneLine As RuleForm = OpenRule(form, 20)
            Assert.Equal(3 * lineHeight, fourLines.Height - oneLine.Height)
            Assert.Equal(My.Settings.nightColor, fourLines.PictureBox1.BackColor)

            ' Rule 50's window is the one with a flashing light.
            Dim flashing As RuleForm = OpenRule(form, 50)
            Try
                My.Settings.animateLights = False
                PaintRule(flashing)
                Assert.False(flashing.Timer1.Enabled)

                My.Settings.animateLights = True
                PaintRule(flashing)
                Assert.True(flashing.Timer1.Enabled)

                ' A window whose flashing light is off when it is painted starts the timer too.
                Dim light As LightClass = CType(imageHash("I_ACV_BOW"), ImageClass).getLight(0)
                light.clockTick(1)
                Assert.False(light.isLit(1))
                flashing.Timer1.Enabled = False
                PaintRule(flashing)
                light.clockTick(1)
                Assert.True(flashing.Timer1.Enabled)
            Finally
                ' Reload drops the unsaved animateLights changes made above.
                My.Settings.Reload()
                For Each rule As RuleForm In {fourLines, oneLine, flashing}
                    rule.Close()
                Next
            End Try
        End Sub

        <Fact>
        Public Sub Options_OkSavesTheRuleSetChoice_ResetRestoresDefaults()
            StartWithNoSavedSettings(My.Settings)
            Try
                Dim options As New Options
                options.Show()
                Assert.True(options.rbBoth.Checked)
                options.rbInternational.Checked = True
                options.cbAnimateLights.Checked = False
                ' OK saves; the Reload that follows reads back only what was saved.
                options.OK_Button.PerformClick()
                My.Settings.Reload()
                Assert.False(My.Settings.displayInlandRules)
                Assert.True(My.Settings.displayInternationalRules)
                Assert.False(My.Settings.animateLights)
                ' The night colour survives the save because the SettingsSaving handler sets it
                ' again before writing.
                Assert.Equal(Color.Navy, My.Settings.nightColor)

                options = New Options
                options.Show()
                Assert.True(options.rbInternational.Checked)
                options.rbInland.Checked = True
                ' Cancel keeps the saved choice, so the inland click above is lost.
                options.Cancel_Button.PerformClick()
                Assert.True(My.Settings.displayInternationalRules)

                options = New Options
                options.Show()
                ' Reset puts the default choices back into the form's controls.
                options.btnReset.PerformClick()
                Assert.True(options.rbBoth.Checked)
                Assert.True(options.cbAnimateLights.Checked)
                options.Close()
            Finally
                My.Settings.Reset()
            End Try
        End Sub

        <Fact>
        Public Sub Help_CurrentRuleFollowsTheRuleSetSetting_NavigationRulesOpenAtPageThree()
            Dim form As mainForm = NewMainForm()
            ' The viewer's Text ends with the file name, a line break and the page asked for.
            Dim viewer As AxAcroPDFLib.AxAcroPDF = My.MyProject.Forms.HelpForm.AcroPDF1
            Dim rule As RuleForm = OpenRule(form, 10)
            Dim internationalOnly As RuleForm = OpenRule(form, 70)
            Try
                ' Rule 10 opens page 24 with international rules shown and page 25 without them.
                ' Rule 70 opens page 60 even with the setting off.
                My.Settings.displayInternationalRules = True
                rule.CurrentRuleToolStripMenuItem.PerformClick()
                Assert.EndsWith("soldatro.pdf" & Environment.NewLine & "page 24", viewer.Text)

                My.Settings.displayInternationalRules = False
                rule.CurrentRuleToolStripMenuItem.PerformClick()
                Assert.EndsWith("page 25", viewer.Text)
                internationalOnly.CurrentRuleToolStripMenuItem.PerformClick()
                Assert.EndsWith("page 60", viewer.Text)

                form.NavigationRulesToolStripMenuItem.PerformClick()
                Assert.EndsWith("page 3", viewer.Text)
            Finally
                My.Settings.Reload()
                rule.Close()
                internationalOnly.Close()
                ' HelpForm is the shared default instance, so it is hidden rather than closed.
                My.MyProject.Forms.HelpForm.Hide()
            End Try
        End Sub
    End Class

End Namespace
