<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mainForm))
        Me.buttonPanel = New System.Windows.Forms.Panel()
        Me.button_Quit = New System.Windows.Forms.Button()
        Me.button_PlaySound = New System.Windows.Forms.Button()
        Me.button_Next = New System.Windows.Forms.Button()
        Me.button_Previous = New System.Windows.Forms.Button()
        Me.button_D = New System.Windows.Forms.Button()
        Me.button_C = New System.Windows.Forms.Button()
        Me.button_B = New System.Windows.Forms.Button()
        Me.button_A = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LearnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LearnLightsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LearnSoundsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LearnDayshapesMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LearnAllMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuizToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuizLightsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuizSoundsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuizDayshapesMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuizAllMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.EndQuizToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CurrentRuleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NavigationRulesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.USCGNavigationRuelsOnTheWebToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SoldaTroWebsiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckForUpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.textBox = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.textStatus = New System.Windows.Forms.Panel()
        Me.textStatusLabel = New System.Windows.Forms.Label()
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox = New System.Windows.Forms.Panel()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FubarxxxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.buttonPanel.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.textBox.SuspendLayout()
        Me.textStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'buttonPanel
        '
        Me.buttonPanel.BackColor = System.Drawing.Color.Silver
        Me.buttonPanel.Controls.Add(Me.button_Quit)
        Me.buttonPanel.Controls.Add(Me.button_PlaySound)
        Me.buttonPanel.Controls.Add(Me.button_Next)
        Me.buttonPanel.Controls.Add(Me.button_Previous)
        Me.buttonPanel.Controls.Add(Me.button_D)
        Me.buttonPanel.Controls.Add(Me.button_C)
        Me.buttonPanel.Controls.Add(Me.button_B)
        Me.buttonPanel.Controls.Add(Me.button_A)
        Me.buttonPanel.Location = New System.Drawing.Point(3, 457)
        Me.buttonPanel.Name = "buttonPanel"
        Me.buttonPanel.Size = New System.Drawing.Size(770, 28)
        Me.buttonPanel.TabIndex = 0
        '
        'button_Quit
        '
        Me.button_Quit.Enabled = False
        Me.button_Quit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button_Quit.Location = New System.Drawing.Point(404, 3)
        Me.button_Quit.Name = "button_Quit"
        Me.button_Quit.Size = New System.Drawing.Size(80, 23)
        Me.button_Quit.TabIndex = 7
        Me.button_Quit.Text = "&Quit"
        Me.button_Quit.UseVisualStyleBackColor = True
        '
        'button_PlaySound
        '
        Me.button_PlaySound.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button_PlaySound.Location = New System.Drawing.Point(507, 3)
        Me.button_PlaySound.Name = "button_PlaySound"
        Me.button_PlaySound.Size = New System.Drawing.Size(92, 23)
        Me.button_PlaySound.TabIndex = 6
        Me.button_PlaySound.Text = "P&lay Sound"
        Me.button_PlaySound.UseVisualStyleBackColor = True
        Me.button_PlaySound.Visible = False
        '
        'button_Next
        '
        Me.button_Next.Enabled = False
        Me.button_Next.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button_Next.Location = New System.Drawing.Point(318, 3)
        Me.button_Next.Name = "button_Next"
        Me.button_Next.Size = New System.Drawing.Size(80, 23)
        Me.button_Next.TabIndex = 5
        Me.button_Next.Text = "&Next"
        Me.button_Next.UseVisualStyleBackColor = True
        '
        'button_Previous
        '
        Me.button_Previous.Enabled = False
        Me.button_Previous.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button_Previous.Location = New System.Drawing.Point(232, 3)
        Me.button_Previous.Name = "button_Previous"
        Me.button_Previous.Size = New System.Drawing.Size(80, 23)
        Me.button_Previous.TabIndex = 4
        Me.button_Previous.Text = "&Previous"
        Me.button_Previous.UseVisualStyleBackColor = True
        '
        'button_D
        '
        Me.button_D.Enabled = False
        Me.button_D.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button_D.Location = New System.Drawing.Point(150, 3)
        Me.button_D.Name = "button_D"
        Me.button_D.Size = New System.Drawing.Size(43, 23)
        Me.button_D.TabIndex = 3
        Me.button_D.Text = "&D"
        Me.button_D.UseVisualStyleBackColor = True
        '
        'button_C
        '
        Me.button_C.Enabled = False
        Me.button_C.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button_C.Location = New System.Drawing.Point(101, 3)
        Me.button_C.Name = "button_C"
        Me.button_C.Size = New System.Drawing.Size(41, 23)
        Me.button_C.TabIndex = 2
        Me.button_C.Text = "&C"
        Me.button_C.UseVisualStyleBackColor = True
        '
        'button_B
        '
        Me.button_B.Enabled = False
        Me.button_B.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button_B.Location = New System.Drawing.Point(52, 3)
        Me.button_B.Name = "button_B"
        Me.button_B.Size = New System.Drawing.Size(43, 23)
        Me.button_B.TabIndex = 1
        Me.button_B.Text = "&B"
        Me.button_B.UseVisualStyleBackColor = True
        '
        'button_A
        '
        Me.button_A.Enabled = False
        Me.button_A.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button_A.Location = New System.Drawing.Point(3, 3)
        Me.button_A.Name = "button_A"
        Me.button_A.Size = New System.Drawing.Size(43, 23)
        Me.button_A.TabIndex = 0
        Me.button_A.Text = "&A"
        Me.button_A.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.LearnToolStripMenuItem, Me.QuizToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(775, 24)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptionsToolStripMenuItem, Me.ToolStripSeparator2, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.OptionsToolStripMenuItem.Text = "Options..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(149, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'LearnToolStripMenuItem
        '
        Me.LearnToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LearnLightsMenuItem, Me.LearnSoundsMenuItem, Me.LearnDayshapesMenuItem, Me.LearnAllMenuItem})
        Me.LearnToolStripMenuItem.Name = "LearnToolStripMenuItem"
        Me.LearnToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.LearnToolStripMenuItem.Text = "Learn"
        '
        'LearnLightsMenuItem
        '
        Me.LearnLightsMenuItem.Name = "LearnLightsMenuItem"
        Me.LearnLightsMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.LearnLightsMenuItem.Text = "Lights..."
        '
        'LearnSoundsMenuItem
        '
        Me.LearnSoundsMenuItem.Name = "LearnSoundsMenuItem"
        Me.LearnSoundsMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.LearnSoundsMenuItem.Text = "Sounds..."
        '
        'LearnDayshapesMenuItem
        '
        Me.LearnDayshapesMenuItem.Name = "LearnDayshapesMenuItem"
        Me.LearnDayshapesMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.LearnDayshapesMenuItem.Text = "Dayshapes..."
        '
        'LearnAllMenuItem
        '
        Me.LearnAllMenuItem.Name = "LearnAllMenuItem"
        Me.LearnAllMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.LearnAllMenuItem.Text = "All Rules..."
        '
        'QuizToolStripMenuItem
        '
        Me.QuizToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.QuizLightsMenuItem, Me.QuizSoundsMenuItem, Me.QuizDayshapesMenuItem, Me.QuizAllMenuItem, Me.ToolStripSeparator1, Me.EndQuizToolStripMenuItem})
        Me.QuizToolStripMenuItem.Name = "QuizToolStripMenuItem"
        Me.QuizToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.QuizToolStripMenuItem.Text = "Quiz"
        '
        'QuizLightsMenuItem
        '
        Me.QuizLightsMenuItem.Name = "QuizLightsMenuItem"
        Me.QuizLightsMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.QuizLightsMenuItem.Text = "Lights..."
        '
        'QuizSoundsMenuItem
        '
        Me.QuizSoundsMenuItem.Name = "QuizSoundsMenuItem"
        Me.QuizSoundsMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.QuizSoundsMenuItem.Text = "Sounds..."
        '
        'QuizDayshapesMenuItem
        '
        Me.QuizDayshapesMenuItem.Name = "QuizDayshapesMenuItem"
        Me.QuizDayshapesMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.QuizDayshapesMenuItem.Text = "Dayshapes..."
        '
        'QuizAllMenuItem
        '
        Me.QuizAllMenuItem.Name = "QuizAllMenuItem"
        Me.QuizAllMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.QuizAllMenuItem.Text = "All Rules..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(147, 6)
        '
        'EndQuizToolStripMenuItem
        '
        Me.EndQuizToolStripMenuItem.Enabled = False
        Me.EndQuizToolStripMenuItem.Name = "EndQuizToolStripMenuItem"
        Me.EndQuizToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.EndQuizToolStripMenuItem.Text = "End Quiz"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CurrentRuleToolStripMenuItem, Me.NavigationRulesToolStripMenuItem, Me.ToolStripSeparator3, Me.USCGNavigationRuelsOnTheWebToolStripMenuItem, Me.SoldaTroWebsiteToolStripMenuItem, Me.CheckForUpdateToolStripMenuItem, Me.ToolStripSeparator4, Me.AboutToolStripMenuItem1})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'CurrentRuleToolStripMenuItem
        '
        Me.CurrentRuleToolStripMenuItem.Enabled = False
        Me.CurrentRuleToolStripMenuItem.Name = "CurrentRuleToolStripMenuItem"
        Me.CurrentRuleToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.CurrentRuleToolStripMenuItem.Text = "Current rule..."
        '
        'NavigationRulesToolStripMenuItem
        '
        Me.NavigationRulesToolStripMenuItem.Name = "NavigationRulesToolStripMenuItem"
        Me.NavigationRulesToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.NavigationRulesToolStripMenuItem.Text = "Navigation Rules..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(261, 6)
        '
        'USCGNavigationRuelsOnTheWebToolStripMenuItem
        '
        Me.USCGNavigationRuelsOnTheWebToolStripMenuItem.Name = "USCGNavigationRuelsOnTheWebToolStripMenuItem"
        Me.USCGNavigationRuelsOnTheWebToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.USCGNavigationRuelsOnTheWebToolStripMenuItem.Text = "USCG Navigation Rules on the web..."
        '
        'SoldaTroWebsiteToolStripMenuItem
        '
        Me.SoldaTroWebsiteToolStripMenuItem.Name = "SoldaTroWebsiteToolStripMenuItem"
        Me.SoldaTroWebsiteToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.SoldaTroWebsiteToolStripMenuItem.Text = "SoldaTro website..."
        '
        'CheckForUpdateToolStripMenuItem
        '
        Me.CheckForUpdateToolStripMenuItem.Name = "CheckForUpdateToolStripMenuItem"
        Me.CheckForUpdateToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.CheckForUpdateToolStripMenuItem.Text = "Check for update..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(261, 6)
        '
        'AboutToolStripMenuItem1
        '
        Me.AboutToolStripMenuItem1.Name = "AboutToolStripMenuItem1"
        Me.AboutToolStripMenuItem1.Size = New System.Drawing.Size(264, 22)
        Me.AboutToolStripMenuItem1.Text = "About..."
        '
        'FileToolStripMenuItem1
        '
        Me.FileToolStripMenuItem1.Name = "FileToolStripMenuItem1"
        Me.FileToolStripMenuItem1.Size = New System.Drawing.Size(32, 19)
        '
        'textBox
        '
        Me.textBox.BackColor = System.Drawing.Color.LightGray
        Me.textBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.textBox.Controls.Add(Me.Label4)
        Me.textBox.Controls.Add(Me.Label3)
        Me.textBox.Controls.Add(Me.Label2)
        Me.textBox.Controls.Add(Me.Label1)
        Me.textBox.Location = New System.Drawing.Point(3, 357)
        Me.textBox.Name = "textBox"
        Me.textBox.Size = New System.Drawing.Size(770, 94)
        Me.textBox.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 69)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Label4"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(9, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Label3"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Label2"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Label1"
        '
        'textStatus
        '
        Me.textStatus.BackColor = System.Drawing.Color.White
        Me.textStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.textStatus.Controls.Add(Me.textStatusLabel)
        Me.textStatus.Location = New System.Drawing.Point(3, 324)
        Me.textStatus.Name = "textStatus"
        Me.textStatus.Size = New System.Drawing.Size(770, 27)
        Me.textStatus.TabIndex = 6
        '
        'textStatusLabel
        '
        Me.textStatusLabel.AutoSize = True
        Me.textStatusLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textStatusLabel.Location = New System.Drawing.Point(9, 5)
        Me.textStatusLabel.Name = "textStatusLabel"
        Me.textStatusLabel.Size = New System.Drawing.Size(55, 16)
        Me.textStatusLabel.TabIndex = 1
        Me.textStatusLabel.Text = "Label5"
        '
        'Timer
        '
        Me.Timer.Interval = 250
        '
        'PictureBox
        '
        Me.PictureBox.BackColor = System.Drawing.Color.Silver
        Me.PictureBox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox.Location = New System.Drawing.Point(101, 27)
        Me.PictureBox.Name = "PictureBox"
        Me.PictureBox.Size = New System.Drawing.Size(550, 300)
        Me.PictureBox.TabIndex = 7
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.AboutToolStripMenuItem.Text = "About..."
        '
        'FubarxxxToolStripMenuItem
        '
        Me.FubarxxxToolStripMenuItem.Name = "FubarxxxToolStripMenuItem"
        Me.FubarxxxToolStripMenuItem.Size = New System.Drawing.Size(32, 19)
        '
        'mainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(775, 483)
        Me.Controls.Add(Me.textStatus)
        Me.Controls.Add(Me.textBox)
        Me.Controls.Add(Me.buttonPanel)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.PictureBox)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "mainForm"
        Me.Text = "SoldaTro"
        Me.buttonPanel.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.textBox.ResumeLayout(False)
        Me.textBox.PerformLayout()
        Me.textStatus.ResumeLayout(False)
        Me.textStatus.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents buttonPanel As System.Windows.Forms.Panel
    Friend WithEvents button_A As System.Windows.Forms.Button
    Friend WithEvents button_D As System.Windows.Forms.Button
    Friend WithEvents button_C As System.Windows.Forms.Button
    Friend WithEvents button_B As System.Windows.Forms.Button
    Friend WithEvents button_Previous As System.Windows.Forms.Button
    Friend WithEvents button_PlaySound As System.Windows.Forms.Button
    Friend WithEvents button_Next As System.Windows.Forms.Button
    Friend WithEvents button_Quit As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LearnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LearnLightsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LearnSoundsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LearnDayshapesMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LearnAllMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuizToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuizLightsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuizSoundsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuizDayshapesMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuizAllMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents textBox As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents textStatus As System.Windows.Forms.Panel
    Friend WithEvents textStatusLabel As System.Windows.Forms.Label
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents PictureBox As System.Windows.Forms.Panel
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EndQuizToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FubarxxxToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NavigationRulesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CurrentRuleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents USCGNavigationRuelsOnTheWebToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SoldaTroWebsiteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckForUpdateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator

End Class
