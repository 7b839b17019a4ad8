' Checks reservation lines that are linked to an extra cost against that cost's minimum and
' maximum price limits, and recalculates lines whose cost is included in the rent. Both limit
' checks look up the cost with GetCostById and pass the stay length and guest counts of the
' current reservation in varReservering to ExtraCostHelper. KostenInHuurBerekenen guards itself
' with DisableBerekenKostenInHuur and first refreshes accommodation lines when needed. It then
' recalculates included per-reservation and per-piece costs, and finally copies totals and details
' from sublines into package lines.
Imports Garrofen.BoekingsProgramma
Imports Garrofen.BoekingsProgramma.My.Resources
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Models
Imports Garrofen.Models.Constants
Imports Garrofen.Models.Enumerations
Imports SmartHotelClasses
Imports WebhotelierClasses
Imports Garrofen.ReserveringsProgramma.Controllers.Extensions
Imports Garrofen.ReserveringsProgramma.Controllers.Factories
Imports Garrofen.ReserveringsProgramma.Controllers.Helpers
Imports Garrofen.ReserveringsProgramma.Entities
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Extensions
Imports Garrofen.Data.Interfaces
Imports Garrofen.Dto
Imports Garrofen.Extensions
Imports Garrofen.Gateways.Interfaces
Imports Garrofen.Models.Extensions
Imports Garrofen.Models.Interfaces
Imports Garrofen.ReserveringsProgramma.ArrangementHelpers
Imports Garrofen.ReserveringsProgramma.AVR
Imports Garrofen.ReserveringsProgramma.Behandel_Factuur
Imports Garrofen.ReserveringsProgramma.Controllers.Components
Imports Garrofen.ReserveringsProgramma.Controllers.Gateways
Imports Garrofen.ReserveringsProgramma.Controllers.Helpers.Exceptions
Imports Garrofen.Shared
Imports Garrofen.Shared.WaarschuwingsHelper
Imports DevExpress.XtraEditors
Imports DevExpress.XtraReports.UI
Imports System.Transactions
Imports System.Windows.Forms
Imports Garrofen.Web.Api.ServiceModel
Imports Garrofen.Web.Api.ServiceModel.WebService
Imports RoundingMode = Garrofen.Models.Constants.RoundingMode

Namespace Controllers
    Partial Public Class ReserveringBeheerController
        Inherits Observable(Of Data.Models.Reservering, ViewUpdateArgs)
        Implements IReserveringBeheerController, IDisposable

#Region "Fields"

#End Region

#Region "Methoden"

        ''' <summary>
        ''' Returns True only when the line's inclusive price exceeds the cost's maximum for this
        ''' reservation. Lines without a linked extra cost, and costs whose MaxPrijs flag is off,
        ''' never count as exceeding.
        ''' </summary>
        Private Function RegelValtBuitenMaximumWaarden(regel As ReserveringRegel) As Boolean
            If Not regel.Extrakosten.HasValue Then Return False
            Dim extraKost As ExtraKosten = GetCostById(regel.Extrakosten.Value)
            If Not extraKost.MaxPrijs Then Return False
            Return ExtraCostHelper.PriceIsHigherThanMaxValue(
                extraKost.MaxSoort,
                extraKost.Leeftijdgroepen,
                extraKost.PrijsInclusiefBtwMax,
                CInt(DateDiff(DateInterval.Day, varReservering.Aankomstdatum.Date, varReservering.Vertrekdatum.Date)),
                varReservering.AantalPersonen,
                varReservering.Volwassen,
                varReservering.Kind,
                varReservering.Jongeren,
                varReservering.Baby,
                varReservering.Senior,
                varReservering.Huisdier,
                regel.PrijsInclusief,
                extraKost.Xdagen)
        End Function

        ''' <summary>
        ''' Mirrors the maximum check but uses the minimum fields. A line with quantity 0 is never
        ''' reported as below the minimum, so an unused cost line does not trigger a warning.
        ''' </summary>
        Private Function RegelValtBuitenMinimumWaarden(regel As ReserveringRegel) As Boolean
            If Not regel.Extrakosten.HasValue Then Return False
            If regel.Aantal = 0 Then Return False
            Dim extraKost As ExtraKosten = GetCostById(regel.Extrakosten.Value)
            ' MinPrijs acts as a flag that switches the minimum check on. Without it, no minimum
            ' applies.
            If Not extraKost.MinPrijs Then Return False
            Return ExtraCostHelper.PriceIsLowerThanMinValue(
                extraKost.MinSoort,
                extraKost.Leeftijdgroepen,
                extraKost.PrijsInclusiefBtwMin,
                CInt(DateDiff(DateInterval.Day, varReservering.Aankomstdatum.Date, varReservering.Vertrekdatum.Date)),
                varReservering.AantalPersonen,
                varReservering.Volwassen,
                varReservering.Kind,
                varReservering.Jongeren,
                varReservering.Baby,
                varReservering.Senior,
                varReservering.Huisdier,
                regel.PrijsInclusief,
                extraKost.Xdagen)
        End Function

        ''' <summary>
        ''' Recalculates lines whose cost is included in the rent, then rebuilds package sum lines
        ''' from their sublines. While it runs, DisableBerekenKostenInHuur is True, so any nested
        ''' call that reaches this method returns at once instead of recursing.
        ''' </summary>
        Private Sub KostenInHuurBerekenen()
            If Me.DisableBerekenKostenInHuur Then Return
            ' At this point the flag is known to be False because of the early return above, so
            ' the Finally block restores it to False.
            Dim vorigeWaarde = Me.DisableBerekenKostenInHuur
            Me.DisableBerekenKostenInHuur = True
            If Not Me._disableAccommodationCalculation Then
                ' The accommodation lines are refreshed first only when some line uses an
                ' arrangement with dynamic pricing or an extra cost that is included in the rent.
                ' Otherwise the existing accommodation prices are kept.
                ' _disableAccommodationCalculation can skip this step entirely.
                If varReservering.ReserveringRegel.Any(Function(r) r.ArrangementID.HasValue AndAlso Me.GetArrangement(r.ArrangementID.Value).PriceType = PriceType.Dynamic) OrElse
                   varReservering.ReserveringRegel.Any(Function(r)
                                                           If r.Extrakosten.HasValue Then
                                                               Dim extraKost = Me.GetCostById(r.Extrakosten.Value)
                                                               If extraKost.IngebrepenBijHuur <> InbegrepenBijHuur.NietInbegrepen Then
                                                                   Return True
                                                               End If
                                                           End If
                                                           Return False
                                                       End Function) Then
                    ' Eerst accommodatieregels updaten in het geval de huur opeens inbegrepen bij huur
                    WerkAccommodatieRegelsBij(-1)
                End If
            End If
            Try
                For Each regel In varReservering.ReserveringRegel
                    ' Locked lines keep their quantity and prices untouched.
                    If regel.Lock Then Continue For
                    If regel.Extrakosten.HasValue Then
                        Dim extraKost = Me.GetCostById(regel.Extrakosten.Value)
                        If extraKost.IngebrepenBijHuur <> InbegrepenBijHuur.NietInbegrepen Then
                            ' Only included costs priced per reservation or per piece are
                            ' recalculated here. Other price kinds keep the price already on the
                            ' line.
                            If extraKost.PrijsSoort = PrijsSoort.PerReservering OrElse extraKost.PrijsSoort = PrijsSoort.Per_Stuk Then
                                ' Setting DisableBerekenKostenInHuurAantalBepaling preserves a
                                ' quantity the user entered. Otherwise the quantity is forced to
                                ' 1.
                                If Not Me.DisableBerekenKostenInHuurAantalBepaling Then
                                    regel.Aantal = 1
                                End If

                                ' Standaard wordt de prijs opgehaald uit de extrakosten.
                                ' Bij eenmaliig is dat prima omdat het de totaal prijs is, maar bij per persoon per dag willen we de prijs voor de hele verblijf
                                BerekenInExBtw(regel)
                            End If
                        End If
                    End If
                Next
                ' This runs after the first loop, so package totals are taken from sublines that
                ' may have just been recalculated.
                For Each regel In varReservering.ReserveringRegel
                    If regel.RegelSoort = RegelSoort.PakketSom Then
                        ' The first subline with an accommodation supplies the package line's
                        ' description and pricing details. If no subline has an accommodation, the
                        ' package line is left unchanged.
                        Dim paketRegel = regel.SubRegels.Where(Function(r) r.Accommodatie.HasValue).FirstOrDefault()
                        If paketRegel IsNot Nothing Then
                            regel.Omschrijving = paketRegel.Omschrijving
                            regel.Accommodatie = paketRegel.Accommodatie
                            ' The price totals cover all sublines, not just the one with the
                            ' accommodation. For example, sublines of 100 and 20 inclusive give
                            ' 120.
                            regel.PrijsInclusief = regel.SubRegels.Sum(Function(r) r.PrijsInclusief)
                            regel.PrijsExclusief = regel.SubRegels.Sum(Function(r) r.PrijsExclusief)
                            ' The unit price follows the price-entry setting. With prices
                            ' including VAT, the 120 example gives a unit price of 120; otherwise
                            ' the exclusive total is used.
                            If (_settings.Value.PrijzenInclusiefBtw) Then
                                regel.EenheidPrijs = regel.PrijsInclusief
                            Else
                                regel.EenheidPrijs = regel.PrijsExclusief
                            End If
                            regel.ToegepasteActie = paketRegel.ToegepasteActie
                            regel.ToegepasteRateplan = paketRegel.ToegepasteRateplan
                            regel.PossibleRateplans = paketRegel.PossibleRateplans
                            regel.Aantal = paketRegel.Aantal
                            regel.AantalNachten = paketRegel.AantalNachten
                            regel.Accommodatie = paketRegel.Accommodatie
                            regel.KostenVanaf = paketRegel.KostenVanaf
                            regel.KostenTotEnMet = paketRegel.KostenTotEnMet
                            regel.Btw = paketRegel.Btw
                            regel.Korting = paketRegel.Korting
                            regel.Percentage = paketRegel.Percentage
                            regel.PrijsStatus = paketRegel.PrijsStatus
                            regel.Calculation = paketRegel.Calculation
                        End If
                    End If
                Next
            Finally
                ' Runs even if a recalculation throws, so the method is not left permanently
                ' disabled.
                Me.DisableBerekenKostenInHuur = vorigeWaarde
            End Try
        End Sub

#End Region

    End Class
End Namespace
