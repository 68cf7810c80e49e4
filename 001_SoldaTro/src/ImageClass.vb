''' <summary>
''' Parses one colon-separated image record into a name, a bitmap and zero or more LightClass
''' objects, each built from a following group of three fields as type, x and y; callers then read
''' the bitmap, the light count and the lights by index.
''' </summary>
Public Class ImageClass
    Private strImageName As String
    Private strBitmap As String
    Private strLightData As String
    Private listLights As New List(Of LightClass)
    Private nNumberOfLights As Integer
    Private currentLight As Integer


    Public Sub New(ByVal data As String)
        Dim datafields As String()
        ' The limit of 3 keeps all light fields together in the third element, so
        ' "buoy:buoy.bmp:4001:10:20" gives one light of type 4001 at 10,20.
        datafields = data.Split(New Char() {":"c}, 3)

        strImageName = datafields(0)
        strBitmap = datafields(1)

        If datafields.Length = 2 Then
            strLightData = ""
            nNumberOfLights = 0
            Exit Sub
        End If

        strLightData = datafields(2)
        datafields = strLightData.Split(":"c) 'split by colon
        ' The / operator divides as floating point and the result is converted back to Integer, so
        ' light fields come in groups of three; 6 fields give 2 lights.
        nNumberOfLights = datafields.Length() / 3
        Dim max As Integer = nNumberOfLights
        Dim cnt As Integer = 0
        While (max > 0)
            listLights.Add(New LightClass(datafields(cnt), datafields(cnt + 1), datafields(cnt + 2)))
            max = max - 1
            cnt = cnt + 3
        End While

    End Sub
    Public Function getBitmap() As String
        Return strBitmap
    End Function
    Public ReadOnly Property numLights() As Integer
        Get
            Return nNumberOfLights
        End Get
    End Property

    Public Function getLight(ByVal index As Integer) As LightClass
        Return listLights(index)
    End Function

End Class
