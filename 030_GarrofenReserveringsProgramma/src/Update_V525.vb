' Redefines ReserveringenView for version 5.25 so that it also exposes CheckinTijd and
' CheckoutTijd, the Reservering columns that Update_V524 adds; those columns must already exist.
' The view returns one row per reservation line, or one row per reservation that has no lines.
' Each row is joined to its customer, invoice customer, accommodation group and tour operator,
' with the payments summed. ALTER VIEW replaces the whole definition, so every column is restated.
Imports System.Data.SqlClient

Public Class Update_V525
	Inherits DbUpdate


	''' <summary>
	''' Builds the view text by concatenating string pieces and runs it as one statement on the
	''' caller's connection and transaction.
	''' </summary>
	Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
		Try
			' Expr1 sums Betaling.Bedrag over the payments joined on the reservation. GROUP BY
			' includes rr.ID, so a reservation with two lines and payments of 100 and 50 gives two
			' rows, each with Expr1 150, or NULL when there are no payments.
			' OpenstaandInclusiefSubReserveringen takes the reservation's own TotaalInclusiefBtw
			' minus Betaald and adds the open amounts of undeleted reservations whose
			' BronReserveringID points to it and whose Status is 9, 10, 12 or 13. For example, a
			' total of 500 with 200 paid, plus one such child of 100 unpaid, gives 400.
			Using cmd As New SqlCommand(" ALTER VIEW [dbo].[ReserveringenView] AS " &
				" SELECT TOP (100) PERCENT  SUM(b.Bedrag) AS Expr1,  r.Aankomstdatum,  r.Vertrekdatum,  r.Status,  r.DatumTijdLaatstGewijzigd,  r.ID,  rr.Accommodatie, " &
				" ISNULL(r.Volwassen, 0) + ISNULL(r.Kind, 0) + ISNULL(r.Baby, 0) AS AantalPersonen,  r.TotaalInclusiefBtw,  k.Contactpersoon,  k.KlantType,  r.BronAccommodatieID,  r.BronReserveringID,  r.Reserveringnummer,  k.Adres,  k.Postcode,  k.Woonplaats, " &
				" r.Factuurdatum,  r.Bevestigingdatum,  r.Annuleringdatum,  r.Vervaldatum,  r.Datum,  r.Factuurnummer,  r.Betaald, " &
				" (TotaalInclusiefBtw - Betaald) + ISNULL((SELECT SUM(TotaalInclusiefBtw - Betaald) FROM Reservering WHERE IsDeleted IS NULL AND [Status] IN (9, 10, 12, 13) AND BronReserveringID = r.ID), 0) AS OpenstaandInclusiefSubReserveringen, " &
				" r.EigenKenmerk,  r.Vlag,  r.Kleur,  k.ID AS KlantID,  '' AS Memo,  r.OnlineBetalenID,  r.OnlineBetalenBedrag,  r.GUID,  k.Email,  rr.PrijsInclusief,  rr.PrijsExclusief,  r.ProvisieBedrag,  r.Ingechecked,  r.GevondenVia,  k.Land,  k.Taal,  r.Volwassen, " &
				" ISNULL(r.Kind, 0) AS Kind,  ISNULL(r.Baby, 0) AS Baby,  r.Vrijveld1,  r.Vrijveld2,  r.Vrijveld3,  r.Vrijveld4,  r.Vrijveld5,  rr.Extrakosten,  rr.Omschrijving,  rg.Naam AS Groep,  rr.ID AS RegelID,  r.Bron,  r.ExternReserveringnummer,  k.Mailen, " &
				" r.TouroperatorID,  r.TouroperatorProvisieBedrag,  r.TouroperatorProvisiePercentage, " &
				" t.Naam AS Touroperator, t.BtwPercentage AS TouroperatorBtwPercentage, fk.ID AS FactuurKlantID, fk.Contactpersoon AS FactuurContactpersoon, fk.Adres AS FactuurAdres, fk.Postcode as FactuurPostcode, fk.WoonPlaats as FactuurPlaats, fk.Land AS FactuurLand, fk.Taal AS FactuurTaal, " &
				"fk.TelefoonThuis AS FactuurTelefoonThuis, fk.Email as FactuurEmail, rr.EenheidPrijs, k.TelefoonThuis, k.TelefoonMobiel, k.Code AS RelatieCode, rr.KostenVanaf, rr.KostenTotEnMet, k.Bedrijfsnaam, ISNULL(r.Senior, 0) AS Senior, " &
				"r.Aanbetalingsdatum, r.Betaaldatum, k.Aanhef, k.Voornaam, k.Tussenvoegsel, k.Huisnummer, k.HuisnummerToevoeging, k.Straat, k.Adres2, rr.HideOnPrint, rr.RegelSoort, r.CashRegisterSplitTicketsPerTraveler, r.Huisdier, r.CheckinTijd, r.CheckoutTijd " &
				" FROM dbo.Reservering AS r LEFT OUTER JOIN dbo.ReserveringRegel AS rr ON rr.Reservering = r.ID LEFT OUTER JOIN dbo.Accommodatie AS a ON rr.Accommodatie = a.ID LEFT OUTER JOIN dbo.ReserveringGroep AS rg ON a.ReserveringGroep = rg.ID INNER JOIN dbo.Klant AS k ON k.ID = r.Klant LEFT JOIN dbo.Klant AS fk ON fk.ID = r.FactuurKlant " &
				" LEFT OUTER JOIN dbo.Betaling AS b ON b.BetalingVanReservering = r.ID LEFT OUTER JOIN dbo.Touroperator AS t ON t.ID = r.TouroperatorID WHERE (r.IsDeleted IS NULL) " &
				"GROUP BY r.Aankomstdatum,         r.Vertrekdatum,         r.Status,         r.DatumTijdLaatstGewijzigd,         r.ID,         rr.Accommodatie,         ISNULL(r.Volwassen, 0) + ISNULL(r.Kind, 0) + ISNULL(r.Baby, 0),         r.TotaalInclusiefBtw,         k.Contactpersoon,         k.KlantType,         r.BronAccommodatieID," &
				"         r.BronReserveringID,         r.Reserveringnummer,         k.Adres,         k.Postcode,         k.Woonplaats,         r.Factuurdatum,         r.Bevestigingdatum,         r.Annuleringdatum,         r.Vervaldatum,         r.Datum,         r.Factuurnummer,         r.Betaald,         r.OpenstaandInclusiefSubReserveringen,         r.EigenKenmerk," &
				"         r.Vlag,         r.Kleur,         k.ID,         r.OnlineBetalenID,         r.OnlineBetalenBedrag,         r.GUID,         k.Email,         rr.PrijsInclusief,         rr.PrijsExclusief,         r.ProvisieBedrag,         r.Ingechecked,         r.GevondenVia,         k.Land,         k.Taal,         r.Volwassen,         ISNULL(r.Kind, 0),         ISNULL(r.Baby, 0)," &
				"         r.Vrijveld1,         r.Vrijveld2,         r.Vrijveld3,   r.Vrijveld4,         r.Vrijveld5,         rr.Extrakosten,         rr.Omschrijving,         rg.Naam,         rr.ID,         r.Bron,         r.ExternReserveringnummer,         k.Mailen," &
				vbTab & vbTab & " r.TouroperatorID," &
				vbTab & vbTab & " r.TouroperatorProvisieBedrag," &
				vbTab & vbTab & " r.TouroperatorProvisiePercentage, t.Naam, t.BtwPercentage, fk.ID , fk.Contactpersoon , fk.Adres , fk.Postcode , fk.WoonPlaats , fk.Land , fk.Taal , fk.TelefoonThuis , fk.Email, rr.EenheidPrijs, k.TelefoonThuis, k.TelefoonMobiel, k.Code, rr.KostenVanaf, rr.KostenTotEnMet, k.Bedrijfsnaam, ISNULL(r.Senior, 0), " &
				"r.Aanbetalingsdatum, r.Betaaldatum, k.Aanhef, k.Voornaam, k.Tussenvoegsel, k.Huisnummer, k.HuisnummerToevoeging, k.Straat, k.Adres2, rr.HideOnPrint, rr.RegelSoort, r.CashRegisterSplitTicketsPerTraveler, r.Huisdier, r.CheckinTijd, r.CheckoutTijd " &
				"ORDER BY r.ID, rr.Accommodatie, r.Aankomstdatum", connection, trans)

				' Every non-aggregate expression in the select list also appears in GROUP BY, so a
				' new column must be added to both lists. Each seam between concatenated pieces
				' needs a space or comma. TOP (100) PERCENT only makes ORDER BY legal inside a
				' view; it does not fix the order callers receive. INNER JOIN Klant drops
				' reservations with no matching customer.
				cmd.ExecuteNonQuery()
			End Using
		Catch ex As Exception
			' A bare Throw rethrows the same exception with its stack trace, so the caller sees
			' the original SQL error.
			Throw
		End Try
	End Sub

	Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
		' 5.25D is held exactly as a Decimal, between 5.24 and 5.26.
		Return 5.25D
	End Function
End Class
