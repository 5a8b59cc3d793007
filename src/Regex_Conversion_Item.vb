Imports System.Text.RegularExpressions

''' <summary>
''' One line of the conversions box ("original^conversion"), as FileAnalysis.ProcessFile applies it.
''' </summary>
Public Class Regex_Conversion_Item
    Public ConversionRegexPattern As Regex
    Public RegexReplaceString As String

    ''' <summary>
    ''' The text is padded so that every word has its own spaces on both sides, so the original is
    ''' matched with a space on each side and doubled spaces between its words.
    ''' </summary>
    Public Sub New(original As String, conversion As String)
        ConversionRegexPattern = New Regex(" " & Regex.Escape(original.Trim().Replace(" ", "  ")) & " ")
        RegexReplaceString = " " & conversion.Trim().Replace(" ", "  ") & " "
    End Sub
End Class
