Namespace Api
    ''' <summary>
    ''' A plug-in function that 012's PluginController offers as a ribbon button: its caption and
    ''' icon, and Execute to run it.
    ''' </summary>
    Public Interface IGarrofenPlugin
        Property Caption As String
        Property Icon As Bitmap
        Function Execute() As Boolean
    End Interface
End Namespace
