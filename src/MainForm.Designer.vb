Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.InputFolderBrowser = New System.Windows.Forms.FolderBrowserDialog()
        Me.BG_Worker = New System.ComponentModel.BackgroundWorker()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.OutputFolderBrowser = New System.Windows.Forms.FolderBrowserDialog()
        Me.PercentageToUseTextBox = New System.Windows.Forms.TextBox()
        Me.MinimumObsPctgLabel = New System.Windows.Forms.Label()
        Me.StopwordsTextbox = New System.Windows.Forms.TextBox()
        Me.StopListLabel = New System.Windows.Forms.Label()
        Me.StopWordsButton = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ConversionTextbox = New System.Windows.Forms.TextBox()
        Me.ConversionLoadButton = New System.Windows.Forms.Button()
        Me.WCExcludeTextBox = New System.Windows.Forms.TextBox()
        Me.WCExcludeLabel = New System.Windows.Forms.Label()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.NgramTextBox = New System.Windows.Forms.TextBox()
        Me.Ngramlabel = New System.Windows.Forms.Label()
        Me.MinimumObsPctgLabel2 = New System.Windows.Forms.Label()
        Me.BG_Worker_Filecount = New System.ComponentModel.BackgroundWorker()
        Me.SubGramCheckBox = New System.Windows.Forms.CheckBox()
        Me.BG_Worker_Send_Email = New System.ComponentModel.BackgroundWorker()
        Me.SelectFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OutputOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UsePreExistingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GenerateFrequencyListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GenerateFrequencyFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GenerateDictionaryFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SortFrequencyDictionaryOutputToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FrequencyListGenerationOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.GenerateBinaryOutputToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GenerateVerboseOutputToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GenerateDocumentTermFrequencyOutputToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GenerateTFIDFOutputToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChooseNumberOfDecimalsForOutputFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NumberOfDecimalsComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ComputeNetworkForEachFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SuppressFileFrequencyOutputsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EdgeDetectionMethodList = New System.Windows.Forms.ToolStripComboBox()
        Me.FileMenuStrip = New System.Windows.Forms.MenuStrip()
        Me.AnalyzeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BigDataOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OnTheFlyFolderIndexingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScanSubfoldersFortxtFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SkipFilesThatCannotBeOpenedReadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProcessorsToUseComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.TextHandlingOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectTextEncodingToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripEncodingComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.StopListBeforeConversionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.OutputInEuropeanFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SegmentationOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.UseLemmagenLemmatizationToolstripMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectLanguageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LemmatizeDropdownToolStripComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.CancelAnalysisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FreqListFinder = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DictionaryTextBox = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ReadyTimer = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip1.SuspendLayout()
        Me.FileMenuStrip.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'InputFolderBrowser
        '
        Me.InputFolderBrowser.Description = "Select the folder containing your .txt files..."
        Me.InputFolderBrowser.ShowNewFolderButton = False
        '
        'BG_Worker
        '
        Me.BG_Worker.WorkerReportsProgress = True
        Me.BG_Worker.WorkerSupportsCancellation = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(7, 465)
        Me.ProgressBar1.MarqueeAnimationSpeed = 10000
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(820, 23)
        Me.ProgressBar1.Step = 1
        Me.ProgressBar1.TabIndex = 5
        '
        'OutputFolderBrowser
        '
        Me.OutputFolderBrowser.Description = "Select your output folder..."
        '
        'PercentageToUseTextBox
        '
        Me.PercentageToUseTextBox.Location = New System.Drawing.Point(142, 104)
        Me.PercentageToUseTextBox.MaxLength = 4
        Me.PercentageToUseTextBox.Name = "PercentageToUseTextBox"
        Me.PercentageToUseTextBox.Size = New System.Drawing.Size(36, 20)
        Me.PercentageToUseTextBox.TabIndex = 18
        Me.PercentageToUseTextBox.Text = "5"
        Me.PercentageToUseTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.PercentageToUseTextBox, resources.GetString("PercentageToUseTextBox.ToolTip"))
        '
        'MinimumObsPctgLabel
        '
        Me.MinimumObsPctgLabel.AutoSize = True
        Me.MinimumObsPctgLabel.Location = New System.Drawing.Point(9, 107)
        Me.MinimumObsPctgLabel.Name = "MinimumObsPctgLabel"
        Me.MinimumObsPctgLabel.Size = New System.Drawing.Size(134, 13)
        Me.MinimumObsPctgLabel.TabIndex = 19
        Me.MinimumObsPctgLabel.Text = "Minimum Obs. Percentage:"
        Me.ToolTip1.SetToolTip(Me.MinimumObsPctgLabel, resources.GetString("MinimumObsPctgLabel.ToolTip"))
        '
        'StopwordsTextbox
        '
        Me.StopwordsTextbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StopwordsTextbox.Location = New System.Drawing.Point(296, 68)
        Me.StopwordsTextbox.MaxLength = 0
        Me.StopwordsTextbox.Multiline = True
        Me.StopwordsTextbox.Name = "StopwordsTextbox"
        Me.StopwordsTextbox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.StopwordsTextbox.Size = New System.Drawing.Size(245, 331)
        Me.StopwordsTextbox.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.StopwordsTextbox, """Stop Words"" are words that are excluded from all" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "parts of the analysis. This includes the frequency list," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "as well as the final output.")
        Me.StopwordsTextbox.WordWrap = False
        '
        'StopListLabel
        '
        Me.StopListLabel.AutoSize = True
        Me.StopListLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StopListLabel.Location = New System.Drawing.Point(293, 49)
        Me.StopListLabel.Name = "StopListLabel"
        Me.StopListLabel.Size = New System.Drawing.Size(239, 16)
        Me.StopListLabel.TabIndex = 23
        Me.StopListLabel.Text = "Stop Words (separated by linebreaks):"
        '
        'StopWordsButton
        '
        Me.StopWordsButton.Location = New System.Drawing.Point(326, 420)
        Me.StopWordsButton.Name = "StopWordsButton"
        Me.StopWordsButton.Size = New System.Drawing.Size(177, 23)
        Me.StopWordsButton.TabIndex = 4
        Me.StopWordsButton.Text = "Load Default Stop List"
        Me.StopWordsButton.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(25, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(247, 16)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "Extra Conversions (original^conversion):"
        '
        'ConversionTextbox
        '
        Me.ConversionTextbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ConversionTextbox.Location = New System.Drawing.Point(27, 71)
        Me.ConversionTextbox.MaxLength = 0
        Me.ConversionTextbox.Multiline = True
        Me.ConversionTextbox.Name = "ConversionTextbox"
        Me.ConversionTextbox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.ConversionTextbox.Size = New System.Drawing.Size(245, 330)
        Me.ConversionTextbox.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.ConversionTextbox, resources.GetString("ConversionTextbox.ToolTip"))
        Me.ConversionTextbox.WordWrap = False
        '
        'ConversionLoadButton
        '
        Me.ConversionLoadButton.Location = New System.Drawing.Point(50, 420)
        Me.ConversionLoadButton.Name = "ConversionLoadButton"
        Me.ConversionLoadButton.Size = New System.Drawing.Size(177, 23)
        Me.ConversionLoadButton.TabIndex = 2
        Me.ConversionLoadButton.Text = "Load Default Conversions"
        Me.ConversionLoadButton.UseVisualStyleBackColor = True
        '
        'WCExcludeTextBox
        '
        Me.WCExcludeTextBox.Location = New System.Drawing.Point(149, 77)
        Me.WCExcludeTextBox.MaxLength = 3
        Me.WCExcludeTextBox.Name = "WCExcludeTextBox"
        Me.WCExcludeTextBox.Size = New System.Drawing.Size(29, 20)
        Me.WCExcludeTextBox.TabIndex = 16
        Me.WCExcludeTextBox.Text = "1"
        Me.WCExcludeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.WCExcludeTextBox, resources.GetString("WCExcludeTextBox.ToolTip"))
        '
        'WCExcludeLabel
        '
        Me.WCExcludeLabel.AutoSize = True
        Me.WCExcludeLabel.Location = New System.Drawing.Point(9, 81)
        Me.WCExcludeLabel.Name = "WCExcludeLabel"
        Me.WCExcludeLabel.Size = New System.Drawing.Size(130, 13)
        Me.WCExcludeLabel.TabIndex = 30
        Me.WCExcludeLabel.Text = "Min. Word Count Allowed:"
        Me.ToolTip1.SetToolTip(Me.WCExcludeLabel, resources.GetString("WCExcludeLabel.ToolTip"))
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 512)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StatusStrip1.Size = New System.Drawing.Size(839, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 31
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(163, 17)
        Me.ToolStripStatusLabel1.Text = "         Waiting to process text..."
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(120, 17)
        Me.ToolStripStatusLabel2.Text = "ToolStripStatusLabel2"
        '
        'NgramTextBox
        '
        Me.NgramTextBox.Location = New System.Drawing.Point(92, 23)
        Me.NgramTextBox.MaxLength = 2
        Me.NgramTextBox.Name = "NgramTextBox"
        Me.NgramTextBox.Size = New System.Drawing.Size(20, 20)
        Me.NgramTextBox.TabIndex = 14
        Me.NgramTextBox.Text = "1"
        Me.NgramTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Ngramlabel
        '
        Me.Ngramlabel.AutoSize = True
        Me.Ngramlabel.Location = New System.Drawing.Point(9, 26)
        Me.Ngramlabel.Name = "Ngramlabel"
        Me.Ngramlabel.Size = New System.Drawing.Size(144, 13)
        Me.Ngramlabel.TabIndex = 33
        Me.Ngramlabel.Text = "Search files for           - grams"
        '
        'MinimumObsPctgLabel2
        '
        Me.MinimumObsPctgLabel2.AutoSize = True
        Me.MinimumObsPctgLabel2.Location = New System.Drawing.Point(180, 107)
        Me.MinimumObsPctgLabel2.Name = "MinimumObsPctgLabel2"
        Me.MinimumObsPctgLabel2.Size = New System.Drawing.Size(15, 13)
        Me.MinimumObsPctgLabel2.TabIndex = 38
        Me.MinimumObsPctgLabel2.Text = "%"
        '
        'BG_Worker_Filecount
        '
        Me.BG_Worker_Filecount.WorkerReportsProgress = True
        '
        'SubGramCheckBox
        '
        Me.SubGramCheckBox.AutoSize = True
        Me.SubGramCheckBox.Enabled = False
        Me.SubGramCheckBox.Location = New System.Drawing.Point(26, 51)
        Me.SubGramCheckBox.Name = "SubGramCheckBox"
        Me.SubGramCheckBox.Size = New System.Drawing.Size(133, 17)
        Me.SubGramCheckBox.TabIndex = 15
        Me.SubGramCheckBox.Text = "Include [ n - x ] - grams"
        Me.ToolTip1.SetToolTip(Me.SubGramCheckBox, resources.GetString("SubGramCheckBox.ToolTip"))
        Me.SubGramCheckBox.UseVisualStyleBackColor = True
        '
        'BG_Worker_Send_Email
        '
        '
        'SelectFolderToolStripMenuItem
        '
        Me.SelectFolderToolStripMenuItem.Name = "SelectFolderToolStripMenuItem"
        Me.SelectFolderToolStripMenuItem.Size = New System.Drawing.Size(86, 20)
        Me.SelectFolderToolStripMenuItem.Text = "Select Folder"
        '
        'OutputOptionsToolStripMenuItem
        '
        Me.OutputOptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UsePreExistingToolStripMenuItem, Me.GenerateFrequencyListToolStripMenuItem, Me.GenerateFrequencyFileToolStripMenuItem, Me.GenerateDictionaryFileToolStripMenuItem, Me.SortFrequencyDictionaryOutputToolStripMenuItem, Me.FrequencyListGenerationOptionsToolStripMenuItem, Me.ToolStripSeparator1, Me.GenerateBinaryOutputToolStripMenuItem, Me.GenerateVerboseOutputToolStripMenuItem, Me.GenerateDocumentTermFrequencyOutputToolStripMenuItem, Me.GenerateTFIDFOutputToolStripMenuItem, Me.ChooseNumberOfDecimalsForOutputFilesToolStripMenuItem, Me.ToolStripSeparator2, Me.ComputeNetworkForEachFileToolStripMenuItem, Me.SuppressFileFrequencyOutputsToolStripMenuItem, Me.EdgeDetectionMethodList})
        Me.OutputOptionsToolStripMenuItem.Name = "OutputOptionsToolStripMenuItem"
        Me.OutputOptionsToolStripMenuItem.Size = New System.Drawing.Size(102, 20)
        Me.OutputOptionsToolStripMenuItem.Text = "Output Options"
        '
        'UsePreExistingToolStripMenuItem
        '
        Me.UsePreExistingToolStripMenuItem.CheckOnClick = True
        Me.UsePreExistingToolStripMenuItem.Name = "UsePreExistingToolStripMenuItem"
        Me.UsePreExistingToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.UsePreExistingToolStripMenuItem.Size = New System.Drawing.Size(460, 22)
        Me.UsePreExistingToolStripMenuItem.Text = "Use Pre-Existing Term Document Frequencies / Frequency List"
        '
        'GenerateFrequencyListToolStripMenuItem
        '
        Me.GenerateFrequencyListToolStripMenuItem.Checked = True
        Me.GenerateFrequencyListToolStripMenuItem.CheckOnClick = True
        Me.GenerateFrequencyListToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.GenerateFrequencyListToolStripMenuItem.Enabled = False
        Me.GenerateFrequencyListToolStripMenuItem.Name = "GenerateFrequencyListToolStripMenuItem"
        Me.GenerateFrequencyListToolStripMenuItem.Size = New System.Drawing.Size(460, 22)
        Me.GenerateFrequencyListToolStripMenuItem.Text = "Generate Term Document Frequencies"
        '
        'GenerateFrequencyFileToolStripMenuItem
        '
        Me.GenerateFrequencyFileToolStripMenuItem.Checked = True
        Me.GenerateFrequencyFileToolStripMenuItem.CheckOnClick = True
        Me.GenerateFrequencyFileToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.GenerateFrequencyFileToolStripMenuItem.Name = "GenerateFrequencyFileToolStripMenuItem"
        Me.GenerateFrequencyFileToolStripMenuItem.Size = New System.Drawing.Size(460, 22)
        Me.GenerateFrequencyFileToolStripMenuItem.Text = "Generate Frequency File"
        '
        'GenerateDictionaryFileToolStripMenuItem
        '
        Me.GenerateDictionaryFileToolStripMenuItem.CheckOnClick = True
        Me.GenerateDictionaryFileToolStripMenuItem.Name = "GenerateDictionaryFileToolStripMenuItem"
        Me.GenerateDictionaryFileToolStripMenuItem.Size = New System.Drawing.Size(460, 22)
        Me.GenerateDictionaryFileToolStripMenuItem.Text = "Generate Dictionary File"
        '
        'SortFrequencyDictionaryOutputToolStripMenuItem
        '
        Me.SortFrequencyDictionaryOutputToolStripMenuItem.Checked = True
        Me.SortFrequencyDictionaryOutputToolStripMenuItem.CheckOnClick = True
        Me.SortFrequencyDictionaryOutputToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SortFrequencyDictionaryOutputToolStripMenuItem.Name = "SortFrequencyDictionaryOutputToolStripMenuItem"
        Me.SortFrequencyDictionaryOutputToolStripMenuItem.Size = New System.Drawing.Size(460, 22)
        Me.SortFrequencyDictionaryOutputToolStripMenuItem.Text = "Sort Frequency / Dictionary Output"
        '
        'FrequencyListGenerationOptionsToolStripMenuItem
        '
        Me.FrequencyListGenerationOptionsToolStripMenuItem.Name = "FrequencyListGenerationOptionsToolStripMenuItem"
        Me.FrequencyListGenerationOptionsToolStripMenuItem.Size = New System.Drawing.Size(460, 22)
        Me.FrequencyListGenerationOptionsToolStripMenuItem.Text = "More Frequency List Generation Options..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(457, 6)
        '
        'GenerateBinaryOutputToolStripMenuItem
        '
        Me.GenerateBinaryOutputToolStripMenuItem.Checked = True
        Me.GenerateBinaryOutputToolStripMenuItem.CheckOnClick = True
        Me.GenerateBinaryOutputToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.GenerateBinaryOutputToolStripMenuItem.Name = "GenerateBinaryOutputToolStripMenuItem"
        Me.GenerateBinaryOutputToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.GenerateBinaryOutputToolStripMenuItem.Size = New System.Drawing.Size(460, 22)
        Me.GenerateBinaryOutputToolStripMenuItem.Text = "Generate Binary Output"
        '
        'GenerateVerboseOutputToolStripMenuItem
        '
        Me.GenerateVerboseOutputToolStripMenuItem.Checked = True
        Me.GenerateVerboseOutputToolStripMenuItem.CheckOnClick = True
        Me.GenerateVerboseOutputToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.GenerateVerboseOutputToolStripMenuItem.Name = "GenerateVerboseOutputToolStripMenuItem"
        Me.GenerateVerboseOutputToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.GenerateVerboseOutputToolStripMenuItem.Size = New System.Drawing.Size(460, 22)
        Me.GenerateVerboseOutputToolStripMenuItem.Text = "Generate Verbose Output"
        '
        'GenerateDocumentTermFrequencyOutputToolStripMenuItem
        '
        Me.GenerateDocumentTermFrequencyOutputToolStripMenuItem.Checked = True
        Me.GenerateDocumentTermFrequencyOutputToolStripMenuItem.CheckOnClick = True
        Me.GenerateDocumentTermFrequencyOutputToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.GenerateDocumentTermFrequencyOutputToolStripMenuItem.Name = "GenerateDocumentTermFrequencyOutputToolStripMenuItem"
        Me.GenerateDocumentTermFrequencyOutputToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.GenerateDocumentTermFrequencyOutputToolStripMenuItem.Size = New System.Drawing.Size(460, 22)
        Me.GenerateDocumentTermFrequencyOutputToolStripMenuItem.Text = "Generate Document Term Frequency Output"
        '
        'GenerateTFIDFOutputToolStripMenuItem
        '
        Me.GenerateTFIDFOutputToolStripMenuItem.CheckOnClick = True
        Me.GenerateTFIDFOutputToolStripMenuItem.Name = "GenerateTFIDFOutputToolStripMenuItem"
        Me.GenerateTFIDFOutputToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.GenerateTFIDFOutputToolStripMenuItem.Size = New System.Drawing.Size(460, 22)
        Me.GenerateTFIDFOutputToolStripMenuItem.Text = "Generate TF-IDF Output"
        '
        'ChooseNumberOfDecimalsForOutputFilesToolStripMenuItem
        '
        Me.ChooseNumberOfDecimalsForOutputFilesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NumberOfDecimalsComboBox})
        Me.ChooseNumberOfDecimalsForOutputFilesToolStripMenuItem.Name = "ChooseNumberOfDecimalsForOutputFilesToolStripMenuItem"
        Me.ChooseNumberOfDecimalsForOutputFilesToolStripMenuItem.Size = New System.Drawing.Size(460, 22)
        Me.ChooseNumberOfDecimalsForOutputFilesToolStripMenuItem.Text = "Specify number of decimal places for output files..."
        '
        'NumberOfDecimalsComboBox
        '
        Me.NumberOfDecimalsComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.NumberOfDecimalsComboBox.DropDownWidth = 75
        Me.NumberOfDecimalsComboBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.NumberOfDecimalsComboBox.Name = "NumberOfDecimalsComboBox"
        Me.NumberOfDecimalsComboBox.Size = New System.Drawing.Size(75, 23)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(457, 6)
        '
        'ComputeNetworkForEachFileToolStripMenuItem
        '
        Me.ComputeNetworkForEachFileToolStripMenuItem.CheckOnClick = True
        Me.ComputeNetworkForEachFileToolStripMenuItem.Name = "ComputeNetworkForEachFileToolStripMenuItem"
        Me.ComputeNetworkForEachFileToolStripMenuItem.Size = New System.Drawing.Size(460, 22)
        Me.ComputeNetworkForEachFileToolStripMenuItem.Text = "Compute Network for Each File"
        '
        'SuppressFileFrequencyOutputsToolStripMenuItem
        '
        Me.SuppressFileFrequencyOutputsToolStripMenuItem.CheckOnClick = True
        Me.SuppressFileFrequencyOutputsToolStripMenuItem.Enabled = False
        Me.SuppressFileFrequencyOutputsToolStripMenuItem.Name = "SuppressFileFrequencyOutputsToolStripMenuItem"
        Me.SuppressFileFrequencyOutputsToolStripMenuItem.Size = New System.Drawing.Size(460, 22)
        Me.SuppressFileFrequencyOutputsToolStripMenuItem.Text = "Suppress File Frequency Outputs"
        '
        'EdgeDetectionMethodList
        '
        Me.EdgeDetectionMethodList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EdgeDetectionMethodList.Enabled = False
        Me.EdgeDetectionMethodList.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.EdgeDetectionMethodList.Items.AddRange(New Object() {"Determine network edges using the ""baserate"" method", "Determine network edges using the ""skip-grams"" method"})
        Me.EdgeDetectionMethodList.Name = "EdgeDetectionMethodList"
        Me.EdgeDetectionMethodList.Size = New System.Drawing.Size(400, 23)
        '
        'FileMenuStrip
        '
        Me.FileMenuStrip.BackColor = System.Drawing.Color.LightSkyBlue
        Me.FileMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectFolderToolStripMenuItem, Me.AnalyzeToolStripMenuItem, Me.OutputOptionsToolStripMenuItem, Me.BigDataOptionsToolStripMenuItem, Me.TextHandlingOptionsToolStripMenuItem, Me.CancelAnalysisToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.FileMenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.FileMenuStrip.Name = "FileMenuStrip"
        Me.FileMenuStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.FileMenuStrip.Size = New System.Drawing.Size(839, 24)
        Me.FileMenuStrip.TabIndex = 44
        Me.FileMenuStrip.Text = "MenuStrip2"
        '
        'AnalyzeToolStripMenuItem
        '
        Me.AnalyzeToolStripMenuItem.Name = "AnalyzeToolStripMenuItem"
        Me.AnalyzeToolStripMenuItem.Size = New System.Drawing.Size(63, 20)
        Me.AnalyzeToolStripMenuItem.Text = "Analyze!"
        '
        'BigDataOptionsToolStripMenuItem
        '
        Me.BigDataOptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OnTheFlyFolderIndexingToolStripMenuItem, Me.ScanSubfoldersFortxtFilesToolStripMenuItem, Me.SkipFilesThatCannotBeOpenedReadToolStripMenuItem, Me.ToolStripSeparator7, Me.ToolStripMenuItem1})
        Me.BigDataOptionsToolStripMenuItem.Name = "BigDataOptionsToolStripMenuItem"
        Me.BigDataOptionsToolStripMenuItem.Size = New System.Drawing.Size(108, 20)
        Me.BigDataOptionsToolStripMenuItem.Text = "Big Data Options"
        '
        'OnTheFlyFolderIndexingToolStripMenuItem
        '
        Me.OnTheFlyFolderIndexingToolStripMenuItem.CheckOnClick = True
        Me.OnTheFlyFolderIndexingToolStripMenuItem.Name = "OnTheFlyFolderIndexingToolStripMenuItem"
        Me.OnTheFlyFolderIndexingToolStripMenuItem.Size = New System.Drawing.Size(280, 22)
        Me.OnTheFlyFolderIndexingToolStripMenuItem.Text = """On the Fly"" Folder Indexing"
        '
        'ScanSubfoldersFortxtFilesToolStripMenuItem
        '
        Me.ScanSubfoldersFortxtFilesToolStripMenuItem.CheckOnClick = True
        Me.ScanSubfoldersFortxtFilesToolStripMenuItem.Name = "ScanSubfoldersFortxtFilesToolStripMenuItem"
        Me.ScanSubfoldersFortxtFilesToolStripMenuItem.Size = New System.Drawing.Size(280, 22)
        Me.ScanSubfoldersFortxtFilesToolStripMenuItem.Text = "Scan Subfolders for .txt Files"
        '
        'SkipFilesThatCannotBeOpenedReadToolStripMenuItem
        '
        Me.SkipFilesThatCannotBeOpenedReadToolStripMenuItem.CheckOnClick = True
        Me.SkipFilesThatCannotBeOpenedReadToolStripMenuItem.Name = "SkipFilesThatCannotBeOpenedReadToolStripMenuItem"
        Me.SkipFilesThatCannotBeOpenedReadToolStripMenuItem.Size = New System.Drawing.Size(280, 22)
        Me.SkipFilesThatCannotBeOpenedReadToolStripMenuItem.Text = "Skip Files that Cannot Be Opened/Read"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(277, 6)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProcessorsToUseComboBox})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(280, 22)
        Me.ToolStripMenuItem1.Text = "Number of Processor Cores to Use:"
        '
        'ProcessorsToUseComboBox
        '
        Me.ProcessorsToUseComboBox.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ProcessorsToUseComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ProcessorsToUseComboBox.DropDownWidth = 50
        Me.ProcessorsToUseComboBox.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.ProcessorsToUseComboBox.Name = "ProcessorsToUseComboBox"
        Me.ProcessorsToUseComboBox.Size = New System.Drawing.Size(75, 23)
        Me.ProcessorsToUseComboBox.Sorted = True
        '
        'TextHandlingOptionsToolStripMenuItem
        '
        Me.TextHandlingOptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectTextEncodingToolStripMenuItem1, Me.ToolStripEncodingComboBox, Me.ToolStripSeparator3, Me.StopListBeforeConversionsToolStripMenuItem, Me.ToolStripSeparator4, Me.OutputInEuropeanFormatToolStripMenuItem, Me.SegmentationOptionsToolStripMenuItem, Me.ToolStripSeparator5, Me.UseLemmagenLemmatizationToolstripMenu, Me.ToolStripSeparator6, Me.SelectLanguageToolStripMenuItem, Me.LemmatizeDropdownToolStripComboBox})
        Me.TextHandlingOptionsToolStripMenuItem.Name = "TextHandlingOptionsToolStripMenuItem"
        Me.TextHandlingOptionsToolStripMenuItem.Size = New System.Drawing.Size(137, 20)
        Me.TextHandlingOptionsToolStripMenuItem.Text = "Text Handling Options"
        '
        'SelectTextEncodingToolStripMenuItem1
        '
        Me.SelectTextEncodingToolStripMenuItem1.Enabled = False
        Me.SelectTextEncodingToolStripMenuItem1.Name = "SelectTextEncodingToolStripMenuItem1"
        Me.SelectTextEncodingToolStripMenuItem1.Size = New System.Drawing.Size(267, 22)
        Me.SelectTextEncodingToolStripMenuItem1.Text = "Select Text Encoding:"
        '
        'ToolStripEncodingComboBox
        '
        Me.ToolStripEncodingComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripEncodingComboBox.DropDownWidth = 350
        Me.ToolStripEncodingComboBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ToolStripEncodingComboBox.Name = "ToolStripEncodingComboBox"
        Me.ToolStripEncodingComboBox.Size = New System.Drawing.Size(200, 23)
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(264, 6)
        '
        'StopListBeforeConversionsToolStripMenuItem
        '
        Me.StopListBeforeConversionsToolStripMenuItem.CheckOnClick = True
        Me.StopListBeforeConversionsToolStripMenuItem.Name = "StopListBeforeConversionsToolStripMenuItem"
        Me.StopListBeforeConversionsToolStripMenuItem.Size = New System.Drawing.Size(267, 22)
        Me.StopListBeforeConversionsToolStripMenuItem.Text = "Process Stop List Before Conversions"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(264, 6)
        '
        'OutputInEuropeanFormatToolStripMenuItem
        '
        Me.OutputInEuropeanFormatToolStripMenuItem.CheckOnClick = True
        Me.OutputInEuropeanFormatToolStripMenuItem.Name = "OutputInEuropeanFormatToolStripMenuItem"
        Me.OutputInEuropeanFormatToolStripMenuItem.Size = New System.Drawing.Size(267, 22)
        Me.OutputInEuropeanFormatToolStripMenuItem.Text = "Output Files in European Format"
        '
        'SegmentationOptionsToolStripMenuItem
        '
        Me.SegmentationOptionsToolStripMenuItem.Name = "SegmentationOptionsToolStripMenuItem"
        Me.SegmentationOptionsToolStripMenuItem.Size = New System.Drawing.Size(267, 22)
        Me.SegmentationOptionsToolStripMenuItem.Text = "Segmentation Options..."
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(264, 6)
        '
        'UseLemmagenLemmatizationToolstripMenu
        '
        Me.UseLemmagenLemmatizationToolstripMenu.Checked = True
        Me.UseLemmagenLemmatizationToolstripMenu.CheckOnClick = True
        Me.UseLemmagenLemmatizationToolstripMenu.CheckState = System.Windows.Forms.CheckState.Checked
        Me.UseLemmagenLemmatizationToolstripMenu.Name = "UseLemmagenLemmatizationToolstripMenu"
        Me.UseLemmagenLemmatizationToolstripMenu.Size = New System.Drawing.Size(267, 22)
        Me.UseLemmagenLemmatizationToolstripMenu.Text = "Use LemmaGen Lemmatization"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(264, 6)
        '
        'SelectLanguageToolStripMenuItem
        '
        Me.SelectLanguageToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.SelectLanguageToolStripMenuItem.Enabled = False
        Me.SelectLanguageToolStripMenuItem.Name = "SelectLanguageToolStripMenuItem"
        Me.SelectLanguageToolStripMenuItem.Size = New System.Drawing.Size(267, 22)
        Me.SelectLanguageToolStripMenuItem.Text = "Select Language:"
        '
        'LemmatizeDropdownToolStripComboBox
        '
        Me.LemmatizeDropdownToolStripComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LemmatizeDropdownToolStripComboBox.DropDownWidth = 350
        Me.LemmatizeDropdownToolStripComboBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LemmatizeDropdownToolStripComboBox.Name = "LemmatizeDropdownToolStripComboBox"
        Me.LemmatizeDropdownToolStripComboBox.Size = New System.Drawing.Size(200, 23)
        '
        'CancelAnalysisToolStripMenuItem
        '
        Me.CancelAnalysisToolStripMenuItem.Enabled = False
        Me.CancelAnalysisToolStripMenuItem.Name = "CancelAnalysisToolStripMenuItem"
        Me.CancelAnalysisToolStripMenuItem.Size = New System.Drawing.Size(101, 20)
        Me.CancelAnalysisToolStripMenuItem.Text = "Cancel Analysis"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'FreqListFinder
        '
        Me.FreqListFinder.FileName = "FreqList.csv"
        Me.FreqListFinder.RestoreDirectory = True
        Me.FreqListFinder.Title = "Frequency List File"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.PercentageToUseTextBox)
        Me.GroupBox2.Controls.Add(Me.MinimumObsPctgLabel)
        Me.GroupBox2.Controls.Add(Me.SubGramCheckBox)
        Me.GroupBox2.Controls.Add(Me.WCExcludeLabel)
        Me.GroupBox2.Controls.Add(Me.MinimumObsPctgLabel2)
        Me.GroupBox2.Controls.Add(Me.WCExcludeTextBox)
        Me.GroupBox2.Controls.Add(Me.NgramTextBox)
        Me.GroupBox2.Controls.Add(Me.Ngramlabel)
        Me.GroupBox2.Location = New System.Drawing.Point(583, 305)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(200, 138)
        Me.GroupBox2.TabIndex = 45
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Basic Processing Options"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(562, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(235, 16)
        Me.Label1.TabIndex = 47
        Me.Label1.Text = "Dictionary Words (sep. by linebreaks):"
        '
        'DictionaryTextBox
        '
        Me.DictionaryTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DictionaryTextBox.Location = New System.Drawing.Point(565, 68)
        Me.DictionaryTextBox.MaxLength = 0
        Me.DictionaryTextBox.Multiline = True
        Me.DictionaryTextBox.Name = "DictionaryTextBox"
        Me.DictionaryTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.DictionaryTextBox.Size = New System.Drawing.Size(245, 217)
        Me.DictionaryTextBox.TabIndex = 46
        Me.ToolTip1.SetToolTip(Me.DictionaryTextBox, "N-grams that are entered in this box will be included" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in your final output file, even if they do not occur often" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "enough to meet your ""Minimum Obs. Percentage"" settings.")
        Me.DictionaryTextBox.WordWrap = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 30000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'ReadyTimer
        '
        Me.ReadyTimer.Interval = 750
        '
        'MainForm
        '
        Me.AccessibleDescription = "Meaning Extraction Helper is free software that processes multiple text files in " &
    "preparation for a Meaning Extraction."
        Me.AccessibleName = "Meaning Extraction Helper"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(839, 534)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DictionaryTextBox)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ConversionLoadButton)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ConversionTextbox)
        Me.Controls.Add(Me.StopWordsButton)
        Me.Controls.Add(Me.StopListLabel)
        Me.Controls.Add(Me.StopwordsTextbox)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.FileMenuStrip)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.FileMenuStrip
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(900, 600)
        Me.MinimumSize = New System.Drawing.Size(800, 500)
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Meaning Extration Helper"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.FileMenuStrip.ResumeLayout(False)
        Me.FileMenuStrip.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
