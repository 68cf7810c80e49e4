' Each instance creates and owns a separate PictureBox on the given form and does all its drawing
' there, rather than in itself. The inner box's Tag holds an index string into QList; painting
' uses that entry's current question part to fetch an image from imageHash, then draws the bitmap,
' optional rule-type labels and each light as a 5-pixel dot at 2/5 scale. Double-click opens a
' RuleForm seeded with the tag, bitmap and background colour. do_timer_click advances the clock of
' each flashing light and invalidates only the dots whose clockTick reports a change, so Paint
' redraws just those.
Imports System
Public Class ThumbnailClass
    Inherits PictureBox
    ''' <summary>
    ''' WithEvents is what lets the DoubleClick and Paint handlers below attach to this inner box.
    ''' </summary>
    Private WithEvents thumbnail_picturebox As PictureBox
    Private thumbnail_bitmap As Bitmap

    Sub New(ByVal parentForm As Form, ByVal id As Integer, ByVal Bitmap_file As String, ByVal xpos As Integer, ByVal ypos As Integer, ByVal isLight As Boolean, Optional ByVal tagdata As String = "")
        thumbnail_picturebox = New PictureBox
        With thumbnail_picturebox
            .Parent = parentForm
            .Width = thumbnail_x_size
            .Height = thumbnail_y_size
            .Location = New Point(xpos, ypos)
            .Visible = True
            ' White is the default background; ids in the light or daymark ranges override it
            ' below.
            .BackColor = Color.White
            .Tag = tagdata
            .SizeMode = PictureBoxSizeMode.StretchImage
        End With

        If (Bitmap_file Is Nothing) Then
            thumbnail_bitmap = Nothing
        Else
            ' White pixels are made transparent so the box's background colour shows through; with
            ' no file, no bitmap is drawn.
            thumbnail_bitmap = New Bitmap(Bitmap_file)
            thumbnail_bitmap.MakeTransparent(Color.White)
        End If

        ' The light range is tested first, so an id in both ranges gets the night colour.
        If (id >= LIGHT_MIN) And (id <= LIGHT_MAX) Then
            thumbnail_picturebox.BackColor = My.Settings.nightColor
        ElseIf (id >= DAYMARK_MIN) And (id <= DAYMARK_MAX) Then
            thumbnail_picturebox.BackColor = Color.LightBlue
        End If

    End Sub

    ''' <summary>
    ''' Moves the inner picture box, not this control.
    ''' </summary>
    Public Sub reposition(ByVal xpos As Integer, ByVal ypos As Integer)
        thumbnail_picturebox.Location = New Point(xpos, ypos)
    End Sub

    Private Sub thumbnail_picturebox_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles thumbnail_picturebox.DoubleClick
        DPRINT("thumbnail double click: " & thumbnail_picturebox.Tag)
        Dim theRuleForm As New RuleForm
        theRuleForm.SetID(thumbnail_picturebox.Tag)
        theRuleForm.SetBitmap(thumbnail_bitmap)
        ' Passing the background colour lets the rule form match the thumbnail's day or night
        ' look.
        theRuleForm.SetBackgroundColor(thumbnail_picturebox.BackColor)
        theRuleForm.Show()
    End Sub

    Private Sub thumbnail_picturebox_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles thumbnail_picturebox.Paint
        ' Int converts the Tag string to the QList index; both this and the id lookup read the
        ' same entry.
        Dim qp As QuestionPartClass = QList(Int(thumbnail_picturebox.Tag)).CurrentQuestionPart
        Dim img As ImageClass = imageHash(qp.image)
        Dim id As Integer = QList(Int(thumbnail_picturebox.Tag)).id
        Dim gfx As System.Drawing.Graphics = e.Graphics

        If thumbnail_bitmap IsNot Nothing Then
            ' Drawn at offset 1,1 and stretched to the thumbnail size.
            gfx.DrawImage(thumbnail_bitmap, 1, 1, thumbnail_x_size, thumbnail_y_size)
        End If

        '   draw "Inland" or "International" if options.displayRuleType is TRUE
        If My.Settings.displayRuleType Then
            ' Each label pushes yval down by the font height plus 1, so with both flags set
            ' "Inland" is drawn below "International".
            Dim yval As Integer = 1
            If QList(Int(thumbnail_picturebox.Tag)).international Then
                gfx.DrawString("International", My.Settings.font, Brushes.Black, 1, yval)
                yval = yval + My.Settings.font.Height + 1
            End If
            If QList(Int(thumbnail_picturebox.Tag)).inland Then
                gfx.DrawString("Inland", My.Settings.font, Brushes.Black, 1, yval)
                yval = yval + My.Settings.font.Height + 1
            End If
        End If

        For i As Integer = 0 To img.numLights - 1
            Dim light As LightClass
            Dim x As Integer
            Dim y As Integer

            light = img.getLight(i)
            ' Coordinates are scaled to 2/5 and rounded to an integer; a light at (101, 50) is
            ' drawn at (40, 20).
            x = light.x * 2 / 5
            y = light.y * 2 / 5

            ' Light types outside these cases draw nothing.
            Select Case light.type
                Case LIGHT_WHITE
                    gfx.FillEllipse(Brushes.White, x, y, 5, 5)
                Case LIGHT_RED
                    gfx.FillEllipse(Brushes.Red, x, y, 5, 5)
                Case LIGHT_GREEN
                    gfx.FillEllipse(Brushes.Green, x, y, 5, 5)
                Case LIGHT_YELLOW
                    gfx.FillEllipse(Brushes.Yellow, x, y, 5, 5)
                ' Types 4004 to 4011 are drawn only while light.isLit(0) is true, and painting any of
                ' them starts the main form's timer while Animate lights is set.
                Case LIGHT_YELLOW_120 To LIGHT_SUBMARINE
                    If light.isLit(0) Then
                        gfx.FillEllipse(Brushes.Yellow, x, y, 5, 5)
                    End If
                    mainForm.enable_timer()
            End Select
        Next
    End Sub

    Sub do_timer_click()
        Dim qp As QuestionPartClass
        Dim img As ImageClass
        ' Any exception, such as a Tag that is not a valid index, is caught and ignored, so the
        ' tick simply ends.
        Try
            qp = QList(CInt(thumbnail_picturebox.Tag)).CurrentQuestionPart
            img = imageHash(qp.image)
            For lightNum As Integer = 0 To img.numLights - 1
                Dim light As LightClass
                light = img.getLight(lightNum)
                Select Case light.type
                    ' Only the flashing types fall through; every other type skips to the next
                    ' light.
                    Case LIGHT_YELLOW_120 To LIGHT_SUBMARINE
                    Case Else
                        Continue For
                End Select
                ' Only when clockTick(0) returns true is the light's 5x5 square invalidated; it
                ' uses the same 2/5 scaling as Paint so the region covers the drawn dot.
                If light.clockTick(0) Then
                    Dim x As Integer = light.x * 2 / 5
                    Dim y As Integer = light.y * 2 / 5
                    Dim rect As System.Drawing.Rectangle = New Drawing.Rectangle(x, y, 5, 5)

                    thumbnail_picturebox.Invalidate(rect)
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
End Class
