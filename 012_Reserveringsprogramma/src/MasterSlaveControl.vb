Public Class MasterSlaveControl : Inherits MasterControl
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Event AfterActiveRowChanged As EventHandler
    Public Event AfterRowCountChanged As EventHandler

    ''' <summary>
    ''' Refresh runs after the handlers so that their changes are repainted.
    ''' </summary>
    Protected Overridable Sub OnAfterActiveRowChanged()
        RaiseEvent AfterActiveRowChanged(Me, EventArgs.Empty)
        Refresh()
    End Sub

    Protected Overridable Sub OnAfterRowCountChanged()
        RaiseEvent AfterRowCountChanged(Me, EventArgs.Empty)
    End Sub

    Public Property Orientation() As Orientation
        Get
            ' Orientation.Horizontal (0) maps to Horizontal False and Vertical (1) to True,
            ' matching CBool in the setter.
            Return If(SplitContainer1.Horizontal = False, Orientation.Horizontal, Orientation.Vertical)
        End Get

        Set
            SplitContainer1.Horizontal = CBool(Value)
        End Set

    End Property

End Class
