' STAND-IN: a plain replacement for the LemmaGen lemmatizer library, written only from what the
' program calls (Lemmatizer.Lemmatize and LemmatizerPrebuiltCompact built for a language). It holds
' no trained models: English gets a few plain rules, every other language gets the word back.

''' <summary>
''' Turns a word into its lemma. The base form hands the word back.
''' </summary>
Public Class Lemmatizer
    Public Overridable Function Lemmatize(word As String) As String
        Return word
    End Function
End Class

''' <summary>
''' A lemmatizer for one language, named as the program's language list names it ("English").
''' </summary>
Public Class LemmatizerPrebuiltCompact
    Inherits Lemmatizer

    Private ReadOnly language As String

    Private Shared ReadOnly EnglishForms As New Dictionary(Of String, String) From {
        {"am", "be"}, {"is", "be"}, {"are", "be"}, {"was", "be"}, {"were", "be"}, {"been", "be"},
        {"being", "be"}, {"has", "have"}, {"had", "have"}, {"having", "have"}}

    Public Sub New(language As String)
        Me.language = language
    End Sub

    Public Overrides Function Lemmatize(word As String) As String
        If language <> "English" OrElse word Is Nothing Then Return word
        If EnglishForms.ContainsKey(word) Then Return EnglishForms(word)
        If word.EndsWith("'s") Then word = word.Substring(0, word.Length - 2)
        If word.Length < 4 Then Return word
        If word.EndsWith("ies") Then Return word.Substring(0, word.Length - 3) & "y"
        If word.EndsWith("sses") OrElse word.EndsWith("xes") OrElse word.EndsWith("ches") OrElse word.EndsWith("shes") Then Return word.Substring(0, word.Length - 2)
        If word.EndsWith("s") AndAlso Not word.EndsWith("ss") AndAlso Not word.EndsWith("us") AndAlso Not word.EndsWith("is") Then Return word.Substring(0, word.Length - 1)
        If word.EndsWith("ing") AndAlso word.Length > 5 Then Return Undouble(word.Substring(0, word.Length - 3))
        If word.EndsWith("ed") AndAlso word.Length > 4 Then Return Undouble(word.Substring(0, word.Length - 2))
        Return word
    End Function

    ' "runn" (from "running") becomes "run"; "fall" keeps its double letter.
    Private Shared Function Undouble(stem As String) As String
        Dim last As Char = stem(stem.Length - 1)
        If stem(stem.Length - 2) = last AndAlso "bdgmnprt".Contains(last) Then Return stem.Substring(0, stem.Length - 1)
        Return stem
    End Function
End Class
