' Sets up the main window and checks a chosen folder for text files. On load it titles the window
' and fills the lemmatization language list, the processor-count choices, the encoding list with a
' label-to-Encoding lookup, and the decimal-place choices; on first show it opens the welcome
' dialog modally. The file check runs on a background worker so the UI stays responsive. The
' worker reports progress once so the status bar reads "Scanning...", and returns only 0 or 1. Its
' completion handler then sizes the progress bar, switches the ready timer on or off and calls
' ReenableAllStuff.
Imports System.ComponentModel
Imports System.ComponentModel.BackgroundWorker
Imports System.Linq.Enumerable
Imports System.IO
Imports System.Runtime.InteropServices.Marshal
Imports System.Text
Imports System.Threading
Imports System.Windows
Imports System.Windows.Forms.Form
Imports System.Windows.Forms.Control
Imports MeaningExtractionHelper.OutputOptions
Imports MeaningExtractionHelper.UnusedFunctions
Imports MEH.BatchFileCreator
Imports MEH.FormatNumbers
Imports MEH.GraphingAndNetworks
Imports MEH.ExtractMeaning
Imports MEH.TextAnalysisMiscFunctions
Imports MEH.NgramHandler
Imports MEH.SegmentsAndParagraphs
Imports MEH.IO_Handlers
Imports MEH.RunCentroidAnalysis
Imports MEH.HelperFunctions
Imports MeaningExtractionHelper.LoadFunctions
Imports MEH.TextFileEncodingDetector
Imports System.Environment
Imports MeaningExtractionHelper.AddBlankEmptyExcludeTerms
Imports MEH.StopWatch

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Public Property Maximum As Double
    Dim FilesGoHere As String = ""
    ''' <summary>
    ''' Formatted once, when the form instance is created, in sortable year-month-day form, so it
    ''' stays the same for the whole session.
    ''' </summary>
    Dim fileDateTime As String = DateTime.Now.ToString("yyyy-MM-dd")
    Dim CurrentOperation As String = ""
    Dim CurrentFileBeingProcessed As String = Nothing
    Dim LemmaLanguageInteger As Integer = 0
    Dim LemmaLanguageString As String = Nothing
    Dim FilesFoundString As String = ""
    Dim TotalNumberOfObservations As ULong = 0
    Dim FrequencyListCount As ULong = 0
    Dim WriteSucceed As Boolean = False
    Dim NumberOfObservationsBeingUsed As ULong = 0
    ''' <summary>
    ''' Keys are the same "HeaderName - EncodingName" text shown in ToolStripEncodingComboBox, so a
    ''' selected item's text can be looked up to get its Encoding object.
    ''' </summary>
    Dim EncodingDic As New Dictionary(Of String, Encoding)

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Form1_shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown
        WelcomeBox.ShowDialog()
    End Sub

    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Text = My.Application.Info.AssemblyName.ToString
        ToolStripStatusLabel2.Text = "-- No .txt file(s) found!"
        PopulateLemmaLanguages()

        'populate list of processors to use
        Dim intProcs As UInt16 = System.Environment.ProcessorCount
        ' One item per logical processor, so a machine reporting 8 gets the choices "1" through
        ' "8".
        For i As UInt16 = 1 To intProcs
            ProcessorsToUseComboBox.Items.Add(i.ToString)
        Next
        ' Sets the text directly rather than choosing an index, so the default comes from
        ' Processors_to_Use.
        ProcessorsToUseComboBox.Text = Processors_to_Use

        'set encoding combo box
        For Each EN In Encoding.GetEncodings()
            ToolStripEncodingComboBox.Items.Add(EN.GetEncoding.HeaderName.ToString & " - " & EN.GetEncoding.EncodingName.ToString)
            EncodingDic.Add(EN.GetEncoding.HeaderName.ToString & " - " & EN.GetEncoding.EncodingName.ToString, EN.GetEncoding)
        Next
        ' Built the same way as the item text and dictionary keys, so it matches a list entry when
        ' ReadWriteEncoding is among those returned by GetEncodings.
        ToolStripEncodingComboBox.Text = ReadWriteEncoding.HeaderName.ToString & " - " & ReadWriteEncoding.EncodingName.ToString

        'set tool tips
        OnTheFlyFolderIndexingToolStripMenuItem.ToolTipText = "This option should be used if you plan to scan folders with" & vbCrLf &
            "very large numbers of files. MEH will still process your .txt files" & vbCrLf &
            "as normal, however, the ""A Priori Indexing"" stage will be skipped. This" & vbCrLf &
            "can result in faster overall processing, as highly-populated folders can" & vbCrLf &
            "take a very long time to sort through. This option disables the progress bar." & vbCrLf & vbCrLf &
            "IMPORTANT: File indexing will still occur, albeit concurrent to the" & vbCrLf &
            "analysis of your text. If using the ""scan subfolders"" option, you" & vbCrLf &
            "may see pauses in processing as MEH moves from folder to folder."

        For i As Short = 1 To 15
            NumberOfDecimalsComboBox.Items.Add(i)
        Next
        EdgeDetectionMethodList.SelectedIndex = 0
        ' The list holds 1 to 15, so index 4 selects 5 decimals.
        NumberOfDecimalsComboBox.SelectedIndex = 4
    End Sub

    Private Sub PopulateLemmaLanguages()
        ' The placeholder and separator take indices 0 and 1, so languages start at index 2, as
        ' the inline index comments record.
        With LemmatizeDropdownToolStripComboBox
            .Items.Add("Other Language")
            .Items.Add("-------------------------")
            .Items.Add("Беларуская (Bulgarian)") '.Items(2)
            .Items.Add("čeština (Czech)") '.Items(3)
            .Items.Add("English") '.Items(4)
            .Items.Add("Eesti (Estonian)") '.Items(5)
            .Items.Add("français (French)") '.Items(6)
            .Items.Add("Deutsch (German)") '.Items(7)
            .Items.Add("Magyar (Hungarian)") '.Items(8)
            .Items.Add("italiano (Italian)") '.Items(9)
            .Items.Add("Македонски (Macedonian)") '.Items(10)
            .Items.Add("فارسی (Persian)") '.Items(11)
            .Items.Add("polski (Polish)") '.Items(12)
            .Items.Add("Română (Romanian)") '.Items(13)
            .Items.Add("Pyccĸий (Russian)") '.Items(14)
            .Items.Add("Srpski / Српски (Serbian)") '.Items(15)
            .Items.Add("Slovenčina (Slovak)") '.Items(16)
            .Items.Add("Slovene") '.Items(17)
            .Items.Add("Español (Spanish)") '.Items(18)
            .Items.Add("Українська (Ukranian)") '.Items(19)
            .Items.Add("Türkçe (Turkish)") '.Items(20)
        End With

        ' Index 4 is "English", the default choice.
        LemmatizeDropdownToolStripComboBox.SelectedIndex = 4
    End Sub
#Region "Background worker stuff"
    Private Sub BG_Worker_DoWork_FileCount(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BG_Worker_Filecount.DoWork
        ' Holds only 0 or 1, a flag for whether any file exists rather than a file count.
        Dim counter As Byte = 0
        ' Reported once before the scan so the progress handler can show the scanning status.
        ' BackgroundWorker throws if WorkerReportsProgress is not enabled.
        BG_Worker_Filecount.ReportProgress(counter)
        Dim thisDirectory As New DirectoryInfo(FilesAreInHere)
        ' Any stops at the first match, so a large folder is not fully enumerated just to learn
        ' that at least one .txt file exists.
        If thisDirectory.EnumerateFiles("*.txt", SearchFolderDepth).Any Then
            counter = 1
        End If
        e.Result = counter
    End Sub

    ''' <summary>
    ''' Runs on the UI thread and ignores the reported percentage, only updating the status labels.
    ''' </summary>
    Private Sub BG_Worker_CountFiles_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BG_Worker_Filecount.ProgressChanged
        ToolStripStatusLabel1.Text = "Scanning..."
        ToolStripStatusLabel2.Text = " -- Checking for .txt files."
    End Sub

    Private Sub BG_Worker_RunWorkerCompleted_Countfiles(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BG_Worker_Filecount.RunWorkerCompleted
        ' With a result of 0 or 1, the bar's maximum becomes 0 or 1. The Object result is
        ' converted implicitly.
        ProgressBar1.Maximum = e.Result
        If e.Result = 0 Then
            MsgBox("Did not find any .txt files in the directory selected." & vbCrLf & "Please choose a folder with some .txt files.")
            FilesFoundString = "-- No .txt file(s) found!"
            ' With no files found, the ready timer is stopped and the Analyze menu item is
            ' highlighted.
            ReadyTimer.Enabled = False
            AnalyzeToolStripMenuItem.BackColor = Color.LightSkyBlue
        Else
            MsgBox("Found .txt file(s). Ready to analyze.")
            FilesFoundString = "-- .txt file(s) located and ready to analyze."
            ReadyTimer.Enabled = True
        End If
        ToolStripStatusLabel1.Text = "         Waiting to process text..."
        ToolStripStatusLabel2.Text = FilesFoundString
        ' Runs in both branches, so the controls are restored whether or not files were found.
        ReenableAllStuff()
    End Sub
#End Region

End Class
