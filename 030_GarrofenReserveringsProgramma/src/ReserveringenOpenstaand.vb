' Defines six list variants of ReserveringenLijstOpenstaand that differ only in the
' ReserveringLijstType stored in the inherited _lijst field. Each parameterless constructor sets
' that field and then calls Initialize, so the chosen list type is already in place whenever
' Initialize runs.
Imports Garrofen.Models

Public Class ReserveringenOpenstaand
    Inherits ReserveringenLijstOpenstaand

    Public Sub New()
        ' The assignment comes first so that Initialize sees this list type rather than the
        ' field's earlier value.
        _lijst = ReserveringLijstType.ReserveringenOpenstaand
        Initialize()
    End Sub

End Class


Public Class ReserveringenOpenstaandMetAanbetaling
    Inherits ReserveringenLijstOpenstaand

    Public Sub New()
        _lijst = ReserveringLijstType.OpenstaandMetBetaling
        Initialize()
    End Sub

End Class


Public Class ReserveringenZonderAanbetalingen
    Inherits ReserveringenLijstOpenstaand

    Public Sub New()
        _lijst = ReserveringLijstType.ReserveringenZonderBetaling
        Initialize()
    End Sub

End Class


Public Class ReserveringenVervallenAanbetalingen
    Inherits ReserveringenLijstOpenstaand

    Public Sub New()
        _lijst = ReserveringLijstType.ReserveringenVervallenAanbetaling
        Initialize()
    End Sub

End Class


Public Class ReserveringenVervallenRestbetalingen
    Inherits ReserveringenLijstOpenstaand

    Public Sub New()
        _lijst = ReserveringLijstType.ReserveringenVervallenRestbetaling
        Initialize()
    End Sub

End Class

Public Class ReserveringenNietGefactureerd
    Inherits ReserveringenLijstOpenstaand

    Public Sub New()
        ' This follows the same pattern as the other variants, here selecting the NietGefactureerd
        ' list type before Initialize.
        _lijst = ReserveringLijstType.NietGefactureerd
        Initialize()
    End Sub

End Class
