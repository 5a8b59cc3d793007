''' <summary>
''' Test helper: puts the shared settings back to the program's defaults, shows the main form, and
''' runs Analyze! into a new output folder as a user would (dialogs answered with OK).
''' </summary>
Public Module Runs
    Public Function ShowMainForm() As MainForm
        OutputOptions.TypeOfSegmentation = "None"
        OutputOptions.SegmentOptionString = "0"
        OutputOptions.SearchFolderDepth = SearchOption.TopDirectoryOnly
        OutputOptions.Use_Premade_TDFs = False
        OutputOptions.Create_TDFs = True
        OutputOptions.UsePremadeFreqList = False
        OutputOptions.TDFs_Only = False
        OutputOptions.RescanForFreq = True
        OutputOptions.PruneLowBaserates = False
        OutputOptions.Number_Of_Items_To_Combine = 20
        OutputOptions.Decrement_Combination_Number_Each_Passthrough = False
        OutputOptions.AutoAdjustDecrements = True
        OutputOptions.Individual_Networks = False
        OutputOptions.Send_Email = False
        Dim form As New MainForm()
        form.Show()
        form.UseLemmagenLemmatizationToolstripMenu.Checked = False
        Return form
    End Function

    ''' <summary>Answers a dialog (folder browser, message box) with its OK button.</summary>
    Public Sub PressOK(dialog As Form)
        dialog.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = "OK")?.PerformClick()
    End Sub

    Public Function StartAnalysis(form As MainForm, closer As DialogCloser, input As String) As String
        Dim output As String = TestFolders.Make()
        OutputOptions.FilesAreInHere = input
        form.OutputFolderBrowser.SelectedPath = output
        closer.BeforeClose = AddressOf PressOK
        form.AnalyzeToolStripMenuItem.PerformClick()
        Return output
    End Function

    Public Sub WaitForRun(form As MainForm)
        DialogCloser.WaitFor(Function() Not form.BG_Worker.IsBusy AndAlso form.AnalyzeToolStripMenuItem.Enabled)
    End Sub

    Public Function Analyze(form As MainForm, closer As DialogCloser, input As String) As String
        Dim output As String = StartAnalysis(form, closer, input)
        WaitForRun(form)
        Return output
    End Function

    ''' <summary>The lines of one output file, found by the start of its name.</summary>
    Public Function Output(folder As String, nameStart As String, Optional fileName As String = Nothing) As String()
        Dim found As String = Directory.GetFileSystemEntries(folder, nameStart & "*").Single()
        If fileName IsNot Nothing Then found = Path.Combine(found, fileName)
        Return File.ReadAllLines(found)
    End Function
End Module
