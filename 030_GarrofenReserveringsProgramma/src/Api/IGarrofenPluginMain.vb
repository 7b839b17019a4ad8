Namespace Api
    ''' <summary>
    ''' A plug-in of the main window (not tied to one reservation).
    ''' </summary>
    Public Interface IGarrofenPluginMain
        Inherits IGarrofenPlugin
    End Interface
End Namespace
