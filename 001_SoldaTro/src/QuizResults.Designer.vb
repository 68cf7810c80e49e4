<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QuizResults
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
        Me.quizButton = New System.Windows.Forms.Button
        Me.learnButton = New System.Windows.Forms.Button
        Me.cancel_Button = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtAsked = New System.Windows.Forms.Label
        Me.txtCorrect = New System.Windows.Forms.Label
        Me.txtScore = New System.Windows.Forms.Label
        Me.txtMessage = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel1.Controls.Add(Me.quizButton, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.learnButton, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cancel_Button, 2, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(8, 127)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(227, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'quizButton
        '
        Me.quizButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.quizButton.Location = New System.Drawing.Point(79, 3)
        Me.quizButton.Name = "quizButton"
        Me.quizButton.Size = New System.Drawing.Size(67, 23)
        Me.quizButton.TabIndex = 8
        Me.quizButton.Text = "Quiz"
        '
        'learnButton
        '
        Me.learnButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.learnButton.Location = New System.Drawing.Point(4, 3)
        Me.learnButton.Name = "learnButton"
        Me.learnButton.Size = New System.Drawing.Size(67, 23)
        Me.learnButton.TabIndex = 0
        Me.learnButton.Text = "Learn"
        '
        'cancel_Button
        '
        Me.cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cancel_Button.Location = New System.Drawing.Point(158, 3)
        Me.cancel_Button.Name = "cancel_Button"
        Me.cancel_Button.Size = New System.Drawing.Size(61, 23)
        Me.cancel_Button.TabIndex = 1
        Me.cancel_Button.Text = "End"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(47, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(114, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Total questions asked:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(149, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Questions answered correctly:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(101, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Quiz score:"
        '
        'txtAsked
        '
        Me.txtAsked.AutoSize = True
        Me.txtAsked.Location = New System.Drawing.Point(168, 9)
        Me.txtAsked.Name = "txtAsked"
        Me.txtAsked.Size = New System.Drawing.Size(25, 13)
        Me.txtAsked.TabIndex = 4
        Me.txtAsked.Text = "000"
        '
        'txtCorrect
        '
        Me.txtCorrect.AutoSize = True
        Me.txtCorrect.Location = New System.Drawing.Point(168, 37)
        Me.txtCorrect.Name = "txtCorrect"
        Me.txtCorrect.Size = New System.Drawing.Size(25, 13)
        Me.txtCorrect.TabIndex = 5
        Me.txtCorrect.Text = "000"
        '
        'txtScore
        '
        Me.txtScore.AutoSize = True
        Me.txtScore.Location = New System.Drawing.Point(168, 64)
        Me.txtScore.Name = "txtScore"
        Me.txtScore.Size = New System.Drawing.Size(25, 13)
        Me.txtScore.TabIndex = 6
        Me.txtScore.Text = "000"
        '
        'txtMessage
        '
        Me.txtMessage.AutoSize = True
        Me.txtMessage.Location = New System.Drawing.Point(15, 103)
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.Size = New System.Drawing.Size(170, 13)
        Me.txtMessage.TabIndex = 7
        Me.txtMessage.Text = "Review the questions you missed?"
        '
        'QuizResults
        '
        Me.AcceptButton = Me.learnButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cancel_Button
        Me.ClientSize = New System.Drawing.Size(247, 168)
        Me.Controls.Add(Me.txtMessage)
        Me.Controls.Add(Me.txtScore)
        Me.Controls.Add(Me.txtCorrect)
        Me.Controls.Add(Me.txtAsked)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "QuizResults"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Quiz Results"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents learnButton As System.Windows.Forms.Button
    Friend WithEvents cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAsked As System.Windows.Forms.Label
    Friend WithEvents txtCorrect As System.Windows.Forms.Label
    Friend WithEvents quizButton As System.Windows.Forms.Button
    Friend WithEvents txtScore As System.Windows.Forms.Label
    Friend WithEvents txtMessage As System.Windows.Forms.Label
End Class
