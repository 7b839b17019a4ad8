''' <summary>
''' Constructs the report by calling InitializeComponent, adding no logic of its own.
''' </summary>
Public Class BevestigingReport

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
