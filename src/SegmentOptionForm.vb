' Lets the user pick how texts are segmented, and keeps the choice in the shared OutputOptions
' fields TypeOfSegmentation and SegmentOptionString. On load, the saved mode and its value are put
' back into the matching radio button and textbox. The radio button handlers set the mode and
' enable only the textbox that goes with it. Values are copied back only when the form closes, and
' an invalid regular expression stops the form from closing.
Imports System.Text.RegularExpressions

Public Class SegmentOptionForm

    Private Sub SegmentOptionForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Select Case OutputOptions.TypeOfSegmentation
            Case "None"
                NoSegmentButton.Select()
            Case "EqualNumSegments"
                EqualSizeSegmentButton.Select()
                EqualSizeTextbox.Text = OutputOptions.SegmentOptionString
            Case "DesiredSizeSegments"
                SegmentSizeButton.Select()
                DesiredSizeTextbox.Text = OutputOptions.SegmentOptionString
            Case "RegexSplits"
                SegmentRegexButton.Select()
                RegexTextbox.Text = SegmentOptionString
        End Select
    End Sub

    ''' <summary>
    ''' Runs on every close, including the one from CloseButton. Only the chosen mode's textbox is
    ''' stored, so text typed for other modes is dropped.
    ''' </summary>
    Private Sub OutputOptionsForm_Close(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Select Case TypeOfSegmentation
            Case "None"
                ' No segmentation takes no parameter, so a fixed "0" is stored instead.
                SegmentOptionString = "0"
            Case "EqualNumSegments"
                SegmentOptionString = EqualSizeTextbox.Text
            Case "DesiredSizeSegments"
                SegmentOptionString = DesiredSizeTextbox.Text
            Case "RegexSplits"
                Try
                    ' Building the Regex only checks that the pattern parses. If it throws, the
                    ' close is cancelled and SegmentOptionString stays unchanged.
                    Dim testRegex As Regex = New Regex(RegexTextbox.Text)
                    SegmentOptionString = RegexTextbox.Text
                Catch regexException As Exception
                    MsgBox("Invalid regular expression!")
                    e.Cancel = True
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Shared by both numeric textboxes. A key marked as handled is dropped, so only digits and
    ''' backspace (character 8) reach the text.
    ''' </summary>
    Private Sub RoundingTextBox_KeyPress_Percentage(ByVal sender As Object,
                                                    ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                                                    Handles EqualSizeTextbox.KeyPress, DesiredSizeTextbox.KeyPress
        ' Allow only digits and backspace
        Const nums As String = "0123456789"
        If nums.IndexOf(e.KeyChar) = -1 AndAlso e.KeyChar <> ChrW(8) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Each option handler records the mode name used on load and close, and enables only its own
    ''' textbox.
    ''' </summary>
    Private Sub EqualSizeSegmentButton_CheckedChanged(sender As Object, e As EventArgs) Handles EqualSizeSegmentButton.CheckedChanged
        TypeOfSegmentation = "EqualNumSegments"
        RegexTextbox.Enabled = False
        DesiredSizeTextbox.Enabled = False
        EqualSizeTextbox.Enabled = True
    End Sub

    Private Sub SegmentSizeButton_CheckedChanged(sender As Object, e As EventArgs) Handles SegmentSizeButton.CheckedChanged
        TypeOfSegmentation = "DesiredSizeSegments"
        RegexTextbox.Enabled = False
        DesiredSizeTextbox.Enabled = True
        EqualSizeTextbox.Enabled = False
    End Sub

    Private Sub SegmentRegexButton_CheckedChanged(sender As Object, e As EventArgs) Handles SegmentRegexButton.CheckedChanged
        TypeOfSegmentation = "RegexSplits"
        RegexTextbox.Enabled = True
        DesiredSizeTextbox.Enabled = False
        EqualSizeTextbox.Enabled = False
    End Sub

    Private Sub NoSegmentButton_CheckedChanged(sender As Object, e As EventArgs) Handles NoSegmentButton.CheckedChanged
        TypeOfSegmentation = "None"
        RegexTextbox.Enabled = False
        DesiredSizeTextbox.Enabled = False
        EqualSizeTextbox.Enabled = False
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub
End Class
