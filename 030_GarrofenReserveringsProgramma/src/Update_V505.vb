' Redefines dbo.ReserveringenView for version 5.05 with one ALTER VIEW on the caller's
' transaction. The view yields one row per non-deleted reservation and reservation line, joined
' with customer, billing customer, accommodation group and tour operator data, and it sums that
' reservation's payments. Because of the GROUP BY, every non-aggregated column in the SELECT list
' must also appear in the GROUP BY list, so adding a column means editing both lists.
Imports System.Data.SqlClient

''' <summary>
''' Pairs a schema change with the version number it produces; this step changes only a view, so no
''' table data is touched.
''' </summary>
Public Class Update_V505
    Inherits DbUpdate

    ''' <summary>
    ''' Expr1 is SUM(b.Bedrag) per group. For example, a reservation with two lines and three
    ''' payments of 10 gives six joined rows, grouped into two line rows that each show 30. With no
    ''' payment rows, the LEFT JOIN yields NULL, and so does the SUM.
    ''' </summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(ByVal connection As System.Data.SqlClient.SqlConnection, ByVal trans As System.Data.SqlClient.SqlTransaction, ByVal isBackup As Boolean)

        ' OpenstaandInclusiefSubReserveringen is the reservation's own TotaalInclusiefBtw minus
        ' Betaald, plus the same difference summed over non-deleted reservations with status 9,
        ' 10, 12 or 13 whose BronReserveringID is this ID. For example, 500-200 plus sub-rows
        ' 100-0 and 50-50 gives 300+100 = 400, and ISNULL makes it 300 when there are no sub-rows.
        Try


            ' The INNER JOIN on Klant drops reservations whose customer row is missing, while the
            ' LEFT JOINs keep reservations without lines, group, billing customer, payments or
            ' tour operator, leaving those columns NULL. TOP (100) PERCENT is what allows ORDER BY
            ' in a view definition, but SQL Server does not promise that order to queries reading
            ' the view.
            Using cmd = New SqlCommand(" ALTER VIEW [dbo].[ReserveringenView] AS " &
 " SELECT TOP (100) PERCENT " &
 " SUM(b.Bedrag) AS Expr1, " &
 " r.Aankomstdatum, " &
 " r.Vertrekdatum, " &
 " r.Status, " &
 " r.DatumTijdLaatstGewijzigd, " &
 " r.ID, " &
 " rr.Accommodatie, " &
 " ISNULL(r.Volwassen, 0) + ISNULL(r.Kind, 0) + ISNULL(r.Baby, 0) AS AantalPersonen, " &
 " r.TotaalInclusiefBtw, " &
 " k.Contactpersoon, " &
 " k.KlantType, " &
 " r.BronAccommodatieID, " &
 " r.BronReserveringID, " &
 " r.Reserveringnummer, " &
 " k.Adres, " &
 " k.Postcode, " &
 " k.Woonplaats, " &
 " r.Factuurdatum, " &
 " r.Bevestigingdatum, " &
 " r.Annuleringdatum, " &
 " r.Vervaldatum, " &
 " r.Datum, " &
 " r.Factuurnummer, " &
 " r.Betaald, " &
 " (TotaalInclusiefBtw - Betaald) + ISNULL((SELECT SUM(TotaalInclusiefBtw - Betaald) FROM Reservering WHERE IsDeleted IS NULL AND [Status] IN (9, 10, 12, 13) AND BronReserveringID = r.ID), 0) AS OpenstaandInclusiefSubReserveringen, " &
 " r.EigenKenmerk, " &
 " r.Vlag, " &
 " r.Kleur, " &
 " k.ID AS KlantID, " &
 " '' AS Memo, " &
 " r.OnlineBetalenID, " &
 " r.OnlineBetalenBedrag, " &
 " r.GUID, " &
 " k.Email, " &
 " rr.PrijsInclusief, " &
 " rr.PrijsExclusief, " &
 " r.ProvisieBedrag, " &
 " r.Ingechecked, " &
 " r.GevondenVia, " &
 " k.Land, " &
 " k.Taal, " &
 " r.Volwassen, " &
 " ISNULL(r.Kind, 0) AS Kind, " &
 " ISNULL(r.Baby, 0) AS Baby, " &
 " r.Vrijveld1, " &
 " r.Vrijveld2, " &
 " r.Vrijveld3, " &
 " r.Vrijveld4, " &
 " r.Vrijveld5, " &
 " rr.Extrakosten, " &
 " rr.Omschrijving, " &
 " rg.Naam AS Groep, " &
 " rr.ID AS RegelID, " &
 " r.Bron, " &
 " r.ExternReserveringnummer, " &
 " k.Mailen, " &
 " r.TouroperatorID, " &
 " r.TouroperatorProvisieBedrag, " &
 " r.TouroperatorProvisiePercentage, " &
 " t.Naam AS Touroperator," &
 " fk.ID AS FactuurKlantID, fk.Contactpersoon AS FactuurContactpersoon, fk.Adres AS FactuurAdres, fk.Postcode as FactuurPostcode, fk.WoonPlaats as FactuurPlaats, fk.Land AS FactuurLand, fk.Taal AS FactuurTaal, fk.TelefoonThuis AS FactuurTelefoonThuis, fk.Email as FactuurEmail, rr.EenheidPrijs, k.TelefoonThuis, k.TelefoonMobiel, k.Code AS RelatieCode, rr.KostenVanaf, rr.KostenTotEnMet, k.Bedrijfsnaam, ISNULL(r.Senior, 0) AS Senior, r.Aanbetalingsdatum, r.Betaaldatum, k.Aanhef, k.Voornaam, k.Tussenvoegsel, k.Huisnummer, k.HuisnummerToevoeging, k.Straat, k.Adres2, rr.HideOnPrint, rr.RegelSoort, r.CashRegisterSplitTicketsPerTraveler, r.Huisdier " &
 " FROM dbo.Reservering AS r" &
 " LEFT OUTER JOIN dbo.ReserveringRegel AS rr ON rr.Reservering = r.ID" &
 " LEFT OUTER JOIN dbo.Accommodatie AS a ON rr.Accommodatie = a.ID" &
 " LEFT OUTER JOIN dbo.ReserveringGroep AS rg ON a.ReserveringGroep = rg.ID" &
 " INNER JOIN dbo.Klant AS k ON k.ID = r.Klant" &
 " LEFT JOIN dbo.Klant AS fk ON fk.ID = r.FactuurKlant " &
 " LEFT OUTER JOIN dbo.Betaling AS b ON b.BetalingVanReservering = r.ID" &
 " LEFT OUTER JOIN dbo.Touroperator AS t ON t.ID = r.TouroperatorID" &
 " WHERE (r.IsDeleted IS NULL)" &
 " GROUP BY r.Aankomstdatum," &
 "         r.Vertrekdatum," &
 "         r.Status," &
 "         r.DatumTijdLaatstGewijzigd," &
 "         r.ID," &
 "         rr.Accommodatie," &
 "         ISNULL(r.Volwassen, 0) + ISNULL(r.Kind, 0) + ISNULL(r.Baby, 0)," &
 "         r.TotaalInclusiefBtw," &
 "         k.Contactpersoon," &
 "         k.KlantType," &
 "         r.BronAccommodatieID," &
 "         r.BronReserveringID," &
 "         r.Reserveringnummer," &
 "         k.Adres," &
 "         k.Postcode," &
 "         k.Woonplaats," &
 "         r.Factuurdatum," &
 "         r.Bevestigingdatum," &
 "         r.Annuleringdatum," &
 "         r.Vervaldatum," &
 "         r.Datum," &
 "         r.Factuurnummer," &
 "         r.Betaald," &
 "         r.OpenstaandInclusiefSubReserveringen," &
 "         r.EigenKenmerk," &
 "         r.Vlag," &
 "         r.Kleur," &
 "         k.ID," &
 "         r.OnlineBetalenID," &
 "         r.OnlineBetalenBedrag," &
 "         r.GUID," &
 "         k.Email," &
 "         rr.PrijsInclusief," &
 "         rr.PrijsExclusief," &
 "         r.ProvisieBedrag," &
 "         r.Ingechecked," &
 "         r.GevondenVia," &
 "         k.Land," &
 "         k.Taal," &
 "         r.Volwassen," &
 "         ISNULL(r.Kind, 0)," &
 "         ISNULL(r.Baby, 0)," &
 "         r.Vrijveld1," &
 "         r.Vrijveld2," &
 "         r.Vrijveld3," &
 "   r.Vrijveld4," &
 "         r.Vrijveld5," &
 "         rr.Extrakosten," &
 "         rr.Omschrijving," &
 "         rg.Naam," &
 "         rr.ID," &
 "         r.Bron," &
 "         r.ExternReserveringnummer," &
 "         k.Mailen," & vbTab & vbTab & " r.TouroperatorID," & vbTab & vbTab & " r.TouroperatorProvisieBedrag," & vbTab & vbTab & " r.TouroperatorProvisiePercentage, t.Naam, fk.ID , fk.Contactpersoon , fk.Adres , fk.Postcode , fk.WoonPlaats , fk.Land , fk.Taal , fk.TelefoonThuis , fk.Email, rr.EenheidPrijs, k.TelefoonThuis, k.TelefoonMobiel, k.Code, rr.KostenVanaf, rr.KostenTotEnMet, k.Bedrijfsnaam, ISNULL(r.Senior, 0), r.Aanbetalingsdatum, r.Betaaldatum, k.Aanhef, k.Voornaam, k.Tussenvoegsel, k.Huisnummer, k.HuisnummerToevoeging, k.Straat, k.Adres2, rr.HideOnPrint, rr.RegelSoort, r.CashRegisterSplitTicketsPerTraveler, r.Huisdier" &
 " ORDER BY r.ID, rr.Accommodatie, r.Aankomstdatum", connection, trans)
                ' The fragments are joined with & and each carries its own leading or trailing
                ' space or tab, so dropping one would fuse two SQL tokens. ALTER VIEW also fails
                ' if the view does not exist.
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw

        End Try

    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.05
    End Function

End Class
