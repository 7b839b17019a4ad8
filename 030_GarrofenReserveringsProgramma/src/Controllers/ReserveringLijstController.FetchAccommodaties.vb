Imports Garrofen.Data.Models

Namespace Controllers
    Partial Public Class ReserveringLijstController
        ''' <summary>
        ''' One row per accommodation line of the reservations overlapping [vanaf, totenmet] (the
        ''' accommodation analysis): the reservation's fields, the accommodation and its name, and
        ''' the line's price as rent and as total.
        ''' </summary>
        Public Shared Function FetchAccommodaties(vanaf As DateTime, totenmet As DateTime) As List(Of ReserveringAccommodatieRegelLijstItem)
            Dim namen As New Dictionary(Of Integer, String)
            Dim result As New List(Of ReserveringAccommodatieRegelLijstItem)
            For Each item In FetchAll(vanaf, totenmet, Function(r) r.Accommodatie IsNot Nothing AndAlso r.RegelSoort = RegelSoort.Accommodatie)
                Dim regel = item.CreateAccommodatieRegelItem()
                regel.Accommodatie = item.AccommodatieID(0)
                If Not namen.ContainsKey(regel.Accommodatie) Then namen(regel.Accommodatie) = AccommodatieLijstController.InstanceGet().GetById(regel.Accommodatie)?.Naam
                regel.AccommodatieNaam = namen(regel.Accommodatie)
                regel.HuurInclusief = item.HuurInclusief
                regel.HuurExclusief = item.HuurExclusief
                regel.TotaalInclusief = item.HuurInclusief
                regel.TotaalExclusief = item.HuurExclusief
                result.Add(regel)
            Next
            Return result
        End Function
    End Class
End Namespace
