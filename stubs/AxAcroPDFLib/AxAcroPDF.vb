' Stand-in for Adobe Reader's ActiveX control (AxAcroPDFLib.AxAcroPDF), which can't be had here.
' It renders no PDF: it shows the file and the page that it was asked for.
Public Class AxAcroPDF
    Inherits Label
    Implements System.ComponentModel.ISupportInitialize

    Private strFile As String = ""
    Private nPage As Integer = 1

    Public Property OcxState As AxHost.State

    Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
    End Sub

    Public Function LoadFile(ByVal fileName As String) As Boolean
        strFile = fileName
        nPage = 1
        ShowRequest()
        Return True
    End Function

    Public Sub setCurrentPage(ByVal n As Integer)
        nPage = n
        ShowRequest()
    End Sub

    Private Sub ShowRequest()
        Text = strFile & Environment.NewLine & "page " & nPage
    End Sub
End Class
