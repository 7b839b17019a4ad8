' Turns a stored ReserveringRegel into a display object. LoadReserveringRegel copies the line's
' own values and looks up the linked extra costs, action, rate plan, arrangement, action list and
' accommodation through each list controller's InstanceGet, passing the optional unit of work to
' every lookup. Failures while loading the action, rate plan, arrangement or individual list
' actions are swallowed, so those members can end up empty or partly filled. Failures in the
' accommodation and extra-cost lookups are not caught and reach the caller. The properties only
' read and write the backing fields that the loader fills.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models

Namespace Controllers
    Public Class ReserveringregelPlaceholder
        ''' <summary>
        ''' Backing fields are written by LoadReserveringRegel and exposed unchanged by the
        ''' properties further down.
        ''' </summary>
        Private varAantal As Decimal?
        Private varBtw As Decimal
        Private varEenheidPrijs As Decimal?

        Private varExtraKosten As KostenPlaceholder

        Private varAccommodatie As AccommodatiePlaceholder

        Private varKorting As Decimal?


        Public Property AantalPersonen As Integer?
        Public Property KostenVanaf As Date?

        Public Property KostenTotEnMet As Date?
        Private varOmschrijving As String
        Private varOmschrijvingMetAdres As String

        Private varPrijsExclusief As Decimal
        Private varPrijsInclusief As Decimal
        Private varTermijn As Decimal?

        ''' <summary>
        ''' Unieke Id
        ''' </summary>
        Private varId As Long

        ''' <summary>
        ''' The land value is passed to every placeholder load. For the arrangement it is narrowed
        ''' with CInt, and a value outside the Integer range throws inside that Try, which leaves
        ''' Arrangement unset.
        ''' </summary>
        Public Sub LoadReserveringRegel(regel As ReserveringRegel, land As Long, instellingenOnline As InstellingenOnline, Optional unitOfWork As IUnitOfWork = Nothing)
            varAantal = regel.Aantal
            varBtw = regel.Btw
            varEenheidPrijs = regel.EenheidPrijs

            varExtraKosten = New KostenPlaceholder
            If regel.Extrakosten.HasValue Then
                ' If the navigation entity was not loaded with the line, the cost is fetched by id
                ' instead. Otherwise the loaded entity is used directly.
                If regel.ExtraKosten1 Is Nothing Then
                    Dim kosten = KostenLijstController.InstanceGet.GetKostenById(regel.Extrakosten.Value, unitOfWork)
                    varExtraKosten.LoadKosten(kosten, land)
                Else
                    varExtraKosten.LoadKosten(regel.ExtraKosten1, land)
                End If
            End If

            If regel.ToegepasteActie.HasValue Then
                Try
                    ' Actie is assigned before the lookup. If GetById or LoadActie throws, the
                    ' exception is ignored and Actie remains a new, partly loaded placeholder
                    ' rather than Nothing. The rate plan block below behaves the same way.
                    Actie = New ActiePlaceHolder()
                    Dim act = ActieLijstController.InstanceGet.GetById(regel.ToegepasteActie.Value, unitOfWork)
                    Actie.LoadActie(act, land)
                Catch ex As Exception

                End Try
            End If

            If regel.ToegepasteRateplan.HasValue Then
                Try
                    Rateplan = New RateplanPlaceHolder()
                    Dim rp = RateplanLijstController.InstanceGet.GetById(regel.ToegepasteRateplan.Value, unitOfWork)
                    Rateplan.LoadRateplan(rp)
                Catch ex As Exception

                End Try

            End If

            If regel.ArrangementID IsNot Nothing Then
                Try
                    ' The placeholder is only constructed after the fetch succeeds, so on any
                    ' failure Arrangement keeps its previous value.
                    Dim arrangementData = ArrangementLijstController.InstanceGet.GetById(regel.ArrangementID.Value, unitOfWork)
                    Arrangement = New ArrangementPlaceHolder(arrangementData, CInt(land))
                Catch ex As Exception

                End Try
            End If

            ' The list is recreated on every call. An action that fails to load is skipped, so
            ' Acties can hold fewer entries than regel.Acties.
            Acties = New List(Of ActiePlaceHolder)
            For Each Item In regel.Acties
                Try
                    Dim act = ActieLijstController.InstanceGet.GetById(Item.ActieID, unitOfWork)
                    Dim tmpActie As New ActiePlaceHolder
                    tmpActie.LoadActie(act, land)
                    Acties.Add(tmpActie)
                Catch ex As Exception

                End Try

            Next

            Dim accommodatieData As Garrofen.Data.Models.Accommodatie = Nothing


            ' The id is taken from regel.Accommodatie, with ArrangementAccommodatieID as the
            ' fallback. None of these calls are wrapped in Try. FillHoofdafbeelding runs on the
            ' data before LoadAccommodatie, so the placeholder is loaded from the already-filled
            ' entity.
            If regel.Accommodatie IsNot Nothing OrElse regel.ArrangementAccommodatieID IsNot Nothing Then
                varAccommodatie = New AccommodatiePlaceholder
                accommodatieData = AccommodatieLijstController.InstanceGet.GetById(CInt(If(regel.Accommodatie, regel.ArrangementAccommodatieID)), unitOfWork)
                AccommodatieLijstController.FillHoofdafbeelding(accommodatieData, unitOfWork)
                varAccommodatie.LoadAccommodatie(accommodatieData, land, instellingenOnline)
            End If

            varKorting = regel.Korting

            varOmschrijving = regel.Omschrijving

            If regel.Accommodatie IsNot Nothing Then
                varOmschrijvingMetAdres = $"{If(regel.Omschrijving, String.Empty).Trim}{vbCrLf}{varAccommodatie.Adres}{vbCrLf}{varAccommodatie.Postcode} {varAccommodatie.Plaats}{vbCrLf}{vbCrLf}"
            Else
                varOmschrijvingMetAdres = varOmschrijving
            End If
            ' A null description ends up as an empty string here, never as Nothing.
            varOmschrijvingMetAdres = If(varOmschrijvingMetAdres, String.Empty).Trim()


            varPrijsExclusief = regel.PrijsExclusief
            varPrijsInclusief = regel.PrijsInclusief
            ' Termijn is filled from the line's number of nights.
            varTermijn = regel.AantalNachten
            varId = regel.ID
            ' This is a one-time copy. Later assignments to ExtraKosten do not update
            ' AltijdToevoegen.
            AltijdToevoegen = varExtraKosten.AltijdToevoegen
            KostenVanaf = regel.KostenVanaf
            KostenTotEnMet = regel.KostenTotEnMet
        End Sub

        Public Property AltijdToevoegen As Boolean
        Public Property Actie As ActiePlaceHolder

        Public Property Arrangement As ArrangementPlaceHolder

        Public Property Acties As List(Of ActiePlaceHolder)

        ''' <summary>
        ''' This property shares its field with the loader. It is Nothing when the line has neither
        ''' an accommodation id nor an arrangement accommodation id.
        ''' </summary>
        Public Property Accommodatie As AccommodatiePlaceholder
            Get
                Return varAccommodatie
            End Get
            Set(value As AccommodatiePlaceholder)
                varAccommodatie = value
            End Set
        End Property

        Public Property Id As Long
            Get
                Return varId
            End Get
            Set(value As Long)
                varId = value
            End Set
        End Property

        Public Property ExtraKosten As KostenPlaceholder
            Get
                Return varExtraKosten
            End Get
            Set(value As KostenPlaceholder)
                varExtraKosten = value
            End Set
        End Property

        Public Property Omschrijving As String
            Get
                Return varOmschrijving
            End Get
            Set(value As String)
                varOmschrijving = value
            End Set
        End Property

        Public Property Aantal As Decimal?
            Get
                Return varAantal
            End Get
            Set(value As Decimal?)
                varAantal = value
            End Set
        End Property

        Public Property Termijn As Decimal?
            Get
                Return varTermijn
            End Get
            Set(value As Decimal?)
                varTermijn = value
            End Set
        End Property

        Public Property EenheidPrijs As Decimal?
            Get
                Return varEenheidPrijs
            End Get
            Set(value As Decimal?)
                varEenheidPrijs = value
            End Set
        End Property

        Public Property Korting As Decimal?
            Get
                Return varKorting
            End Get
            Set(value As Decimal?)
                varKorting = value
            End Set
        End Property

        ''' <summary>
        ''' This value is only built by LoadReserveringRegel. Setting Omschrijving or Accommodatie
        ''' afterwards does not rebuild it.
        ''' </summary>
        Public Property OmschrijvingMetAdres As String
            Get
                Return varOmschrijvingMetAdres
            End Get
            Set(value As String)
                varOmschrijvingMetAdres = value
            End Set
        End Property

        Public Property Btw As Decimal
            Get
                Return varBtw
            End Get
            Set(value As Decimal)
                varBtw = value
            End Set
        End Property

        Public Property PrijsInclusief As Decimal
            Get
                Return varPrijsInclusief
            End Get
            Set(value As Decimal)
                varPrijsInclusief = value
            End Set
        End Property

        Public Property PrijsExclusief As Decimal
            Get
                Return varPrijsExclusief
            End Get
            Set(value As Decimal)
                varPrijsExclusief = value
            End Set
        End Property

        ''' <summary>
        ''' Rateplan is set only by the loader, and only when the line has ToegepasteRateplan.
        ''' Otherwise it stays Nothing.
        ''' </summary>
        Public Property Rateplan As RateplanPlaceHolder

    End Class
End Namespace
