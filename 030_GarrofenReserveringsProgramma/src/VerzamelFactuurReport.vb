''' <summary>
''' Each new instance runs InitializeComponent in its constructor and does nothing else.
''' </summary>
Public Class VerzamelFactuurReport

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
