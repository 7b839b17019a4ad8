' Pairs a PriceResult with its Status, so both can be returned as one value.
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.Shared

Namespace Global.Garrofen.Data.Models
    Public Structure PrijsStatus
        Public Prijs As PriceResult
        Public Status As Status
    End Structure
End Namespace
