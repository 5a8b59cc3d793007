''' <summary>
''' Drives MainForm's menu items, folder picker and options dialog as a user would, then checks the
''' OutputOptions settings and control states each handler leaves. A DialogCloser is opened before
''' the form, so its timer already runs when any welcome box, message box or dialog shows, and
''' ShowMainForm first resets the shared settings to their defaults. Menu clicks run their handlers
''' at once, so most assertions follow the click directly; only the folder scan runs on a background
''' worker and is waited for.
''' </summary>
Public Class HandlerTests
    <Fact>
    Public Sub FolderScanFindsTextFilesOrSaysNone()
        ' One folder holds a single .txt file and the other none, so the same scan is checked for
        ' both outcomes.
        Dim docs As String = TestFolders.Make("a.txt", "one two")
        Dim empty As String = TestFolders.Make()
        Using closer As New DialogCloser(), form As MainForm = ShowMainForm()
            OutputOptions.SearchFolderDepth = SearchOption.TopDirectoryOnly
            ' PressOK answers the folder browser with OK, so the scan takes the SelectedPath set
            ' just below.
            closer.BeforeClose = AddressOf PressOK
            form.InputFolderBrowser.SelectedPath = docs
            form.SelectFolderToolStripMenuItem.PerformClick()
            ' Both conditions are polled because the menu item alone could report ready before
            ' BG_Worker_Filecount finishes.
            DialogCloser.WaitFor(Function() form.SelectFolderToolStripMenuItem.Enabled AndAlso Not form.BG_Worker_Filecount.IsBusy)
            Assert.Equal(docs, OutputOptions.FilesAreInHere)
            Assert.True(form.ReadyTimer.Enabled)

            form.InputFolderBrowser.SelectedPath = empty
            form.SelectFolderToolStripMenuItem.PerformClick()
            DialogCloser.WaitFor(Function() form.SelectFolderToolStripMenuItem.Enabled AndAlso Not form.BG_Worker_Filecount.IsBusy)
            ' The empty folder must stop the ready timer the first scan started and report the
            ' empty result in the status bar.
            Assert.False(form.ReadyTimer.Enabled)
            Assert.Equal("-- No .txt file(s) found!", form.ToolStripStatusLabel2.Text)
        End Using
    End Sub

    <Fact>
    Public Sub UncheckingFrequencyFileLeavesOnlyTermFrequencies()
        Using closer As New DialogCloser(), form As MainForm = ShowMainForm()
            ' The frequency-file item starts checked, so this click unchecks it: only
            ' term-frequency files are made, and options that need the frequency list are
            ' disabled.
            form.GenerateFrequencyFileToolStripMenuItem.PerformClick()
            Assert.True(OutputOptions.TDFs_Only)
            Assert.False(form.GenerateBinaryOutputToolStripMenuItem.Enabled)
            Assert.False(form.PercentageToUseTextBox.Enabled)
            form.GenerateFrequencyFileToolStripMenuItem.PerformClick()
            Assert.False(OutputOptions.TDFs_Only)
            Assert.True(OutputOptions.RescanForFreq)
            Assert.True(form.GenerateBinaryOutputToolStripMenuItem.Enabled)
            Assert.True(form.GenerateDictionaryFileToolStripMenuItem.Enabled)
            Assert.True(form.PercentageToUseTextBox.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub PreExistingTermFrequenciesLockTheNgramBox()
        Using closer As New DialogCloser(), form As MainForm = ShowMainForm()
            ' Using existing term-frequency files turns off making them and any premade frequency
            ' list, and locks the n-gram box while the frequency-file item stays usable.
            form.UsePreExistingToolStripMenuItem.PerformClick()
            Assert.True(OutputOptions.Use_Premade_TDFs)
            Assert.False(OutputOptions.Create_TDFs)
            Assert.False(OutputOptions.UsePremadeFreqList)
            Assert.False(form.NgramTextBox.Enabled)
            Assert.True(form.GenerateFrequencyFileToolStripMenuItem.Enabled)
            form.UsePreExistingToolStripMenuItem.PerformClick()
            Assert.False(OutputOptions.Use_Premade_TDFs)
            Assert.True(form.NgramTextBox.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub OptionsDialogWritesBackAndShowsTheSameValuesAgain()
        Using closer As New DialogCloser(), form As MainForm = ShowMainForm()
            Dim seenFloorEnabled As Boolean
            ' Runs inside the dialog just before DialogCloser closes it, so these edits play the
            ' part of what a user types.
            closer.BeforeClose = Sub(dialog)
                                     Dim options = TryCast(dialog, OutputOptionsForm)
                                     If options Is Nothing Then Return
                                     options.FrequencyCombinationSlider.Value = 5
                                     options.PruneNgramsCheckbox.Checked = True
                                     ' Read after pruning is checked, so it records whether
                                     ' checking pruning enables the floor box.
                                     seenFloorEnabled = options.PruneBaserateFloorBox.Enabled
                                     options.PruneBaserateFloorBox.Text = "3"
                                     options.SubfolderSearch_Checkbox.Checked = True
                                     options.RoundingTextBox.Text = "3"
                                 End Sub
            form.FrequencyListGenerationOptionsToolStripMenuItem.PerformClick()
            Assert.True(seenFloorEnabled)
            Assert.Equal(5US, OutputOptions.Number_Of_Items_To_Combine)
            Assert.True(OutputOptions.PruneLowBaserates)
            Assert.Equal(3US, OutputOptions.PruneLowBaserates_Floor)
            Assert.True(form.ScanSubfoldersFortxtFilesToolStripMenuItem.Checked)
            Assert.Equal(SearchOption.AllDirectories, OutputOptions.SearchFolderDepth)
            Assert.Equal("3", form.NumberOfDecimalsComboBox.Text)

            Dim reopened As String = ""
            ' The second opening records what the dialog shows, proving the written-back values
            ' load again, then unchecks subfolder search to see that unchecking writes back too.
            closer.BeforeClose = Sub(dialog)
                                     Dim options = TryCast(dialog, OutputOptionsForm)
                                     If options Is Nothing Then Return
                                     reopened = options.FrequencyCombinationSlider.Value & " " & options.PruneBaserateFloorBox.Text & " " & options.SubfolderSearch_Checkbox.Checked & " " & options.RoundingTextBox.Text
                                     options.PruneNgramsCheckbox.Checked = False
                                     options.SubfolderSearch_Checkbox.Checked = False
                                 End Sub
            form.FrequencyListGenerationOptionsToolStripMenuItem.PerformClick()
            Assert.Equal("5 3 True 3", reopened)
            Assert.Equal(SearchOption.TopDirectoryOnly, OutputOptions.SearchFolderDepth)
        End Using
    End Sub

    <Fact>
    Public Sub NetworkItemsFollowTheNetworkChoice()
        Using closer As New DialogCloser(), form As MainForm = ShowMainForm()
            ' Turning per-file networks on enables the suppress item and defaults to the baserate
            ' method; list index 1 switches that off at once, and turning networks off disables
            ' the method list.
            form.ComputeNetworkForEachFileToolStripMenuItem.PerformClick()
            Assert.True(OutputOptions.Individual_Networks)
            Assert.True(form.SuppressFileFrequencyOutputsToolStripMenuItem.Enabled)
            Assert.True(OutputOptions.BaserateMethodNetwork)
            form.EdgeDetectionMethodList.SelectedIndex = 1
            Assert.False(OutputOptions.BaserateMethodNetwork)
            form.ComputeNetworkForEachFileToolStripMenuItem.PerformClick()
            Assert.False(OutputOptions.Individual_Networks)
            Assert.False(form.EdgeDetectionMethodList.Enabled)
        End Using
    End Sub
End Class
