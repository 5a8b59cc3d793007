' Runs the text analysis started from the Analyze menu item. The click handler copies the menu
' choices into OutputOptions and starts BG_Worker. Its DoWork handler builds one ProcessingState
' and passes each .txt file in parallel to FileAnalysis.ProcessFile, which cleans, converts,
' lemmatizes and segments the text. ProcessFile writes one term-frequency file per segment, and
' skip-gram network rows when that method is chosen. BuildFrequencyOutputs then rereads those
' files, merges them into a frequency list, picks the n-grams to keep, and writes the dictionary,
' the per-observation tables and the baserate networks. FilesProcessed and the shared stopwatch
' are only touched inside OutputOptions.ScoreKeeperLock.
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports LemmaSharp
Imports System.Threading.Thread
Imports MeaningExtractionHelper.OutputOptions

Partial Public Class MainForm
    Inherits Form

#Region "Main Output"
    ''' <summary>
    ''' Shown by BuildFrequencyOutputs when the kept list is empty: no n-gram reaches the percentage
    ''' threshold and the dictionary box adds no words.
    ''' </summary>
    Friend Const NgramFrequencyErrorMessage As String = "MEH has run into a problem while processing your text. No N-grams occur at a high enough frequency to be included in further analysis. You may consider lowering your minimum cutoffs to less restrictive values."

    ''' <summary>
    ''' Needs an input folder first. If the output dialog is dismissed, FilesGoHere and every
    ''' setting stay as they were; otherwise the menus are copied into OutputOptions and the run
    ''' goes to BG_Worker.
    ''' </summary>
    Private Sub AnalyzeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AnalyzeToolStripMenuItem.Click
        If OutputOptions.FilesAreInHere = "" Then
            MsgBox("Please click ""Select Folder"" and choose the folder with your .txt files first.", MsgBoxStyle.Information, "No folder selected")
            Exit Sub
        End If
        ' Cancel leaves everything as it is.
        If OutputFolderBrowser.ShowDialog() <> DialogResult.OK Then Exit Sub
        FilesGoHere = OutputFolderBrowser.SelectedPath

        ' The menus become the run's settings; the other items set theirs when clicked.
        OutputOptions.DecimalRounding = CByte(NumberOfDecimalsComboBox.Text)
        OutputOptions.ReadWriteEncoding = EncodingDic(ToolStripEncodingComboBox.Text)
        OutputOptions.Processors_to_Use = CInt(ProcessorsToUseComboBox.Text)
        OutputOptions.SkipIndexing = OnTheFlyFolderIndexingToolStripMenuItem.Checked
        OutputOptions.SkipReadErrors = SkipFilesThatCannotBeOpenedReadToolStripMenuItem.Checked
        OutputOptions.DictionaryFile = GenerateDictionaryFileToolStripMenuItem.Checked
        OutputOptions.SortFreqDictionary = SortFrequencyDictionaryOutputToolStripMenuItem.Checked
        OutputOptions.BinaryOutput = GenerateBinaryOutputToolStripMenuItem.Checked
        OutputOptions.VerboseOutput = GenerateVerboseOutputToolStripMenuItem.Checked
        OutputOptions.DTMOutput = GenerateDocumentTermFrequencyOutputToolStripMenuItem.Checked
        OutputOptions.TF_IDF_Output = GenerateTFIDFOutputToolStripMenuItem.Checked
        OutputOptions.StopList_Before_Conversions = StopListBeforeConversionsToolStripMenuItem.Checked

        ' DisableAllStuff runs first and Cancel Analysis is enabled after it, so the cancel item
        ' stays usable while the worker runs.
        ReadyTimer.Stop()
        AnalyzeToolStripMenuItem.BackColor = Color.LightSkyBlue
        DisableAllStuff()
        CancelAnalysisToolStripMenuItem.Enabled = True
        BG_Worker.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' The run, stage by stage; CurrentOperation holds the stage names that
    ''' BG_Worker_ProgressChanged reads. Cancellation is checked between stages and files, and the
    ''' completed handler reports the outcome.
    ''' </summary>
    Private Sub BG_Worker_DoWork(sender As Object, e As DoWorkEventArgs) Handles BG_Worker.DoWork
        ' Both folder names carry fileDateTime, so each run writes into its own new folders. The
        ' trailing backslash lets later code append file names directly.
        OutputOptions.TF_Folder = FilesGoHere & "\MEH Term Frequencies " & fileDateTime & "\"
        OutputOptions.Network_Data_Folder = FilesGoHere & "\MEH Network Data " & fileDateTime & "\"
        If OutputOptions.Create_TDFs Then Directory.CreateDirectory(OutputOptions.TF_Folder)
        If OutputOptions.Individual_Networks Then
            ' Only the chosen network method gets a subfolder. ProcessFile writes the skip-gram
            ' files under it; BuildFrequencyOutputs writes the baserate files.
            Directory.CreateDirectory(OutputOptions.Network_Data_Folder & If(OutputOptions.BaserateMethodNetwork, "Baserate Method\", "Skip-gram Method\"))
        End If
        ' ProcessFile reads LemmaLanguageString to decide on the English fix-ups, so it is set
        ' before any file is processed.
        LemmaLanguageString = CStr(LemmatizeDropdownToolStripComboBox.SelectedItem)

        ' Enumerated lazily, so with "On the Fly" indexing the files are found while they are
        ' analysed and the progress bar stays at 0.
        Dim files As IEnumerable(Of FileInfo) = New DirectoryInfo(OutputOptions.FilesAreInHere).EnumerateFiles("*.txt", OutputOptions.SearchFolderDepth)
        TotalNumberOfObservations = 0
        If Not OutputOptions.SkipIndexing Then
            CurrentOperation = "Indexing files..."
            BG_Worker.ReportProgress(0)
            ' ToList walks the folder once up front so the count can size the progress bar;
            ' Parallel.ForEach then reuses the same list instead of enumerating the folder again.
            files = files.ToList()
            TotalNumberOfObservations = CULng(files.Count())
        End If

        ' Every ProcessFile call shares this object. Only FilesProcessed is written during the
        ' parallel pass; the other fields are set here and then only read.
        Dim state As New ProcessingState With {
            .Conversions = New List(Of Regex_Conversion_Item),
            .StopWords = StopwordsTextbox.Lines.Select(Function(line) line.Trim()).Where(Function(line) line <> "").ToArray(),
            .Delimiter = If(OutputInEuropeanFormatToolStripMenuItem.Checked, ";", ","),
            .WorkArgs = e,
            .Owner = Me}
        state.RemoveStopWords = state.StopWords.Length > 0
        For Each line As String In ConversionTextbox.Lines
            ' Each "original^conversion" line; other lines are not conversions.
            Dim parts As String() = line.Split("^"c)
            ' "colour^color" becomes a conversion. "a^b^c", a line with no caret, and "^x" are all
            ' ignored.
            If parts.Length = 2 AndAlso parts(0).Trim() <> "" Then state.Conversions.Add(New Regex_Conversion_Item(parts(0), parts(1)))
        Next
        state.UseConversions = state.Conversions.Count > 0
        ' One lemmatizer for the chosen language is built here and used by every parallel file.
        If UseLemmagenLemmatizationToolstripMenu.Checked Then state.LemmaTool = New LemmatizerPrebuiltCompact(LemmaLanguageString)

        If OutputOptions.Create_TDFs Then
            CurrentOperation = "Currently running Term Frequency Analysis"
            BG_Worker.ReportProgress(0)
            ' g is the stopwatch that throttles progress reports across threads; h hands every
            ' file the same state.
            Dim analysis As New FileAnalysis With {.g = Stopwatch.StartNew(), .h = state}
            ' MaxDegreeOfParallelism caps the number of files processed at once at the "Processors
            ' to Use" value.
            Parallel.ForEach(files, New ParallelOptions With {.MaxDegreeOfParallelism = CInt(OutputOptions.Processors_to_Use)}, AddressOf analysis.ProcessFile)
        End If

        ' The frequency stages run only when more than term-frequency files was asked for and no
        ' cancel arrived during the file pass.
        If Not OutputOptions.TDFs_Only And Not BG_Worker.CancellationPending Then BuildFrequencyOutputs(state)
        ' ProcessFile may already have set Cancel through WorkArgs; setting it here also covers
        ' cancels raised during BuildFrequencyOutputs.
        If BG_Worker.CancellationPending Then e.Cancel = True
        ' Suppressed term-frequency files served only this run; the networks stay.
        If SuppressFileFrequencyOutputsToolStripMenuItem.Checked And OutputOptions.Individual_Networks And OutputOptions.Create_TDFs Then
            ' The recursive delete removes every term-frequency file and subfolder of this run. It
            ' comes after the tables and baserate networks have been built from them.
            Directory.Delete(OutputOptions.TF_Folder, True)
        End If
    End Sub

    ''' <summary>
    ''' Reads a term-frequency file: the number in its header line is the observation's word count,
    ''' then one "n-gram TAB count" line per n-gram.
    ''' </summary>
    Private Function ReadTermFrequencyFile(tfFile As FileInfo, ByRef wordCount As ULong) As Dictionary(Of String, NGram_Freq_Item)
        Dim nGrams As New Dictionary(Of String, NGram_Freq_Item)
        Dim lines As String() = {}
        ' If the read keeps failing and the user cancels, lines stays empty. The function then
        ' returns an empty table with a word count of 0.
        RetryOrCancel(tfFile.Name, "Read", Sub() lines = File.ReadAllLines(tfFile.FullName, OutputOptions.ReadWriteEncoding))
        wordCount = 0
        If lines.Length = 0 Then Return nGrams
        ' From a header such as "Document Word Count Prior to Stop Word Removal = 250. Conversions
        ' = ...", the first "=" followed by digits gives 250.
        Dim header As Match = Regex.Match(lines(0), "=\s*(\d+)")
        If header.Success Then wordCount = CULng(header.Groups(1).Value)
        For Each line As String In lines.Skip(1)
            Dim parts As String() = line.Split(ControlChars.Tab)
            ' Each n-gram enters as a single observation (Obs_Count 1) with its count as
            ' Total_WordCount, so summing Obs_Count during merging counts the observations that
            ' hold it. Val reads "3" as 3. Lines without exactly one tab are skipped, and a
            ' repeated n-gram keeps its last count.
            If parts.Length = 2 Then nGrams(parts(0)) = New NGram_Freq_Item(parts(0), CULng(Val(parts(1))), 1UL, 0UL, 0.0, 0.0)
        Next
        Return nGrams
    End Function

    ''' <summary>
    ''' Merges the observations' tables in passes of Number_Of_Items_To_Combine until one is left.
    ''' "Dynamically Adjust" evens out the group sizes of each pass, "Decrement" lowers the group
    ''' size by one after each pass (not below 2), and pruning drops the n-grams under the floor
    ''' from every table merged from the starting pass on.
    ''' </summary>
    Private Function CombineFrequencyTables(tables As List(Of Dictionary(Of String, NGram_Freq_Item))) As Dictionary(Of String, NGram_Freq_Item)
        ' No tables means an empty result; tables(0) below needs at least one.
        If tables.Count = 0 Then Return New Dictionary(Of String, NGram_Freq_Item)
        ' A group size of at least 2 makes every pass leave fewer tables than it started with, so
        ' the loop ends.
        Dim itemsPerPass As Integer = Math.Max(2, CInt(OutputOptions.Number_Of_Items_To_Combine))
        Dim pass As ULong = 0
        Do While tables.Count > 1
            pass += 1UL
            If OutputOptions.AutoAdjustDecrements Then
                ' Spreads the tables evenly over the same number of groups. For 9 tables and size
                ' 4: ceil(9/4)=3 groups, ceil(9/3)=3 per group, giving 3,3,3 instead of 4,4,1.
                itemsPerPass = CInt(Math.Ceiling(tables.Count / Math.Ceiling(tables.Count / itemsPerPass)))
            End If
            Dim merged As New List(Of Dictionary(Of String, NGram_Freq_Item))
            For first As Integer = 0 To tables.Count - 1 Step itemsPerPass
                ' The first table of each group is merged into in place. Items from the other
                ' tables are added by reference and later summed into, so the input dictionaries
                ' and their items are changed by the merge.
                Dim combined As Dictionary(Of String, NGram_Freq_Item) = tables(first)
                For other As Integer = first + 1 To Math.Min(first + itemsPerPass, tables.Count) - 1
                    For Each item As NGram_Freq_Item In tables(other).Values
                        If combined.ContainsKey(item.NGram_Item) Then
                            combined(item.NGram_Item).Total_WordCount += item.Total_WordCount
                            combined(item.NGram_Item).Obs_Count += item.Obs_Count
                        Else
                            combined.Add(item.NGram_Item, item)
                        End If
                    Next
                Next
                ' Pruning starts at pass PruneLowBaserates_PassNumb and keeps only n-grams whose
                ' summed count has reached the floor so far.
                If OutputOptions.PruneLowBaserates And pass >= OutputOptions.PruneLowBaserates_PassNumb Then
                    combined = combined.Values.Where(Function(item) item.Total_WordCount >= OutputOptions.PruneLowBaserates_Floor).ToDictionary(Function(item) item.NGram_Item)
                End If
                merged.Add(combined)
            Next
            tables = merged
            ' The decrement applies after a pass, so the first pass always uses the starting (or
            ' adjusted) size.
            If OutputOptions.Decrement_Combination_Number_Each_Passthrough And itemsPerPass > 2 Then itemsPerPass -= 1
        Loop
        Return tables(0)
    End Function

    ''' <summary>
    ''' Stages 3 to 6: the combined frequency table and list, the kept n-grams, the dictionary file,
    ''' the output tables and the baserate networks.
    ''' </summary>
    Private Sub BuildFrequencyOutputs(state As ProcessingState)
        Dim d As String = state.Delimiter
        ' Term-frequency files come from this run's folder. When none were created this run, they
        ' are read from the input folder instead.
        Dim tfRoot As New DirectoryInfo(If(OutputOptions.Create_TDFs, OutputOptions.TF_Folder, OutputOptions.FilesAreInHere))
        ' Val turns an empty or non-numeric box into 0, which lets every observation through.
        Dim minimumWords As Double = Val(WCExcludeTextBox.Text)
        Dim observations As New List(Of FileInfo)
        Dim tables As New List(Of Dictionary(Of String, NGram_Freq_Item))

        CurrentOperation = "Building Combined Frequency Table"
        ' In name order, as Windows lists a folder, so the table rows do not depend on the disk.
        For Each tfFile As FileInfo In tfRoot.EnumerateFiles("*.txt", OutputOptions.SearchFolderDepth).OrderBy(Function(found) found.FullName)
            Dim wordCount As ULong
            Dim nGrams As Dictionary(Of String, NGram_Freq_Item) = ReadTermFrequencyFile(tfFile, wordCount)
            ' Observations under "Min. Word Count Allowed" are left out of everything that follows.
            If wordCount >= minimumWords Then
                observations.Add(tfFile)
                ' A pre-made list replaces the combined table, so its parts are not kept.
                If Not OutputOptions.UsePremadeFreqList Then tables.Add(nGrams)
            End If
            ' Progress counts the observations kept so far, not the files read.
            BG_Worker.ReportProgress(observations.Count)
            If BG_Worker.CancellationPending Then Exit Sub
        Next
        ' This count is the divisor for the observation percentages and for the IDF below.
        NumberOfObservationsBeingUsed = CULng(observations.Count)

        ' Kept: the n-grams in at least the minimum percentage of the used observations (from the
        ' pre-made list when one is used), then every dictionary word.
        Dim threshold As Double = Val(PercentageToUseTextBox.Text)
        Dim kept As New List(Of String)
        If OutputOptions.UsePremadeFreqList Then
            ' The header row is skipped. Each line splits on ";" if it contains one, otherwise on
            ' ",". Column 4 is the percentage; turning a comma into a dot reads "12,5" as 12.5.
            For Each line As String In OutputOptions.PremadeFreqListContents.ToString().Split(ControlChars.Lf).Skip(1)
                Dim parts As String() = line.Trim().Split(If(line.Contains(";"), ";"c, ","c))
                If parts.Length >= 4 AndAlso Val(parts(3).Replace(",", ".")) >= threshold Then kept.Add(parts(0))
            Next
        Else
            Dim frequencyList As IEnumerable(Of NGram_Freq_Item) = CombineFrequencyTables(tables).Values
            For Each item As NGram_Freq_Item In frequencyList
                ' An n-gram found in 3 of 12 used observations gets 3/12*100 = 25.
                item.Obs_Percentage = item.Obs_Count / NumberOfObservationsBeingUsed * 100
            Next
            ' Highest total count first; ties are broken alphabetically.
            If OutputOptions.SortFreqDictionary Then frequencyList = frequencyList.OrderByDescending(Function(item) item.Total_WordCount).ThenBy(Function(item) item.NGram_Item)
            Dim listText As New StringBuilder("N-gram" & d & "Frequency" & d & "Observations" & d & "Percentage of Observations" & vbCrLf)
            For Each item As NGram_Freq_Item In frequencyList
                listText.Append(item.NGram_Item & d & item.Total_WordCount & d & item.Obs_Count & d & FormatOutputNumber(item.Obs_Percentage, d) & vbCrLf)
            Next
            ' A false result means the user cancelled a failed write, so the stage stops.
            If Not WriteOutputFile("MEH Frequency List " & fileDateTime & ".csv", listText.ToString()) Then Exit Sub
            ' Kept n-grams follow the list's order, which sets the column order of every table.
            kept.AddRange(frequencyList.Where(Function(item) item.Obs_Percentage >= threshold).Select(Function(item) item.NGram_Item))
        End If
        ' Dictionary words are lowercased, appended after the frequency n-grams, and skipped when
        ' already kept.
        For Each word As String In DictionaryTextBox.Lines.Select(Function(line) line.Trim().ToLower())
            If word <> "" And Not kept.Contains(word) Then kept.Add(word)
        Next
        If kept.Count = 0 Then
            MsgBox(NgramFrequencyErrorMessage, MsgBoxStyle.Exclamation, "No N-grams to analyze!")
            BG_Worker_Send_Email.RunWorkerAsync(New String() {"Ngram Frequency Error", ""})
            BG_Worker.CancelAsync()
            Exit Sub
        End If

        If OutputOptions.DictionaryFile Then
            CurrentOperation = "Building dictionary file"
            BG_Worker.ReportProgress(0)
            Dim words As IEnumerable(Of String) = kept
            ' Sorting the dictionary file alphabetically changes only the file; the table columns
            ' keep their order.
            If OutputOptions.SortFreqDictionary Then words = kept.OrderBy(Function(word) word)
            If Not WriteOutputFile("MEH Dictionary " & fileDateTime & ".txt", String.Join(vbCrLf, words) & vbCrLf) Then Exit Sub
        End If

        ' One row per used observation: its name, segment, word count and the kept n-grams' counts.
        ' The columns count their own observations, which the TF-IDF needs.
        CurrentOperation = "Rescanning files for frequencies"
        FrequencyListCount = CULng(kept.Count)
        ' Fresh column items with zero counts. Their Obs_Count is recounted below, so dictionary
        ' words and pre-made lists get counts too.
        Dim columns As List(Of NGram_Freq_Item) = kept.Select(Function(nGram) New NGram_Freq_Item(nGram, 0UL, 0UL, 0UL, 0.0, 0.0)).ToList()
        Dim rows As New List(Of Tuple(Of String, String, ULong, ULong()))
        For Each tfFile As FileInfo In observations
            Dim wordCount As ULong
            Dim nGrams As Dictionary(Of String, NGram_Freq_Item) = ReadTermFrequencyFile(tfFile, wordCount)
            ' counts(i) belongs to kept(i) and columns(i); n-grams absent from the file stay 0.
            Dim counts(columns.Count - 1) As ULong
            For column As Integer = 0 To columns.Count - 1
                If nGrams.ContainsKey(columns(column).NGram_Item) Then
                    counts(column) = nGrams(columns(column).NGram_Item).Total_WordCount
                    ' Counts each used observation that holds the n-gram, for the IDF.
                    columns(column).Obs_Count += 1UL
                End If
            Next
            ' "doc-2.txt" is segment 2 of "doc.txt"; other names have no segment.
            Dim name As Match = Regex.Match(tfFile.FullName.Substring(tfRoot.FullName.Length).TrimStart("\"c, "/"c), "^(.*?)(?:-(\d+))?\.txt$")
            ' Row: the source file name, the segment number, the word count from the header, and
            ' the per-column counts.
            rows.Add(Tuple.Create(name.Groups(1).Value & ".txt", name.Groups(2).Value, wordCount, counts))
            BG_Worker.ReportProgress(rows.Count)
            If BG_Worker.CancellationPending Then Exit Sub
        Next
        For Each column As NGram_Freq_Item In columns
            ' With 100 used observations and a column in 10, IDF = ln(100/10) ≈ 2.303. A column in
            ' no observation gets 0 instead of dividing by zero.
            column.IDF = If(column.Obs_Count = 0, 0.0, Math.Log(NumberOfObservationsBeingUsed / column.Obs_Count))
        Next

        ' "qqnumberqq" is the number token ProcessFile inserts; headers show it as "#".
        Dim header As String = "Filename" & d & "Segment" & d & "WC" & d & String.Join(d, kept).Replace("qqnumberqq", "#") & vbCrLf
        ' Each enabled output type maps to a formatter taking the cell's count, the row's word
        ' count and the column. Every type then shares the same header and row loop.
        Dim tableValues As New Dictionary(Of String, Func(Of ULong, ULong, NGram_Freq_Item, String))
        If OutputOptions.BinaryOutput Then tableValues.Add("Binary", Function(count, words, column) If(count > 0, "1", "0"))
        ' 3 occurrences in a 200-word observation give 3/200*100 = 1.5.
        If OutputOptions.VerboseOutput Then tableValues.Add("Verbose", Function(count, words, column) FormatOutputNumber(count / words * 100, d))
        If OutputOptions.DTMOutput Then tableValues.Add("DTM", Function(count, words, column) count.ToString())
        ' 3 occurrences in 200 words with IDF 2.303 give 0.015*2.303 ≈ 0.0345.
        If OutputOptions.TF_IDF_Output Then tableValues.Add("TF-IDF", Function(count, words, column) FormatOutputNumber(count / words * column.IDF, d))
        For Each table As KeyValuePair(Of String, Func(Of ULong, ULong, NGram_Freq_Item, String)) In tableValues
            Dim tableText As New StringBuilder(header)
            For Each row As Tuple(Of String, String, ULong, ULong()) In rows
                tableText.Append(row.Item1 & d & row.Item2 & d & row.Item3)
                For column As Integer = 0 To columns.Count - 1
                    tableText.Append(d & table.Value(row.Item4(column), row.Item3, columns(column)))
                Next
                tableText.Append(vbCrLf)
            Next
            If Not WriteOutputFile("MEH " & table.Key & " Output " & fileDateTime & ".csv", tableText.ToString()) Then Exit Sub
        Next

        If OutputOptions.Individual_Networks And OutputOptions.BaserateMethodNetwork Then
            ' Two kept n-grams are joined once for every observation of the document holding both.
            CurrentOperation = "Building/writing node and edge matrices and lists..."
            BG_Worker.ReportProgress(0)
            ' Rows sharing a file name are the segments of one source document, so each document
            ' gets its own network file.
            For Each document As IGrouping(Of String, Tuple(Of String, String, ULong, ULong())) In rows.GroupBy(Function(row) row.Item1)
                Dim edges As New Dictionary(Of String, ULong)
                For Each row As Tuple(Of String, String, ULong, ULong()) In document
                    For source As Integer = 0 To columns.Count - 1
                        For target As Integer = source + 1 To columns.Count - 1
                            ' A pair of columns is joined when both counts are non-zero in the
                            ' same segment. The edge weight ends up as the number of that
                            ' document's segments holding both.
                            If row.Item4(source) > 0 And row.Item4(target) > 0 Then
                                Dim edge As String = kept(source) & "~" & kept(target)
                                edges(edge) = If(edges.ContainsKey(edge), edges(edge), 0UL) + 1UL
                            End If
                        Next
                    Next
                Next
                Dim networkText As New StringBuilder("Source" & d & "Target" & d & "Type" & d & "Id" & d & "Weight" & vbCrLf)
                For Each edge As KeyValuePair(Of String, ULong) In edges
                    ' Replacing "~" with the delimiter fills the Source and Target columns; the Id
                    ' column keeps the tilde key.
                    networkText.Append(edge.Key.Replace("~", d) & d & "Undirected" & d & edge.Key & d & edge.Value & vbCrLf)
                Next
                ' Mirrors the document's subfolder. For a top-level document the name part is
                ' empty and only the base folder is created.
                Directory.CreateDirectory(OutputOptions.Network_Data_Folder & "Baserate Method\" & Path.GetDirectoryName(document.Key))
                ' The path is relative to FilesGoHere, because WriteOutputFile prefixes it.
                ' Cutting four characters drops ".txt".
                Dim networkFile As String = "MEH Network Data " & fileDateTime & "\Baserate Method\" & document.Key.Substring(0, document.Key.Length - 4) & ".csv"
                ' Or evaluates both sides, so the write always happens before the cancel check.
                If Not WriteOutputFile(networkFile, networkText.ToString().Replace("qqnumberqq", "#")) Or BG_Worker.CancellationPending Then Exit Sub
            Next
        End If
    End Sub

    ''' <summary>
    ''' Rounds to "Number of decimals" without exponents; European format takes a decimal comma.
    ''' </summary>
    Private Function FormatOutputNumber(value As Double, delimiter As String) As String
        ' With 3 decimals, 12.34567 rounds to 12.346 and prints as "12.346". With "#" digits,
        ' trailing zeros drop, so 2.5 prints "2.5".
        Dim text As String = Math.Round(value, OutputOptions.DecimalRounding).ToString("0." & New String("#"c, OutputOptions.DecimalRounding), Globalization.CultureInfo.InvariantCulture)
        ' The semicolon delimiter marks European format, so "12.346" becomes "12,346".
        Return If(delimiter = ";", text.Replace(".", ","), text)
    End Function

    ''' <summary>
    ''' Writes one output file under the output folder, with the Retry/Cancel form of ProcessFile.
    ''' </summary>
    Private Function WriteOutputFile(fileName As String, text As String) As Boolean
        ' Overwrites any existing file of that name in the output folder.
        Return RetryOrCancel(fileName, "Write", Sub() My.Computer.FileSystem.WriteAllText(FilesGoHere & "\" & fileName, text, False, OutputOptions.ReadWriteEncoding))
    End Function

    ''' <summary>
    ''' Runs a read or write until it succeeds or the user cancels the run, reporting the failure
    ''' as ProcessFile does. False means the run is being cancelled.
    ''' </summary>
    Private Function RetryOrCancel(fileName As String, kind As String, work As Action) As Boolean
        ' Repeats the action until it succeeds. Each failure starts BG_Worker_Send_Email with the
        ' kind and file name and shows a Retry/Cancel box; Cancel requests cancellation and
        ' returns False.
        Do
            Try
                work()
                Return True
            Catch ex As Exception
                BG_Worker_Send_Email.RunWorkerAsync(New String() {kind & " Error", fileName})
                Dim message As String = If(kind = "Read", "There was an error reading """ & fileName & """" & vbCrLf & "You may fix the issue and click ""Retry"" to proceed or cancel the analysis.", "Please close the file """ & fileName & """" & vbCrLf & "then click ""Retry"" to proceed...")
                If MsgBox(message, MsgBoxStyle.RetryCancel, If(kind = "Read", "Error reading file!", "Error writing to file!")) = MsgBoxResult.Cancel Then
                    BG_Worker.CancelAsync()
                    Return False
                End If
            End Try
        Loop
    End Function


    Partial Friend NotInheritable Class FileAnalysis
        ''' <summary>
        ''' Shared by every parallel ProcessFile call. It is read and restarted only inside
        ''' ScoreKeeperLock, so progress goes out at most about once every 333 ms.
        ''' </summary>
        Public g As Stopwatch
        ''' <summary>
        ''' The ProcessingState that DoWork hands to every file.
        ''' </summary>
        Public h As ProcessingState

        ''' <summary>
        ''' One file: read it, normalize the text, apply stop words, conversions and lemmatization,
        ''' split it into segments, and count n-grams per segment. Each segment is written as
        ''' "name-k.txt" in the term-frequency folder, with skip-gram network rows when that method
        ''' is chosen.
        ''' </summary>
        Friend Sub ProcessFile(itemChecked As FileInfo, loopstate As ParallelLoopState)
            Dim fileName As String = itemChecked.Name
            Dim fileText As String = ""
            Dim readDone As Boolean = False
            Dim words As String()
            Dim segmentCount As ULong
            Dim segments As String()

            ' Retries the read until it works, the user cancels, or read errors are set to be
            ' skipped. In the skip case the text stays empty and yields one term-frequency file
            ' with word count 0.
            While Not readDone
                Try
                    Dim textBuilder As New StringBuilder()
                    Using reader As New StreamReader(itemChecked.Directory.ToString() & "\" & fileName, OutputOptions.ReadWriteEncoding)
                        While reader.Peek() <> -1
                            textBuilder.AppendLine(reader.ReadLine())
                        End While
                    End Using
                    fileText = textBuilder.ToString()
                    readDone = True
                Catch ex As Exception
                    If Not OutputOptions.SkipReadErrors Then
                        h.Owner.BG_Worker_Send_Email.RunWorkerAsync(New String() {"Read Error", fileName})
                        If MsgBox("There was an error reading """ & fileName & """" & vbCrLf & "It is possible that this file is being used by" & vbCrLf & "another program or has been moved since your analysis began. If the file is extremely large, you might have to split the file into multiple files before MEH is able to process it." & vbCrLf & vbCrLf & "You may fix the issue and click ""Retry"" to proceed or cancel the analysis.", MsgBoxStyle.RetryCancel, "Error reading file!") = MsgBoxResult.Cancel Then
                            h.Owner.BG_Worker.CancelAsync()
                            readDone = True
                            ' Break stops new files from starting; this call still runs to the end
                            ' with the text it has.
                            loopstate.Break()
                        End If
                    Else
                        readDone = True
                    End If
                End Try
            End While

            SyncLock OutputOptions.ScoreKeeperLock
                ' Only the thread that finds more than 333 ms elapsed reports, naming its file and
                ' the shared processed count.
                If g.ElapsedMilliseconds > 333 Then
                    h.Owner.CurrentFileBeingProcessed = fileName
                    h.Owner.BG_Worker.ReportProgress(CInt(h.FilesProcessed))
                    g.Restart()
                End If
            End SyncLock

            ' Blank lines at both ends are removed before the split marker is inserted.
            fileText = fileText.Trim(vbCrLf.ToCharArray())
            If OutputOptions.TypeOfSegmentation = "RegexSplits" Then
                ' The split pattern runs on the original-case text. The marker is made of word
                ' characters, so it survives the cleaning below and becomes its own word.
                fileText = Regex.Replace(fileText, OutputOptions.SegmentOptionString, " qqsegmentgoeshereqq ")
            End If
            fileText = fileText.ToLower()
            fileText = fileText.Replace(vbCr, " ").Replace(vbLf, " ").Replace(vbCrLf, " ")
            ' Sentence punctuation becomes spaces and curly apostrophes become straight ones, so
            ' "don’t" and "don't" count as the same word.
            fileText = fileText.Replace("?", " ").Replace("!", " ").Replace(".", " ").Replace("’", "'")

            ' The second pass strips edges the first one uncovers. In " '-word", removing " '"
            ' leaves " -word" after the " -" replacement has already run, so the hyphen only goes
            ' on the second pass.
            For pass As Integer = 1 To 2
                fileText = " " & fileText & " "
                fileText = Regex.Replace(fileText, "[^\w\-']", " ").Replace(" -", " ").Replace("- ", " ").Replace("' ", " ").Replace(" '", " ").Replace("_", " ")
                ' A run of digits and the rest of its token becomes one number token: "3rd"
                ' becomes "qqnumberqq", and "abc123" becomes "abc qqnumberqq".
                fileText = Regex.Replace(fileText, "\d+(\S+)?", " qqnumberqq ")
                fileText = fileText.Replace("qqnumberqq", " qqnumberqq ")
                Do While fileText.Contains("  ")
                    fileText = fileText.Replace("  ", " ")
                Loop
                Do While fileText.Contains("--")
                    fileText = fileText.Replace("--", "-").Replace(" -", " ").Replace("- ", " ")
                Loop
                Do While fileText.Contains("''")
                    fileText = fileText.Replace("''", "'")
                Loop
                fileText = fileText.Trim()
            Next

            ' After cleaning, the text is single-spaced lowercase words with no outer spaces,
            ' which every later split on " " relies on.
            fileText = fileText.Replace(".", " ")
            Do While fileText.Contains("  ")
                fileText = fileText.Replace("  ", " ")
            Loop
            fileText = fileText.Trim()

            ' With "Process Stop List Before Conversions" the stop words go here, before the
            ' conversions; otherwise from each segment after them.
            If h.RemoveStopWords And OutputOptions.StopList_Before_Conversions Then
                fileText = RemoveStopWords(fileText)
            End If
            If h.UseConversions Then
                ' Doubling the spaces gives each word its own bordering spaces, so adjacent words
                ' can each be matched.
                fileText = " " & fileText.Trim().Replace(" ", "  ") & " "
                For Each conversion As Regex_Conversion_Item In h.Conversions
                    Try
                        ' A conversion that throws is skipped, and the text keeps its value from
                        ' before that conversion.
                        fileText = conversion.ConversionRegexPattern.Replace(fileText, conversion.RegexReplaceString)
                    Catch ex As Exception
                    End Try
                Next
                Do While fileText.Contains("  ")
                    fileText = fileText.Replace("  ", " ")
                Loop
                fileText = fileText.Trim()
            End If

            If h.Owner.UseLemmagenLemmatizationToolstripMenu.Checked Then
                ' Lemmatizes word by word, so the rebuilt text has the same word positions.
                Dim lemmaWords As String() = fileText.ToLower().Replace(New String(vbCrLf.ToCharArray()), "").Replace(".", " .").Split(" "c)
                For lemmaIndex As ULong = 0 To CULng(lemmaWords.Length - 1)
                    lemmaWords(CInt(lemmaIndex)) = DirectCast(h.LemmaTool, Lemmatizer).Lemmatize(lemmaWords(CInt(lemmaIndex)))
                Next
                fileText = ""
                For lemmaIndex As ULong = 0 To CULng(lemmaWords.Length - 1)
                    fileText = fileText & lemmaWords(CInt(lemmaIndex)) & " "
                Next
                lemmaWords = Nothing
                ' A "+" in a lemma becomes a space, so such a lemma counts as several words.
                fileText = fileText.Replace("+", " ").Replace(" .", ".").Trim(" "c)
                fileText = fileText.Trim().Replace("+", " ")
                If h.Owner.LemmaLanguageString = "English" Then
                    ' Splits the listed fused forms, such as "ibe", back into two words; this
                    ' happens only for English.
                    fileText = Regex.Replace(fileText, "\bibe\b", "i be")
                    fileText = Regex.Replace(fileText, "\byoube\b", "you be")
                    fileText = Regex.Replace(fileText, "\bihave\b", "i have")
                    fileText = Regex.Replace(fileText, "\byouhave\b", "you have")
                    fileText = Regex.Replace(fileText, "\bhewill\b", "he will")
                    fileText = Regex.Replace(fileText, "\biwill\b", "i will")
                    fileText = Regex.Replace(fileText, "\bshewill\b", "she will")
                    fileText = Regex.Replace(fileText, "\btheywill\b", "they will")
                    fileText = Regex.Replace(fileText, "\btheybe\b", "they be")
                    fileText = Regex.Replace(fileText, "\btheyhave\b", "they have")
                    fileText = Regex.Replace(fileText, "\bwebe\b", "we be")
                    fileText = Regex.Replace(fileText, "\bwehave\b", "we have")
                    fileText = Regex.Replace(fileText, "\bwhatwill\b", "what will")
                    fileText = Regex.Replace(fileText, "\bwhatbe\b", "what be")
                    fileText = Regex.Replace(fileText, "\bwhathave\b", "what have")
                    fileText = Regex.Replace(fileText, "\bwhowill\b", "who will")
                    fileText = Regex.Replace(fileText, "\bwhobe\b", "who be")
                    fileText = Regex.Replace(fileText, "\bwhohave\b", "who have")
                    fileText = Regex.Replace(fileText, "\byouwill\b", "you will")
                    fileText = Regex.Replace(fileText, "\bwewill\b", "we will")
                End If
            End If

            ' Splitting on single spaces is exact because the text has no doubled spaces; an empty
            ' text yields one empty word.
            words = fileText.Split(" "c)
            segmentCount = 1
            Select Case OutputOptions.TypeOfSegmentation
                Case "None"
                    segmentCount = 1
                Case "EqualNumSegments"
                    ' Val of 0 or of non-numeric text keeps a single segment.
                    If Val(OutputOptions.SegmentOptionString) <> 0 Then
                        segmentCount = CULng(Val(OutputOptions.SegmentOptionString))
                    End If
                Case "DesiredSizeSegments"
                    If Val(OutputOptions.SegmentOptionString) <> 0 Then
                        ' 250 words with a desired size of 100 give ceil(2.5) = 3 segments.
                        segmentCount = CULng(Math.Ceiling(words.Count() / Val(OutputOptions.SegmentOptionString)))
                    End If
                Case "RegexSplits"
                    ' Every marker closes a segment, so n markers give n+1 segments.
                    segmentCount = CULng(words.Where(Function(value) value = "qqsegmentgoeshereqq").Count() + 1)
            End Select

            ' The array's upper bound is segmentCount, so it always has room for every segment
            ' index used below.
            segments = New String(CInt(segmentCount)) {}
            ' No more segments than words: 3 words asked for 5 segments get 3.
            If segmentCount > words.Length Then
                segmentCount = CULng(words.Length)
                segments = New String(CInt(segmentCount)) {}
            End If

            If OutputOptions.TypeOfSegmentation <> "RegexSplits" Then
                Dim wordIndex As Integer = 0
                For segmentIndex As Integer = 0 To CInt(segmentCount - 1)
                    Dim segmentBuilder As New StringBuilder()
                    ' The end index is rounded to the nearest whole number. With 10 words in 3
                    ' segments, the ends are 2.33→2, 5.67→6 and 9, giving segments of 3, 4 and 3
                    ' words; wordIndex carries the start forward.
                    For wordPosition As ULong = CULng(wordIndex) To CULng((segmentIndex + 1) * (words.Length / segmentCount) - 1)
                        segmentBuilder.Append(words(CInt(wordPosition)))
                        segmentBuilder.Append(" ")
                        wordIndex += 1
                    Next
                    segments(segmentIndex) = segmentBuilder.ToString().Trim()
                Next
            Else
                Dim regexSegmentIndex As ULong = 0
                Dim segmentBuilder As New StringBuilder()
                For wordPosition As ULong = 0 To CULng(words.Length - 1)
                    If words(CInt(wordPosition)) <> "qqsegmentgoeshereqq" Then
                        segmentBuilder.Append(words(CInt(wordPosition)))
                        segmentBuilder.Append(" ")
                    Else
                        ' A marker closes the current segment; words before the first marker form
                        ' segment 0.
                        segments(CInt(regexSegmentIndex)) = segmentBuilder.ToString().Trim()
                        segmentBuilder.Clear().Append("")
                        regexSegmentIndex = CULng(regexSegmentIndex + 1)
                    End If
                Next
                segments(CInt(regexSegmentIndex)) = segmentBuilder.ToString().Trim()
            End If

            ' Drops references to the full text and the word list before the per-segment work.
            fileText = CStr(1)
            words = Nothing

            For segmentIndex As ULong = 0 To CULng(segmentCount - 1)
                Dim nGrams As New Dictionary(Of String, NGram_Freq_Item)()
                segments(CInt(segmentIndex)) = segments(CInt(segmentIndex)).Replace(New String(vbCrLf.ToCharArray()), " ")
                Dim wordCount As Integer = 0
                ' The count is taken before stop words are removed from the segment. In the
                ' before-conversions mode they were already removed at the file level, so there it
                ' excludes them.
                If Not String.IsNullOrWhiteSpace(segments(CInt(segmentIndex)).Trim()) Then
                    wordCount = Regex.Split(segments(CInt(segmentIndex)).Trim(), "\s").Length
                End If

                If h.RemoveStopWords And Not OutputOptions.StopList_Before_Conversions Then
                    segments(CInt(segmentIndex)) = RemoveStopWords(segments(CInt(segmentIndex)))
                End If

                Dim segmentWords As String() = Regex.Split(segments(CInt(segmentIndex)).Trim(), "\s")
                ' In plain mode the first position is N-1, the earliest at which a full N-gram
                ' ends.
                Dim startOffset As Byte = CByte(Val(h.Owner.NgramTextBox.Text) - 1)
                If OutputOptions.NsubXgrams Then
                    startOffset = 0
                End If

                ' Each position yields the n-gram ending there. With N=3 and "a b c d", plain mode
                ' gives "a b c" and "b c d". N-sub-X mode starts at 0 and yields lengths 1 to N.
                For wordPosition As ULong = startOffset To CULng(segmentWords.Count() - 1)
                    Dim maxLength As Byte = 1
                    If OutputOptions.NsubXgrams Then
                        maxLength = CByte(Val(h.Owner.NgramTextBox.Text))
                    End If
                    For lengthStep As SByte = CSByte(maxLength) To 1 Step -1
                        Dim nGram As String = ""
                        For offset As Integer = CInt(Val(h.Owner.NgramTextBox.Text) - lengthStep) To 0 Step -1
                            ' The loop starts at the earliest word, so one out-of-range word
                            ' empties the n-gram. At position 0 with N=3, only the unigram
                            ' survives.
                            If wordPosition - offset >= 0 Then
                                nGram = nGram & segmentWords(CInt(wordPosition - offset)) & " "
                            Else
                                nGram &= " "
                                Exit For
                            End If
                        Next
                        nGram = nGram.Trim()
                        If Not String.IsNullOrWhiteSpace(nGram) Then
                            If Not nGrams.ContainsKey(nGram) Then
                                ' A new n-gram starts at count 1 for this segment; repeats add 1
                                ' to Total_WordCount.
                                nGrams.Add(nGram, New NGram_Freq_Item(nGram, 1UL, 1UL, 0UL, 0.0, 0.0))
                            Else
                                Dim existing As NGram_Freq_Item = nGrams(nGram)
                                existing.Total_WordCount = CULng(existing.Total_WordCount + 1)
                            End If
                        End If
                    Next
                Next

                ' ReadTermFrequencyFile takes the word count from the first "=" and number in this
                ' header line.
                Dim summary As String = "Document Word Count Prior to Stop Word Removal = " & wordCount.ToString() & ". Conversions = " & h.UseConversions.ToString() & ", Lemmatization = " & h.Owner.UseLemmagenLemmatizationToolstripMenu.Checked.ToString() & vbCrLf
                For Each entry As KeyValuePair(Of String, NGram_Freq_Item) In nGrams
                    summary = summary & entry.Value.NGram_Item & vbTab & entry.Value.Total_WordCount.ToString() & vbCrLf
                Next

                Dim writeDone As Boolean = False
                Dim outputFolder As String = OutputOptions.TF_Folder
                ' When subfolders are searched, output mirrors the source file's folder below the
                ' input folder.
                If OutputOptions.SearchFolderDepth = SearchOption.AllDirectories Then
                    Dim subFolder As String = itemChecked.Directory.ToString().Replace(OutputOptions.FilesAreInHere, "")
                    If Not subFolder.EndsWith("\") Then
                        subFolder &= "\"
                    End If
                    outputFolder = OutputOptions.TF_Folder & subFolder
                    If Not Directory.Exists(outputFolder) Then
                        Directory.CreateDirectory(outputFolder)
                    End If
                End If
                ' Segment k of "doc.txt" is written as "doc-k.txt", counting from 1;
                ' BuildFrequencyOutputs parses that suffix back out.
                Dim outputFileName As String = fileName.Substring(0, fileName.Length - 4) & "-" & (segmentIndex + 1).ToString() & ".txt"

                Do While Not writeDone
                    Try
                        ' Number tokens are written as "#" in the file.
                        My.Computer.FileSystem.WriteAllText(outputFolder & outputFileName, summary.ToString().Replace("qqnumberqq", "#"), False, OutputOptions.ReadWriteEncoding)
                        writeDone = True
                    Catch ex As Exception
                        h.Owner.BG_Worker_Send_Email.RunWorkerAsync(New String() {"Write Error", outputFileName})
                        If MsgBox("Please close the file """ & outputFileName & """" & vbCrLf & "then click ""Retry"" to proceed...", MsgBoxStyle.RetryCancel, "Error writing to file!") = MsgBoxResult.Cancel Then
                            h.Owner.BG_Worker.CancelAsync()
                            writeDone = True
                        End If
                    End Try
                Loop

                ' Once cancellation is pending, the remaining segments of this file are skipped.
                If h.Owner.BG_Worker.CancellationPending Then
                    h.WorkArgs.Cancel = True
                    Exit For
                End If

                ' Skip-gram rows are written per segment, but only for segments that meet the
                ' minimum word count; all segments of one file go into one CSV named after the
                ' file.
                If OutputOptions.Individual_Networks And Not OutputOptions.BaserateMethodNetwork And wordCount >= Val(h.Owner.WCExcludeTextBox.Text) Then
                    Dim relativeFolder As String = ""
                    If OutputOptions.SearchFolderDepth = SearchOption.AllDirectories Then
                        relativeFolder = itemChecked.Directory.ToString().Replace(OutputOptions.FilesAreInHere.Trim("\"c), "")
                        If Not relativeFolder.EndsWith("\") Then
                            relativeFolder &= "\"
                        End If
                        If Not Directory.Exists(OutputOptions.Network_Data_Folder & "Skip-gram Method\" & relativeFolder.Trim("\"c)) Then
                            Try
                                Directory.CreateDirectory(OutputOptions.Network_Data_Folder & "Skip-gram Method\" & relativeFolder.Trim("\"c))
                            Catch ex As Exception
                                MsgBox("Error in running network data analysis. Perhaps files/folders were moved? Halting analysis. (Error Code x08)", MsgBoxStyle.OkOnly)
                                h.Owner.BG_Worker.CancelAsync()
                            End Try
                        End If
                    End If

                    Dim networkFile As String = "Skip-gram Method\" & relativeFolder & fileName.Substring(0, fileName.Length - 4) & ".csv"
                    Dim openMode As FileMode
                    ' The header row is written only when the file is new; later segments append
                    ' to it.
                    If Not File.Exists(OutputOptions.Network_Data_Folder & networkFile) Then
                        openMode = FileMode.CreateNew
                    Else
                        openMode = FileMode.Append
                    End If

                    Using writer As New StreamWriter(OutputOptions.Network_Data_Folder & networkFile, CBool(openMode))
                        writeDone = False
                        If openMode = FileMode.CreateNew Then
                            Do While Not writeDone
                                Try
                                    writer.WriteLine("Source" & h.Delimiter & "Target" & h.Delimiter & "Type" & h.Delimiter & "Id" & h.Delimiter & "Weight")
                                    writeDone = True
                                Catch ex As Exception
                                    h.Owner.BG_Worker_Send_Email.RunWorkerAsync(New String() {"Write Error", networkFile})
                                    If MsgBox("Please close the file """ & networkFile & """" & vbCrLf & "then click ""Retry"" to proceed...", MsgBoxStyle.RetryCancel, "Error writing to file!") = MsgBoxResult.Cancel Then
                                        h.Owner.BG_Worker.CancelAsync()
                                        writeDone = True
                                    End If
                                End Try
                            Loop
                        End If

                        ' Each word is paired with the next SkipGramValue+1 words. With value 1
                        ' and "a b c": position 0 gives a~b and a~c, and position 1 gives b~c.
                        ' Counts merge only within one position.
                        For firstPosition As ULong = 0 To CULng(segmentWords.Count() - 1)
                            Dim pairs As New Dictionary(Of String, ULong)()
                            For gap As UInteger = 0 To OutputOptions.SkipGramValue
                                If firstPosition + gap + 1 <= segmentWords.Count() - 1 Then
                                    Dim pairKey As String = segmentWords(CInt(firstPosition)) & "~" & segmentWords(CInt(firstPosition + gap + 1))
                                    If pairs.ContainsKey(pairKey) Then
                                        pairs(pairKey) = CULng(pairs(pairKey) + 1)
                                    Else
                                        pairs.Add(pairKey, 1UL)
                                    End If
                                End If
                            Next

                            For Each pair As KeyValuePair(Of String, ULong) In pairs
                                writeDone = False
                                Do While Not writeDone
                                    Try
                                        writer.WriteLine(pair.Key.Split("~"c)(0) & h.Delimiter & pair.Key.Split("~"c)(1) & h.Delimiter & "Undirected" & h.Delimiter & pair.Key & h.Delimiter & pair.Value.ToString())
                                        writeDone = True
                                    Catch ex As Exception
                                        h.Owner.BG_Worker_Send_Email.RunWorkerAsync(New String() {"Write Error", networkFile})
                                        If MsgBox("Please close the file """ & networkFile & """" & vbCrLf & "then click ""Retry"" to proceed...", MsgBoxStyle.RetryCancel, "Error writing to file!") = MsgBoxResult.Cancel Then
                                            h.Owner.BG_Worker.CancelAsync()
                                            writeDone = True
                                        End If
                                    End Try
                                Loop
                            Next
                        Next
                    End Using
                End If
            Next

            SyncLock OutputOptions.ScoreKeeperLock
                ' The shared count is raised under the lock because files finish on several
                ' threads.
                h.FilesProcessed = CULng(h.FilesProcessed + 1)
            End SyncLock
            ' Break here keeps new files from starting after a cancel; files already running
            ' finish their current work.
            If h.Owner.BG_Worker.CancellationPending Then
                h.WorkArgs.Cancel = True
                loopstate.Break()
            End If
        End Sub

        ''' <summary>
        ''' Pads and doubles the spaces so each stop word can match " word " even next to another. "
        ''' the  the " loses both; a single-spaced " the the " would keep the second.
        ''' </summary>
        Private Function RemoveStopWords(text As String) As String
            text = " " & text.Trim().Replace(" ", "  ") & " "
            For Each stopWord As String In h.StopWords
                text = text.Replace(" " & stopWord.Trim() & " ", " ")
            Next
            Do While text.Contains("  ")
                text = text.Replace("  ", " ")
            Loop
            Return text.Trim()
        End Function
    End Class

    ''' <summary>
    ''' One instance per run, built in DoWork before the parallel pass. ProcessFile threads read it,
    ''' and FilesProcessed changes only under ScoreKeeperLock.
    ''' </summary>
    Friend NotInheritable Class ProcessingState
        Public FilesProcessed As ULong
        Public UseConversions As Boolean
        Public Conversions As List(Of Regex_Conversion_Item)
        Public LemmaTool As LemmatizerPrebuiltCompact
        Public RemoveStopWords As Boolean
        Public StopWords As String()
        Public WorkArgs As DoWorkEventArgs
        Public Delimiter As String
        Public Owner As MainForm
    End Class

#End Region

End Class
