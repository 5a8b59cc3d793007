''' <summary>
''' Runs analyses and reads the term-frequency files segment by segment, checking word counts, stop
''' words, conversions, n-grams, lemmatization, skip-gram networks and cancelling. Each
''' term-frequency file starts with a word-count header line, so most tests skip it and compare the
''' remaining lines.
''' </summary>
Public Class TermFrequencyTests
    <Fact>
    Public Sub WritesCountsPerSegmentAfterStopWordsAndConversions()
        Dim input As String = TestFolders.Make("a.txt", "The cat sat on the mat. The cat is happy!", "b.txt", "I can't go, I can't.")
        Using closer As New DialogCloser(), form As MainForm = ShowMainForm()
            ' Segments of 5 split a.txt's 10 words into two files; the header counts all 5 words,
            ' while the lines list what remains, lowercased, after removing the.
            OutputOptions.TypeOfSegmentation = "DesiredSizeSegments"
            OutputOptions.SegmentOptionString = "5"
            form.StopwordsTextbox.Text = "the" & vbCrLf & "go"
            ' b.txt has five words; go is removed and both can't become cannot, giving i 2 and
            ' cannot 2.
            form.ConversionTextbox.Text = "can't^cannot"
            Dim result As String = Analyze(form, closer, input)
            ' This completion message shows the run ended normally.
            Assert.Contains("What a workout!", closer.Captions)
            Dim first As String() = Output(result, "MEH Term Frequencies", "a-1.txt")
            Assert.StartsWith("Document Word Count Prior to Stop Word Removal = 5.", first(0))
            Assert.Equal({"cat" & vbTab & "1", "sat" & vbTab & "1", "on" & vbTab & "1"}, first.Skip(1))
            Assert.Equal({"mat" & vbTab & "1", "cat" & vbTab & "1", "is" & vbTab & "1", "happy" & vbTab & "1"}, Output(result, "MEH Term Frequencies", "a-2.txt").Skip(1))
            Assert.Equal({"i" & vbTab & "2", "cannot" & vbTab & "2"}, Output(result, "MEH Term Frequencies", "b-1.txt").Skip(1))
            Assert.True(form.SelectFolderToolStripMenuItem.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub BigramsAndSkipGramNetworks()
        Dim input As String = TestFolders.Make("a.txt", "red fish blue fish")
        Using closer As New DialogCloser(), form As MainForm = ShowMainForm()
            ' Four words give three bigrams, each occurring once.
            form.NgramTextBox.Text = "2"
            form.ComputeNetworkForEachFileToolStripMenuItem.PerformClick()
            form.EdgeDetectionMethodList.SelectedIndex = 1
            ' Unchecking the frequency file means no frequency list is written.
            form.GenerateFrequencyFileToolStripMenuItem.PerformClick()
            Dim result As String = Analyze(form, closer, input)
            Assert.Equal({"red fish" & vbTab & "1", "fish blue" & vbTab & "1", "blue fish" & vbTab & "1"}, Output(result, "MEH Term Frequencies", "a-1.txt").Skip(1))
            Dim network As String() = Output(result, "MEH Network Data", Path.Combine("Skip-gram Method", "a.csv"))
            Assert.Equal("Source,Target,Type,Id,Weight", network(0))
            Assert.Contains("red,fish,Undirected,red~fish,2", network)
            Assert.Contains("fish,fish,Undirected,fish~fish,1", network)
            Assert.Empty(Directory.GetFiles(result, "MEH Frequency List*"))
        End Using
    End Sub

    <Fact>
    Public Sub StopListBeforeConversionsKeepsWhatTheConversionsBring()
        Dim input As String = TestFolders.Make("a.txt", "i'm happy")
        For Each before As Boolean In {False, True}
            Using closer As New DialogCloser(), form As MainForm = ShowMainForm()
                form.StopwordsTextbox.Text = "am"
                form.ConversionTextbox.Text = "i'm^i am"
                ' With the stop list first, am only appears once i'm is converted, so it survives;
                ' with conversions first it is removed.
                form.StopListBeforeConversionsToolStripMenuItem.Checked = before
                form.GenerateFrequencyFileToolStripMenuItem.PerformClick()
                Dim result As String = Analyze(form, closer, input)
                Assert.Equal(before, Output(result, "MEH Term Frequencies", "a-1.txt").Contains("am" & vbTab & "1"))
            End Using
        Next
    End Sub

    <Fact>
    Public Sub LemmatizationForTheChosenLanguage()
        Dim input As String = TestFolders.Make("a.txt", "The cats were here")
        Using closer As New DialogCloser(), form As MainForm = ShowMainForm()
            ' cats ends in a single s and loses it, were maps to be, and the and here match no
            ' rule, so they stay unchanged.
            form.UseLemmagenLemmatizationToolstripMenu.Checked = True
            form.GenerateFrequencyFileToolStripMenuItem.PerformClick()
            Dim result As String = Analyze(form, closer, input)
            Assert.Equal({"the" & vbTab & "1", "cat" & vbTab & "1", "be" & vbTab & "1", "here" & vbTab & "1"}, Output(result, "MEH Term Frequencies", "a-1.txt").Skip(1))
        End Using
    End Sub

    <Fact>
    Public Sub CancelStopsTheRun()
        Dim texts As New List(Of String)
        For i As Integer = 1 To 300
            texts.AddRange({"doc" & i & ".txt", "some words in a document number " & i})
        Next
        Dim input As String = TestFolders.Make(texts.ToArray())
        Using closer As New DialogCloser(), form As MainForm = ShowMainForm()
            ' One processor and 300 files keep the run going long enough for the cancel click to
            ' land before every file is written.
            form.ProcessorsToUseComboBox.Text = "1"
            Dim result As String = StartAnalysis(form, closer, input)
            form.CancelAnalysisToolStripMenuItem.PerformClick()
            WaitForRun(form)
            Assert.Contains("Put on the brakes!", closer.Captions)
            Assert.Equal("Cancel Analysis", form.CancelAnalysisToolStripMenuItem.Text)
            Dim tfFolder As String = Directory.GetDirectories(result, "MEH Term Frequencies*").Single()
            Assert.True(Directory.GetFiles(tfFolder).Length < 300)
        End Using
    End Sub
End Class
