''' <summary>
''' Shows MainForm directly, not through ShowMainForm, so the DialogCloser catches the welcome box;
''' the default stop-word and conversion lists are then loaded through their buttons and their
''' contents checked.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub MainFormLoadsWithEnglishAndDefaultLists()
        Using closer As New DialogCloser(), form As New MainForm()
            form.Show()
            Assert.Contains("Welcome", closer.Captions)
            Assert.Equal("English", form.LemmatizeDropdownToolStripComboBox.SelectedItem)
            form.StopWordsButton.PerformClick()
            form.ConversionLoadButton.PerformClick()
            Assert.StartsWith("qqnumberqq", form.StopwordsTextbox.Text)
            Assert.Contains("the", form.StopwordsTextbox.Lines)
            Assert.Contains("don't^do not", form.ConversionTextbox.Lines)
        End Using
    End Sub
End Class
