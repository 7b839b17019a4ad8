' Defines four FactuurLijst subclasses that differ only in the FactuurLijstType each stores in the
' inherited _lijst field before calling Initialize.
Imports Garrofen.Web.Api.ServiceModel

#Region "Alle facturen"
Public Class ReserveringenFacturenAlle
    Inherits FactuurLijst

    Public Sub New()
        MyBase.New()
        ' _lijst is assigned after the base constructor and before Initialize, so the list type is
        ' already set when Initialize runs.
        _lijst = FactuurLijstType.AlleFacturen

        Initialize()
    End Sub

End Class
#End Region
#Region "Openstaande facturen"
Public Class ReserveringenFacturenOpenstaand
    Inherits FactuurLijst

    Public Sub New()
        MyBase.New()
        _lijst = FactuurLijstType.OpenstaandeFacturen

        Initialize()
    End Sub

End Class
#End Region
#Region "Vervallen facturen"
Public Class ReserveringenFacturenVervallen
    Inherits FactuurLijst

    Public Sub New()
        MyBase.New()
        _lijst = FactuurLijstType.VervallenFacturen

        Initialize()
    End Sub

End Class
#End Region
#Region "Eindafrekeningen"
Public Class EigenarenEindafrekeningen
    Inherits FactuurLijst

    Public Sub New()
        MyBase.New()
        ' Same steps and order as the three classes above.
        _lijst = FactuurLijstType.Eindafrekeningen

        Initialize()
    End Sub

End Class
#End Region
