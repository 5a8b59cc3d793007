''' <summary>
''' One n-gram of a term-frequency file or of the combined frequency list.
''' </summary>
Public Class NGram_Freq_Item
    Public NGram_Item As String
    ''' <summary>Times the n-gram occurs (its frequency).</summary>
    Public Total_WordCount As ULong
    ''' <summary>Observations (term-frequency files) that hold the n-gram.</summary>
    Public Obs_Count As ULong
    ''' <summary>The pass number handed to the constructor (0 from FileAnalysis.ProcessFile).</summary>
    Public Pass_Number As ULong
    ''' <summary>Obs_Count as a percentage of the observations used.</summary>
    Public Obs_Percentage As Double
    ''' <summary>ln(observations used / Obs_Count), the IDF part of TF-IDF.</summary>
    Public IDF As Double

    Public Sub New(nGram As String, totalCount As ULong, obsCount As ULong, passNumber As ULong, obsPercentage As Double, idfValue As Double)
        NGram_Item = nGram
        Total_WordCount = totalCount
        Obs_Count = obsCount
        Pass_Number = passNumber
        Obs_Percentage = obsPercentage
        IDF = idfValue
    End Sub
End Class
