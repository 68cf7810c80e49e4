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
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnFont = New System.Windows.Forms.Button
        Me.fontSample = New System.Windows.Forms.Label
        Me.cbRuleType = New System.Windows.Forms.CheckBox
        Me.ColorDialog = New System.Windows.Forms.ColorDialog
        Me.FontDialog = New System.Windows.Forms.FontDialog
        Me.btnReset = New System.Windows.Forms.Button
        Me.cbAnimateLights = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.rbInland = New System.Windows.Forms.RadioButton
        Me.rbInternational = New System.Windows.Forms.RadioButton
        Me.rbBoth = New System.Windows.Forms.RadioButton
        Me.nightPanel = New System.Windows.Forms.Panel
        Me.btnNightColor = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(21, 244)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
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
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnFont)
        Me.GroupBox1.Controls.Add(Me.fontSample)
        Me.GroupBox1.Location = New System.Drawing.Point(70, 12)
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
        'cbRuleType
        '
        Me.cbRuleType.AutoSize = True
        Me.cbRuleType.Location = New System.Drawing.Point(21, 215)
        Me.cbRuleType.Name = "cbRuleType"
        Me.cbRuleType.Size = New System.Drawing.Size(196, 17)
        Me.cbRuleType.TabIndex = 8
        Me.cbRuleType.Text = "Display inland/international rule type"
        Me.cbRuleType.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(213, 250)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(111, 23)
        Me.btnReset.TabIndex = 9
        Me.btnReset.Text = "Reset to Defaults"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'cbAnimateLights
        '
        Me.cbAnimateLights.AutoSize = True
        Me.cbAnimateLights.Location = New System.Drawing.Point(21, 192)
        Me.cbAnimateLights.Name = "cbAnimateLights"
        Me.cbAnimateLights.Size = New System.Drawing.Size(155, 17)
        Me.cbAnimateLights.TabIndex = 10
        Me.cbAnimateLights.Text = "Animate lights in thumbnails"
        Me.cbAnimateLights.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rbInland)
        Me.GroupBox4.Controls.Add(Me.rbInternational)
        Me.GroupBox4.Controls.Add(Me.rbBoth)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 99)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(335, 87)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Rules"
        '
        'rbInland
        '
        Me.rbInland.AutoSize = True
        Me.rbInland.Location = New System.Drawing.Point(12, 64)
        Me.rbInland.Name = "rbInland"
        Me.rbInland.Size = New System.Drawing.Size(143, 17)
        Me.rbInland.TabIndex = 2
        Me.rbInland.TabStop = True
        Me.rbInland.Text = "Display Inland Rules only"
        Me.rbInland.UseVisualStyleBackColor = True
        '
        'rbInternational
        '
        Me.rbInternational.AutoSize = True
        Me.rbInternational.Location = New System.Drawing.Point(12, 41)
        Me.rbInternational.Name = "rbInternational"
        Me.rbInternational.Size = New System.Drawing.Size(172, 17)
        Me.rbInternational.TabIndex = 1
        Me.rbInternational.TabStop = True
        Me.rbInternational.Text = "Display International Rules only"
        Me.rbInternational.UseVisualStyleBackColor = True
        '
        'rbBoth
        '
        Me.rbBoth.AutoSize = True
        Me.rbBoth.Location = New System.Drawing.Point(12, 19)
        Me.rbBoth.Name = "rbBoth"
        Me.rbBoth.Size = New System.Drawing.Size(222, 17)
        Me.rbBoth.TabIndex = 0
        Me.rbBoth.TabStop = True
        Me.rbBoth.Text = "Display both Inland and International rules"
        Me.rbBoth.UseVisualStyleBackColor = True
        '
        'nightPanel
        '
        Me.nightPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.nightPanel.Location = New System.Drawing.Point(10, 19)
        Me.nightPanel.Name = "nightPanel"
        Me.nightPanel.Size = New System.Drawing.Size(83, 27)
        Me.nightPanel.TabIndex = 0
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
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnNightColor)
        Me.GroupBox2.Controls.Add(Me.nightPanel)
        Me.GroupBox2.Location = New System.Drawing.Point(185, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(108, 81)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Night Color"
        '
        'Options
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(363, 285)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.cbAnimateLights)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.cbRuleType)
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
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents fontSample As System.Windows.Forms.Label
    Friend WithEvents btnFont As System.Windows.Forms.Button
    Friend WithEvents cbRuleType As System.Windows.Forms.CheckBox
    Friend WithEvents ColorDialog As System.Windows.Forms.ColorDialog
    Friend WithEvents FontDialog As System.Windows.Forms.FontDialog
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents cbAnimateLights As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rbInland As System.Windows.Forms.RadioButton
    Friend WithEvents rbInternational As System.Windows.Forms.RadioButton
    Friend WithEvents rbBoth As System.Windows.Forms.RadioButton
    Friend WithEvents nightPanel As System.Windows.Forms.Panel
    Friend WithEvents btnNightColor As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox

End Class
