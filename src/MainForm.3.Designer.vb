Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents OnTheFlyFolderIndexingToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ScanSubfoldersFortxtFilesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SkipFilesThatCannotBeOpenedReadToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CancelAnalysisToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SelectTextEncodingToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents OutputInEuropeanFormatToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SegmentationOptionsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FreqListFinder As OpenFileDialog
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents StopListBeforeConversionsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LemmatizeDropdownToolStripComboBox As ToolStripComboBox
    Friend WithEvents SelectLanguageToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents NumberOfDecimalsComboBox As ToolStripComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents DictionaryTextBox As TextBox
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents UseLemmagenLemmatizationToolstripMenu As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ReadyTimer As System.Windows.Forms.Timer
    Friend WithEvents EdgeDetectionMethodList As ToolStripComboBox
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ProcessorsToUseComboBox As ToolStripComboBox
End Class
