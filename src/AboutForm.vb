''' <summary>
''' Sets the about text on load and saves the picture and back colour so closing can restore them. A
''' first double-click on the picture swaps in a resource image and plays a sound. A later
''' double-click starts a looping sound and Timer1, whose ticks recolour the background randomly.
''' Closing stops audio and the timer and restores the saved image and colours.
''' </summary>
Public Class AboutForm
    Public CleanImage As Image
    Public DefFormCol As Color
    Private Sub AboutForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Label1.Text = My.Application.Info.AssemblyName.ToString & vbNewLine & vbNewLine &
            "Citation information:" & vbNewLine & vbNewLine & "Doe, J. (2018). MEH: Meaning Extraction Helper (Version " & My.Application.Info.AssemblyName.ToString.Replace("Meaning Extraction Helper v", "") & ")" & vbNewLine &
            "[Software]. Available from http://meh.example" & vbNewLine & vbNewLine & "This software is completely FREE." & vbNewLine & "This software may NOT be used for profit."
        ' Kept so the double-click handler can tell, by comparing with the current image, whether
        ' the picture has been swapped yet.
        CleanImage = PictureBox1.Image
        DefFormCol = Me.BackColor
    End Sub

    Private Sub AboutForm_Close(sender As Object, e As EventArgs) Handles Me.FormClosing
        My.Computer.Audio.Stop()
        Timer1.Enabled = False
        Me.BackColor = DefFormCol
        Label1.ForeColor = Color.Black
        PictureBox1.Image = CleanImage
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.DoubleClick
        If PictureBox1.Image.Equals(CleanImage) Then
            PictureBox1.Image = My.Resources.dontdaterobots
            My.Computer.Audio.Play(My.Resources.robots, AudioPlayMode.Background)
        Else
            ' Repeated double-clicks leave the running loop and timer alone.
            If Not Timer1.Enabled Then
                Label1.ForeColor = Color.WhiteSmoke
                Timer1.Enabled = True
                My.Computer.Audio.Play(My.Resources._loop, AudioPlayMode.BackgroundLoop)
            End If
        End If
    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Me.BackColor = RandomRGBColor()
    End Sub
    Function RandomRGBColor() As Color
        Dim r As Random = New Random()
        ' Next(0, 255) excludes its upper bound, so each channel falls in 0 to 254, and alpha
        ' stays fully opaque.
        Return Color.FromArgb(255, r.Next(0, 255), r.Next(0, 255), r.Next(0, 255))
    End Function

    Private Sub PictureBox1_Click_1(sender As Object, e As EventArgs) Handles PictureBox1.Click

    End Sub
End Class
