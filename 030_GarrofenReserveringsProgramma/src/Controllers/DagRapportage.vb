' Flat row object holding one reservation's customer, touroperator, amount and status fields, with
' a Dag date and a few read-only properties computed on demand. StatusText turns the integer
' Status into text through ReserveringStatus. AccommodatieCodes and Accommodaties turn the
' AccommodatieID list into comma-separated strings by looking up each ID in the list returned by
' AccommodatieLijstController.InstanceGet.FetchAll. None of the computed values are cached, so
' each read repeats the conversion or lookup.
Imports Garrofen.Data.Models

Namespace Controllers
    Public Class DagRapportage
        Public Property Reserveringnummer As Integer
        Public Property KlantID As Integer
        Public Property Contactpersoon As String
        Public Property Adres As String
        Public Property Postcode As String
        Public Property Plaats As String
        Public Property Land As Integer
        Public Property Taal As Integer
        Public Property TelefoonThuis As String
        Public Property TelefoonMobiel As String
        Public Property Email As String
        Public Property Arrangement As String
        Public Property Vlag As Integer
        Public Property Factuurnummer As Integer?
        Public Property Volwassen As Integer
        Public Property Vrijveld1 As String
        Public Property Vrijveld2 As String
        Public Property Vrijveld3 As String
        Public Property Vrijveld4 As String
        Public Property Vrijveld5 As String
        Public Property Bron As String
        Public Property ExternReserveringnummer As String
        Public Property Mailen As Boolean
        Public Property Baby As Integer
        Public Property Huisdieren As Integer?
        Public Property Kleur As Integer
        Public Property Groep As String
        Public Property Vakantie As String
        Public Property TouroperatorVrijveld1 As String
        Public Property TouroperatorVrijveld2 As String
        Public Property TouroperatorVrijveld3 As String
        Public Property TouroperatorVrijveld4 As String
        Public Property TouroperatorVrijveld5 As String
        Public Property Touroperator As String
        Public Property TouroperatorID As Integer?
        Public Property TouroperatorBtwPercentage As Decimal?
        Public Property KlantType As KlantType
        Public Property AantalPersonen As Integer

        Public ReadOnly Property StatusText As String
            Get
                ' Status is stored as a plain Integer, so it is cast to ReserveringStatus on every
                ' read before ToEnumString formats it.
                Return CType(Status, ReserveringStatus).ToEnumString()
            End Get
        End Property

        Public Property Status As Integer
        Public Property Kind As Integer
        Public Property Jongere As Integer
        Public Property Aanvraagdatum As Date
        Public Property EigenKemerk As String
        Public Property TouroperatorProvisieBedrag As Decimal?
        Public Property TouroperatorProvisiePercentage As Decimal?
        Public Property Dag As Date


        ''' <summary>
        ''' Joins the Code of each known accommodation with ", " in AccommodatieID order. IDs with
        ''' no match are skipped, so IDs {3, 9} where only 3 exists give just that one code, and an
        ''' empty ID list gives an empty string.
        ''' </summary>
        Public ReadOnly Property AccommodatieCodes As String
            Get
                Dim accommodatieString As String = String.Empty
                For Each id As Integer In AccommodatieID
                    ' FetchAll is called again for every ID, so the work grows with the number of
                    ' IDs times the list size. FirstOrDefault takes the first entry whose ID
                    ' matches.
                    Dim accommodatie = AccommodatieLijstController.InstanceGet.FetchAll.FirstOrDefault(Function(a) a.ID = id)
                    If accommodatie IsNot Nothing Then accommodatieString &= $"{accommodatie.Code}, "
                Next
                ' Removes the trailing ", " (two characters) left by the loop. The empty check
                ' keeps Remove from getting a negative index when nothing was appended.
                Return If(String.IsNullOrEmpty(accommodatieString), "", accommodatieString.Remove(accommodatieString.Length - 2))
            End Get
        End Property

        ''' <summary>
        ''' Works like AccommodatieCodes but uses Naam, and an unknown ID is not skipped. It adds
        ''' the text "* Verwijderd *" instead, so the number of entries always equals the number of
        ''' IDs.
        ''' </summary>
        Public ReadOnly Property Accommodaties As String
            Get
                Dim accommodatieString As String = String.Empty
                For Each id As Integer In AccommodatieID
                    Dim accommodatie = AccommodatieLijstController.InstanceGet.FetchAll.FirstOrDefault(Function(a) a.ID = id)
                    If accommodatie IsNot Nothing Then
                        accommodatieString &= $"{accommodatie.Naam}, "
                    Else
                        accommodatieString &= $"* Verwijderd *, "
                    End If
                Next
                Return If(String.IsNullOrEmpty(accommodatieString), "", accommodatieString.Remove(accommodatieString.Length - 2))
            End Get
        End Property

        ''' <summary>
        ''' Starts as an empty list so both computed properties can loop over it directly. Setting
        ''' it to Nothing would make their For Each loops throw.
        ''' </summary>
        Public Property AccommodatieID As New List(Of Integer)
        Public Property TotaalInclusiefBtw As Decimal
        Public Property Betaald As Decimal
        Public Property HuurInclusiefVoorKorting As Decimal
        Public Property HuurInclusief As Decimal
        Public Property HuurExclusief As Decimal
        Public Property KostenInclusief As Decimal
        Public Property KostenExclusief As Decimal
        Public Property Ingechecked As Boolean
        Public Property GevondenVia As String
        Public Property ProvisieBedrag As Decimal
        Public Property HideOnPrint As Boolean
        Public Property CancellationReason As String
        Public Property ProvisiePercentage As Decimal?
    End Class
End Namespace
