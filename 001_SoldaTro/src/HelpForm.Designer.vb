<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HelpForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HelpForm))
        Me.AcroPDF1 = New AxAcroPDFLib.AxAcroPDF
        CType(Me.AcroPDF1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AcroPDF1
        '
        Me.AcroPDF1.Enabled = True
        Me.AcroPDF1.Location = New System.Drawing.Point(0, 0)
        Me.AcroPDF1.Name = "AcroPDF1"
        Me.AcroPDF1.OcxState = CType(resources.GetObject("AcroPDF1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AcroPDF1.Size = New System.Drawing.Size(459, 377)
        Me.AcroPDF1.TabIndex = 0
        '
        'HelpForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(457, 374)
        Me.Controls.Add(Me.AcroPDF1)
        Me.Name = "HelpForm"
        Me.Text = "SoldaTro Help"
        CType(Me.AcroPDF1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AcroPDF1 As AxAcroPDFLib.AxAcroPDF
End Class
