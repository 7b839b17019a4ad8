' Builds an owner's final settlement (EindAfrekening) from a reservation, finds it by owner and
' period or by id, and credits it. Reading goes through GetEindafrekeningFromReservering, which
' gathers the reservation lines and owner lines marked as processed in that reservation and passes
' them to GenereerEindafrekening. It then overwrites the header, provision and totals from the
' reservation itself. Lookups filter on status 11, and each public method opens its own unit of
' work.
Imports System.Data.Entity
Imports Z.EntityFramework.Plus
Imports Garrofen.API.Client
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Models.Reports
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Models.Data
Imports Garrofen.Models.Interfaces.Data
Imports Garrofen.ReserveringsProgramma.Controllers

Namespace Controllers
Partial Public Class EindafrekeningController

  Private Shared Function GetEindafrekeningFromReservering(mvrReservering As Data.Models.Reservering) As EindAfrekening
    Using uow As New Data.UnitOfWork(DatabaseController.ConnectionStringEF)
      Dim instelling = InstellingenBeheerController.InstanceGet.GetObservableObject()

      ' If(..., False) turns a null VerwerktInEindafrekening into False, so unprocessed lines drop
      ' out; the result is the parent reservation id of each line processed in this settlement,
      ' and duplicates are harmless for Contains.
      Dim reserveringIds = From rr In uow.ReserveringRegel.FindAll Where If(rr.VerwerktInEindafrekening = mvrReservering.ID, False) Select rr.Reservering
      ' Extra costs and accommodation are loaded eagerly with the lines, so walking them later
      ' needs no further queries.
      Dim mcolReserveringRegels = (From r In uow.Reservering.IncludeOptimizedByPath("ReserveringRegel.ExtraKosten1").IncludeOptimizedByPath("ReserveringRegel.Accommodatie1") Where reserveringIds.Contains(r.ID) Select r).ToList

      ' Payments with BetaaldViaReservering set are passed on as already settled.
      Dim verrekendeBetalingen = mvrReservering.Betaling _
                         .Where(Function(b) b.BetaaldViaReservering.HasValue).Select(Function(b) b.ID).ToList()
      ' SingleOrDefault throws if more than one line carries the provision description; if there
      ' is none, the amount becomes 0 below.
      Dim provisieExclusiefBtw = mvrReservering.ReserveringRegel.SingleOrDefault(Function(rr) rr.Omschrijving = conTotaalProvisie)?.PrijsInclusief
      ' The provision is negated so it is deducted from the settlement.
      Dim provisieBedrag As Decimal? = If(provisieExclusiefBtw Is Nothing, Nothing, -provisieExclusiefBtw)

      Dim mcolEigenaarRegels = uow.AccommodatieEigenaarRegel.IncludeOptimizedByPath("Accommodatie1") _
        .Where(Function(r) If(r.VerwerktInEindafrekening = mvrReservering.ID, False)).
        ToList

      Dim mvrEindAfrekening As EindAfrekening = GenereerEindafrekening(mvrReservering.Aankomstdatum, mvrReservering.Vertrekdatum, mcolReserveringRegels, mvrReservering.Klant, provisieBedrag.GetValueOrDefault(), verrekendeBetalingen, mvrReservering.ID, uow, instelling, Nothing, Nothing, Nothing, False, mcolEigenaarRegels, False)
      mvrEindAfrekening.Nummer = If(mvrReservering.Factuurnummer, mvrReservering.Reserveringnummer.GetValueOrDefault(0))
      mvrEindAfrekening.Datum = mvrReservering.Datum.GetValueOrDefault()
      mvrEindAfrekening.FactuurDatum = mvrReservering.Factuurdatum.GetValueOrDefault()

      mvrEindAfrekening.Eigenaar = KlantPlaceholderHelper.LoadKlant(mvrReservering.Klant)

      Dim instellingenPlaceholder As New InstellingPlaceholder
      instellingenPlaceholder.LoadInstellingen(instelling, mvrReservering.Klant.Taal, uow.PrintField.FindAll.ToList)
      mvrEindAfrekening.Instellingen = instellingenPlaceholder

      ' This replaces the number set above: without a Factuurnummer the result is 0, not the
      ' reservation number.
      mvrEindAfrekening.Nummer = If(mvrReservering.Factuurnummer, 0)
      mvrEindAfrekening.TotEnMet = mvrReservering.Vertrekdatum
      mvrEindAfrekening.Vanaf = mvrReservering.Aankomstdatum
      mvrEindAfrekening.ProvisieExclusiefBtw = (mvrReservering.ReserveringRegel.FirstOrDefault(Function(rr) rr.Omschrijving = conTotaalProvisie)?.PrijsExclusief).GetValueOrDefault()
      mvrEindAfrekening.ProvisieInclusiefBtw = (mvrReservering.ReserveringRegel.FirstOrDefault(Function(rr) rr.Omschrijving = conTotaalProvisie)?.PrijsInclusief).GetValueOrDefault()
      mvrEindAfrekening.ProvisieBtwPercentage = (mvrReservering.ReserveringRegel.FirstOrDefault(Function(rr) rr.Omschrijving = conTotaalProvisie)?.Btw).GetValueOrDefault()
      ' For example, 121 inclusive minus 100 exclusive gives a provision VAT of 21.
      mvrEindAfrekening.ProvisieBtw = mvrEindAfrekening.ProvisieInclusiefBtw - mvrEindAfrekening.ProvisieExclusiefBtw

      mvrEindAfrekening.ProvisiePercentage = mvrReservering.ProvisiePercentage

      ' Rent plus extras plus advance, minus the provision including VAT, the previous advance and
      ' the settled invoices; for example, 1000 + 200 + 0 − 121 − 50 − 0 gives 1029.
      mvrEindAfrekening.AfTeDragenOmzet = mvrEindAfrekening.TotaalHuurInclusiefBtw + mvrEindAfrekening.TotaalExtraInclusiefBtw + mvrEindAfrekening.Voorschot - (mvrEindAfrekening.ProvisieExclusiefBtw + mvrEindAfrekening.ProvisieBtw) - mvrEindAfrekening.VerrekeningVorigVoorschot - (mvrEindAfrekening.VerrekendeFacturen.Sum(Function(vf) vf.TotaalInclusiefBtw))
      ' These totals come straight from the reservation, not from the generated settlement.
      mvrEindAfrekening.TotaalInclusiefBtw = mvrReservering.TotaalInclusiefBtw
      mvrEindAfrekening.Openstaand = mvrReservering.Openstaand
      mvrEindAfrekening.Betaald = mvrReservering.Betaald
      mvrEindAfrekening.Id = mvrReservering.ID
      Return mvrEindAfrekening

    End Using
  End Function

  Public Shared Function GetLocalIds() As Integer()
    Using unitOfWork As New Data.UnitOfWork(DatabaseController.ConnectionStringEF)
      ' ToArray runs the query before the unit of work is disposed.
      Return unitOfWork.Reservering.FindAll.Where(Function(r) r.Status = 11).Select(Function(r) r.ID).ToArray
    End Using
  End Function

  ' Eindafrekening
  Public Shared Function ReadEindAfrekening(eigenaar As Integer, vanaf As Date, totEnMet As Date) As EindAfrekening
    Using uow As New Data.UnitOfWork(DatabaseController.ConnectionStringEF)
      ' TruncateTime compares only the date part on both sides in the database, so times of day
      ' are ignored. FirstOrDefault yields 0 when nothing matches, hence the check below.
      Dim reserveringId = uow.Reservering.FindWhere(Function(r) r.KlantID = eigenaar AndAlso r.Status = 11 AndAlso DbFunctions.TruncateTime(r.Aankomstdatum).Value = DbFunctions.TruncateTime(vanaf).Value AndAlso DbFunctions.TruncateTime(r.Vertrekdatum).Value = DbFunctions.TruncateTime(totEnMet).Value).Select(Function(r) r.ID).FirstOrDefault
      If reserveringId > 0 Then
        Return GetEindafrekeningFromReservering(ReserveringLijstController.FetchByID(reserveringId))
      End If
      Return Nothing
    End Using
  End Function
  Public Shared Function ReadEindAfrekening(eindafrekeningId As Integer) As EindAfrekening
    ' The settlement id is used directly as the reservation id.
    Return GetEindafrekeningFromReservering(ReserveringLijstController.FetchByID(eindafrekeningId))
  End Function

  ''' <summary>
  ''' Returns the first line whose description matches exactly, or Nothing.
  ''' </summary>
  Private Shared Function GetRegelByKey(reservering As Data.Models.Reservering, omschrijving As String) As Data.Models.ReserveringRegel
    For Each reservationLine In reservering.ReserveringRegel
      If reservationLine.Omschrijving = omschrijving Then Return reservationLine
    Next
    Return Nothing
  End Function

  Public Shared Sub Crediteer(eindafrekeningId As Integer)

    Using reserveringBeheerController As New ReserveringBeheerController
      With reserveringBeheerController
        ' Read must come first so MaakCreditering and Update act on the loaded settlement.
        .Read(eindafrekeningId)
        .MaakCreditering(Date.Now)
        .Update(UpdateCheckAction.ThrowException, True, True, False)
      End With
    End Using

    Using unitOfWork As New Data.UnitOfWork(DatabaseController.ConnectionStringEF)
      ' Lines with a null marker do not match; clearing the marker lets a later settlement pick
      ' these lines up again.
      Dim mcolReserveringRegels = unitOfWork.ReserveringRegel.FindWhere(Function(r) r.VerwerktInEindafrekening.Value = eindafrekeningId)
      For Each mvrReserveringRegel In mcolReserveringRegels
        mvrReserveringRegel.VerwerktInEindafrekening = Nothing
        unitOfWork.ReserveringRegel.Update(mvrReserveringRegel)
      Next
      ' One commit covers all cleared lines, but it is separate from the credit saved above, so a
      ' failure here leaves that credit saved.
      unitOfWork.Commit()
    End Using
  End Sub
End Class
End Namespace
