''' <summary>
''' Test helper: while it lives, every modal window of the test thread (the welcome box, message
''' boxes, option dialogs) is closed as soon as it shows, and its caption is kept in Captions.
''' The timer ticks inside the modal window's own message loop.
''' </summary>
Public Class DialogCloser
    Implements IDisposable

    Public ReadOnly Captions As New List(Of String)
    Public BeforeClose As Action(Of Form)
    Private WithEvents Ticker As New Timer With {.Interval = 50, .Enabled = True}

    Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
        For Each openForm As Form In Application.OpenForms.Cast(Of Form).ToList()
            If openForm.Modal AndAlso openForm.Visible Then
                Captions.Add(openForm.Text)
                If BeforeClose IsNot Nothing Then BeforeClose(openForm)
                openForm.Close()
            End If
        Next
    End Sub

    ''' <summary>Pumps messages until the condition holds (a worker's completion runs here).</summary>
    Public Shared Sub WaitFor(condition As Func(Of Boolean))
        Dim limit As Date = Date.Now.AddSeconds(60)
        Do Until condition() OrElse Date.Now > limit
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Assert.True(condition())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
    End Sub
End Class
