Imports System.Data.Entity
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Z.EntityFramework.Plus

Namespace Controllers
    Partial Public Class ReserveringBeheerController
        Inherits Observable(Of Reservering, ViewUpdateArgs)
        Implements IReserveringBeheerController, IDisposable

#Region "Interface"

#Region "HeenEnWeer=member<Garrofen.Business.Interfaces.IReserveringBeheerController>"
        ''' <summary>
        ''' All settled and combined-invoice checks run before any booking is changed, so one
        ''' blocked booking stops the whole run with nothing written.
        ''' </summary>
        Public Shared Sub KostenBtwInReserveringenHerberekenen(
            statussen As List(Of ReserveringStatus),
            aankomstVanaf As Date,
            aankomstTotEnMet As Date,
            vertrekVanaf As Date,
            vertrekTotEnMet As Date,
            reserveringsnummerVanaf As Integer,
            reserveringsnummerTotEnMet As Integer,
            kosten As ExtraKosten,
            accIds As List(Of Integer),
            bedragHerberekenen As Boolean)

            ' An empty status list is refused rather than treated as selecting no bookings.
            If statussen.Any = False Then Throw New Exception(My.Resources.ControllerStrings.GeenReserveringsstatussenGekozen)

            Dim reserveringen As List(Of Reservering)

            ' Date bounds are inclusive and compared by day only, so an arrival at 14:30 on the
            ' upper bound date is included. The join returns one row per matching line, so a
            ' booking with two such lines is listed twice.
            Using unitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)
                'De rekenregel waarvan de BtW% aangepast mag worden moet bij de hoofdpersoon (of bij één van de
                'begeleiders) voorkomen. Een rekenregel voor, bijvoorbeeld, het reserveringsgeld moet namelijk bij
                'de hoofdpersoon zelf staan. En alleen de hoofdpersoon heeft een reserveringsgeld rekenregel. Niet
                'de begeleiders.
                reserveringen =
                    (From r In unitOfWork.Reservering.IncludeOptimizedByPath("ReserveringRegel")
                     Join rr In unitOfWork.ReserveringRegel.FindAll() On r.ID Equals rr.Reservering
                     Where (statussen.Contains(CType(r.Status, ReserveringStatus))) _
                        And (r.IsDeleted Is Nothing) _
                        And (DbFunctions.TruncateTime(r.Aankomstdatum) >= aankomstVanaf.Date) _
                        And (DbFunctions.TruncateTime(r.Aankomstdatum) <= aankomstTotEnMet.Date) _
                        And (DbFunctions.TruncateTime(r.Vertrekdatum) >= vertrekVanaf.Date) _
                        And (DbFunctions.TruncateTime(r.Vertrekdatum) <= vertrekTotEnMet.Date) _
                        And (r.Reserveringnummer >= reserveringsnummerVanaf) _
                        And (r.Reserveringnummer <= reserveringsnummerTotEnMet) _
                        And (rr.Extrakosten = kosten.ID)
                     Select r).ToList()
            End Using

            'Mochten de Extrakosten geboekt/toegevoegd in de verwerkte folder zitten, dan mag deze niet meer aangepast
            'worden. Dat heeft consequenties voor eventuele eerder geschreven verslagen.
            If reserveringen.Where(Function(r) r.VerwerktInEindafrekening > 0).Select(Function(r) r).Any Then
                Throw New Exception(My.Resources.ControllerStrings.ErZittenReserveringenInDeSelectieDieAlZijn)
            End If

            'Mochten de Extrakosten geboekt zijn, in de verzamelfactuur of in definitieve facturen, dan mag deze niet
            'meer aangepast worden. Dat heeft consequenties voor eventuele eerder geschreven verslagen.
            If reserveringen.Where(Function(r) r.VerzamelFactuurID > 0).Select(Function(r) r).Any Then
                Throw New Exception(My.Resources.ControllerStrings.ErZittenFacturenInDieVerwerktZijnInEenVerz)
            End If

            ' The customer account filter is applied only here, after the checks, so a settled
            ' booking outside accIds still blocks the run. An empty accIds changes nothing.
            For Each gevondenReservering In reserveringen
                'Neem een reserver id mee en controleer of deze daadwerkelijk voorkomt in de bedrijvencollectie.
                Using reserveringControllerX = New ReserveringBeheerController
                    'Open reservering
                    reserveringControllerX.Read(gevondenReservering.ID)

                    'Kijk of bedrijf in de bedrijvencollectie zit
                    If accIds.Any(Function(a) reserveringControllerX.HeeftExtraKosten(a)) = True Then

                        For i = 0 To reserveringControllerX.Reservering.ReserveringRegel.Count - 1
                            'Is de ingevoerde rekenregel aanwezig in de reservering?
                            If reserveringControllerX.Reservering.ReserveringRegel(i).Extrakosten.GetValueOrDefault() = kosten.ID Then
                                If bedragHerberekenen Then
                                    ' The row is unlocked only for WijzigCode, and its earlier
                                    ' lock state is put back afterwards.
                                    Dim vergrendeldHuidig = reserveringControllerX.Reservering.ReserveringRegel(i).Lock
                                    'Wijzig het bedrag
                                    reserveringControllerX.LockRow(i, False)
                                    ' The VAT rate below is set whether or not the amount is
                                    ' recalculated.
                                    reserveringControllerX.WijzigCode(i, kosten)
                                    reserveringControllerX.LockRow(i, vergrendeldHuidig)
                                End If
                                'Wijzig de BtwPercentage
                                reserveringControllerX.WijzigBtw(i, kosten.BtwPercentage)
                            End If
                        Next
                        ' Each booking is saved separately, so a failure here leaves the bookings
                        ' saved before it changed.
                        reserveringControllerX.Update(UpdateCheckAction.ThrowException, False, True, False)
                    End If
                End Using
            Next 'Volgende reservering
        End Sub

#End Region

#End Region
    End Class
End Namespace
