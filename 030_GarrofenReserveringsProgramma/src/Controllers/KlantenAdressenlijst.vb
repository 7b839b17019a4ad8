Namespace Controllers
''' <summary>
''' Shared address report with the person type set to klant before the report is prepared.
''' </summary>
Public Class KlantenAdressenlijst
    Inherits Controllers.AdressenlijstKlanten

    Public Sub New()
        _klanttype = Data.Models.KlantType.klant
        ' Initialize-methode aanroepen na het toewijzen van waarden aan de klasseparameters (27-06-2023, 13249):
        Initialize()
    End Sub

End Class

''' <summary>
''' Same report for eigenaar; only the assigned person type differs from KlantenAdressenlijst.
''' </summary>
Public Class EigenarenAdressenlijst
    Inherits Controllers.AdressenlijstKlanten

    Public Sub New()
        _klanttype = Data.Models.KlantType.eigenaar
        ' Initialize-methode aanroepen na het toewijzen van waarden aan de klasseparameters (27-06-2023, 13249):
        Initialize()
    End Sub

End Class
End Namespace
