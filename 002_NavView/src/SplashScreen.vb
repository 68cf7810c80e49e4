Public Class SplashScreen

    Private Sub SplashScreen_Load(ByVal sender As Object, _
                                  ByVal e As System.EventArgs) Handles MyBase.Load
        ' An empty title falls back to the assembly name without its extension.
        If My.Application.Info.Title <> "" Then
            ApplicationTitle.Text = My.Application.Info.Title
        Else
            ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        ' The label's existing text serves as the format string, so any {0}, {1} and {2} in it
        ' receive the major, minor and build numbers.
        Version.Text = System.String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build)
        Copyright.Text = My.Application.Info.Copyright + ", " + My.Application.Info.CompanyName
        LoadRegistrationInfo()
    End Sub

    Private Sub LoadRegistrationInfo()

        ' Create file if needed with date...

        Dim Line As String
        Dim lin() As String
        Dim tr As System.IO.StreamReader
        Dim tw As System.IO.StreamWriter
        Dim regName As String
        Dim key As String
        Dim datestr As String
        Dim state As String

        ' The path is relative, so the file sits in the current working directory; it is written
        ' only when absent, so its date records the first run.
        If System.IO.File.Exists("id.nd") = False Then
            Dim thisday As Date = Date.Now()
            ' Create a new file     
            tw = New System.IO.StreamWriter("id.nd")
            ' Write items to the file
            tw.WriteLine("date=" & thisday)
            tw.Close()
        End If

        '   read the data from id.nd
        '   get name and key from id.nd
        '   check if key is ok for name...
        '      If so, display "Registered to: name"

        tr = New System.IO.StreamReader("id.nd")
        regName = ""
        key = ""
        datestr = ""
        ' A later line with the same key replaces an earlier value, and keys other than date, name
        ' and key are ignored.
        While tr.Peek() <> -1
            Line = tr.ReadLine
            lin = Line.Split("="c)
            If lin(0) = "date" Then
                datestr = lin(1)
            End If
            If lin(0) = "name" Then
                regName = lin(1)
            End If
            If lin(0) = "key" Then
                key = lin(1)
            End If
        End While
        tr.Close()

        If (regName <> "") And (key <> "") And verifyRegistration(regName, key) = True Then
            state = "Registered to: " & regName
            Registration_Info_Button.Hide()
            Register_Button.Hide()
        Else
            ' unregistered
            Dim now_date As Date = Date.Now()
            Dim thedate As Date = CType(datestr, Date)
            Dim diff As TimeSpan = now_date.Subtract(thedate)
            ' TimeSpan.Days counts whole days, truncated; for a first run 45 days ago, days is 45,
            ' which gives the "must register" text in the default colour, while 61 or more also
            ' turns both labels red.
            Dim days As Integer = diff.Days
            If days < 30 Then
                state = "Unregistered.  Please register SoldaTro!"
            Else
                state = "Unregistered for " & days & " days.  You must register SoldaTro"
                ' Only this branch sets the second label's text.
                Registered_To_2.Text = "if you wish to continue using it!"
                If days > 60 Then
                    Registered_To.ForeColor = Color.Red
                    Registered_To_2.ForeColor = Color.Red
                End If
            End If
        End If
        Registered_To.Text = state

    End Sub

    Public Sub HideSplashScreenButtons()
        Registration_Info_Button.Hide()
        Register_Button.Hide()
        Close_Button.Hide()
    End Sub

    Private Sub Close_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Close_Button.Click
        ' Setting DialogResult to Cancel returns that value to a caller that showed the form with
        ' ShowDialog.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Registration_Info_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Registration_Info_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        ' Opens the registration page with the system's default handler for web addresses before
        ' the form closes.
        System.Diagnostics.Process.Start("http://www.vendor.example/3.0/register.html")
        Me.Close()
    End Sub

    Private Sub Register_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Register_Button.Click
        ' Shown modelessly, so the splash form stays open behind the dialog.
        RegistrationDialog.Show()

    End Sub
End Class
