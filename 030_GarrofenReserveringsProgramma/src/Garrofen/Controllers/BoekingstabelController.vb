' Declares a controller class whose only member is an empty public constructor.
Imports Garrofen.ReserveringsProgramma
Namespace Global.Garrofen.Controllers
Public Class BoekingstabelController

    Public Sub New()

    End Sub

End Class
End Namespace
