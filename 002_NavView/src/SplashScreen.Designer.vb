<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SplashScreen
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
        Me.ApplicationTitle = New System.Windows.Forms.Label
        Me.Version = New System.Windows.Forms.Label
        Me.Copyright = New System.Windows.Forms.Label
        Me.Registered_To = New System.Windows.Forms.Label
        Me.Registration_Info_Button = New System.Windows.Forms.Button
        Me.Register_Button = New System.Windows.Forms.Button
        Me.Close_Button = New System.Windows.Forms.Button
        Me.Registered_To_2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ApplicationTitle
        '
        Me.ApplicationTitle.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ApplicationTitle.BackColor = System.Drawing.Color.Transparent
        Me.ApplicationTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ApplicationTitle.Location = New System.Drawing.Point(12, 9)
        Me.ApplicationTitle.Name = "ApplicationTitle"
        Me.ApplicationTitle.Size = New System.Drawing.Size(411, 35)
        Me.ApplicationTitle.TabIndex = 1
        Me.ApplicationTitle.Text = "Application Title"
        Me.ApplicationTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Version
        '
        Me.Version.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Version.BackColor = System.Drawing.Color.Transparent
        Me.Version.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Version.Location = New System.Drawing.Point(12, 51)
        Me.Version.Name = "Version"
        Me.Version.Size = New System.Drawing.Size(408, 20)
        Me.Version.TabIndex = 2
        Me.Version.Text = "Version {0}.{1:00}.{2}"
        Me.Version.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Copyright
        '
        Me.Copyright.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Copyright.BackColor = System.Drawing.Color.Transparent
        Me.Copyright.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Copyright.Location = New System.Drawing.Point(12, 79)
        Me.Copyright.Name = "Copyright"
        Me.Copyright.Size = New System.Drawing.Size(408, 23)
        Me.Copyright.TabIndex = 3
        Me.Copyright.Text = "Copyright"
        '
        'Registered_To
        '
        Me.Registered_To.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Registered_To.BackColor = System.Drawing.Color.Transparent
        Me.Registered_To.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Registered_To.Location = New System.Drawing.Point(15, 216)
        Me.Registered_To.Name = "Registered_To"
        Me.Registered_To.Size = New System.Drawing.Size(408, 23)
        Me.Registered_To.TabIndex = 4
        Me.Registered_To.Text = "Registered To"
        '
        'Registration_Info_Button
        '
        Me.Registration_Info_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Registration_Info_Button.Location = New System.Drawing.Point(45, 280)
        Me.Registration_Info_Button.Name = "Registration_Info_Button"
        Me.Registration_Info_Button.Size = New System.Drawing.Size(111, 23)
        Me.Registration_Info_Button.TabIndex = 5
        Me.Registration_Info_Button.Text = "Registration Info..."
        Me.Registration_Info_Button.UseVisualStyleBackColor = False
        '
        'Register_Button
        '
        Me.Register_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Register_Button.Location = New System.Drawing.Point(162, 280)
        Me.Register_Button.Name = "Register_Button"
        Me.Register_Button.Size = New System.Drawing.Size(111, 23)
        Me.Register_Button.TabIndex = 6
        Me.Register_Button.Text = "Register..."
        Me.Register_Button.UseVisualStyleBackColor = False
        '
        'Close_Button
        '
        Me.Close_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Close_Button.Location = New System.Drawing.Point(279, 280)
        Me.Close_Button.Name = "Close_Button"
        Me.Close_Button.Size = New System.Drawing.Size(111, 23)
        Me.Close_Button.TabIndex = 7
        Me.Close_Button.Text = "Close"
        Me.Close_Button.UseVisualStyleBackColor = False
        '
        'Registered_To_2
        '
        Me.Registered_To_2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Registered_To_2.BackColor = System.Drawing.Color.Transparent
        Me.Registered_To_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Registered_To_2.Location = New System.Drawing.Point(15, 239)
        Me.Registered_To_2.Name = "Registered_To_2"
        Me.Registered_To_2.Size = New System.Drawing.Size(408, 23)
        Me.Registered_To_2.TabIndex = 8
        Me.Registered_To_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 110)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(408, 23)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Website: http://www.vendor.example"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 141)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(408, 23)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "e-mail: info@vendor.example"
        '
        'SplashScreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.NavView.My.Resources.Resources.shareware_map
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(435, 315)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Registered_To_2)
        Me.Controls.Add(Me.Close_Button)
        Me.Controls.Add(Me.Register_Button)
        Me.Controls.Add(Me.Registration_Info_Button)
        Me.Controls.Add(Me.Registered_To)
        Me.Controls.Add(Me.Copyright)
        Me.Controls.Add(Me.Version)
        Me.Controls.Add(Me.ApplicationTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SplashScreen"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About NavView"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ApplicationTitle As System.Windows.Forms.Label
    Friend WithEvents Version As System.Windows.Forms.Label
    Friend WithEvents Copyright As System.Windows.Forms.Label
    Friend WithEvents Registered_To As System.Windows.Forms.Label
    Friend WithEvents Registration_Info_Button As System.Windows.Forms.Button
    Friend WithEvents Register_Button As System.Windows.Forms.Button
    Friend WithEvents Close_Button As System.Windows.Forms.Button
    Friend WithEvents Registered_To_2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
