''' <summary>
''' Stand-in for the class that decodes the hidden e-mail credential (OutputOptions.o). The real
''' credential is not part of this source; u hands its argument back unchanged, so the notification
''' e-mail fails to authenticate and the program shows its own "Failed to send" message.
''' </summary>
Public Class sb
    Public Function u(s As String) As String
        Return s
    End Function
End Class
