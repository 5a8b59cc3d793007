''' <summary>Test helper: a new temporary folder holding the given (name, text) pairs.</summary>
Public Module TestFolders
    Public Function Make(ParamArray namesAndTexts As String()) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "meh-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        For i As Integer = 0 To namesAndTexts.Length - 2 Step 2
            File.WriteAllText(Path.Combine(folder, namesAndTexts(i)), namesAndTexts(i + 1))
        Next
        Return folder
    End Function
End Module
