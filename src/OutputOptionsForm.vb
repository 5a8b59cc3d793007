''' <summary>
''' Settings dialog whose controls and layout all come from InitializeComponent.
''' </summary>
Friend Class OutputOptionsForm

End Class
