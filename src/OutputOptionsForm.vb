''' <summary>
''' Settings dialog whose controls and layout all come from InitializeComponent. MainForm fills the
''' controls from the settings before showing it and reads them back after it closes.
''' </summary>
Friend Class OutputOptionsForm
    Private Sub PruneNgramsCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles PruneNgramsCheckbox.CheckedChanged
        PruneBaserateFloorBox.Enabled = PruneNgramsCheckbox.Checked
        PruneBaseratePassBox.Enabled = PruneNgramsCheckbox.Checked
    End Sub

    Private Sub Send_Email_Checkbox_Click(sender As Object, e As EventArgs) Handles Send_Email_Checkbox.Click
        ' Click comes only from the user, after the box has toggled. An empty answer (or Cancel)
        ' leaves e-mail off.
        If Send_Email_Checkbox.Checked Then
            OutputOptions.Email_Address = InputBox("E-mail address for notifications:", "Notification E-mail", OutputOptions.Email_Address)
            If OutputOptions.Email_Address = "" Then Send_Email_Checkbox.Checked = False
        End If
    End Sub
End Class
