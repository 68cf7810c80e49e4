''' <summary>
''' Holds one light's type code and position and simulates its flashing with a counter that cycles
''' through 40 steps. Each clockTick call advances the counter, sets lit from the pattern picked by
''' the type code and returns True when lit changed, so a caller can tell when the light's
''' appearance changed. A new light starts lit at step 0.
''' </summary>
Public Class LightClass
    Private x_pos As Integer
    Private y_pos As Integer
    Private light_type As Integer
    ''' <summary>
    ''' Cycles from 0 to 39, so every timed pattern repeats every 40 calls.
    ''' </summary>
    Private tick As Integer
    Private lit As Boolean

    Public Sub New(ByVal type As Integer, ByVal x As Integer, ByVal y As Integer)
        light_type = type
        x_pos = x
        y_pos = y
        tick = 0
        lit = True
    End Sub

    Public ReadOnly Property type() As Integer
        Get
            Return light_type
        End Get
    End Property

    Public ReadOnly Property x() As Integer
        Get
            Return x_pos
        End Get
    End Property

    Public ReadOnly Property y() As Integer
        Get
            Return y_pos
        End Get
    End Property

    Public ReadOnly Property isLit() As Boolean
        Get
            Return lit
        End Get
    End Property

    ''' <summary>
    ''' Compares lit before and after the update; steady colours force previous to True, so they
    ''' never report a change.
    ''' </summary>
    Public Function clockTick() As Boolean
        Dim previous As Boolean
        Dim returnValue As Boolean

        previous = lit
        returnValue = False

        ' The counter is incremented before it wraps, so successive calls see 1, 2 and so on to
        ' 39, then 0; the first call after construction sees 1.
        tick = tick + 1
        If tick >= 40 Then
            tick = 0
        End If

        ' A type code not listed here leaves lit unchanged and returns False.
        Select Case light_type
            Case LIGHT_WHITE, LIGHT_RED, LIGHT_GREEN, LIGHT_YELLOW
                'noop
                previous = True
                lit = True
            ' Toggles on every call whatever the counter holds, so it flips at each tick and
            ' always reports a change.
            Case LIGHT_YELLOW_120
                'Alternate for every read
                lit = Not isLit
                returnValue = True

            ' Two ticks on and two off: lit at 1-2, 5-6 and so on up to 37-38, giving 10 flashes
            ' per cycle.
            Case LIGHT_YELLOW_60
                Select Case tick
                    Case 1, 2, 5, 6, 9, 10, 13, 14, 17, 18, 21, 22, 25, 26, 29, 30, 33, 34, 37, 38
                        lit = True
                    Case Else
                        lit = False
                End Select

            ' Like the 60 pattern, but with a three-tick flash at 1-3, pairs shifted to 6-7, 10-11
            ' and onward, a single lit tick at 18, then pairs again from 21.
            Case LIGHT_YELLOW_60_A
                Select Case tick
                    Case 1, 2, 3, 6, 7, 10, 11, 14, 15, 18, 21, 22, 26, 27, 30, 31, 34, 35, 38, 39
                        lit = True
                    Case Else
                        lit = False
                End Select

            ' Pairs again, with three-tick flashes at 10-12 and 21-23 and a single lit tick at 19.
            Case LIGHT_YELLOW_60_B
                Select Case tick
                    Case 1, 2, 6, 7, 10, 11, 12, 15, 16, 19, 21, 22, 23, 26, 27, 30, 31, 34, 35, 38, 39
                        lit = True
                    Case Else
                        lit = False
                End Select
            ' Pairs start at 2-3 instead of 1-2 and run to 18-19; from 21-22 onward they match the
            ' A pattern.
            Case LIGHT_YELLOW_60_C
                Select Case tick
                    Case 2, 3, 6, 7, 10, 11, 14, 15, 18, 19, 21, 22, 26, 27, 30, 31, 34, 35, 38, 39
                        lit = True
                    Case Else
                        lit = False
                End Select

            ' Five-tick blocks: lit for ticks 0-5 (six ticks, since 0 is included), then
            ' alternately off and on every five ticks, ending dark from 36 to 39.
            Case LIGHT_YELLOW_ALT1
                If tick <= 5 Then
                    lit = True
                Else
                    If tick <= 10 Then
                        lit = False
                    Else
                        If tick <= 15 Then
                            lit = True
                        Else
                            If tick <= 20 Then
                                lit = False
                            Else
                                If tick <= 25 Then
                                    lit = True
                                Else
                                    If tick <= 30 Then
                                        lit = False
                                    Else
                                        If tick <= 35 Then
                                            lit = True
                                        Else
                                            lit = False
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            ' The exact inverse of ALT1 at every tick, so one light of each type side by side
            ' alternate.
            Case LIGHT_YELLOW_ALT2
                If tick <= 5 Then
                    lit = False
                Else
                    If tick <= 10 Then
                        lit = True
                    Else
                        If tick <= 15 Then
                            lit = False
                        Else
                            If tick <= 20 Then
                                lit = True
                            Else
                                If tick <= 25 Then
                                    lit = False
                                Else
                                    If tick <= 30 Then
                                        lit = True
                                    Else
                                        If tick <= 35 Then
                                            lit = False
                                        Else
                                            lit = True
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            ' Three flashes at 0-5, 11-15 and 21-25, then dark from 26 to 39.
            Case LIGHT_SUBMARINE
                If tick <= 5 Then
                    lit = True
                Else
                    If tick <= 10 Then
                        lit = False
                    Else
                        If tick <= 15 Then
                            lit = True
                        Else
                            If tick <= 20 Then
                                lit = False
                            Else
                                If tick <= 25 Then
                                    lit = True
                                Else
                                    lit = False
                                End If
                            End If
                        End If
                    End If
                End If
        End Select
        ' True only when this call changed lit; for the 60 pattern, moving from tick 2 to tick 3
        ' turns the light off and returns True.
        Return (lit <> previous)
    End Function
End Class
