''' <summary>
''' Parses an image record, "id:bitmap" optionally followed by type:x:y triples, into a bitmap name
''' and a list of LightClass objects, one per triple. LightClass keeps a light's place and type and
''' steps a 40-tick blink pattern through clockTick. Each index has its own counter and state, so
''' two displays of one light can blink apart. A caller draws each light as isLit reports and
''' redraws when clockTick returns True.
''' </summary>
Public Class ImageClass
    Dim strImageName As String
    Dim strBitmap As String
    Dim strLightData As String
    Dim listLights As New List(Of LightClass)
    Dim nNumberOfLights As Integer
    Dim currentLight As Integer

    Public Sub New(ByVal data As String)
        Dim retData As String()

        ' The limit of 3 keeps every light field in the third piece, and ":" converts to a
        ' one-character array. Example: "I_TEST:B_TEST:4004:269:40:4000:10:20" gives "I_TEST",
        ' "B_TEST" and "4004:269:40:4000:10:20".
        retData = data.Split(CType(":", Char()), 3)

        strImageName = retData(0)
        strBitmap = retData(1)

        ' A record with no light fields, such as "I_BALL:B_BALL", splits into two pieces and so
        ' has no lights.
        If retData.Length = 2 Then
            strLightData = ""
            nNumberOfLights = 0
        Else
            strLightData = retData(2)
            ' See how many lights these are
            retData = strLightData.Split(CType(":", Char()))
            ' The six fields of the example above make 2 lights.
            nNumberOfLights = CInt(retData.Length / 3)

            Dim lightOffset As Integer = 0

            ' Create a new light object for each of these
            For i = nNumberOfLights To 1 Step -1
                ' The loop only counts down; lights are added in record order. In the example,
                ' getLight(0) is (4004, 269, 40) and getLight(1) is (4000, 10, 20).
                listLights.Add(New LightClass(CInt(retData(lightOffset)), _
                                              CInt(retData(lightOffset + 1)), _
                                              CInt(retData(lightOffset + 2))))
                lightOffset += 3
            Next
        End If

    End Sub

    Public Function getBitmap() As String
        Return (strBitmap)
    End Function

    ReadOnly Property numLights() As Integer
        Get
            Return (nNumberOfLights)
        End Get
    End Property

    Function getLight(ByVal index As Integer) As LightClass
        Return (listLights(index))
    End Function

End Class

Public Class LightClass
    Dim x_pos As Integer
    Dim y_pos As Integer
    Dim light_type As Integer
    Dim tick(2) As Integer
    Dim lit(2) As Boolean

    ''' <summary>
    ''' The arguments come in record order: type, then x, then y. Channels 0 and 1 start at tick 0,
    ''' lit.
    ''' </summary>
    Sub New(ByVal type As Integer, ByVal x As Integer, ByVal y As Integer)
        light_type = type

        x_pos = x
        y_pos = y

        For i = 0 To 1
            tick(i) = 0
            lit(i) = True
        Next
    End Sub

    ReadOnly Property type() As Integer
        Get
            Return (light_type)
        End Get
    End Property

    ReadOnly Property x() As Integer
        Get
            Return (x_pos)
        End Get
    End Property

    ReadOnly Property y() As Integer
        Get
            Return (y_pos)
        End Get
    End Property

    ReadOnly Property isLit(Optional ByVal index As Integer = 0) As Boolean
        Get
            Return (lit(index))
        End Get
    End Property

    ''' <summary>
    ''' index picks a channel with its own tick counter and lit state, so ticking channel 1 leaves
    ''' channel 0 as it was.
    ''' </summary>
    Function clockTick(Optional ByVal index As Integer = 0) As Boolean
        ' Return true if the light status changed, false if it stayed the same
        Dim origLit As Boolean = lit(index)

        clockTick = False

        ' Ticks run 1, 2, … 39 and then 0, so every pattern repeats each 40 calls.
        tick(index) += 1
        If tick(index) >= 40 Then tick(index) = 0

        Select Case light_type
            ' Steady lights are forced lit, and with origLit also True the function reports no
            ' change.
            Case LIGHT_WHITE, LIGHT_RED, LIGHT_GREEN, LIGHT_YELLOW
                origLit = True
                lit(index) = True

            Case LIGHT_YELLOW_120
                ' Toggles on each call, so a light that starts lit reads off, on, off, and so on.
                lit(index) = Not (isLit(index))
                clockTick = True

            Case LIGHT_YELLOW_60
                ' Lit on pairs of ticks, 20 of the 40 tick values in all.
                Select Case tick(index)
                    Case 1, 2, 5, 6, 9, 10, 13, 14, 17, 18
                        lit(index) = True
                    Case 21, 22, 25, 26, 29, 30, 33, 34, 37, 38
                        lit(index) = True
                    Case Else
                        lit(index) = False
                End Select

            Case LIGHT_YELLOW_60_A
                Select Case tick(index)
                    Case 1, 2, 3, 6, 7, 10, 11, 14, 15, 18
                        lit(index) = True
                    Case 21, 22, 26, 27, 30, 31, 34, 35, 38, 39
                        lit(index) = True
                    Case Else
                        lit(index) = False
                End Select

            Case LIGHT_YELLOW_60_B
                Select Case tick(index)
                    Case 1, 2, 6, 7, 10, 11, 12, 15, 16, 19
                        lit(index) = True
                    Case 21, 22, 23, 26, 27, 30, 31, 34, 35, 38, 39
                        lit(index) = True
                    Case Else
                        lit(index) = False
                End Select

            Case LIGHT_YELLOW_60_C
                Select Case tick(index)
                    Case 2, 3, 6, 7, 10, 11, 14, 15, 18, 19
                        lit(index) = True
                    Case 21, 22, 26, 27, 30, 31, 34, 35, 38, 39
                        lit(index) = True
                    Case Else
                        lit(index) = False
                End Select

            Case LIGHT_YELLOW_ALT1
                ' Five-tick spans alternate, and tick 0 falls in the first branch. So the light is
                ' lit on ticks 0 to 5, dark on 6 to 10, and dark again from 36 to 39.
                If tick(index) <= 5 Then
                    lit(index) = True
                ElseIf tick(index) <= 10 Then
                    lit(index) = False
                ElseIf tick(index) <= 15 Then
                    lit(index) = True
                ElseIf tick(index) <= 20 Then
                    lit(index) = False
                ElseIf tick(index) <= 25 Then
                    lit(index) = True
                ElseIf tick(index) <= 30 Then
                    lit(index) = False
                ElseIf tick(index) <= 35 Then
                    lit(index) = True
                Else
                    lit(index) = False
                End If

            Case LIGHT_YELLOW_ALT2
                ' Each span is the opposite of the one above, so this light is lit on exactly the
                ' ticks where the first alternate one is dark.
                If tick(index) <= 5 Then
                    lit(index) = False
                ElseIf tick(index) <= 10 Then
                    lit(index) = True
                ElseIf tick(index) <= 15 Then
                    lit(index) = False
                ElseIf tick(index) <= 20 Then
                    lit(index) = True
                ElseIf tick(index) <= 25 Then
                    lit(index) = False
                ElseIf tick(index) <= 30 Then
                    lit(index) = True
                ElseIf tick(index) <= 35 Then
                    lit(index) = False
                Else
                    lit(index) = True
                End If

            Case LIGHT_SUBMARINE
                ' Three lit spans (ticks 0–5, 11–15 and 21–25), then dark from tick 26 to 39.
                If tick(index) <= 5 Then
                    lit(index) = True
                ElseIf tick(index) <= 10 Then
                    lit(index) = False
                ElseIf tick(index) <= 15 Then
                    lit(index) = True
                ElseIf tick(index) <= 20 Then
                    lit(index) = False
                ElseIf tick(index) <= 25 Then
                    lit(index) = True
                Else
                    lit(index) = False
                End If
            Case Else
                ' An unknown type keeps its lit state but has already advanced its tick, and the
                ' result stays False.
                Exit Function
        End Select
        ' The state is compared with the one on entry, so a pattern that holds the light where it
        ' was reports False.
        clockTick = lit(index) <> origLit
    End Function

End Class
