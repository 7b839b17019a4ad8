' Builds the final settlement for a settlement reservation by gathering the reservations whose
' lines were booked into it, along with their owner lines and offset payments. It hands these to
' GenereerEindafrekening and then fills in the header, settings, provision figures and revenue to
' pass on. The provision fields and the revenue figure depend on totals that the generator has
' already filled in, so the generator call must come first.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Business.Interfaces.Models.Reports
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Z.EntityFramework.Plus

Namespace Controllers
Partial Public Class EindafrekeningController

#Region "Public functions"

	''' <summary>
	''' Pass Nothing for unitOfWork to have one created from the EF connection string.
	''' </summary>
	Public Shared Function GetEindafrekeningFromReservering(mvrReservering As Reservering, unitOfWork As IUnitOfWork,
	                                                        updateChannels As IUpdateChannelsHelper,
	                                                        instellingenController As ISettingsController,
	                                                        customerController As ICustomerController,
	                                                        paymentmethodsController As IBookkeepingController) As EindAfrekening
		Dim instelling As Instelling = Nothing
		' Settings are only read when the caller supplies a unit of work; otherwise instelling
		' stays Nothing and is passed on as such.
		If unitOfWork Is Nothing Then
			unitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
		Else
			instelling = InstellingenBeheerController.GetInstelling(unitOfWork)
		End If
		' These are the IDs of reservations with at least one line marked as processed in this
		' settlement; one reservation can appear once per such line.
		Dim reserveringsIds = unitOfWork.ReserveringRegel.FindAll.Where(Function(rr) rr.VerwerktInEindafrekening = mvrReservering.ID).Select(Function(rr) rr.Reservering)
		' Lines, extra costs, accommodations, payments, travellers and customer language/country
		' are loaded eagerly because the settlement generator reads them.
		Dim reserveringen = unitOfWork.Reservering.IncludeOptimizedByPath("ReserveringRegel.ExtraKosten1").IncludeOptimizedByPath("ReserveringRegel.Accommodatie1").IncludeOptimizedByPath("ReserveringRegel.Actie").IncludeOptimizedByPath("Betaling").IncludeOptimizedByPath("ReserveringReiziger").IncludeOptimizedByPath("Klant.Taal1").IncludeOptimizedByPath("FactuurKlant.Taal1").IncludeOptimizedByPath("Klant.Land1").IncludeOptimizedByPath("FactuurKlant.Land1").Where(Function(r) reserveringsIds.Contains(r.ID)).Select(Function(r) r).ToList
		' Only payments offset from another reservation (BetaaldViaReservering) count toward the settlement.
		Dim betalingenToTal = (From b In mvrReservering.Betaling Where b.BetaaldViaReservering.HasValue).Select(Function(b) b.ID).ToList
		' SingleOrDefault throws if two lines carry the total-provision description. The sign is
		' flipped so the provision is a deduction: a line of 150 gives -150, and no line gives
		' Nothing, which becomes 0.
		Dim provisie = -(From rr In mvrReservering.ReserveringRegel Where rr.Omschrijving = conTotaalProvisie).SingleOrDefault?.PrijsInclusief
		' These are the owner-side accommodation lines booked into this settlement.
		Dim reserveringregels = unitOfWork.AccommodatieEigenaarRegel.IncludeOptimizedByPath("Accommodatie1").Where(Function(r) r.VerwerktInEindafrekening = mvrReservering.ID).ToList

		Dim ep As EindAfrekening = GenereerEindafrekening(mvrReservering.Aankomstdatum, mvrReservering.Vertrekdatum, reserveringen, mvrReservering.Klant, provisie.GetValueOrDefault(), betalingenToTal, New Integer?(mvrReservering.ID), unitOfWork, instelling, instellingenController, customerController, paymentmethodsController, False, reserveringregels, False)
		ep.Nummer = If(mvrReservering.Factuurnummer, mvrReservering.Reserveringnummer.GetValueOrDefault(0))
		ep.Datum = mvrReservering.Datum.GetValueOrDefault()
		ep.FactuurDatum = mvrReservering.Factuurdatum.GetValueOrDefault()
		ep.Eigenaar = KlantPlaceholderHelper.LoadKlant(mvrReservering.Klant)
		Dim mgrInstellingen = New InstellingPlaceholder
		If unitOfWork Is Nothing Then
			mgrInstellingen.LoadInstellingen(instelling, mvrReservering.Klant.Taal, instellingenController.GetPrintFields())
		Else
			mgrInstellingen.LoadInstellingen(instelling, mvrReservering.Klant.Taal, unitOfWork.PrintField.FindAll.ToList)
		End If
		ep.Instellingen = mgrInstellingen
		ep.Nummer = If(mvrReservering.Factuurnummer, 0)
		ep.TotEnMet = mvrReservering.Vertrekdatum
		ep.Vanaf = mvrReservering.Aankomstdatum
		' FirstOrDefault yields 0 for each provision field when no total-provision line exists.
		ep.ProvisieExclusiefBtw = (mvrReservering.ReserveringRegel.FirstOrDefault(Function(x) x.Omschrijving = conTotaalProvisie)?.PrijsExclusief).GetValueOrDefault
		ep.ProvisieInclusiefBtw = (mvrReservering.ReserveringRegel.FirstOrDefault(Function(x) x.Omschrijving = conTotaalProvisie)?.PrijsInclusief).GetValueOrDefault
		ep.ProvisieBtwPercentage = (mvrReservering.ReserveringRegel.FirstOrDefault(Function(x) x.Omschrijving = conTotaalProvisie)?.Btw).GetValueOrDefault
		' For example, 121 including VAT and 100 excluding gives 21 VAT.
		ep.ProvisieBtw = ep.ProvisieInclusiefBtw - ep.ProvisieExclusiefBtw
		ep.ProvisiePercentage = mvrReservering.ProvisiePercentage
		' For example, with rent 1000, extras 200, advance 0, provision 100 plus 21 VAT and no
		' offsets, the revenue to pass on is 1000 + 200 + 0 - 121 - 0 - 0 = 1079.
		ep.AfTeDragenOmzet = ep.TotaalHuurInclusiefBtw + ep.TotaalExtraInclusiefBtw + ep.Voorschot - (ep.ProvisieExclusiefBtw + ep.ProvisieBtw) - ep.VerrekeningVorigVoorschot - ep.VerrekendeFacturen.Sum(Function(x) x.TotaalInclusiefBtw)
		ep.Id = mvrReservering.ID
		Return ep
	End Function

#End Region

End Class
End Namespace
