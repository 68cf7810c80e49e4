<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DebugForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DebugForm))
        Me.CopyToClipboard = New System.Windows.Forms.Button
        Me.DebugText = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'CopyToClipboard
        '
        Me.CopyToClipboard.Location = New System.Drawing.Point(12, 12)
        Me.CopyToClipboard.Name = "CopyToClipboard"
        Me.CopyToClipboard.Size = New System.Drawing.Size(143, 23)
        Me.CopyToClipboard.TabIndex = 0
        Me.CopyToClipboard.Text = "Copy To Clipboard"
        Me.CopyToClipboard.UseVisualStyleBackColor = True
        '
        'DebugText
        '
        Me.DebugText.Location = New System.Drawing.Point(12, 41)
        Me.DebugText.Multiline = True
        Me.DebugText.Name = "DebugText"
        Me.DebugText.ReadOnly = True
        Me.DebugText.Size = New System.Drawing.Size(268, 213)
        Me.DebugText.TabIndex = 1
        '
        'DebugForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 266)
        Me.Controls.Add(Me.DebugText)
        Me.Controls.Add(Me.CopyToClipboard)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "DebugForm"
        Me.Text = "SoldaTro Data"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CopyToClipboard As System.Windows.Forms.Button
    Friend WithEvents DebugText As System.Windows.Forms.TextBox
End Class
