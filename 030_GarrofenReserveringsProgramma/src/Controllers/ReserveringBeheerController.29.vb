' Handles the cancellation of an existing reservation, credit card and payment bookkeeping, and
' duplicate checks on reservation and invoice numbers, all working on the shared varReservering
' and _UnitOfWork. For a cancellation, a copy of the current reservation is built with negated or
' zeroed line amounts, an optional cancellation fee line and recalculated totals. The payment
' methods add a ReserveringPaymentStatus record to varReservering, save through Update and then
' send Notify to observers. SetCreditCard only changes fields and notifies, so its values are
' stored by a later Update.
Imports System.Data.Entity
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Interfaces
Imports System.Transactions
Imports Z.EntityFramework.Plus

Namespace Controllers
''' <summary>
''' Controller to make changes to an existing reservation
''' </summary>
Partial Public Class ReserveringBeheerController
    Inherits Observable(Of Data.Models.Reservering, ViewUpdateArgs)
    Implements IReserveringBeheerController
    Implements IDisposable

#Region "Fields"

#End Region

#Region "Operations"


    ''' <summary>
    ''' Returns Nothing unless _VerwerkAnnulering is set and varReservering.Status is 13 or 8, or if
    ''' a cancellation copy already exists. Otherwise it returns an unsaved new reservation whose
    ''' lines carry the reversed amounts.
    ''' </summary>
    Private Function AnnuleringVerwerken() As Data.Models.Reservering
        Dim varNieuweReservering As Data.Models.Reservering = Nothing
        Dim varRegelVervoer As Data.Models.ReserveringRegel
        Dim varNieuweRegel As Data.Models.ReserveringRegel
        Dim varAnnuleringExtraKosten As Data.Models.ExtraKosten
        If _VerwerkAnnulering Then
            If varReservering.Status = 13 OrElse varReservering.Status = 8 Then
                ' If a reservation with status 3 already points back to this one through
                ' BronReserveringID, no second copy is built.
                If _UnitOfWork.Reservering.AsNoTracking.Any(Function(r) r.BronReserveringID = varReservering.ID AndAlso r.Status = 3) Then
                    Return Nothing
                End If

                ' Loaded again with its lines and travellers as a separate object graph, so the
                ' edits below do not change varReservering. Setting ID to 0 and clearing payments
                ' and number records lets the copy be stored as a new reservation with its own
                ' numbers.
                varNieuweReservering = _UnitOfWork.Reservering.IncludeAsNoTracking("ReserveringRegel").Include("ReserveringReiziger").Where(Function(r) r.ID = varReservering.ID).FirstOrDefault()

                varNieuweReservering.ID = 0
                varNieuweReservering.Betaling.Clear()
                varNieuweReservering.FactuurNummerRecord = New Garrofen.Models.FactuurNummer
                varNieuweReservering.FactuurNummerId = Nothing
                varNieuweReservering.ReserveringNummerRecord = New Garrofen.Models.ReserveringNummer
                varNieuweReservering.ReserveringNummerId = Nothing
                varNieuweReservering.Annuleringdatum = varReservering.Annuleringdatum
                ' A setting of 0 keeps the original invoice date; any other value dates the copy
                ' today.
                If _settings.Value.BepaalAnulleringFactuurDatum = 0 Then
                    varNieuweReservering.Factuurdatum = varReservering.Factuurdatum
                Else
                    varNieuweReservering.Factuurdatum = Date.Now.Date
                End If
                varNieuweReservering.JournaalpostId = Nothing
                varNieuweReservering.ExternalBookkeepingId = ""
                varNieuweReservering.BronReserveringID = varReservering.ID
                ' Status 8 on the original gives status 3 on the copy and status 13 gives 12.
                ' Later steps zero the discount only when the copy has status 3.
                If varReservering.Status = 8 Then varNieuweReservering.Status = 3 Else varNieuweReservering.Status = 12

                'Set the amounts of all battement lines to zero
                For Each battement In varNieuweReservering.ReserveringRegel
                    If battement.RegelSoort = Data.Models.RegelSoort.Battement OrElse
                       battement.RegelSoort = Data.Models.RegelSoort.BattementInclusief Then
                        battement.EenheidPrijs = 0
                        battement.PrijsExclusief = 0
                        battement.PrijsInclusief = 0
                    End If
                Next
                ' Runs backwards so that RemoveAt(i) only shifts lines that have already been
                ' visited.
                For i As Integer = varNieuweReservering.ReserveringRegel.Count - 1 To 0 Step -1
                    varRegelVervoer = varNieuweReservering.ReserveringRegel(i)
                    ' Clears the link to the original reservation so the line is stored under the
                    ' copy.
                    varRegelVervoer.Reservering = 0
                    varNieuweRegel = Nothing
                    If varRegelVervoer.RegelSoort = Data.Models.RegelSoort.Battement OrElse
                            varRegelVervoer.RegelSoort = Data.Models.RegelSoort.BattementInclusief Then
                        'Skip Battementen
                    Else
                        ' The parent is found by its original ID inside the copied list. It is
                        ' then linked by navigation property and ParentID is cleared, so the
                        ' relation survives when the copied lines get new IDs. Later the child's
                        ' amounts are added to this parent.
                        If varRegelVervoer.ParentID IsNot Nothing Then
                            varNieuweRegel = varNieuweReservering.ReserveringRegel.Where(Function(ri) ri.ID = varRegelVervoer.ParentID).FirstOrDefault()
                            varRegelVervoer.Parent = varNieuweRegel
                            varRegelVervoer.ParentID = Nothing
                        End If
                        ' -1 is passed when the line has no extra cost ID. The result is only
                        ' dereferenced in the test below after HasValue is confirmed, and through
                        ' ?. further on.
                        varAnnuleringExtraKosten = GetCostById(varRegelVervoer.Extrakosten.GetValueOrDefault(-1))
                        ' If _cancellationLines is Nothing, the result is Nothing and the line
                        ' falls through to the status and percentage rules below.
                        Dim cancellationLine As CancellationLine = _cancellationLines?.FirstOrDefault(Function(cl) cl.Line.ID = varRegelVervoer.ID)

                        If cancellationLine IsNot Nothing Then 'cancellationtype: no refund, full or partial refund
                            If cancellationLine.CancelLine Then 'full or partial refund

                                varRegelVervoer.AantalNachten = Nothing
                                varRegelVervoer.Aantal = 1
                                If varNieuweReservering.Status = 3 Then varRegelVervoer.Korting = 0
                                ' A refunded line is reduced to one unit at the amount chosen for
                                ' it, and any night count is dropped.
                                varRegelVervoer.EenheidPrijs = cancellationLine.CancellationAmount
                            Else 'no refund; remove the line.
                                varNieuweReservering.ReserveringRegel.RemoveAt(i)
                            End If

                        ElseIf varRegelVervoer.Accommodatie IsNot Nothing OrElse (varRegelVervoer.Extrakosten.HasValue AndAlso varAnnuleringExtraKosten.TeruggaveBijAnnuleren) OrElse varRegelVervoer.ArrangementAccommodatieID IsNot Nothing OrElse varReservering.Status = 13 Then
                            'Bij volledige annulering ook alle kosten terug, maar niet-teruggaaf naar klant.
                            If varRegelVervoer.Accommodatie IsNot Nothing OrElse varRegelVervoer.ArrangementAccommodatieID IsNot Nothing Then
                                If varReservering.Status = 13 Then 'Alles annuleren!
                                    varRegelVervoer.EenheidPrijs = -1 * varRegelVervoer.EenheidPrijs.GetValueOrDefault()
                                Else 'We annuleren een arrangement, dan alleen een deel retourneren
                                    ' Keeps back _percentageAnnuleren percent and credits the
                                    ' rest. For example, with a price of 200 and 25 percent: 200 -
                                    ' (200 / 100 * 25) = 150, so EenheidPrijs becomes -150.
                                    varRegelVervoer.EenheidPrijs = -1 * (varRegelVervoer.EenheidPrijs.GetValueOrDefault() - (varRegelVervoer.EenheidPrijs.GetValueOrDefault() / 100 * _percentageAnnuleren))
                                End If
                            Else
                                ' A Nothing extra cost gives a Nothing condition, which VB treats
                                ' as False, so the full price is reversed.
                                If varAnnuleringExtraKosten?.CancelConformPercentage Then 'extra kosten conform het annuleringspercentage
                                    varRegelVervoer.EenheidPrijs = -1 * (varRegelVervoer.EenheidPrijs.GetValueOrDefault() - (varRegelVervoer.EenheidPrijs.GetValueOrDefault() / 100 * _percentageAnnuleren))
                                Else
                                    varRegelVervoer.EenheidPrijs = -1 * varRegelVervoer.EenheidPrijs.GetValueOrDefault()
                                End If


                            End If
                            If varNieuweReservering.Status = 3 Then
                                varRegelVervoer.Korting = 0
                            End If
                        Else
                            varNieuweReservering.ReserveringRegel.RemoveAt(i)
                        End If
                        ' Recomputes the exclusive and inclusive prices from the new unit price
                        ' before they are added to the parent line.
                        BerekenInExBtw(varRegelVervoer)
                        If varNieuweRegel IsNot Nothing Then
                            varNieuweRegel.EenheidPrijs = varNieuweRegel.EenheidPrijs + varRegelVervoer.EenheidPrijs
                            varNieuweRegel.PrijsExclusief = varNieuweRegel.PrijsExclusief + varRegelVervoer.PrijsExclusief
                            varNieuweRegel.PrijsInclusief = varNieuweRegel.PrijsInclusief + varRegelVervoer.PrijsInclusief

                        End If
                        ' Locks every processed non-battement line on the copy.
                        varRegelVervoer.Lock = True
                    End If

                Next

                'Zet eventueel annuleringskosten op de nieuwe reservering
                If _AnnuleringBedrag IsNot Nothing Then
                    Dim regel As New Data.Models.ReserveringRegel
                    ' Needs unique regelnummer.
                    regel.Regelnummer = If(varReservering.ReserveringRegel.Count > 0, varReservering.ReserveringRegel.Max(Function(r) r.Regelnummer) + 1, 0)
                    regel.RegelSoort = Data.Models.RegelSoort.Verkoop
                    If _AnnuleringExtraKosten IsNot Nothing Then
                        regel.Extrakosten = _AnnuleringExtraKosten.ID
                        regel.Omschrijving = _AnnuleringExtraKosten.Omschrijving
                    Else
                        ' Without a configured extra cost, the fee line gets a fixed English
                        ' description.
                        regel.Omschrijving = "Cancellation fee"
                    End If
                    regel.Aantal = 1
                    regel.AantalNachten = 1
                    regel.EenheidPrijs = _AnnuleringBedrag
                    BerekenInExBtw(regel)
                    regel.Lock = True
                    varNieuweReservering.ReserveringRegel.Add(regel)
                End If

                For Each reiziger In varNieuweReservering.ReserveringReiziger
                    ' Travellers are moved to the copy in the same way as its lines.
                    reiziger.Reservering = 0
                Next

                'Totalen en provisie herrekenen
                Me.BerekenProvisie(varNieuweReservering)
                Me.BerekenTouroperatorProvisie(varNieuweReservering)
                Me.BerekenTotalen(varNieuweReservering)
                varNieuweReservering.Geblokkeerd = False
                varNieuweReservering.JournaalpostId = Nothing


                varNieuweReservering.BronReserveringID = varReservering.ID
                varNieuweReservering.CancellationReason = _cancellationreason
            End If
        End If
        Return varNieuweReservering
    End Function

    ''' <summary>
    ''' Throws ReserveringNummerException when another reservation with a different ID, where
    ''' IsDeleted equals Nothing, already uses the same reservation number.
    ''' </summary>
    Private Sub ControleerReserveringnummer()
        If _UnitOfWork.Reservering.FindAll().Where(Function(r) r.Reserveringnummer = varReservering.Reserveringnummer And r.IsDeleted = Nothing And r.ID <> varReservering.ID).Count > 0 Then
            Throw New ReserveringNummerException(My.Resources.ControllerStrings.ReserveringnummerBestaatAl & " - " & varReservering.Reserveringnummer)
        End If
    End Sub

    ''' <summary>
    ''' Records a refund start on the reservation, saves it through Update and notifies observers.
    ''' The payment URL is left empty and the webhook URL is also stored as the return URL.
    ''' </summary>
    Public Sub AddStartRefund(payment As PaymentResult, reservationId As Integer, redirectId As String, webhookUrl As String) Implements IReserveringBeheerController.AddStartRefund
        varReservering.PaymentStatusses.Add(New Data.Models.ReserveringPaymentStatus With {.PaymentId = payment.PaymentID, .Success = payment.Success, .Pending = payment.Pending, .ReservationId = reservationId, .Amount = payment.Amount, .PaymentError = payment.PaymentError, .PaymentUrl = "", .WebhookUrl = webhookUrl, .ReturnUrl = webhookUrl, .RedirectId = redirectId})
        Me.Update(UpdateCheckAction.ThrowException, False, True, False)

        Me.Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "AddCreditCard3DSecureUrl()", Nothing))

    End Sub

    ''' <summary>
    ''' Like AddStartRefund, but it keeps the payment URL from the result and uses the separate
    ''' return URL.
    ''' </summary>
    Public Sub AddTerminalStartPayment(payment As PaymentResult, reservationId As Integer, webhookUrl As String, returnUrl As String, redirectId As String) Implements IReserveringBeheerController.AddTerminalStartPayment
        varReservering.PaymentStatusses.Add(New Data.Models.ReserveringPaymentStatus With {.PaymentId = payment.PaymentID, .Success = payment.Success, .Pending = payment.Pending, .ReservationId = reservationId, .Amount = payment.Amount, .PaymentError = payment.PaymentError, .PaymentUrl = payment.PaymentUrl, .WebhookUrl = webhookUrl, .ReturnUrl = returnUrl, .RedirectId = redirectId})
        Me.Update(UpdateCheckAction.ThrowException, False, True, False)

        Me.Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "AddCreditCard3DSecureUrl()", Nothing))

    End Sub

    ''' <summary>
    ''' Always stores the status as pending and not successful, whatever the payment result says,
    ''' together with the vault token.
    ''' </summary>
    Public Sub AddVirtualCreditCardStartPayment(payment As PaymentResult, reservationId As Integer, webhookUrl As String, returnUrl As String, token As String) Implements IReserveringBeheerController.AddVirtualCreditCardStartPayment
        varReservering.PaymentStatusses.Add(New Data.Models.ReserveringPaymentStatus With {.PaymentId = payment.PaymentID, .Success = False, .Pending = True, .ReservationId = reservationId, .Amount = payment.Amount, .PaymentError = payment.PaymentError, .PaymentUrl = payment.PaymentUrl, .WebhookUrl = webhookUrl, .ReturnUrl = returnUrl, .VaultToken = token})
        ' A blank payment URL leaves the existing CreditCard3DSecureUrl unchanged.
        If Not payment.PaymentUrl.IsNullOrEmptyOrWhiteSpace Then
            varReservering.CreditCard3DSecureUrl = payment.PaymentUrl
        End If
        Me.Update(UpdateCheckAction.ThrowException, False, True, False)

        Me.Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "AddVirtualCreditCardStartPayment()", Nothing))

    End Sub

    ''' <summary>
    ''' Creates a record that is neither pending nor successful, with the confirmation URL as
    ''' payment URL. The record is returned so the caller can refer to it after Update has saved it.
    ''' </summary>
    Public Function AddNormalCreditCardStartPayment(paymentId As String, reservationId As Integer, amount As Decimal, token As String, confirm3DSecureUrl As String) As Data.Models.ReserveringPaymentStatus Implements IReserveringBeheerController.AddNormalCreditCardStartPayment
        Dim vrs As New Data.Models.ReserveringPaymentStatus With {.PaymentId = paymentId, .Success = False, .Pending = False, .PaymentUrl = confirm3DSecureUrl, .ReservationId = reservationId, .Amount = amount, .VaultToken = token}
        varReservering.PaymentStatusses.Add(vrs)
        varReservering.CreditCard3DSecureUrl = confirm3DSecureUrl
        Me.Update(UpdateCheckAction.ThrowException, False, True, False)

        Me.Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "AddCreditCard3DSecureUrl()", Nothing))

        Return vrs
    End Function

    ''' <summary>
    ''' Only sets the card fields and notifies observers. Nothing is saved here, so a later Update
    ''' is needed to store them.
    ''' </summary>
    Public Sub SetCreditCard(authKey As String, cardname As String, Optional balance As Decimal? = Nothing, Optional isBusinessToBusiness As Boolean = False) Implements IReserveringBeheerController.SetCreditCard
        varReservering.CreditCardAuthorizationKey = authKey ' Mollie's token is this token in Garrofen.
        varReservering.CreditCardName = cardname
        varReservering.CreditCardBalance = balance
        varReservering.CreditCardIsBusinessToBusiness = isBusinessToBusiness
        Me.Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "SetCreditCard()", Nothing))
    End Sub

    ''' <summary>
    ''' Resets every card field, including the 3-D Secure URL, and saves straight away.
    ''' </summary>
    Public Sub ClearCreditCard() Implements IReserveringBeheerController.ClearCreditCard
        varReservering.CreditCardAuthorizationKey = ""
        varReservering.CreditCardName = ""
        varReservering.CreditCard3DSecureUrl = ""
        varReservering.CreditCardBalance = Nothing
        varReservering.CreditCardIsBusinessToBusiness = False
        Me.Update(UpdateCheckAction.ThrowException, False, True, False)
        Me.Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "ClearCreditCard()", Nothing))
    End Sub

    ''' <summary>
    ''' A missing invoice number is accepted, while 0 is always rejected. Otherwise it throws when
    ''' another reservation with a different ID, where IsDeleted equals Nothing, has the same
    ''' invoice number.
    ''' </summary>
    Private Sub ControleerFactuurnummer()
        If varReservering.Factuurnummer IsNot Nothing Then
            If varReservering.Factuurnummer = 0 Then Throw New ReserveringNummerException("Invoicenumber 0 is not allowed")
            If _UnitOfWork.Reservering.FindAll().Where(Function(r) r.Factuurnummer = varReservering.Factuurnummer And r.IsDeleted = Nothing And r.ID <> varReservering.ID).Count > 0 Then
                Throw New ReserveringNummerException(My.Resources.ControllerStrings.FactuurnummerBestaatAl & " - " & varReservering.Factuurnummer)
            End If
        End If
    End Sub

#End Region

End Class
End Namespace
