<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class shapesDialog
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
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.rbRandom = New System.Windows.Forms.RadioButton
        Me.rbSequential = New System.Windows.Forms.RadioButton
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(12, 94)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(85, 94)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rbRandom)
        Me.GroupBox3.Controls.Add(Me.rbSequential)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(140, 71)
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
        'shapesDialog
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(164, 129)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.OK_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "shapesDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rbRandom As System.Windows.Forms.RadioButton
    Friend WithEvents rbSequential As System.Windows.Forms.RadioButton

End Class
