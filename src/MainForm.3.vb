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

    Partial Friend NotInheritable Class FileAnalysis
        Public g As Stopwatch
        Public h As ProcessingState

        ''' <summary>
        ''' This cleans and segments one document, writes one n-gram frequency file per segment, and
        ''' can append skip-gram pairs to the document's network CSV. It runs in parallel per file
        ''' and shares state through h under ScoreKeeperLock.
        ''' </summary>
        Friend Sub ProcessFile(itemChecked As FileInfo, loopstate As ParallelLoopState)
            Dim fileName As String = itemChecked.ToString()
            Dim fileText As String = ""
            Dim readDone As Boolean = False
            Dim words As String()
            Dim segmentCount As ULong
            Dim segments As String()

            ' This repeats until the read succeeds, read errors are set to be skipped, or the user
            ' cancels. In the last two cases the file is processed as empty text.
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
                            ' Break stops later files from starting, but this call still runs to
                            ' the end.
                            loopstate.Break()
                        End If
                    Else
                        readDone = True
                    End If
                End Try
            End While

            ' The check and restart sit under the shared lock, so parallel files report progress
            ' about once per 333 ms in total.
            SyncLock OutputOptions.ScoreKeeperLock
                If g.ElapsedMilliseconds > 333 Then
                    h.Owner.CurrentFileBeingProcessed = fileName
                    h.Owner.BG_Worker.ReportProgress(CInt(h.FilesProcessed))
                    g.Restart()
                End If
            End SyncLock

            ' Only line breaks are trimmed here. Spaces are handled by the later collapses.
            fileText = fileText.Trim(vbCrLf.ToCharArray())
            If OutputOptions.TypeOfSegmentation = "RegexSplits" Then
                ' The segment regex runs on the raw text, before lowercasing and punctuation
                ' removal. The marker is plain lowercase letters, so it survives the cleanup below
                ' as a separate word.
                fileText = Regex.Replace(fileText, OutputOptions.SegmentOptionString, " qqsegmentgoeshereqq ")
            End If
            fileText = fileText.ToLower()
            fileText = fileText.Replace(vbCr, " ").Replace(vbLf, " ").Replace(vbCrLf, " ")
            fileText = fileText.Replace("?", " ").Replace("!", " ").Replace(".", " ").Replace("’", "'")

            ' The second pass lets the edge-hyphen and apostrophe strips act on text left by the
            ' later collapses.
            For pass As Integer = 1 To 2
                fileText = " " & fileText & " "
                fileText = Regex.Replace(fileText, "[^\w\-']", " ").Replace(" -", " ").Replace("- ", " ").Replace("' ", " ").Replace(" '", " ").Replace("_", " ")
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

            fileText = fileText.Replace(".", " ")
            Do While fileText.Contains("  ")
                fileText = fileText.Replace("  ", " ")
            Loop
            fileText = fileText.Trim()

            If h.UseConversions Then
                ' The same doubled-space padding lets space-anchored conversion patterns match
                ' consecutive words.
                fileText = " " & fileText.Trim().Replace(" ", "  ") & " "
                For Each conversion As Regex_Conversion_Item In h.Conversions
                    ' A failing conversion is skipped and the remaining conversions still run.
                    Try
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
                Dim lemmaWords As String() = fileText.ToLower().Replace(New String(vbCrLf.ToCharArray()), "").Replace(".", " .").Split(" "c)
                For lemmaIndex As ULong = 0 To CULng(lemmaWords.Length - 1)
                    lemmaWords(CInt(lemmaIndex)) = DirectCast(h.LemmaTool, Lemmatizer).Lemmatize(lemmaWords(CInt(lemmaIndex)))
                Next
                fileText = ""
                For lemmaIndex As ULong = 0 To CULng(lemmaWords.Length - 1)
                    fileText = fileText & lemmaWords(CInt(lemmaIndex)) & " "
                Next
                lemmaWords = Nothing
                ' Lemmas joined with "+" are split back into words.
                fileText = fileText.Replace("+", " ").Replace(" .", ".").Trim(" "c)
                fileText = fileText.Trim().Replace("+", " ")
                ' These split lemmas where a pronoun and a verb come back joined, such as "ibe"
                ' into "i be".
                If h.Owner.LemmaLanguageString = "English" Then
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

            words = fileText.Split(" "c)
            segmentCount = 1
            Select Case OutputOptions.TypeOfSegmentation
                Case "None"
                    segmentCount = 1
                Case "EqualNumSegments"
                    If Val(OutputOptions.SegmentOptionString) <> 0 Then
                        segmentCount = CULng(Val(OutputOptions.SegmentOptionString))
                    End If
                Case "DesiredSizeSegments"
                    If Val(OutputOptions.SegmentOptionString) <> 0 Then
                        ' A desired size becomes a segment count, then the text is split equally.
                        ' For example, 25 words at size 10 gives ceil(2.5) = 3 segments of 8, 9
                        ' and 8 words.
                        segmentCount = CULng(Math.Ceiling(words.Count() / Val(OutputOptions.SegmentOptionString)))
                    End If
                Case "RegexSplits"
                    ' Each marker ends one segment and the text after the last marker forms one
                    ' more, so there are markers + 1 segments.
                    segmentCount = CULng(words.Where(Function(value) value = "qqsegmentgoeshereqq").Count() + 1)
            End Select

            ' A VB array bound is the upper index, so this makes segmentCount + 1 slots. Only
            ' indices 0 to segmentCount - 1 are read later.
            segments = New String(CInt(segmentCount)) {}
            If segmentCount > words.Length Then
                segmentCount = CULng(words.Length)
                segments = New String(CInt(segmentCount)) {}
            End If

            If OutputOptions.TypeOfSegmentation <> "RegexSplits" Then
                Dim wordIndex As Integer = 0
                For segmentIndex As Integer = 0 To CInt(segmentCount - 1)
                    Dim segmentBuilder As New StringBuilder()
                    ' Bounds use real division and CULng rounds to nearest, and wordIndex carries
                    ' over between segments, so every word lands in exactly one segment. For
                    ' example, 10 words in 3 segments gives upper bounds 2, 6 (5.67 rounded) and
                    ' 9, so the sizes are 3, 4 and 3.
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
                        segments(CInt(regexSegmentIndex)) = segmentBuilder.ToString().Trim()
                        segmentBuilder.Clear().Append("")
                        regexSegmentIndex = CULng(regexSegmentIndex + 1)
                    End If
                Next
                segments(CInt(regexSegmentIndex)) = segmentBuilder.ToString().Trim()
            End If

            fileText = CStr(1)
            words = Nothing

            For segmentIndex As ULong = 0 To CULng(segmentCount - 1)
                Dim nGrams As New Dictionary(Of String, NGram_Freq_Item)()
                segments(CInt(segmentIndex)) = segments(CInt(segmentIndex)).Replace(New String(vbCrLf.ToCharArray()), " ")
                Dim wordCount As Integer = 0
                ' Regex.Split on an empty string returns one element, so an empty segment would
                ' count as one word without this guard.
                If Not String.IsNullOrWhiteSpace(segments(CInt(segmentIndex)).Trim()) Then
                    wordCount = Regex.Split(segments(CInt(segmentIndex)).Trim(), "\s").Length
                End If

                If h.RemoveStopWords Then
                    ' Doubling the spaces gives adjacent stop words their own surrounding spaces.
                    ' Without it, in " a a b " the second "a" would share a space with the first
                    ' and survive.
                    segments(CInt(segmentIndex)) = " " & segments(CInt(segmentIndex)).Trim().Replace(" ", "  ") & " "
                    For Each stopWord As String In h.StopWords
                        segments(CInt(segmentIndex)) = segments(CInt(segmentIndex)).Replace(" " & stopWord.Trim() & " ", " ")
                    Next
                    Do While segments(CInt(segmentIndex)).Contains("  ")
                        segments(CInt(segmentIndex)) = segments(CInt(segmentIndex)).Replace("  ", " ")
                    Loop
                    segments(CInt(segmentIndex)) = segments(CInt(segmentIndex)).Trim()
                End If

                Dim segmentWords As String() = Regex.Split(segments(CInt(segmentIndex)).Trim(), "\s")
                ' Starting at n - 1 makes the first full n-gram end on word n - 1. The box must
                ' hold 1 to 256 or CByte throws.
                Dim startOffset As Byte = CByte(Val(h.Owner.NgramTextBox.Text) - 1)
                If OutputOptions.NsubXgrams Then
                    startOffset = 0
                End If

                For wordPosition As ULong = startOffset To CULng(segmentWords.Count() - 1)
                    Dim maxLength As Byte = 1
                    If OutputOptions.NsubXgrams Then
                        maxLength = CByte(Val(h.Owner.NgramTextBox.Text))
                    End If
                    For lengthStep As SByte = CSByte(maxLength) To 1 Step -1
                        Dim nGram As String = ""
                        For offset As Integer = CInt(Val(h.Owner.NgramTextBox.Text) - lengthStep) To 0 Step -1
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
                                nGrams.Add(nGram, New NGram_Freq_Item(nGram, 1UL, 1UL, 0UL, 0.0, 0.0))
                            Else
                                Dim existing As NGram_Freq_Item = nGrams(nGram)
                                existing.Total_WordCount = CULng(existing.Total_WordCount + 1)
                            End If
                        End If
                    Next
                Next

                Dim summary As String = "Document Word Count Prior to Stop Word Removal = " & wordCount.ToString() & ". Conversions = " & h.UseConversions.ToString() & ", Lemmatization = " & h.Owner.UseLemmagenLemmatizationToolstripMenu.Checked.ToString() & vbCrLf
                For Each entry As KeyValuePair(Of String, NGram_Freq_Item) In nGrams
                    summary = summary & entry.Value.NGram_Item & vbTab & entry.Value.Total_WordCount.ToString() & vbCrLf
                Next

                Dim writeDone As Boolean = False
                Dim outputFolder As String = OutputOptions.TF_Folder
                If OutputOptions.SearchFolderDepth = SearchOption.AllDirectories Then
                    ' In recursive mode the input subfolder is mirrored under the output folder.
                    Dim subFolder As String = itemChecked.Directory.ToString().Replace(OutputOptions.FilesAreInHere, "")
                    If Not subFolder.EndsWith("\") Then
                        subFolder &= "\"
                    End If
                    outputFolder = OutputOptions.TF_Folder & subFolder
                    If Not Directory.Exists(outputFolder) Then
                        Directory.CreateDirectory(outputFolder)
                    End If
                End If
                ' The last four characters are taken to be the extension. For example, "doc.txt"
                ' segment 1 becomes "doc-1.txt".
                Dim outputFileName As String = fileName.Substring(0, fileName.Length - 4) & "-" & (segmentIndex + 1).ToString() & ".txt"

                Do While Not writeDone
                    Try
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

                ' Cancellation is checked after each segment's text file, so a cancel stops at a
                ' segment boundary.
                If h.Owner.BG_Worker.CancellationPending Then
                    h.WorkArgs.Cancel = True
                    Exit For
                End If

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
                    ' Every segment of a document writes to the same CSV, so later segments
                    ' append. The header goes only into a newly created file.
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

                        For firstPosition As ULong = 0 To CULng(segmentWords.Count() - 1)
                            Dim pairs As New Dictionary(Of String, ULong)()
                            ' Each word pairs with the next SkipGramValue + 1 words within this
                            ' segment. With a value of 1, "a b c" gives a~b, a~c and b~c. The
                            ' dictionary is rebuilt per source position, so a count above 1 means
                            ' the same target recurs inside one window.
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

            ' Files run in parallel, so the shared counter is only changed under the lock.
            SyncLock OutputOptions.ScoreKeeperLock
                h.FilesProcessed = CULng(h.FilesProcessed + 1)
            End SyncLock
            If h.Owner.BG_Worker.CancellationPending Then
                h.WorkArgs.Cancel = True
                loopstate.Break()
            End If
        End Sub
    End Class

    ''' <summary>
    ''' These are settings and counters shared by every parallel ProcessFile call. Only
    ''' FilesProcessed changes during a run.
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
