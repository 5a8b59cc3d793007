''' <summary>
''' Runs whole analyses on small folders and checks each output file line by line. In Fruit, apple
''' and banana appear in two of three files and cherry, date, fig and grape in one, so the
''' percentage threshold, minimum word count and premade lists choose different columns. Each test
''' sets options on the form or OutputOptions, and Analyze waits for the worker before the files are
''' read.
''' </summary>
Public Class OutputTests
    Private Shared Function Fruit() As String
        Return TestFolders.Make("a.txt", "apple banana apple cherry", "b.txt", "apple banana date", "c.txt", "fig grape")
    End Function

    <Fact>
    Public Sub FrequencyListDictionaryAndTablesHoldTheCounts()
        Using closer As New DialogCloser(), form As MainForm = ShowMainForm()
            ' At 50 percent, apple and banana (2 of 3 files, 66.66667) are kept and cherry
            ' (33.33333) is not; fig and kiwi join from the dictionary box, though kiwi never
            ' occurs.
            form.PercentageToUseTextBox.Text = "50"
            form.DictionaryTextBox.Text = "fig" & vbCrLf & "kiwi"
            form.GenerateDictionaryFileToolStripMenuItem.Checked = True
            form.GenerateTFIDFOutputToolStripMenuItem.Checked = True
            form.ComputeNetworkForEachFileToolStripMenuItem.PerformClick()
            form.SuppressFileFrequencyOutputsToolStripMenuItem.Checked = True
            Dim result As String = Analyze(form, closer, Fruit())
            Assert.Empty(Directory.GetDirectories(result, "MEH Term Frequencies*"))
            Assert.Equal({"N-gram,Frequency,Observations,Percentage of Observations", "apple,3,2,66.66667", "banana,2,2,66.66667", "cherry,1,1,33.33333"}, Output(result, "MEH Frequency List").Take(4))
            Assert.Equal({"apple", "banana", "fig", "kiwi"}, Output(result, "MEH Dictionary"))
            Dim header As String = "Filename,Segment,WC,apple,banana,fig,kiwi"
            Assert.Equal({header, "a.txt,1,4,1,1,0,0", "b.txt,1,3,1,1,0,0", "c.txt,1,2,0,0,1,0"}, Output(result, "MEH Binary Output"))
            ' Verbose cells are percentages of the file's word count: apple in a.txt is 2/4 = 50,
            ' banana 1/4 = 25, fig in c.txt 1/2 = 50.
            Assert.Equal({header, "a.txt,1,4,50,25,0,0", "b.txt,1,3,33.33333,33.33333,0,0", "c.txt,1,2,0,0,50,0"}, Output(result, "MEH Verbose Output"))
            Assert.Equal({header, "a.txt,1,4,2,1,0,0", "b.txt,1,3,1,1,0,0", "c.txt,1,2,0,0,1,0"}, Output(result, "MEH DTM Output"))
            ' TF-IDF is count/WC times ln(3/observations): apple in a.txt is 0.5 × ln(1.5) =
            ' 0.20273, fig in c.txt 0.5 × ln(3) = 0.54931; kiwi has no observations and gets 0.
            Assert.Equal({header, "a.txt,1,4,0.20273,0.10137,0,0", "b.txt,1,3,0.13516,0.13516,0,0", "c.txt,1,2,0,0,0.54931,0"}, Output(result, "MEH TF-IDF Output"))
            Assert.Equal({"Source,Target,Type,Id,Weight", "apple,banana,Undirected,apple~banana,1"}, Output(result, "MEH Network Data", Path.Combine("Baserate Method", "a.csv")))
        End Using
    End Sub

    <Fact>
    Public Sub EuropeanFormatDecimalsAndMinimumWordCountChangeTheTables()
        Using closer As New DialogCloser(), form As MainForm = ShowMainForm()
            form.PercentageToUseTextBox.Text = "100"
            ' A minimum word count of 3 drops c.txt (WC 2), so only 2 observations are used and
            ' apple and banana reach the 100 percent threshold.
            form.WCExcludeTextBox.Text = "3"
            form.OutputInEuropeanFormatToolStripMenuItem.Checked = True
            form.NumberOfDecimalsComboBox.SelectedIndex = 1
            Dim result As String = Analyze(form, closer, Fruit())
            ' European format uses semicolons and decimal commas, and decimal index 1 gives two
            ' places, so 1/3 shows as 33,33.
            Assert.Equal({"Filename;Segment;WC;apple;banana", "a.txt;1;4;50;25", "b.txt;1;3;33,33;33,33"}, Output(result, "MEH Verbose Output"))
        End Using
    End Sub

    <Fact>
    Public Sub PremadeListChoosesTheColumnsFromExistingTermFrequencies()
        Dim termFrequencies As String = TestFolders.Make("a-1.txt", "Document Word Count Prior to Stop Word Removal = 4. Conversions = False" & vbCrLf & "apple" & vbTab & "3" & vbCrLf & "pear" & vbTab & "1")
        Using closer As New DialogCloser(), form As MainForm = ShowMainForm()
            form.UsePreExistingToolStripMenuItem.PerformClick()
            OutputOptions.UsePremadeFreqList = True
            ' The list uses semicolons and a decimal comma; pear at 90,5 passes the 50 threshold
            ' and apple at 1 does not, so only pear becomes a column, though apple is in the file.
            OutputOptions.PremadeFreqListContents.Append("N-gram;Frequency;Observations;Percentage of Observations" & vbCrLf & "pear;9;9;90,5" & vbCrLf & "apple;1;1;1")
            form.PercentageToUseTextBox.Text = "50"
            Dim result As String = Analyze(form, closer, termFrequencies)
            ' WC 4 comes from the term-frequency file's header line, and a-1.txt is reported as
            ' file a.txt, segment 1.
            Assert.Equal({"Filename,Segment,WC,pear", "a.txt,1,4,1"}, Output(result, "MEH DTM Output"))
            Assert.Empty(Directory.GetFiles(result, "MEH Frequency List*"))
            Assert.Empty(Directory.GetDirectories(result, "MEH Term Frequencies*"))
        End Using
    End Sub

    <Fact>
    Public Sub PruningDropsRareNgramsFromTheMergedTables()
        Dim input As String = TestFolders.Make("a.txt", "common rare", "b.txt", "common", "c.txt", "common", "d.txt", "common")
        Using closer As New DialogCloser(), form As MainForm = ShowMainForm()
            ' Percentage 0 keeps every n-gram, so only pruning can remove rare, which occurs once,
            ' below the floor of 2.
            form.PercentageToUseTextBox.Text = "0"
            OutputOptions.Number_Of_Items_To_Combine = 2
            OutputOptions.PruneLowBaserates = True
            OutputOptions.PruneLowBaserates_Floor = 2
            OutputOptions.PruneLowBaserates_PassNumb = 1
            Dim result As String = Analyze(form, closer, input)
            Assert.Equal({"N-gram,Frequency,Observations,Percentage of Observations", "common,4,4,100"}, Output(result, "MEH Frequency List"))
        End Using
    End Sub

    <Fact>
    Public Sub NoKeptNgramStopsTheRunWithItsMessage()
        Using closer As New DialogCloser(), form As MainForm = ShowMainForm()
            ' No Fruit n-gram is in all three files, so 100 percent keeps nothing and the run
            ' stops with both messages before any table is written.
            form.PercentageToUseTextBox.Text = "100"
            Dim result As String = Analyze(form, closer, Fruit())
            Assert.Contains("No N-grams to analyze!", closer.Captions)
            Assert.Contains("Put on the brakes!", closer.Captions)
            Assert.Empty(Directory.GetFiles(result, "MEH DTM Output*"))
        End Using
    End Sub
End Class
