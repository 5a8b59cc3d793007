''' <summary>
''' Shown over the main form when the program starts. OK (its DialogResult) closes it.
''' </summary>
Public Class WelcomeBox
    Private Sub WelcomeBox_Load(sender As Object, e As EventArgs) Handles Me.Load
        WelcomeLabel.Text = "Welcome to " & My.Application.Info.AssemblyName & "!" & vbNewLine & vbNewLine &
            "This program turns a folder of .txt documents into term-frequency files, a frequency list, " &
            "a dictionary, output tables (binary, verbose, document-term, TF-IDF) and word networks." & vbNewLine & vbNewLine &
            "To start, click ""Select Folder"" and choose the folder that holds your .txt files, " &
            "set your options, then click ""Analyze!"" and choose where the results go."
    End Sub
End Class
