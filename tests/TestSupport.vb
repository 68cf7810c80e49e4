Imports System.Reflection

Friend Module TestSupport
    Private Const Members As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static

    ' Calls a form's private handler or routine, as the program's own events do.
    Public Function CallPrivate(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Try
            Return target.GetType().GetMethod(name, Members).Invoke(target, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    ' Paints a window's picture through the window's own Paint handler, as when it is drawn.
    Public Sub PaintPicture(ByVal window As Form, ByVal handler As String, ByVal box As Control)
        Using canvas As New Bitmap(box.Width, box.Height), g As Graphics = Graphics.FromImage(canvas)
            CallPrivate(window, handler, box, New PaintEventArgs(g, New Rectangle(Point.Empty, canvas.Size)))
        End Using
    End Sub

    Public Function PrivateField(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, Members).GetValue(target)
    End Function

    ' The programs read their data from the folder they start in: the tests start where the build put it.
    Public Sub StartInOutputFolder()
        Directory.SetCurrentDirectory(AppDomain.CurrentDomain.BaseDirectory)
    End Sub

    ' As at a first start: no settings saved yet, so each one has its default. Mono's settings
    ' provider, once used, keeps the folder of the file it saves to in userLocalPath.
    Public Sub StartWithNoSavedSettings(ByVal settings As Configuration.ApplicationSettingsBase)
        settings.Reset()
        Dim provider As Object = PrivateField(settings.Providers.Cast(Of Configuration.SettingsProvider)().First(), "impl")
        File.Delete(Path.Combine(CStr(PrivateField(provider, "userLocalPath")), "user.config"))
        settings.Reload()
    End Sub

    ' Runs a test in a new empty folder, which is removed afterwards.
    Public Sub InNewFolder(ByVal test As Action(Of String))
        Dim folder As String = Path.Combine(Path.GetTempPath(), "navrules-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Try
            test(folder)
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    ' Runs a built program as a user does, in its own process, and waits for it to end.
    Public Sub RunProgram(ByVal exe As String, ByVal folder As String, ByVal argument As String)
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, exe) & """ " & argument)
        info.WorkingDirectory = folder
        info.UseShellExecute = False
        Using p As Process = Process.Start(info)
            Assert.True(p.WaitForExit(60000), exe & " " & argument & " did not end")
        End Using
    End Sub

    ' Answers a modal dialog that the code under test is about to show: once it is open, the action
    ' runs on it (from the dialog's own message loop) and closes it.
    Public Function WhenShown(Of T As Form)(ByVal action As Action(Of T)) As Timer
        Return WhenOpen(Function() Application.OpenForms.OfType(Of T)().FirstOrDefault(), Sub(shown) action(CType(shown, T)))
    End Function

    ' Answers the message box that the code under test is about to show with its button of that text.
    Public Function WhenAsked(ByVal answer As String) As Timer
        Return WhenOpen(AddressOf OpenMessageBox, Sub(box) box.Controls.OfType(Of Button)().First(Function(b) b.Text = answer).PerformClick())
    End Function

    Private Class MessageBoxLeft
        Inherits Exception
    End Class

    ' Runs code that ends the program (End) once its message box is answered: the message box is
    ' left by an exception instead, so End is never reached, and its text is returned.
    Public Function MessageBeforeEnd(ByVal code As Action) As String
        Dim box As Form = Nothing
        Dim poll As Timer = WhenOpen(AddressOf OpenMessageBox, Sub(shown)
                                                                    box = shown
                                                                    Throw New MessageBoxLeft
                                                                End Sub)
        Try
            code()
        Catch ex As MessageBoxLeft
            box.Close()
            Application.DoEvents()
            Return CStr(PrivateField(box, "msgbox_text"))
        Finally
            poll.Stop()
        End Try
        Return Nothing
    End Function

    ' Under Mono a message box is a form of the type MessageBoxForm.
    Private Function OpenMessageBox() As Form
        Return Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
    End Function

    Private Function WhenOpen(ByVal find As Func(Of Form), ByVal action As Action(Of Form)) As Timer
        Dim poll As New Timer With {.Interval = 50}
        AddHandler poll.Tick, Sub()
                                  Dim shown As Form = find()
                                  If shown IsNot Nothing Then
                                      poll.Stop()
                                      action(shown)
                                  End If
                              End Sub
        poll.Start()
        Return poll
    End Function

    Public Function LightsLit(ByVal lit As Func(Of Boolean), ByVal tick As Action, ByVal ticks As Integer) As String
        Dim pattern As New Text.StringBuilder
        For i As Integer = 1 To ticks
            tick()
            pattern.Append(If(lit(), "1", "0"))
        Next
        Return pattern.ToString()
    End Function
End Module
