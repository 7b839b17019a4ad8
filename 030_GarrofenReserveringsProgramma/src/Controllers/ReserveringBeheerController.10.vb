' Handles changing the tour operator, setting its commission and swapping accommodations between
' two stored reservations for the reservation management controller. Changing the operator works
' on the in-memory reservation varReservering. It applies the operator's cost rules to the
' reservation lines and spreads costs covered by the product over the visible accommodation lines.
' It then recalculates costs in rent, totals and commission before notifying observers. The swap
' loads both reservations through _UnitOfWork, exchanges accommodation references on lines and
' travellers, rebuilds hidden linked-accommodation lines, checks both reservations and commits
' once.
Imports Garrofen.Business
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.CalculationFunctions
Imports Garrofen.ReserveringsProgramma.CrossTab
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraEditors.Filtering.Templates
Imports DevExpress.XtraRichEdit.Model
Imports PostcodeAPI.net45.Models
Imports SmartHotelMessages
Imports System.Data.Entity.SqlServer
Imports System.Windows.Forms
Imports DevExpress.Charts.NativeMapInfo
Imports DevExpress.DXperience.Demos
Imports DevExpress.XtraExport
Imports DevExpress.XtraGrid.Util
Imports DevExpress.XtraReports.Web.ReportDesigner.Native
Imports ServiceStack
Imports ServiceStack.Text
Imports Garrofen.Business.Services
Imports Garrofen.Business.Services.Interfaces
Imports Garrofen.Data.Interfaces
Imports Garrofen.Web.Api.ServiceModel.Gateway
Imports System.ServiceModel.Description
Imports Garrofen.ReserveringsProgramma.My
Imports DevExpress.Office.Utils


Namespace Controllers
    Partial Public Class ReserveringBeheerController
        Inherits Observable(Of Reservering, ViewUpdateArgs)
        Implements IReserveringBeheerController

        ''' <summary>
        ''' Applies a tour operator object to the current reservation: commission percentage, cost
        ''' rules per operator cost, redistribution of covered costs, then the full recalculation
        ''' chain ending in a notification.
        ''' </summary>
        Public Sub WijzigTouroperator(touroperator As Touroperator) Implements IReserveringBeheerController.WijzigTouroperator
            ' Re-entrancy guard: nested calls triggered while recalculating return at once. The
            ' flag is cleared in the Finally block, so an exception does not leave it set.
            If _InWijzigTouroperator Then Exit Sub
            _InWijzigTouroperator = True
            Try
                ' HerBerekenTouroperator only runs when the operator ID actually changes;
                ' selecting the same operator again skips it but still reapplies the cost rules
                ' below.
                If varReservering.TouroperatorID.GetValueOrDefault() <> touroperator.ID Then
                    varReservering.TouroperatorID = touroperator.ID
                    HerBerekenTouroperator()
                Else
                    varReservering.TouroperatorID = touroperator.ID
                End If

                If touroperator IsNot Nothing Then 'Touroperator is gekozen!
                    varReservering.TouroperatorProvisiePercentage = touroperator.Provisie
                    ' Empty lines are cleared before the cost rules run, so index-based additions
                    ' and removals below start from a compact line list.
                    RemoveEmptyRegels()
                    Dim prijs_kosten_dekkend_product As Decimal = 0
                    ' extra_kosten_list holds the costs that can apply to this reservation and its
                    ' accommodations. The two "add" rules only insert a cost whose ID appears in
                    ' this list.
                    Dim extra_kosten_list = KostenLijstController.GetKostenLijst(varReservering, GetAccommodatiesInReserveringForExtraKosten(), True, AllCosts(), Nothing)
                    For Each cost In touroperator.Costs
                        ' RemoveFromReservation deletes every line whose Extrakosten equals the
                        ' cost ID, walking from the end. After a removal, i is set back to the
                        ' last index so the scan continues against the shortened list.
                        If cost.TourOperatorCostType = TourOperatorCostType.RemoveFromReservation Then
                            For i As Integer = varReservering.ReserveringRegel.Count - 1 To 0 Step -1
                                If varReservering.ReserveringRegel(i).Extrakosten = cost.CostID Then
                                    RemoveReserveringRegel(i)
                                    i = varReservering.ReserveringRegel.Count - 1
                                End If
                            Next
                        ElseIf cost.TourOperatorCostType = TourOperatorCostType.AddOnTopOfRent Then
                            ' The cost is added only when no line already carries it, so applying
                            ' the same operator twice does not create duplicate cost lines.
                            If extra_kosten_list.Any(Function(k) k.ID = cost.CostID) AndAlso Not varReservering.ReserveringRegel.Any(Function(rr) rr.Extrakosten = cost.CostID) Then
                                Dim regel_index = AddReserveringRegel(RegelSoort.Kosten)
                                ' Both flags suppress accommodation and total recalculation while
                                ' WijzigCode fills the new line. The Finally block restores them
                                ' even if WijzigCode throws.
                                _disableAccommodationCalculation = True
                                DisableBerekenTotalen = True
                                Try
                                    Dim regel = varReservering.ReserveringRegel(regel_index)
                                    WijzigCode(regel_index, cost.CostID)
                                    ' WijzigCode sets Aantal from the cost; a quantity of zero or
                                    ' less means the cost does not apply, and the just-added line
                                    ' is removed again.
                                    If regel.Aantal > 0 Then
                                        ' The row index is looked up again with IndexOf rather
                                        ' than reusing regel_index, and the row is locked so later
                                        ' recalculation keeps it.
                                        LockRow(varReservering.ReserveringRegel.IndexOf(regel), True)
                                    Else
                                        RemoveReserveringRegel(regel_index)
                                    End If
                                Finally
                                    DisableBerekenTotalen = False
                                    _disableAccommodationCalculation = False
                                End Try
                            End If
                        ElseIf cost.TourOperatorCostType = TourOperatorCostType.AddAndSubstractFromRent AndAlso extra_kosten_list.Any(Function(k) k.ID = cost.CostID) AndAlso Not varReservering.ReserveringRegel.Any(Function(rr) rr.Extrakosten = cost.CostID) Then
                            Dim regel_index = AddReserveringRegel(RegelSoort.Kosten)
                            WijzigCode(regel_index, cost.CostID)
                            Dim regel = varReservering.ReserveringRegel(regel_index)
                            If regel.Aantal > 0 Then
                                ' GetInstellingen.PrijzenInclusiefBtw decides whether the
                                ' inclusive or exclusive price is accumulated, matching how unit
                                ' prices are entered.
                                prijs_kosten_dekkend_product += If(GetInstellingen.PrijzenInclusiefBtw, varReservering.ReserveringRegel(regel_index).PrijsInclusief, varReservering.ReserveringRegel(regel_index).PrijsExclusief)
                                LockRow(regel_index, True)
                                BerekenInExBtw(regel)
                            Else
                                RemoveReserveringRegel(regel_index)
                            End If
                        End If
                    Next
                    'Het kosten dekkende product prijs wordt verdeeld over de accommodaties 
                    Dim RegelsAccommodaties = From r In varReservering.ReserveringRegel Where r.RegelSoort = RegelSoort.Accommodatie AndAlso Not r.HideOnPrint
                    Dim count = RegelsAccommodaties.Count
                    For i As Integer = count - 1 To 0 Step -1
                        Dim regel = RegelsAccommodaties(i)
                        ' Each line's unit price drops by an equal share. For example, 60
                        ' collected over 3 accommodation lines lowers each EenheidPrijs by 20.
                        ' With no such lines the loop does not run, so there is no division by
                        ' zero.
                        regel.EenheidPrijs -= prijs_kosten_dekkend_product / count
                        BerekenInExBtw(regel)
                    Next
                    AddRegelIfNeeded()
                Else
                    ' Without an operator the commission percentage is reset to 0.
                    varReservering.TouroperatorProvisiePercentage = 0
                End If
                RemoveEmptyRegels()

                ' Order matters: costs in rent and totals are recalculated first, because
                ' BerekenTouroperatorProvisie works from the resulting line prices.
                KostenInHuurBerekenen()
                BerekenTotalen()

                BerekenTouroperatorProvisie(varReservering)
                Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigTouroperator()", touroperator))
            Finally
                _InWijzigTouroperator = False
            End Try
        End Sub

        ''' <summary>
        ''' Exchanges two accommodations between two reservations. Lines and travellers on the
        ''' source reservation that point to the source accommodation move to the target
        ''' accommodation, and vice versa. Hidden linked-accommodation lines are replaced to follow
        ''' the new accommodations.
        ''' </summary>
        Public Sub SwapAccommodationsOfReservations(sourceReservationId As Integer, targetReservationId As Integer,
                                                    sourceAccommodationId As Integer, targetAccommodationId As Integer) Implements IReserveringBeheerController.SwapAccommodationsOfReservations
            Dim Verplaats As New List(Of Channel)
            Dim verplaatsVan = _UnitOfWork.Reservering.IncludeOptimizedByPath("ReserveringRegel").IncludeOptimizedByPath("ReserveringReiziger").FirstOrDefault(Function(r) r.ID = sourceReservationId)
            Dim verplaatsNaar = _UnitOfWork.Reservering.IncludeOptimizedByPath("ReserveringRegel").IncludeOptimizedByPath("ReserveringReiziger").FirstOrDefault(Function(r) r.ID = targetReservationId)

            ' Starts from the earliest arrival and latest departure of the two reservations; the
            ' line loops below widen this range with each line's cost period.
            Dim aankomstdatum = verplaatsVan.Aankomstdatum
            Dim vertrekdatum = verplaatsVan.Vertrekdatum
            If verplaatsNaar.Aankomstdatum < aankomstdatum Then aankomstdatum = verplaatsNaar.Aankomstdatum
            If verplaatsNaar.Vertrekdatum > vertrekdatum Then vertrekdatum = verplaatsNaar.Vertrekdatum
            ' LinkedAccommodations is a comma-separated list of accommodation IDs. Splitting keeps
            ' empty entries, which the loops that add lines skip.
            Dim sourceAccomodatieLinkedAccommodations = _UnitOfWork.Accommodatie.FindById(sourceAccommodationId).LinkedAccommodations.Split(",").ToList()
            Dim targetAccomodatieLinkedAccommodations = _UnitOfWork.Accommodatie.FindById(targetAccommodationId).LinkedAccommodations.Split(",").ToList()


            ' Both descriptions are read before any line is reassigned, so each side receives the
            ' other side's original accommodation description.
            Dim OmschrijvingVerplaatsNaar = verplaatsNaar.ReserveringRegel.Where(Function(r) r.Accommodatie = targetAccommodationId).Select(Function(r) r.Omschrijving).FirstOrDefault()
            Dim OmschrijvingVerplaatsVan = verplaatsVan.ReserveringRegel.Where(Function(r) r.Accommodatie = sourceAccommodationId).Select(Function(r) r.Omschrijving).FirstOrDefault()

            For i As Integer = verplaatsVan.ReserveringRegel.Count - 1 To 0 Step -1

                Dim Regel = verplaatsVan.ReserveringRegel(i)

                If Regel.KostenVanaf < aankomstdatum Then aankomstdatum = Regel.KostenVanaf
                If Regel.KostenTotEnMet > vertrekdatum Then vertrekdatum = Regel.KostenTotEnMet

                ' Only lines on the source accommodation are moved; their description is replaced
                ' by the target's description.
                If Regel.Accommodatie = sourceAccommodationId Then
                    Regel.Accommodatie = targetAccommodationId
                    If Regel.RegelSoort = RegelSoort.Accommodatie OrElse Regel.RegelSoort = RegelSoort.Accommodatie Then
                        Regel.Omschrijving = OmschrijvingVerplaatsNaar
                    End If
                End If
                If Regel.ArrangementAccommodatieID = sourceAccommodationId Then
                    Regel.ArrangementAccommodatieID = targetAccommodationId
                End If
                ' The check runs after the reassignment above. Hidden lines whose accommodation is
                ' in the source's linked list are deleted, and every other line is saved as
                ' updated.
                If Regel.HideOnPrint AndAlso sourceAccomodatieLinkedAccommodations.Contains(Regel.Accommodatie.GetValueOrDefault().ToString()) Then
                    _UnitOfWork.ReserveringRegel.Delete(Regel)
                Else
                    _UnitOfWork.ReserveringRegel.Update(Regel)
                End If
            Next
            ' For each linked accommodation of the target that the source reservation does not yet
            ' have, a hidden, automatic, locked accommodation line with Percentage 1 and
            ' Regelnummer -1 is added. Empty entries, as from "12,,15", are skipped.
            For Each accom As String In targetAccomodatieLinkedAccommodations
                If accom <> "" AndAlso Not verplaatsVan.ReserveringRegel.Any(Function(r) r.Accommodatie = accom) Then

                    Dim regel = New ReserveringRegel() With {
                                                .Accommodatie = accom,
                                                .Autoregel = True,
                                                .RegelSoort = RegelSoort.Accommodatie,
                                                .HideOnPrint = True,
                                               .Percentage = 1,
                                               .Regelnummer = -1,
                                               .Lock = True
                                              }
                    verplaatsVan.ReserveringRegel.Add(regel)
                End If
            Next

            ' Mirror of the source loop: target accommodation lines move to the source
            ' accommodation and take the source description.
            For i As Integer = verplaatsNaar.ReserveringRegel.Count - 1 To 0 Step -1

                Dim Regel = verplaatsNaar.ReserveringRegel(i)

                If Regel.KostenVanaf < aankomstdatum Then aankomstdatum = Regel.KostenVanaf
                If Regel.KostenTotEnMet > vertrekdatum Then vertrekdatum = Regel.KostenTotEnMet

                If Regel.Accommodatie = targetAccommodationId Then
                    Regel.Accommodatie = sourceAccommodationId
                    If Regel.RegelSoort = RegelSoort.Accommodatie OrElse Regel.RegelSoort = RegelSoort.Accommodatie Then
                        Regel.Omschrijving = OmschrijvingVerplaatsVan
                    End If
                End If
                If Regel.ArrangementAccommodatieID = targetAccommodationId Then
                    Regel.ArrangementAccommodatieID = sourceAccommodationId
                End If
                ' Hidden lines belonging to the target's linked accommodations are deleted here,
                ' mirroring the source side.
                If Regel.HideOnPrint AndAlso targetAccomodatieLinkedAccommodations.Contains(Regel.Accommodatie.GetValueOrDefault().ToString()) Then
                    _UnitOfWork.ReserveringRegel.Delete(Regel)
                Else
                    _UnitOfWork.ReserveringRegel.Update(Regel)
                End If

            Next
            ' Adds hidden lines for the source's linked accommodations that the target reservation
            ' lacks.
            For Each accom As String In sourceAccomodatieLinkedAccommodations
                If accom <> "" AndAlso Not verplaatsNaar.ReserveringRegel.Any(Function(r) r.Accommodatie = accom) Then

                    Dim regel = New ReserveringRegel() With {
                                                 .Accommodatie = accom,
                                                 .Autoregel = True,
                                                 .RegelSoort = RegelSoort.Accommodatie,
                                                 .HideOnPrint = True,
                                                .Regelnummer = -1,
                                                .Percentage = 1,
                                                .Lock = True
                                               }
                    verplaatsNaar.ReserveringRegel.Add(regel)
                End If
            Next

            ' Every traveller of both reservations is marked as updated, while only those assigned
            ' to the swapped accommodation change.
            For Each reiziger In verplaatsVan.ReserveringReiziger
                If reiziger.Accommodatie = sourceAccommodationId Then
                    reiziger.Accommodatie = targetAccommodationId
                End If
                _UnitOfWork.ReserveringReiziger.Update(reiziger)
            Next
            For Each reiziger In verplaatsNaar.ReserveringReiziger
                If reiziger.Accommodatie = targetAccommodationId Then
                    reiziger.Accommodatie = sourceAccommodationId
                End If
                _UnitOfWork.ReserveringReiziger.Update(reiziger)
            Next

            _UnitOfWork.Reservering.Update(verplaatsVan)
            _UnitOfWork.Reservering.Update(verplaatsNaar)

            ' varReservering is pointed at each reservation in turn and ControleerReservering is
            ' called with the other reservation's ID, so both reservations are checked before
            ' saving.
            varReservering = verplaatsVan
            ControleerReservering(verplaatsNaar.ID)

            varReservering = verplaatsNaar
            ControleerReservering(verplaatsVan.ID)

            ' A single commit stores all line, traveller and reservation changes of both
            ' reservations together.
            _UnitOfWork.Commit()

            ' RunSync blocks until the web API update for the source reservation completes.
            AsyncHelpers.RunSync(Function() UpdateBestemmingspakketWebApi(verplaatsVan))
            ' The reservation list is refreshed only when notifications are not disabled.
            If DisableNotify = False Then
                ReserveringLijstController.InstanceGet().Notify(Nothing, CrudActie.None)
            End If
        End Sub

        ''' <summary>
        ''' Overload taking a nullable ID. With a value, the operator is loaded with its prices,
        ''' stock and costs, and the object overload is called, which reads Costs.
        ''' </summary>
        Public Sub WijzigTouroperator(touroperatorId As Integer?) Implements IReserveringBeheerController.WijzigTouroperator
            If touroperatorId.HasValue Then
                Dim touroperator = _UnitOfWork.Touroperator.IncludeOptimized(Function(t) t.Prijzen).IncludeOptimized(Of IList(Of TouroperatorVoorraad))(Function(t) t.Voorraad).IncludeOptimized(Of IList(Of TouroperatorCosts))(Function(t) t.Costs).FirstOrDefault(Function(t) t.ID = touroperatorId.Value)
                WijzigTouroperator(touroperator)
            Else 'Geen touroperator
                ' Without an ID the commission percentage becomes 0 and TouroperatorID is cleared
                ' after the optional recalculation.
                varReservering.TouroperatorProvisiePercentage = 0
                If varReservering.TouroperatorID.HasValue Then
                    If varReservering.TouroperatorID = touroperatorId.GetValueOrDefault() Then
                        Herberekenen()
                    End If
                End If
                varReservering.TouroperatorID = Nothing
            End If
            ' Observers are notified with the ID passed in, in both branches.
            Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigTouroperator()", touroperatorId))
        End Sub


        ''' <summary>
        ''' Wijzig het touroperator percentage
        ''' </summary>
        Public Sub WijzigTouroperatorProvisiePercentage(percentage As Decimal?) Implements IReserveringBeheerController.WijzigTouroperatorProvisiePercentage
            ' The percentage is stored as given, including Nothing, and the commission amount is
            ' recalculated from it.
            varReservering.TouroperatorProvisiePercentage = percentage
            BerekenTouroperatorProvisie(varReservering)
            Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigTouroperatorProvisiePercentage()", percentage))
        End Sub

        ''' <summary>
        ''' Wijzig het touroperator bedrag. Hier wordt het percantage op berekend.
        ''' </summary>
        Public Sub WijzigTouroperatorProvisieBedrag(bedrag As Decimal?) Implements IReserveringBeheerController.WijzigTouroperatorProvisieBedrag
            ' Derives the commission percentage from an amount: the base is the price sum of
            ' accommodation lines plus cost lines whose cost has KostenTouroperatorBerekenen set.
            Dim BasisVoorBerekenProvisie As Decimal = 0D
            'Zoek
            Dim ProvisieBerekenHuur As Boolean = GetInstellingen.ProvisieOpBasisVanExclusiefBedrag
            For Each regel In Reservering.ReserveringRegel
                If (regel.Accommodatie.HasValue AndAlso regel.RegelSoort = RegelSoort.Accommodatie) OrElse (regel.Extrakosten.HasValue AndAlso GetCostById(regel.Extrakosten.Value).KostenTouroperatorBerekenen) Then
                    ' The ProvisieOpBasisVanExclusiefBedrag setting chooses exclusive or inclusive
                    ' line prices as the base.
                    If ProvisieBerekenHuur Then
                        BasisVoorBerekenProvisie += regel.PrijsExclusief
                    Else
                        BasisVoorBerekenProvisie += regel.PrijsInclusief
                    End If
                End If
            Next
            'Bereken percentage
            If BasisVoorBerekenProvisie <> 0 Then
                ' Percentage equals amount divided by one percent of the base. For example, bedrag
                ' 150 on a base of 1000 gives 150 / 10 = 15. With a zero base nothing is set,
                ' recalculated or notified.
                varReservering.TouroperatorProvisiePercentage = bedrag / (BasisVoorBerekenProvisie / 100)
                'Bereken bedrag
                BerekenTouroperatorProvisie(varReservering)
                Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigTouroperatorProvisieBedrag()", bedrag))
            End If
        End Sub

    End Class
End Namespace
