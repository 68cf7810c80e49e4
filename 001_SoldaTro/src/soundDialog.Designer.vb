<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class soundDialog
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
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cbInternational = New System.Windows.Forms.CheckBox
        Me.cbInland = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.rbRandom = New System.Windows.Forms.RadioButton
        Me.rbSequential = New System.Windows.Forms.RadioButton
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(44, 94)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(117, 94)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cbInternational)
        Me.GroupBox2.Controls.Add(Me.cbInland)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(105, 71)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Rules"
        '
        'cbInternational
        '
        Me.cbInternational.AutoSize = True
        Me.cbInternational.Location = New System.Drawing.Point(7, 43)
        Me.cbInternational.Name = "cbInternational"
        Me.cbInternational.Size = New System.Drawing.Size(84, 17)
        Me.cbInternational.TabIndex = 1
        Me.cbInternational.Text = "I&nternational"
        Me.cbInternational.UseVisualStyleBackColor = True
        '
        'cbInland
        '
        Me.cbInland.AutoSize = True
        Me.cbInland.Location = New System.Drawing.Point(7, 20)
        Me.cbInland.Name = "cbInland"
        Me.cbInland.Size = New System.Drawing.Size(55, 17)
        Me.cbInland.TabIndex = 0
        Me.cbInland.Text = "&Inland"
        Me.cbInland.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rbRandom)
        Me.GroupBox3.Controls.Add(Me.rbSequential)
        Me.GroupBox3.Location = New System.Drawing.Point(123, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(94, 71)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Order"
        '
        'rbRandom
        '
        Me.rbRandom.AutoSize = True
        Me.rbRandom.Location = New System.Drawing.Point(7, 43)
        Me.rbRandom.Name = "rbRandom"
        Me.rbRandom.Size = New System.Drawing.Size(65, 17)
        Me.rbRandom.TabIndex = 1
        Me.rbRandom.Text = "&Random"
        Me.rbRandom.UseVisualStyleBackColor = True
        '
        'rbSequential
        '
        Me.rbSequential.AutoSize = True
        Me.rbSequential.Checked = True
        Me.rbSequential.Location = New System.Drawing.Point(6, 18)
        Me.rbSequential.Name = "rbSequential"
        Me.rbSequential.Size = New System.Drawing.Size(75, 17)
        Me.rbSequential.TabIndex = 0
        Me.rbSequential.TabStop = True
        Me.rbSequential.Text = "&Sequential"
        Me.rbSequential.UseVisualStyleBackColor = True
        '
        'soundDialog
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(229, 129)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "soundDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sound Signals"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cbInternational As System.Windows.Forms.CheckBox
    Friend WithEvents cbInland As System.Windows.Forms.CheckBox
    Friend WithEvents rbRandom As System.Windows.Forms.RadioButton
    Friend WithEvents rbSequential As System.Windows.Forms.RadioButton

End Class
