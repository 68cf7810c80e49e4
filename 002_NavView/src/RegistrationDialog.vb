Option Explicit On
Option Strict On
Imports VB = Microsoft.VisualBasic
Imports System.IO


''' <summary>
''' Prompts the user for registration information
''' </summary>
''' <remarks></remarks>
Public Class RegistrationDialog

    ''' <summary>
    ''' handle the OK button.  Checks to see if registration information is valid.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Any failure in verifying or writing is reported here, and the dialog then stays open
        ' without setting DialogResult.
        Try
            If verifyRegistration(Me.txtName.Text, Me.txtKey.Text) Then
                ' user entered valid name/key
                VB.MsgBox("Thank you for registering SoldaTro!")

                ' save information to ID file for later use
                Dim sw As New StreamWriter("id.nd", True)
                sw.WriteLine("name=" & Me.txtName.Text)
                sw.WriteLine("key=" & Me.txtKey.Text)
                sw.Close()

                ' close the dialogue
                DialogResult = Windows.Forms.DialogResult.OK

                Me.Close()
            Else
                '  otherwise not valid
                VB.MsgBox("Invalid registration information provided.", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            MsgBox("An error occurred attempting to save your registration information.", MsgBoxStyle.Critical)
            DPRINT("registration error: " & ex.ToString)
        End Try

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' cancel was pressed so indicate cancel and close the dialog
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
