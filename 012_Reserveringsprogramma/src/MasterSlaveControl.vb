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

    ''' <summary>
    ''' Navigation and delete for the shown list; a control without rows does nothing and counts 0.
    ''' </summary>
    Public Overridable Sub Eerste()
    End Sub
    Public Overridable Sub Laatste()
    End Sub
    Public Overridable Sub Vorige()
    End Sub
    Public Overridable Sub Volgende()
    End Sub
    Public Overridable Sub NaarItem(ByVal item As Integer)
    End Sub
    Public Overridable Sub OpenItem()
    End Sub
    Public Overridable Sub Delete()
    End Sub
    Public Overridable Function GetRowCount() As Integer
        Return 0
    End Function
    Public Overridable Function GetActiveRowNumber() As Integer
        Return 0
    End Function

End Class
