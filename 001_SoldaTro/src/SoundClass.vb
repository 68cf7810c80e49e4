Public Class SoundClass
    Private strSoundName As String
    Private strWavFile As String

    ' A sounds.nd record is "id:wav file"; the file lies in the sounds folder.
    Public Sub New(ByVal data As String)
        Dim datafields As String()
        datafields = data.Split(New Char() {":"c}, 2)

        strSoundName = datafields(0)
        strWavFile = datafields(1)
    End Sub
    Public Function getWavFile() As String
        Return strWavFile
    End Function

End Class
