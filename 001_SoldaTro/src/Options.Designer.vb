<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Options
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnFont = New System.Windows.Forms.Button
        Me.fontSample = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnNightColor = New System.Windows.Forms.Button
        Me.nightPanel = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnFogColor = New System.Windows.Forms.Button
        Me.fogPanel = New System.Windows.Forms.Panel
        Me.cbBeep = New System.Windows.Forms.CheckBox
        Me.cbMessage = New System.Windows.Forms.CheckBox
        Me.cbLastQuestion = New System.Windows.Forms.CheckBox
        Me.cbPlaySound = New System.Windows.Forms.CheckBox
        Me.cbTextDisplay = New System.Windows.Forms.CheckBox
        Me.ColorDialog = New System.Windows.Forms.ColorDialog
        Me.FontDialog = New System.Windows.Forms.FontDialog
        Me.btnReset = New System.Windows.Forms.Button
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(21, 222)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnFont)
        Me.GroupBox1.Controls.Add(Me.fontSample)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(97, 81)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Font"
        '
        'btnFont
        '
        Me.btnFont.Location = New System.Drawing.Point(9, 52)
        Me.btnFont.Name = "btnFont"
        Me.btnFont.Size = New System.Drawing.Size(75, 23)
        Me.btnFont.TabIndex = 1
        Me.btnFont.Text = "Select..."
        Me.btnFont.UseVisualStyleBackColor = True
        '
        'fontSample
        '
        Me.fontSample.AutoSize = True
        Me.fontSample.Location = New System.Drawing.Point(6, 16)
        Me.fontSample.Name = "fontSample"
        Me.fontSample.Size = New System.Drawing.Size(42, 13)
        Me.fontSample.TabIndex = 0
        Me.fontSample.Text = "Sample"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnNightColor)
        Me.GroupBox2.Controls.Add(Me.nightPanel)
        Me.GroupBox2.Location = New System.Drawing.Point(115, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(108, 81)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Night Color"
        '
        'btnNightColor
        '
        Me.btnNightColor.Location = New System.Drawing.Point(10, 52)
        Me.btnNightColor.Name = "btnNightColor"
        Me.btnNightColor.Size = New System.Drawing.Size(75, 23)
        Me.btnNightColor.TabIndex = 2
        Me.btnNightColor.Text = "Select..."
        Me.btnNightColor.UseVisualStyleBackColor = True
        '
        'nightPanel
        '
        Me.nightPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.nightPanel.Location = New System.Drawing.Point(10, 19)
        Me.nightPanel.Name = "nightPanel"
        Me.nightPanel.Size = New System.Drawing.Size(83, 27)
        Me.nightPanel.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnFogColor)
        Me.GroupBox3.Controls.Add(Me.fogPanel)
        Me.GroupBox3.Location = New System.Drawing.Point(239, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(108, 81)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Fog Color"
        '
        'btnFogColor
        '
        Me.btnFogColor.Location = New System.Drawing.Point(10, 52)
        Me.btnFogColor.Name = "btnFogColor"
        Me.btnFogColor.Size = New System.Drawing.Size(75, 23)
        Me.btnFogColor.TabIndex = 2
        Me.btnFogColor.Text = "Select..."
        Me.btnFogColor.UseVisualStyleBackColor = True
        '
        'fogPanel
        '
        Me.fogPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.fogPanel.Location = New System.Drawing.Point(10, 19)
        Me.fogPanel.Name = "fogPanel"
        Me.fogPanel.Size = New System.Drawing.Size(83, 27)
        Me.fogPanel.TabIndex = 0
        '
        'cbBeep
        '
        Me.cbBeep.AutoSize = True
        Me.cbBeep.Location = New System.Drawing.Point(81, 103)
        Me.cbBeep.Name = "cbBeep"
        Me.cbBeep.Size = New System.Drawing.Size(145, 17)
        Me.cbBeep.TabIndex = 4
        Me.cbBeep.Text = "Beep on incorrect choice"
        Me.cbBeep.UseVisualStyleBackColor = True
        '
        'cbMessage
        '
        Me.cbMessage.AutoSize = True
        Me.cbMessage.Location = New System.Drawing.Point(80, 126)
        Me.cbMessage.Name = "cbMessage"
        Me.cbMessage.Size = New System.Drawing.Size(199, 17)
        Me.cbMessage.TabIndex = 5
        Me.cbMessage.Text = "Display message on incorrect choice"
        Me.cbMessage.UseVisualStyleBackColor = True
        '
        'cbLastQuestion
        '
        Me.cbLastQuestion.AutoSize = True
        Me.cbLastQuestion.Location = New System.Drawing.Point(80, 149)
        Me.cbLastQuestion.Name = "cbLastQuestion"
        Me.cbLastQuestion.Size = New System.Drawing.Size(195, 17)
        Me.cbLastQuestion.TabIndex = 6
        Me.cbLastQuestion.Text = "Warn when last question is reached"
        Me.cbLastQuestion.UseVisualStyleBackColor = True
        '
        'cbPlaySound
        '
        Me.cbPlaySound.AutoSize = True
        Me.cbPlaySound.Location = New System.Drawing.Point(80, 172)
        Me.cbPlaySound.Name = "cbPlaySound"
        Me.cbPlaySound.Size = New System.Drawing.Size(147, 17)
        Me.cbPlaySound.TabIndex = 7
        Me.cbPlaySound.Text = "Automatically play sounds"
        Me.cbPlaySound.UseVisualStyleBackColor = True
        '
        'cbTextDisplay
        '
        Me.cbTextDisplay.AutoSize = True
        Me.cbTextDisplay.Location = New System.Drawing.Point(80, 195)
        Me.cbTextDisplay.Name = "cbTextDisplay"
        Me.cbTextDisplay.Size = New System.Drawing.Size(196, 17)
        Me.cbTextDisplay.TabIndex = 8
        Me.cbTextDisplay.Text = "Display inland/international rule type"
        Me.cbTextDisplay.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(221, 225)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(111, 23)
        Me.btnReset.TabIndex = 9
        Me.btnReset.Text = "Reset to Defaults"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'Options
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(363, 263)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.cbTextDisplay)
        Me.Controls.Add(Me.cbPlaySound)
        Me.Controls.Add(Me.cbLastQuestion)
        Me.Controls.Add(Me.cbMessage)
        Me.Controls.Add(Me.cbBeep)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Options"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SoldaTro Options"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents fontSample As System.Windows.Forms.Label
    Friend WithEvents btnFont As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnNightColor As System.Windows.Forms.Button
    Friend WithEvents nightPanel As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnFogColor As System.Windows.Forms.Button
    Friend WithEvents fogPanel As System.Windows.Forms.Panel
    Friend WithEvents cbBeep As System.Windows.Forms.CheckBox
    Friend WithEvents cbMessage As System.Windows.Forms.CheckBox
    Friend WithEvents cbLastQuestion As System.Windows.Forms.CheckBox
    Friend WithEvents cbPlaySound As System.Windows.Forms.CheckBox
    Friend WithEvents cbTextDisplay As System.Windows.Forms.CheckBox
    Friend WithEvents ColorDialog As System.Windows.Forms.ColorDialog
    Friend WithEvents FontDialog As System.Windows.Forms.FontDialog
    Friend WithEvents btnReset As System.Windows.Forms.Button

End Class
