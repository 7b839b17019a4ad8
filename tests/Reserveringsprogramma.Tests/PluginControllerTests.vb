Imports Garrofen.Data.Models
Imports Xunit

Public Class PluginControllerTests
    ' Each plug-in sits behind its licence module: without a licence the reservation screen and the
    ' main window are offered none (the Veltetro export neither with nor without a Veltetro user).
    <Fact>
    Public Sub WithoutALicenceNoPlugInIsOffered()
        Dim plugins = Global.Reserveringsprogramma.PluginController.InstanceGet()
        Assert.Empty(plugins.GetReserveringPlugins(New Instelling()))
        Assert.Empty(plugins.GetReserveringPlugins(New Instelling With {.VeltetroBenutzername = "benutzer"}))
        Assert.Empty(plugins.GetMainPlugins())
    End Sub
End Class
