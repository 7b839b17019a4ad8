''' <summary>
'''     Item die aangeeft hoe een kanaal aangepast moet worden
''' </summary>
Public Class ChannelCorrectionItem
    Public Name As String
    Public BaseAllotment As Boolean
    Public Values As New List(Of Integer)()

    ''' <summary>
    ''' Lets list controls show the item by its Name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Name
    End Function

End Class
