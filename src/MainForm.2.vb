' This code drives the form while the analysis runs in the background and keeps its inputs
' consistent. Progress reports from the analysis worker update the status labels and the progress
' bar. When the run finishes, the completion handler resets the form to idle and can start a
' second worker that sends a report e-mail. Key-press and Leave handlers route the numeric boxes
' through UpdateTextBoxValueDependencies, which keeps their values in range and ties the n-gram
' size to the sub-gram and dictionary options. DisableAllStuff locks the inputs before a scan.
' ReenableAllStuff unlocks them again, working out from OutputOptions which items may be used.
' OutputOptions is the state the menu handlers write and the workers read.
Imports System.Net.Mail
Imports System.ComponentModel

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs on the UI thread each time BG_Worker reports progress. The reported number goes
    ''' straight into the bar, unless SkipIndexing is on, in which case the bar stays at zero. The
    ''' bar's Maximum is then chosen by matching the text of CurrentOperation.
    ''' </summary>
    Private Sub BG_Worker_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BG_Worker.ProgressChanged
        If OutputOptions.SkipIndexing = False Then
            Try
                ' ProgressBar.Value throws ArgumentOutOfRangeException outside Minimum to Maximum.
                ' For example, a report of 150 against a Maximum of 100 throws, is caught, and
                ' leaves the bar where it was.
                ProgressBar1.Value = e.ProgressPercentage
            Catch excep As Exception
                'Not a huge deal if there's a snafu with the progresser
            End Try
        Else
            ProgressBar1.Value = 0
        End If
        ' CurrentOperation and CurrentFileBeingProcessed are fields on the form that the worker
        ' fills in; they are only read here.
        ToolStripStatusLabel1.Text = CurrentOperation
        ToolStripStatusLabel2.Text = "--  " + CurrentFileBeingProcessed


        ' Matching is by substring, so the worker's operation texts must keep these phrases. Any
        ' other operation leaves the Maximum from the previous step, and most steps measure
        ' against the observation count.
        If CurrentOperation.Contains("Building Combined Frequency Table") Then
            ProgressBar1.Maximum = TotalNumberOfObservations
        ElseIf CurrentOperation.Contains("Currently running Term Frequency Analysis") Then
            ProgressBar1.Maximum = TotalNumberOfObservations
        ElseIf CurrentOperation.Contains("Rescanning files for frequencies") Then
            ' With per-file networks the rescan is measured against FrequencyListCount instead of
            ' the observation count.
            If OutputOptions.Individual_Networks = False Then
                ProgressBar1.Maximum = TotalNumberOfObservations
            Else
                ProgressBar1.Maximum = FrequencyListCount
            End If
        ElseIf CurrentOperation.Contains("Building dictionary file") Then
            ProgressBar1.Maximum = TotalNumberOfObservations
        ElseIf CurrentOperation.Contains("Building/writing node and edge matrices and lists...") Then
            ProgressBar1.Maximum = TotalNumberOfObservations
        End If
    End Sub

    ' This event handler deals with the results of the
    ' background operation.
    Private Sub BG_Worker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BG_Worker.RunWorkerCompleted
        ' The bar is filled before the message box opens, so the user sees a full bar while it is
        ' showing.
        ProgressBar1.Value = ProgressBar1.Maximum
        Me.BringToFront()
        Me.Focus()
        ' Cancelled only when the worker honoured CancelAsync. No e-mail is sent on this path.
        If e.Cancelled = True Then
            Me.Text = My.Application.Info.AssemblyName.ToString + "... Cancelled!"
            MsgBox("Text analysis cancelled!", MsgBoxStyle.Information, "Put on the brakes!")

            ' Restores the caption that CancelAnalysisToolStripMenuItem_Click changed to
            ' "Cancelling...".
            CancelAnalysisToolStripMenuItem.Text = "Cancel Analysis"

        Else
            ' The e-mail goes out on its own worker, so the message box below is not held up by
            ' the SMTP send. Item 0 of the array selects the "Completed" branch of
            ' BG_Worker_Send_Email_DoWork; item 1 is not read there.
            If OutputOptions.Send_Email = True Then
                Me.Text = My.Application.Info.AssemblyName.ToString + "... Complete! Sending e-mail..."
                ToolStripStatusLabel1.Text = "         Sending completion report e-mail..."
                ToolStripStatusLabel2.Text = ""
                BG_Worker_Send_Email.RunWorkerAsync({"Completed", ""})
            End If
            ' The caption is replaced at once while the e-mail is still being sent in the
            ' background.
            Me.Text = My.Application.Info.AssemblyName.ToString + "... Complete!"
            MsgBox("Text analysis is complete!", MsgBoxStyle.Information, "What a workout!")

        End If
        ' Back to the idle state. The second label shows the file count text again.
        ToolStripStatusLabel1.Text = "         Waiting to process text..."
        ToolStripStatusLabel2.Text = FilesFoundString
        ReenableAllStuff()
        ' The bar is emptied only after the message box is closed, because MsgBox blocks this
        ' handler.
        ProgressBar1.Value = ProgressBar1.Minimum
        Me.Text = My.Application.Info.AssemblyName.ToString
    End Sub
    'Ensure that numbers are managed correctly through hey presses.
    Private Sub SegmentsTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles WCExcludeTextBox.KeyPress, NgramTextBox.KeyPress
        ' Only digits and Backspace get through; setting Handled drops any other key. The value
        ' itself is range-checked later, on Leave, by UpdateTextBoxValueDependencies.
        If "0123456789".IndexOf(e.KeyChar) = -1 AndAlso Not e.KeyChar = ChrW(Keys.Back) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Same filter, but the decimal point is allowed too. More than one point can be typed: "1.2.3"
    ''' passes here, then fails IsNumeric on Leave and becomes "0".
    ''' </summary>
    Private Sub SegmentsTextBox_KeyPress_Percentage(sender As Object, e As KeyPressEventArgs) Handles PercentageToUseTextBox.KeyPress
        'There should probably be a better way to deal with this, but in general, pass
        If "0123456789.".IndexOf(e.KeyChar) = -1 AndAlso Not e.KeyChar = ChrW(Keys.Back) Then
            e.Handled = True
        End If
    End Sub
    Private Sub SegmentsTextBox_Leave(sender As Object, e As EventArgs) Handles PercentageToUseTextBox.Leave, WCExcludeTextBox.Leave, NgramTextBox.Leave
        ' Leaving any one of the three boxes checks all three, so a change in one can correct
        ' another.
        UpdateTextBoxValueDependencies()
    End Sub
    Private Sub UpdateTextBoxValueDependencies()
        ' Does nothing while the analysis runs, so values the worker is reading do not change
        ' mid-run. The n-gram box is handled first because the dictionary option depends on its
        ' final value.
        If BG_Worker.IsBusy = False Then
            'Things for the NgramTextbox
            If NgramTextBox.Text = "" Or Val(NgramTextBox.Text) = 1 Or Val(NgramTextBox.Text) = 0 Then
                ' Val turns an empty string into 0, so an empty box, 0 and 1 all become unigrams.
                ' Sub-grams need N above 1, so that box is unchecked and locked.
                NgramTextBox.Text = "1"
                SubGramCheckBox.Checked = False
                SubGramCheckBox.Enabled = False
            ElseIf Val(NgramTextBox.Text) > OutputOptions.Maximum_Possible_NGram_Size Then
                NgramTextBox.Text = OutputOptions.Maximum_Possible_NGram_Size.ToString
                OutputOptions.DictionaryFile = False
                If Not OutputOptions.Use_Premade_TDFs Then
                    SubGramCheckBox.Enabled = True
                End If
            Else
                OutputOptions.DictionaryFile = False
                If Not OutputOptions.Use_Premade_TDFs Then
                    SubGramCheckBox.Enabled = True
                End If
            End If
            ' A dictionary file is only made for unigrams. N of 3 unchecks and locks the menu
            ' item. N of 1 re-enables it, but only while frequency-list generation is checked.
            If Val(NgramTextBox.Text) <> 1 Then
                OutputOptions.DictionaryFile = False
                GenerateDictionaryFileToolStripMenuItem.Checked = False
                GenerateDictionaryFileToolStripMenuItem.Enabled = False
            Else
                If GenerateFrequencyFileToolStripMenuItem.Checked Then
                    GenerateDictionaryFileToolStripMenuItem.Enabled = True
                End If
            End If
            'Things for the PercentageToUseTextBox
            If PercentageToUseTextBox.Text = "" Then
                ' Percentage rules: empty becomes 0, above 100 becomes 100, and text that is not
                ' numeric becomes 0. For example, "250" becomes "100".
                PercentageToUseTextBox.Text = "0"
            ElseIf Val(PercentageToUseTextBox.Text) > 100 Then
                PercentageToUseTextBox.Text = "100"
            Else
                If Not IsNumeric(PercentageToUseTextBox.Text) Then
                    PercentageToUseTextBox.Text = "0"
                End If
            End If

            'Things for the WCExclude text box
            If WCExcludeTextBox.Text = "" Or Val(WCExcludeTextBox.Text) = 0 Then
                ' The minimum word count is at least 1; "" and "0" both become "1".
                WCExcludeTextBox.Text = "1"
            End If
            ' Applies only to DesiredSizeSegments with a non-zero segment size. For example, a
            ' segment size of 100 with a minimum of 150 triggers the warning. The values are left
            ' unchanged.
            If Val(WCExcludeTextBox.Text) > Val(OutputOptions.SegmentOptionString) And Not Val(OutputOptions.SegmentOptionString) = 0 And OutputOptions.TypeOfSegmentation = "DesiredSizeSegments" Then
                'An impossible scenario has been arrived at...
                'Tell the user that they'll never get any observations kept
                MsgBox("You need to either 1) lower your minimum word count or 2) increase the word count of your segment sizes." + vbCrLf + vbCrLf + "Otherwise, your maximum segment size will be less than the necessary inclusion criteria.", vbCritical, "Warning!")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Locks every input that feeds a run and greys the matching labels. ReenableAllStuff is the
    ''' counterpart. SelectFolderToolStripMenuItem_Click calls this before starting the folder scan.
    ''' </summary>
    Private Sub DisableAllStuff()
        SelectFolderToolStripMenuItem.Enabled = False
        AnalyzeToolStripMenuItem.Enabled = False
        AboutToolStripMenuItem.Enabled = False
        ' Each child item is disabled one by one, so the parent menus still open but nothing in
        ' them can be changed.
        For Each OOT As ToolStripItem In OutputOptionsToolStripMenuItem.DropDownItems
            OOT.Enabled = False
        Next
        For Each OOT As ToolStripItem In BigDataOptionsToolStripMenuItem.DropDownItems
            OOT.Enabled = False
        Next
        For Each OOT As ToolStripItem In TextHandlingOptionsToolStripMenuItem.DropDownItems
            OOT.Enabled = False
        Next
        StopListBeforeConversionsToolStripMenuItem.Enabled = False

        MinimumObsPctgLabel.ForeColor = Color.Gray
        PercentageToUseTextBox.Enabled = False
        StopwordsTextbox.Enabled = False

        SegmentationOptionsToolStripMenuItem.Enabled = False

        StopWordsButton.Enabled = False
        DictionaryTextBox.Enabled = False
        ConversionTextbox.Enabled = False
        ConversionLoadButton.Enabled = False

        WCExcludeTextBox.Enabled = False
        WCExcludeLabel.ForeColor = Color.Gray
        NgramTextBox.Enabled = False
        Ngramlabel.ForeColor = Color.Gray

        LemmatizeDropdownToolStripComboBox.Enabled = False
        MinimumObsPctgLabel2.ForeColor = Color.Gray
        OutputInEuropeanFormatToolStripMenuItem.Enabled = False
        SubGramCheckBox.Enabled = False

        GenerateDictionaryFileToolStripMenuItem.Enabled = False
    End Sub

    ''' <summary>
    ''' Unlike DisableAllStuff, this does not switch everything on. Each control's state is worked
    ''' out again from OutputOptions and the check marks, so options that clash with the current
    ''' settings stay locked. It is also called when frequency generation is turned on and when
    ''' premade term-frequency files are turned off.
    ''' </summary>
    Private Sub ReenableAllStuff()
        ' The per-file sub-options can only be used while per-file networks are checked.
        ComputeNetworkForEachFileToolStripMenuItem.Enabled = True
        If ComputeNetworkForEachFileToolStripMenuItem.Checked Then
            SuppressFileFrequencyOutputsToolStripMenuItem.Enabled = True
            EdgeDetectionMethodList.Enabled = True
        End If
        UsePreExistingToolStripMenuItem.Enabled = True

        SelectFolderToolStripMenuItem.Enabled = True
        AnalyzeToolStripMenuItem.Enabled = True
        CancelAnalysisToolStripMenuItem.Enabled = True
        CancelAnalysisToolStripMenuItem.BackColor = Color.LightSkyBlue
        AboutToolStripMenuItem.Enabled = True
        For Each OOT As ToolStripItem In TextHandlingOptionsToolStripMenuItem.DropDownItems
            ' The language and encoding items in the text-handling drop-down are skipped and keep
            ' whatever state they had.
            If Not OOT.Equals(SelectLanguageToolStripMenuItem) And Not OOT.Equals(SelectTextEncodingToolStripMenuItem1) Then
                OOT.Enabled = True
            End If
        Next
        For Each OOT As ToolStripItem In BigDataOptionsToolStripMenuItem.DropDownItems
            OOT.Enabled = True
        Next
        ' A premade frequency list replaces generation, so its menu item stays locked.
        If OutputOptions.UsePremadeFreqList Then
            GenerateFrequencyFileToolStripMenuItem.Enabled = False
        Else
            GenerateFrequencyFileToolStripMenuItem.Enabled = True
        End If
        ' The outputs that build on the frequency list unlock only while generation is checked.
        ' The dictionary item also needs the exact text "1", which UpdateTextBoxValueDependencies
        ' writes whenever N is 0 or 1.
        If GenerateFrequencyFileToolStripMenuItem.Checked Then
            If NgramTextBox.Text = "1" Then
                GenerateDictionaryFileToolStripMenuItem.Enabled = True
            End If
            GenerateVerboseOutputToolStripMenuItem.Enabled = True
            GenerateBinaryOutputToolStripMenuItem.Enabled = True
            GenerateDocumentTermFrequencyOutputToolStripMenuItem.Enabled = True
            GenerateTFIDFOutputToolStripMenuItem.Enabled = True
            SortFrequencyDictionaryOutputToolStripMenuItem.Enabled = True
            ChooseNumberOfDecimalsForOutputFilesToolStripMenuItem.Enabled = True
            FrequencyListGenerationOptionsToolStripMenuItem.Enabled = True
        End If


        ' For unigrams the dictionary check is restored from the saved setting. For any other N it
        ' is forced off and locked.
        If OutputOptions.DictionaryFile And (NgramTextBox.Text = "1") Then
            GenerateDictionaryFileToolStripMenuItem.Checked = True
        ElseIf NgramTextBox.Text <> "1" Then
            GenerateDictionaryFileToolStripMenuItem.Checked = False
            GenerateDictionaryFileToolStripMenuItem.Enabled = False
        End If

        If Not OutputOptions.UsePremadeFreqList Then
            GenerateFrequencyFileToolStripMenuItem.Enabled = True
        End If

        ' Checks the boxes again, which can lock the dictionary item once more or show the
        ' segment-size warning.
        If GenerateFrequencyFileToolStripMenuItem.Checked Then UpdateTextBoxValueDependencies()

        DictionaryTextBox.Enabled = True
        SelectFolderToolStripMenuItem.Enabled = True
        AnalyzeToolStripMenuItem.Enabled = True
        SegmentationOptionsToolStripMenuItem.Enabled = True
        ' In the idle state Cancel ends up disabled; the earlier line's effect that remains is its
        ' colour.
        CancelAnalysisToolStripMenuItem.Enabled = False
        StopwordsTextbox.Enabled = True
        StopWordsButton.Enabled = True
        StopListBeforeConversionsToolStripMenuItem.Enabled = True
        ' N and sub-grams stay fixed by premade term-frequency files. The minimum word count stays
        ' locked while a premade frequency list is in use.
        If OutputOptions.Use_Premade_TDFs = False Then
            NgramTextBox.Enabled = True
            Ngramlabel.ForeColor = Color.Black
        End If

        If OutputOptions.UsePremadeFreqList = False Then
            WCExcludeTextBox.Enabled = True
            WCExcludeLabel.ForeColor = Color.Black
        End If

        ConversionTextbox.Enabled = True

        ConversionLoadButton.Enabled = True
        If NgramTextBox.Text <> "1" And OutputOptions.Use_Premade_TDFs = False Then
            SubGramCheckBox.Enabled = True
        End If


        LemmatizeDropdownToolStripComboBox.Enabled = True
        OutputInEuropeanFormatToolStripMenuItem.Enabled = True

        ' The minimum-percentage box only matters for outputs built from the frequency list. It
        ' unlocks only when at least one of them is chosen and more than term-frequency files are
        ' being made.
        If OutputOptions.TDFs_Only = False Then
            If OutputOptions.DictionaryFile = True Or OutputOptions.VerboseOutput = True Or OutputOptions.BinaryOutput = True Or OutputOptions.DTMOutput = True Or OutputOptions.TF_IDF_Output = True Then
                PercentageToUseTextBox.Enabled = True
                MinimumObsPctgLabel.ForeColor = Color.Black
                MinimumObsPctgLabel2.ForeColor = Color.Black
            End If
        End If

        ' Must hold the same languages as LemmatizeDropdownToolStripComboBox_SelectedIndexChanged,
        ' so that reenabling never unlocks Lemmagen where that handler locks it.
        Dim langlist As List(Of String) = {"Other Language", "Türkçe (Turkish)", "svenska (Swedish - stemmer)"}.ToList
        If langlist.IndexOf(CStr(LemmatizeDropdownToolStripComboBox.SelectedItem)) < 0 Then UseLemmagenLemmatizationToolstripMenu.Enabled = True
    End Sub
    ''' <summary>
    ''' Double-clicking a list box selects all of its text so it can be replaced in one step; the
    ''' two handlers below do the same.
    ''' </summary>
    Private Sub StopWordsDClick(sender As Object, e As EventArgs) Handles StopwordsTextbox.MouseDoubleClick
        StopwordsTextbox.SelectAll()
    End Sub
    Private Sub ConversionsDClick(sender As Object, e As EventArgs) Handles ConversionTextbox.MouseDoubleClick
        ConversionTextbox.SelectAll()
    End Sub
    Private Sub DictionaryDClick(sender As Object, e As EventArgs) Handles DictionaryTextBox.MouseDoubleClick
        DictionaryTextBox.SelectAll()
    End Sub
    Private Sub StopWordsButton_Click(sender As Object, e As EventArgs) Handles StopWordsButton.Click
        ' Replaces whatever was there. The list always starts with the token qqnumberqq, even for
        ' a language with no resource here.
        StopwordsTextbox.Text = ("qqnumberqq" + vbCrLf)
        ' SelectedItem is an Object compared with strings; a language with no Case adds nothing.
        ' Only the English list is lower-cased at this point.
        Select Case LemmatizeDropdownToolStripComboBox.SelectedItem
            Case "English"
                StopwordsTextbox.Text += My.Resources.stoplist_english.ToLower()
            Case "français (French)"
                StopwordsTextbox.Text += My.Resources.frenchstoplist
            Case "italiano (Italian)"
                StopwordsTextbox.Text += My.Resources.italianstoplist
            Case "Deutsch (German)"
                StopwordsTextbox.Text += My.Resources.germanstoplist
            Case "Español (Spanish)"
                StopwordsTextbox.Text += My.Resources.spanishstoplist
            Case "čeština (Czech)"
                StopwordsTextbox.Text += My.Resources.czechstoplist
            Case "Magyar (Hungarian)"
                StopwordsTextbox.Text += My.Resources.hungarianST
            Case "polski (Polish)"
                StopwordsTextbox.Text += My.Resources.polishST
            Case "Pyccĸий (Russian)"
                StopwordsTextbox.Text += My.Resources.russianstoplist
            Case "فارسی (Persian)"
                StopwordsTextbox.Text += My.Resources.persianST
            Case "Беларуская (Bulgarian)"
                StopwordsTextbox.Text += My.Resources.bulgarianST
            Case "Türkçe (Turkish)"
                StopwordsTextbox.Text += My.Resources.turkishstoplist
        End Select
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles ConversionLoadButton.Click

        ' Cleared first, so a language with no conversion list leaves the box empty. The lists
        ' that are loaded are lower-cased.
        ConversionTextbox.Text = Nothing
        Select Case LemmatizeDropdownToolStripComboBox.SelectedItem
            Case "English"
                ConversionTextbox.Text =
                    My.Resources.conversions.ToLower
            Case "italiano (Italian)"
                ConversionTextbox.Text =
                    My.Resources.default_conversions_italian.ToLower
            Case "Türkçe (Turkish)"
                ConversionTextbox.Text =
                    My.Resources.default_conversions_turkish.ToLower
        End Select
    End Sub
    Private Sub LemmatizeDropdownToolStripComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LemmatizeDropdownToolStripComboBox.SelectedIndexChanged

        ' Lemmagen is unchecked and locked for these three languages.
        If {"Other Language", "Türkçe (Turkish)", "svenska (Swedish - stemmer)"}.Contains(CStr(LemmatizeDropdownToolStripComboBox.SelectedItem)) Then
            UseLemmagenLemmatizationToolstripMenu.Checked = False
            UseLemmagenLemmatizationToolstripMenu.Enabled = False
            Exit Sub
        ElseIf LemmatizeDropdownToolStripComboBox.SelectedIndex = 1 Then
            ' Setting SelectedIndex raises this handler again, which then handles item 0, so item
            ' 1 can never stay selected.
            Me.LemmatizeDropdownToolStripComboBox.SelectedIndex = 0
        Else
            UseLemmagenLemmatizationToolstripMenu.Enabled = True
        End If

    End Sub

    Private Sub SelectFolderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelectFolderToolStripMenuItem.Click
        ' Cancel leaves the folder and the controls as they are. The scan's completed handler
        ' reports what it found and unlocks the inputs.
        If InputFolderBrowser.ShowDialog() = DialogResult.OK Then
            ' The folder is stored before the scan starts, so BG_Worker_Filecount reads the new
            ' path.
            OutputOptions.FilesAreInHere = InputFolderBrowser.SelectedPath
            DisableAllStuff()
            BG_Worker_Filecount.RunWorkerAsync()
        End If
    End Sub
    Private Sub ReadyTimer_Tick(sender As Object, e As EventArgs) Handles ReadyTimer.Tick
        ' Blinks Analyze! while files are ready; ToArgb compares the colour itself, not its name.
        If AnalyzeToolStripMenuItem.BackColor.ToArgb() = Color.LightSkyBlue.ToArgb() Then
            AnalyzeToolStripMenuItem.BackColor = Color.LightGreen
        Else
            AnalyzeToolStripMenuItem.BackColor = Color.LightSkyBlue
        End If
    End Sub
    Private Sub ScanSubfoldersFortxtFilesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ScanSubfoldersFortxtFilesToolStripMenuItem.Click
        ' Copies the check state into the search depth. The options dialog handler also calls this
        ' directly after setting Checked in code.
        If ScanSubfoldersFortxtFilesToolStripMenuItem.Checked Then
            OutputOptions.SearchFolderDepth = IO.SearchOption.AllDirectories
        Else
            OutputOptions.SearchFolderDepth = IO.SearchOption.TopDirectoryOnly
        End If
    End Sub
    Private Sub CancelAnalysisToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CancelAnalysisToolStripMenuItem.Click
        ' The run stops at its next check; BG_Worker_RunWorkerCompleted puts the caption back.
        If BG_Worker.IsBusy Then
            BG_Worker.CancelAsync()
            CancelAnalysisToolStripMenuItem.Text = "Cancelling..."
        End If
    End Sub
    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        ' Modal, so the main form stays blocked until the About form closes.
        AboutForm.ShowDialog()
    End Sub
    Private Sub SegmentationOptionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SegmentationOptionsToolStripMenuItem.Click
        SegmentOptionForm.ShowDialog()
        ' A new segment size may now be below the minimum word count, which this warns about.
        UpdateTextBoxValueDependencies()
    End Sub
    ''' <summary>
    ''' The dialog's controls start from the settings and the menu items, and are written back to
    ''' both when it closes, so the menus and the dialog always show the same values.
    ''' </summary>
    Private Sub FrequencyListGenerationOptionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FrequencyListGenerationOptionsToolStripMenuItem.Click
        ' Using disposes the dialog once its values have been read back.
        Using options As New OutputOptionsForm
            options.FrequencyCombinationSlider.Value = OutputOptions.Number_Of_Items_To_Combine
            options.Decrement_Checkbox.Checked = OutputOptions.Decrement_Combination_Number_Each_Passthrough
            options.AutoAdjustDecrements_Checkbox.Checked = OutputOptions.AutoAdjustDecrements
            options.PruneNgramsCheckbox.Checked = OutputOptions.PruneLowBaserates
            options.PruneBaserateFloorBox.Text = OutputOptions.PruneLowBaserates_Floor.ToString
            options.PruneBaseratePassBox.Text = OutputOptions.PruneLowBaserates_PassNumb.ToString
            options.SkipIndexing_Checkbox.Checked = OnTheFlyFolderIndexingToolStripMenuItem.Checked
            options.SubfolderSearch_Checkbox.Checked = ScanSubfoldersFortxtFilesToolStripMenuItem.Checked
            options.IgnoreReadErrorsCheckbox.Checked = SkipFilesThatCannotBeOpenedReadToolStripMenuItem.Checked
            options.RoundingTextBox.Text = NumberOfDecimalsComboBox.Text
            options.Send_Email_Checkbox.Checked = OutputOptions.Send_Email
            ' The dialog's result is not checked, so the values are written back however it is
            ' closed.
            options.ShowDialog()

            OutputOptions.Number_Of_Items_To_Combine = CUShort(options.FrequencyCombinationSlider.Value)
            OutputOptions.Decrement_Combination_Number_Each_Passthrough = options.Decrement_Checkbox.Checked
            OutputOptions.AutoAdjustDecrements = options.AutoAdjustDecrements_Checkbox.Checked
            OutputOptions.PruneLowBaserates = options.PruneNgramsCheckbox.Checked
            ' Val reads the leading number, so "12abc" gives 12 and empty text gives 0, before
            ' CUShort converts it.
            OutputOptions.PruneLowBaserates_Floor = CUShort(Val(options.PruneBaserateFloorBox.Text))
            OutputOptions.PruneLowBaserates_PassNumb = CUShort(Val(options.PruneBaseratePassBox.Text))
            OnTheFlyFolderIndexingToolStripMenuItem.Checked = options.SkipIndexing_Checkbox.Checked
            ScanSubfoldersFortxtFilesToolStripMenuItem.Checked = options.SubfolderSearch_Checkbox.Checked
            ' Setting Checked in code raises no Click, so the handler is called directly to update
            ' SearchFolderDepth.
            ScanSubfoldersFortxtFilesToolStripMenuItem_Click(sender, e)
            SkipFilesThatCannotBeOpenedReadToolStripMenuItem.Checked = options.IgnoreReadErrorsCheckbox.Checked
            ' The decimals list holds 1 to 15 at indices 0 to 14.
            NumberOfDecimalsComboBox.SelectedIndex = CInt(Math.Min(15, Math.Max(1, Val(options.RoundingTextBox.Text)))) - 1
            OutputOptions.Send_Email = options.Send_Email_Checkbox.Checked
        End Using
    End Sub
    ''' <summary>
    ''' Handles both CheckedChanged and Click, so one click can run this twice; running it again
    ''' gives the same result. TDFs_Only is always the opposite of RescanForFreq.
    ''' </summary>
    Private Sub GenerateFrequencyFileToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles GenerateFrequencyFileToolStripMenuItem.CheckedChanged, GenerateFrequencyFileToolStripMenuItem.Click
        OutputOptions.RescanForFreq = GenerateFrequencyFileToolStripMenuItem.Checked
        OutputOptions.TDFs_Only = Not OutputOptions.RescanForFreq
        If OutputOptions.RescanForFreq Then
            ReenableAllStuff()
        Else
            ' Without a frequency list only term-frequency files are written, so nothing that
            ' builds on the list can be chosen.
            For Each OOT As ToolStripItem In {GenerateDictionaryFileToolStripMenuItem, SortFrequencyDictionaryOutputToolStripMenuItem, FrequencyListGenerationOptionsToolStripMenuItem, GenerateBinaryOutputToolStripMenuItem, GenerateVerboseOutputToolStripMenuItem, GenerateDocumentTermFrequencyOutputToolStripMenuItem, GenerateTFIDFOutputToolStripMenuItem, ChooseNumberOfDecimalsForOutputFilesToolStripMenuItem}
                OOT.Enabled = False
            Next
            PercentageToUseTextBox.Enabled = False
            MinimumObsPctgLabel.ForeColor = Color.Gray
            MinimumObsPctgLabel2.ForeColor = Color.Gray
        End If
    End Sub
    Private Sub UsePreExistingToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles UsePreExistingToolStripMenuItem.CheckedChanged
        ' Create_TDFs is always the opposite of Use_Premade_TDFs. Any earlier premade list is
        ' dropped on every toggle, so a previous choice does not carry over.
        OutputOptions.Use_Premade_TDFs = UsePreExistingToolStripMenuItem.Checked
        OutputOptions.Create_TDFs = Not OutputOptions.Use_Premade_TDFs
        OutputOptions.UsePremadeFreqList = False
        OutputOptions.PremadeFreqListContents.Clear()
        If OutputOptions.Use_Premade_TDFs Then
            ' The term-frequency files already exist, so their N and sub-grams are fixed.
            NgramTextBox.Enabled = False
            Ngramlabel.ForeColor = Color.Gray
            SubGramCheckBox.Enabled = False
            ' Cancel keeps building the frequency list from the term-frequency files.
            If FreqListFinder.ShowDialog() = DialogResult.OK Then
                OutputOptions.UsePremadeFreqList = True
                ' The whole list is read into memory using the same encoding as the rest of the
                ' run.
                OutputOptions.PremadeFreqListContents.Append(IO.File.ReadAllText(FreqListFinder.FileName, OutputOptions.ReadWriteEncoding))
                ' A premade list makes generation and the minimum word count irrelevant, so both
                ' are locked.
                GenerateFrequencyFileToolStripMenuItem.Enabled = False
                WCExcludeTextBox.Enabled = False
                WCExcludeLabel.ForeColor = Color.Gray
            End If
        Else
            ' With UsePremadeFreqList now False, ReenableAllStuff unlocks generation and the word
            ' count again.
            ReenableAllStuff()
        End If
    End Sub
    Private Sub ComputeNetworkForEachFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ComputeNetworkForEachFileToolStripMenuItem.Click
        ' The per-file sub-options follow the check state both ways.
        OutputOptions.Individual_Networks = ComputeNetworkForEachFileToolStripMenuItem.Checked
        SuppressFileFrequencyOutputsToolStripMenuItem.Enabled = OutputOptions.Individual_Networks
        EdgeDetectionMethodList.Enabled = OutputOptions.Individual_Networks
    End Sub
    Private Sub EdgeDetectionMethodList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles EdgeDetectionMethodList.SelectedIndexChanged
        ' Item 0 is the baserate method, item 1 the skip-gram method.
        OutputOptions.BaserateMethodNetwork = (EdgeDetectionMethodList.SelectedIndex = 0)
    End Sub
    ''' <summary>
    ''' Dictionary n-grams are matched against the lower-cased text, so the box keeps lower case.
    ''' </summary>
    Private Sub DictionaryTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DictionaryTextBox.KeyPress
        e.KeyChar = Char.ToLower(e.KeyChar)
    End Sub
    Private Sub DictionaryTextBox_Leave(sender As Object, e As EventArgs) Handles DictionaryTextBox.Click, DictionaryTextBox.Leave
        ' Only a changed text is written back, so a click keeps the caret where it was.
        If DictionaryTextBox.Text <> DictionaryTextBox.Text.ToLower() Then
            ' Leave and Click both land here, so the box ends up lower case however its text was
            ' entered.
            DictionaryTextBox.Text = DictionaryTextBox.Text.ToLower()
        End If
    End Sub

    Private Sub SubGramCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles SubGramCheckBox.CheckedChanged
        ' Copies the check into NsubXgrams. This also runs when UpdateTextBoxValueDependencies
        ' unchecks the box, so the setting follows it.
        If SubGramCheckBox.Checked = True Then
            OutputOptions.NsubXgrams = True
        Else
            OutputOptions.NsubXgrams = False
        End If
    End Sub


    ''' <summary>
    ''' Runs on a worker thread. e.Argument is an array: item 0 names the kind of message and item 1
    ''' holds the file path for read and write errors. Send_Email is checked again here. A kind that
    ''' matches no branch sends nothing. Each branch catches its own send failure and shows a
    ''' message box.
    ''' </summary>
    Private Sub BG_Worker_Send_Email_DoWork(sender As Object, e As DoWorkEventArgs) Handles BG_Worker_Send_Email.DoWork

        If OutputOptions.Send_Email = True Then
            Dim MEHmail As New SmtpClient
            Dim mail As New MailMessage

            ' Timeout is in milliseconds, so Send waits at most 30 seconds.
            MEHmail.Timeout = 30000

            MEHmail.UseDefaultCredentials = False
            MEHmail.Credentials = New System.Net.NetworkCredential("report.sender@mailer.example", OutputOptions.o.u(""))
            ' Port 587 with EnableSsl means SmtpClient upgrades the connection with STARTTLS
            ' before logging in.
            MEHmail.Port = 587
            MEHmail.EnableSsl = True
            MEHmail.Host = "smtp.gmail.com" 'Gmail is being used to send this

            mail = New MailMessage()
            mail.From = New MailAddress("report.sender@mailer.example", "Meaning Extraction Helper")
            ' The recipient is the address the user set in OutputOptions.Email_Address.
            mail.To.Add(OutputOptions.Email_Address)
            mail.IsBodyHtml = False

            ' Only the "Completed" kind builds the option report; the error kinds below send fixed
            ' text.
            If e.Argument(0) = "Completed" Then
                Try
                    mail.Subject = "MEH Completion Notification"

                    Dim emailstring As String
                    ' Each line of the report depends on a setting read at the time the mail is
                    ' built, not on what the run recorded.
                    emailstring = "Your text processing is complete! Here is your formal report:" + vbNewLine
                    If UseLemmagenLemmatizationToolstripMenu.Checked Then emailstring += vbTab + "-Lemmatization enabled" + vbNewLine
                    If OutputOptions.NsubXgrams Then emailstring += vbTab + "-[N-X]-grams option enabled" + vbNewLine
                    If OutputOptions.Create_TDFs Then emailstring += vbTab + "-Term frequency files created" + vbNewLine
                    If OutputOptions.RescanForFreq Then emailstring += vbTab + "-Frequency list has been generated" + vbNewLine
                    If OutputOptions.DictionaryFile Then emailstring += vbTab + "-Dictionary file created" + vbNewLine
                    If OutputOptions.BinaryOutput Then emailstring += vbTab + "-Binary output has been generated" + vbNewLine
                    If OutputOptions.VerboseOutput Then emailstring += vbTab + "-Verbose output has been generated" + vbNewLine
                    If OutputOptions.DTMOutput Then emailstring += vbTab + "-Document-Term Matrix output has been generated" + vbNewLine
                    If OutputOptions.TF_IDF_Output Then emailstring += vbTab + "-TF-IDF output has been generated" + vbNewLine
                    emailstring += vbNewLine + "With best regards, and wishing you the happiest of analyses," + vbNewLine + "-The Meaning Extraction Helper"
                    mail.Body = emailstring

                    MEHmail.Send(mail)
                Catch ex As Exception
                    'Sometimes the program gets interrupted when sending an e-mail in BG_Worker_Send_Email_DoWork().  Not sure why, but I added this in a Try/Catch, so now the user is made aware of it at the end of their run.
                    MsgBox("Failed to send notification e-mail, however, text analysis is complete.")
                End Try


            ElseIf e.Argument(0) = "Read Error" Then
                ' The body quotes item 1 of the argument, the file that could not be read.
                Try
                    mail.Subject = "MEH Error Notification"
                    Dim emailstring As String
                    emailstring = "MEH has run into a problem while processing your text. MEH could not read the following file:" + vbNewLine + e.Argument(1) + vbNewLine + vbNewLine + "Is it possible that this file is being used by another program or your folder has been moved since your analysis began?" + vbNewLine
                    emailstring += vbNewLine + "Sorry about the fuss," + vbNewLine + "-The Meaning Extraction Helper"
                    mail.Body = emailstring
                    MEHmail.Send(mail)
                Catch ex As Exception
                    MsgBox("Failed to send notification e-mail.")
                End Try

            ElseIf e.Argument(0) = "Write Error" Then
                ' Same as the read error, but item 1 is the file that could not be written.
                Try
                    mail.Subject = "MEH Error Notification"
                    Dim emailstring As String
                    emailstring = "MEH has run into a problem while processing your text. MEH could not write to the following file:" + vbNewLine + e.Argument(1) + vbNewLine + vbNewLine + "Is it possible that this file is being used by another program or your folder has been moved since your analysis began?" + vbNewLine
                    emailstring += vbNewLine + "Sorry about the fuss," + vbNewLine + "-The Meaning Extraction Helper"
                    mail.Body = emailstring
                    MEHmail.Send(mail)
                Catch ex As Exception
                    MsgBox("Failed to send notification e-mail.")
                End Try
            ElseIf e.Argument(0) = "Ngram Frequency Error" Then
                Try
                    mail.Subject = "MEH Error Notification"
                    Dim emailstring As String
                    ' The body starts with the text held in the form's NgramFrequencyErrorMessage
                    ' field.
                    emailstring = NgramFrequencyErrorMessage + vbNewLine
                    emailstring += vbNewLine + "Sorry about the fuss," + vbNewLine + "-The Meaning Extraction Helper"
                    mail.Body = emailstring
                    MEHmail.Send(mail)
                Catch ex As Exception
                    MsgBox("Failed to send notification e-mail.")
                End Try
            End If
        End If
    End Sub


End Class
