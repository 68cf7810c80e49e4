Namespace Global.SoldaTro.Tests

    Public Class SoldaTroRulesTests

        <Fact>
        Public Sub QuestionPart_AWrongGuessStaysWrong_StudyPartsAreCompleteUnasked()
            ' The last two fields are the 1-based right choice and the number of leading choices
            ' to shuffle. Here b is right and nothing is shuffled.
            Dim part As New QuestionPartClass("P:IMG::CAPTION:TEXT:QUIZ:a:b:c:d:2:0")
            part.initialize()
            Assert.False(part.TakeAGuess("a"))
            Assert.True(part.asked)
            Assert.False(part.complete)
            Assert.True(part.TakeAGuess("b"))
            Assert.True(part.complete)
            ' One wrong guess keeps correct False even after the right answer completes the part.
            Assert.False(part.correct)
            ' initialize clears the guess record: correct back to True, asked back to False.
            part.initialize()
            Assert.True(part.correct)
            Assert.False(part.asked)

            ' An empty right-choice field marks a study part. Here initialize completes it, and
            ' any guess is accepted without marking it asked.
            Dim study As New QuestionPartClass("S:IMG::CAPTION:S_ALL::a:b:c:d::0")
            study.initialize()
            Assert.True(study.complete)
            Assert.True(study.TakeAGuess("x"))
            Assert.False(study.asked)
        End Sub

        <Fact>
        Public Sub QuestionPart_ShufflesOnlyTheLeadingChoices_AndKeepsTheRightAnswer()
            ' "1:3" shuffles the first three choices, leaves d in place, and keeps a as the right
            ' answer.
            Dim part As New QuestionPartClass("R:IMG::CAPTION:TEXT:QUIZ:a:b:c:d:1:3")
            Dim firsts As New HashSet(Of String)
            For i As Integer = 1 To 30
                part.initialize()
                Assert.Equal({"a", "b", "c"}, {part(0), part(1), part(2)}.OrderBy(Function(s) s))
                Assert.Equal("d", part(3))
                firsts.Add(part(0))
            Next
            ' Thirty shuffles that always led with the same choice would have a chance of
            ' (1/3)^29.
            Assert.True(firsts.Count > 1)
            ' Passing False gives the order in the record; guesses match by text, so "a" still
            ' wins after shuffling.
            Assert.Equal("a", part(0, False))
            Assert.True(part.TakeAGuess("a"))
        End Sub

        <Fact>
        Public Sub Question_QuizWaitsForEachPart_LearnMovesFreely_AndSumsItsParts()
            NewMainForm()
            ' The question is taken from the table filled when the main form loads its data.
            Dim q As QuestionClass = questionHash("10")

            q.initialize()
            ' With True, NextPart refuses to move until the current part is answered, and it is
            ' also False at the last part.
            Assert.False(q.NextPart(True))
            Assert.False(q.CurrentQuestionPart.TakeAGuess("A_SAIL"))
            Assert.True(q.CurrentQuestionPart.TakeAGuess("A_PDV"))
            Assert.True(q.NextPart(True))
            Assert.False(q.NextPart(True))
            Assert.True(q.complete)
            Assert.False(q.correct)
            Assert.True(q.asked)

            q.initialize()
            Assert.False(q.complete)
            Assert.True(q.correct)
            Assert.False(q.asked)
            ' Without the flag, parts move freely; PreviousPart returns False at part 0.
            Assert.True(q.NextPart())
            Assert.Equal(1, q.CurrentPart)
            Assert.True(q.PreviousPart())
            Assert.False(q.PreviousPart())

            ' A flag in any other form than True or False is only logged, and reads False.
            Dim odd As New QuestionClass("99:true:True:False:True:a:b:QP20")
            Assert.False(odd.inland)
            Assert.True(odd.international)
            Assert.Equal(1, odd.NumParts)
        End Sub

        <Fact>
        Public Sub Light_SteadyLightsStayLit_FlashingOnesFollowTheirPatterns()
            Dim pattern = Function(type As Integer)
                              Dim light As New LightClass(type, 0, 0)
                              ' Builds a 40-character string of 0s and 1s, one for the lit state
                              ' after each tick.
                              Return LightsLit(Function() light.isLit, Sub() light.clockTick(), 40)
                          End Function
            Dim steady As New LightClass(LIGHT_RED, 0, 0)
            Assert.False(steady.clockTick())
            Assert.Equal(New String("1"c, 40), pattern(LIGHT_RED))

            ' It starts lit, so the first tick reads 0.
            Assert.Equal(String.Concat(Enumerable.Repeat("01", 20)), pattern(LIGHT_YELLOW_120))
            Assert.Equal(20, pattern(LIGHT_YELLOW_60).Count(Function(c) c = "1"c))
            ' The purse seiner's pair flashes alternately.
            Assert.Equal(pattern(LIGHT_YELLOW_ALT1).Replace("1", "x").Replace("0", "1").Replace("x", "0"), pattern(LIGHT_YELLOW_ALT2))
            ' The submarine's beacon: three flashes, then dark until the cycle starts again.
            Assert.Equal("111110000011111000001111100000000000000" & "1", pattern(LIGHT_SUBMARINE))
        End Sub

        <Fact>
        Public Sub Records_ImageListsItsLights_SoundNamesItsWav()
            ' Traced as in ImageClass: two triples, with light 1 being type 4000 at (10, 20).
            Dim image As New ImageClass("I_TEST:B_TEST:4004:269:40:4000:10:20")
            Assert.Equal("B_TEST", image.getBitmap())
            Assert.Equal(2, image.numLights)
            Assert.Equal({4000, 10, 20}, {image.getLight(1).type, image.getLight(1).x, image.getLight(1).y})
            Assert.Equal(0, New ImageClass("RESTRICTED_VISIBILITY:B_FOG").numLights)
            ' A sound record splits only at its first colon, giving id and wav name.
            Assert.Equal("short.wav", New SoundClass("SND_SHORT:short.wav").getWavFile())
        End Sub

        <Fact>
        Public Sub Crc_MatchesEveryShippedCheck_InBothPrograms()
            StartInOutputFolder()
            For Each name As String In {"strings.nd", "images.nd", "sounds.nd", "qp.nd", "questions.nd"}
                Dim lines As String() = File.ReadAllLines(name)
                ' Records are the lines between the label line and the "ck:" line.
                Dim records As String() = lines.Skip(1).TakeWhile(Function(l) Not l.StartsWith("ck:")).ToArray()
                Dim fold = Function(add As Func(Of String, Integer, Integer), init As Integer, done As Func(Of Integer, Integer))
                               ' The running sum starts with "nav3.0" and then adds each record in
                               ' file order; the finished value is compared in hex.
                               Return Hex(done(records.Aggregate(add("nav3.0", init), Function(c, l) add(l, c))))
                           End Function
                Dim expected As String = lines.Single(Function(l) l.StartsWith("ck:")).Substring(3)
                Assert.Equal(expected, fold(AddressOf SoldaTro.crc.AddCrc32, SoldaTro.crc.InitCrc32(), AddressOf SoldaTro.crc.GetCrc32))
                ' Both programs' crc code must give the same checksum for the same records.
                Assert.Equal(expected, fold(AddressOf NavView.crc.AddCrc32, NavView.crc.InitCrc32(), AddressOf NavView.crc.GetCrc32))
            Next

            Dim strings As Dictionary(Of String, String) = File.ReadAllLines("strings.nd").Skip(1).Select(Function(l) l.Split(":"c)).ToDictionary(Function(p) p(0), Function(p) p(1))
            Dim images As Dictionary(Of String, String) = File.ReadAllLines("images.nd").Skip(1).Select(Function(l) l.Split(":"c)).ToDictionary(Function(p) p(0), Function(p) p(1))
            Dim sounds As Dictionary(Of String, String) = File.ReadAllLines("sounds.nd").Skip(1).Select(Function(l) l.Split(":"c)).ToDictionary(Function(p) p(0), Function(p) p(1))
            For Each entry As String() In File.ReadAllLines("crc.nd").Skip(1).Select(Function(l) l.Split(":"c))
                ' An "I" entry maps image id to bitmap string id to a file under bitmaps/; any
                ' other entry maps to a sound file under sounds/.
                Dim file As String = If(entry(0) = "I", "bitmaps/" & strings(images(entry(1))), "sounds/" & sounds(entry(1)))
                ' Each file is read while another reader holds it open.
                Using held As New FileStream(file, FileMode.Open, FileAccess.Read, FileShare.Read)
                    ' calculateFileCRC must open the file so that another open reader does not
                    ' block it.
                    Assert.Equal(entry(2), Hex(SoldaTro.crc.GetCrc32(SoldaTro.crc.calculateFileCRC(file))))
                    Assert.Equal(entry(2), Hex(NavView.crc.GetCrc32(NavView.crc.calculateFileCRC(file))))
                End Using
            Next
        End Sub
    End Class

End Namespace

Namespace Global.NavView.Tests

    Public Class NavViewRulesTests

        <Fact>
        Public Sub Light_TheThumbnailAndTheRuleWindowAnimateApart()
            Dim light As New LightClass(LIGHT_YELLOW_120, 0, 0)
            ' Ticking channel 0 turns it off while channel 1 stays lit, until channel 1 is ticked
            ' on its own.
            light.clockTick(0)
            Assert.False(light.isLit(0))
            Assert.True(light.isLit(1))
            light.clockTick(1)
            Assert.False(light.isLit(1))
            light.clockTick(0)
            Assert.True(light.isLit(0))
            Assert.False(light.isLit(1))

            Dim steady As New LightClass(LIGHT_GREEN, 0, 0)
            ' A steady light reports no change and stays lit on channel 1 as well.
            Assert.False(steady.clockTick(1))
            Assert.True(steady.isLit(1))
        End Sub

        <Fact>
        Public Sub QuestionPart_AStudyPartHasNoRightAnswer_ShufflingKeepsTheRightOne()
            Dim study As New QuestionPartClass("S:IMG::CAPTION:S_ALL::a:b:c:d::0")
            study.initialize()
            ' The same study record that SoldaTro completes on initialize has no right answer
            ' here: any guess is refused and the part never completes.
            Assert.Equal("-1", study.correctId)
            Assert.False(study.TakeAGuess("a"))
            Assert.False(study.complete)

            ' "4:4" shuffles all four choices, and d is right. Guessing c first leaves correct
            ' False on each pass.
            Dim part As New QuestionPartClass("R:IMG::CAPTION:TEXT:QUIZ:a:b:c:d:4:4")
            For i As Integer = 1 To 10
                part.initialize()
                Assert.Equal({"a", "b", "c", "d"}, Enumerable.Range(0, 4).Select(Function(n) part.QuizText(n)).OrderBy(Function(s) s))
                Assert.False(part.TakeAGuess("c"))
                Assert.True(part.TakeAGuess("d"))
                Assert.False(part.correct)
            Next
        End Sub

        <Fact>
        Public Sub Records_ImageListsItsLights_QuestionTakesItsViewFromTheFirstPart()
            NewMainForm()
            Dim image As New ImageClass("I_TEST:B_TEST:4011:269:40:4002:10:20")
            Assert.Equal(2, image.numLights)
            ' Fields go into LightClass as type, x and y, in that order.
            Assert.Equal({4011, 269, 40}, {image.getLight(0).type, image.getLight(0).x, image.getLight(0).y})
            Assert.Equal(0, New ImageClass("I_BALL:B_BALL").numLights)

            Dim q As New QuestionClass("10:True:True:True:False:a:b:QP10A:QP10B")
            Assert.True(q.NextPart())
            ' The second part's caption is shown, while viewing_angle keeps the first part's.
            Assert.Equal("S_STERN_VIEW", q.CurrentQuestionPart.LearnCaption)
            Assert.Equal("S_BOW_VIEW", q.viewing_angle)
            Assert.False(q.NextPart())
        End Sub
    End Class

End Namespace
