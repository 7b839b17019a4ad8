''' <summary>
''' Base control that MasterSlaveControl inherits from; it adds no behaviour.
''' </summary>
Public Class MasterControl
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
End Class
