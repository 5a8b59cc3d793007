Imports System.Text
Imports System.IO

''' <summary>
''' Settings shared across the whole program. Forms such as SegmentOptionForm read and write these
''' fields directly, so values last for the life of the process.
''' </summary>
Module OutputOptions

    ' Path to the training set
    Public TPW As String = Nothing

    '''<summary>Root folder of the training set</summary>
    Public FilesAreInHere As String = ""

    ' Whether to use the wizard interface / be an active part of the writing process
    Public WizardMode As Boolean = False

    ' Name of the TF folder from the working directory
    Public TF_Folder As String = ""

    Public Create_TDFs As Boolean = True
    Public Use_Premade_TDFs As Boolean = False 'This is for TfA II
    Public TDFs_Only As Boolean = False ' Only write TDFs

    ' Whether construct a frequency list or to update a premade one
    Public FreqOnly As Boolean = False
    Public RescanForFreq As Boolean = True
    Public UsePremadeFreqList As Boolean = False
    Public PremadeFreqListContents As New StringBuilder
    ' Whether the user wants rarely occuring words in their own dictionary
    Public DictionaryFile As Boolean = False
    ' Whether the frequency list should be sorted
    Public SortFreqDictionary As Boolean = True

    'V Used in processing
    Public NsubXgrams As Boolean = False
    'DEBUG ONLY
    Public o As New sb

    ' Whether to output to a binary file type
    Public BinaryOutput As Boolean = True

    Public VerboseOutput As Boolean = True
    Public DTMOutput As Boolean = True           ' Create a Document-Term Matrix
    Public TF_IDF_Output As Boolean = True       ' Create a TF_IDF output
    ''' <summary>
    ''' A Byte, so the value is limited to 0-255.
    ''' </summary>
    Public DecimalRounding As Byte = 5           ' Round output to significant digits

    Public OmitFrequencyLists As Boolean = False ' Omit frequency list from header

    ' Network folder switch
    Public Network_Data_Folder As String = ""
    Public Individual_Networks As Boolean = False
    Public BaserateMethodNetwork As Boolean = False

    Public SkipGramValue As UInt32 = 2
    Public Maximum_Possible_NGram_Size As UInt16 = 10

    ''' <summary>
    ''' On .NET Framework this is the system ANSI code page, so output may differ between machines.
    ''' </summary>
    Public ReadWriteEncoding As Encoding = Encoding.Default

    'V Whether to send the user an email
    Public Send_Email As Boolean = False
    Public Email_Address As String = Nothing

    'V To skip Read Errors
    Public SkipReadErrors As Boolean = False
    Public SkipIndexing As Boolean = False

    ''' <summary>
    ''' Only the top folder is searched unless this is changed to AllDirectories.
    ''' </summary>
    Public SearchFolderDepth As SearchOption = SearchOption.TopDirectoryOnly

    Public StopList_Before_Conversions As Boolean = False

    ' Number of Cores
    Public Processors_to_Use = Environment.ProcessorCount
    Public ScoreKeeperLock As Object = New Object

    Public Decrement_Combination_Number_Each_Passthrough As Boolean = False
    Public Number_Of_Items_To_Combine As UInt16 = 20

    Public AutoAdjustDecrements As Boolean = True

    Public PruneLowBaserates As Boolean = False
    Public PruneLowBaserates_Floor As UInt16 = 5
    Public PruneLowBaserates_PassNumb As UInt16 = 2

    ' Segment Options
    Public TypeOfSegmentation As String = "None"
    ''' <summary>
    ''' Read together with TypeOfSegmentation, which SegmentOptionForm sets alongside it: "0" for
    ''' None, a digit string for the part count or words per part, and a pattern for RegexSplits.
    ''' </summary>
    Public SegmentOptionString As String = ""
End Module
