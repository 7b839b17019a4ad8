Imports Garrofen.ReserveringsProgramma.Controllers
Imports Mindscape.Raygun4Net

Public Class RayGun
    Public Shared Sub SendException(ByVal exception As System.Exception)
        ' Each call builds a new client. Reports carry a four-part version, the licence name (none
        ' while no licence is held) and the database name.
        Dim client = New RaygunClient("RAYGUN_API_KEY")
        client.ApplicationVersion = My.Application.Info.Version.ToString(4)
        client.User = $"{LicentiecodeController.GetInstance?.Naam} - {DatabaseController.DatabaseName}"
        client.SendInBackground(exception)
    End Sub
End Class
