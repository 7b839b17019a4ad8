' Applies the database schema changes for versions 6.77 through 6.81, one class per version. Each
' class inherits DbUpdate and overrides the same two members: one runs its SQL on the given
' connection inside the given transaction, and the other reports the version the change belongs
' to. Two of the updates redefine ReserveringenView in full. That view flattens a reservation, its
' lines, its customer, its invoice customer and its tour operator into one row per reservation
' line. The other updates add columns to Reservering and InstellingenOnline. The 6.80 view selects
' columns that 6.79 adds, so these changes have to reach a database in version order.
Imports System.Data.SqlClient

''' <summary>
''' ALTER VIEW replaces the whole definition, so any column missing from this text disappears from
''' the view, and a later view change has to restate every column it keeps. The ORDER BY is accepted
''' inside a view only because of TOP 100 PERCENT. SQL Server does not promise that order to queries
''' reading the view, so a reader that needs rows by descending r.id must sort them itself.
''' </summary>
Public Class Update_V677
    Inherits DbUpdate
    ''' <summary>
    ''' Builds the view by joining reservation r to its lines rr, each line's accommodation a, that
    ''' accommodation's group rg, the customer k, the invoice customer fk and the tour operator t.
    ''' Because k is an inner join, a reservation without a matching customer row is left out.
    ''' Grouping on both r.id and rr.id gives one row per reservation line. The rg, t and fk columns
    ''' are wrapped in MIN so they need not be grouping keys. The WHERE test on rr.regelsoort is
    ''' false for NULL, so a reservation with no lines yields no row, and lines with regelsoort 4 or
    ''' 5 are dropped.
    ''' </summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        ' AantalPersonen adds volwassen, kind and baby with NULL read as 0, so 2, NULL and 1 give
        ' 3; senior is not part of the sum. Openstaand subtracts Betaald from TotaalInclusiefBtw
        ' with NULL read as 0, so 500 and NULL give 500, and 500 and 150 give 350.
        ' OpenstaandInclusiefSubReserveringen uses that identical expression. Arrangement joins
        ' the names of every arrangement referenced by any line of the reservation, with no
        ' regelsoort filter, so all rows of one reservation carry the same string. It is NULL when
        ' no line references an arrangement, and the order of the names is not fixed.
        Using command As SqlCommand = New SqlCommand("
ALTER VIEW [dbo].[ReserveringenView] 
AS 
 
 SELECT TOP 100 PERCENT r.Betaald AS Expr1, 
                           r.aankomstdatum AS aankomstdatum, 
                           r.vertrekdatum AS vertrekdatum, 
                           r.status as status, 
                           r.datumtijdlaatstgewijzigd as datumtijdlaatstgewijzigd, 
                           r.id as id, 
                           rr.accommodatie as accommodatie, 
                           Isnull(r.volwassen, 0) + Isnull(r.kind, 0) 
                           + Isnull(r.baby, 0)                   AS 
                           AantalPersonen 
                              , 
                           r.totaalinclusiefbtw as totaalinclusiefbtw, 
                           k.contactpersoon as contactpersoon, 
                           k.klanttype as klanttype, 
                           r.bronaccommodatieid as bronaccommodatieid, 
                           r.bronreserveringid as bronreserveringid, 
                           r.reserveringnummer as reserveringnummer, 
                           k.adres as adres, 
                           k.postcode as postcode, 
                           k.woonplaats as woonplaats, 
                           r.factuurdatum as factuurdatum, 
                           r.bevestigingdatum as bevestigingdatum, 
                           r.annuleringdatum as annuleringdatum, 
                           r.vervaldatum as vervaldatum, 
                           r.datum as datum, 
                           r.factuurnummer as factuurnummer, 
                           r.betaald as betaald, 
                           (ISNULL(r.TotaalInclusiefBtw, 0)  - ISNULL(r.Betaald, 0)) AS Openstaand,
                           (ISNULL(r.TotaalInclusiefBtw, 0)  - ISNULL(r.Betaald, 0)) AS OpenstaandInclusiefSubReserveringen, 
                           r.eigenkenmerk as eigenkenmerk, 
                           r.vlag as vlag, 
                           r.kleur as kleur, 
                           k.id AS KlantID, 
                           '' AS Memo, 
                           r.onlinebetalenid as onlinebetalenid, 
                           r.onlinebetalenbedrag as onlinebetalenbedrag, 
                           r.guid as [guid], 
                           k.email as email, 
                           rr.prijsinclusief as prijsinclusief, 
                           rr.prijsexclusief as prijsexclusief, 
                           r.provisiebedrag as provisiebedrag, 
                           r.ingechecked,
                           r.gevondenvia as gevondenvia, 
                           k.land as land, 
                           k.taal as taal, 
                           r.volwassen as volwassen, 
                           Isnull(r.kind, 0)                     AS Kind, 
                           Isnull(r.baby, 0)                     AS Baby, 
                           r.vrijveld1 as vrijveld1, 
                           r.vrijveld2 as vrijveld2, 
                           r.vrijveld3 as vrijveld3, 
                           r.vrijveld4 as vrijveld4, 
                           r.vrijveld5 as vrijveld5, 
                           rr.extrakosten as extrakosten, 
                           rr.omschrijving as omschrijving, 
                           MIN(rg.naam) AS Groep, 
                           MIN(rg.ID) As GroepId,
                           rr.id AS RegelID, 
                           r.bron as bron, 
                           r.externreserveringnummer as externreserveringnummer, 
                           k.mailen, 
                           r.touroperatorid as touroperatorid, 
                           r.touroperatorprovisiebedrag as touroperatorprovisiebedrag, 
                           r.touroperatorprovisiepercentage as touroperatorprovisiepercentage, 
                           MIN(t.naam) AS Touroperator, 
                           MIN(t.btwpercentage) AS TouroperatorBtwPercentage, 
                            MIN(t.Vrijveld1) AS TouroperatorVrijveld1,
                            MIN(t.Vrijveld2) AS TouroperatorVrijveld2,
                            MIN(t.Vrijveld3) AS TouroperatorVrijveld3,
                            MIN(t.Vrijveld4) AS TouroperatorVrijveld4,
                            MIN(t.Vrijveld5) AS TouroperatorVrijveld5,
                           MIN(fk.id)                                 AS 
                           FactuurKlantID 
                              , 
                           MIN(fk.contactpersoon)
                              AS FactuurContactpersoon, 
                           MIN(fk.adres)                              AS FactuurAdres 
                           , 
                           MIN(fk.postcode) 
                           AS 
                              FactuurPostcode, 
                           MIN(fk.woonplaats)                         AS 
                           FactuurPlaats, 
                           MIN(fk.land)                               AS FactuurLand, 
                           MIN(fk.taal)                               AS FactuurTaal, 
                           MIN(fk.telefoonthuis)                      AS 
                              FactuurTelefoonThuis, 
                           MIN(fk.email)                              AS FactuurEmail 
                           , 
                           rr.eenheidprijs as eenheidprijs, 
                           k.telefoonthuis as telefoonthuis, 
                           k.telefoonmobiel as telefoonmobiel, 
                           k.code                                AS RelatieCode, 
                           rr.kostenvanaf as kostenvanaf, 
                           rr.kostentotenmet as kostentotenmet, 
                           k.bedrijfsnaam as bedrijfsnaam, 
                           Isnull(r.senior, 0)                   AS Senior, 
                           r.aanbetalingsdatum as aanbetalingsdatum, 
						   r.Aanbetalingbedrag as Aanbetalingbedrag, 
                           r.betaaldatum as betaaldatum, 
                           r.optievervaldatum as optievervaldatum, 
                           k.aanhef as aanhef, 
                           k.voornaam as voornaam, 
                           k.tussenvoegsel as tussenvoegsel, 
                           k.huisnummer as huisnummer, 
                           k.huisnummertoevoeging as huisnummertoevoeging, 
                           k.straat as straat, 
                           k.adres2 as adres2, 
                           rr.hideonprint,
                           rr.regelsoort as regelsoort, 
                           r.cashregistersplitticketspertraveler,
                           r.huisdier as huisdier, 
                           r.checkintijd as checkintijd, 
                           r.checkouttijd as checkouttijd,
                           (SELECT STRING_AGG(Naam, ', ') FROM Arrangement WHERE ID IN (SELECT ArrangementID FROM REserveringRegel WHERE Reservering = r.ID)) AS Arrangement,
                           r.CatCodes as CatCodes,
						   rr.ToegepasteRateplan as ToegepasteRateplan,
                           r.Housekeeping1 as Housekeeping1,
                           r.Housekeeping2 as Housekeeping2,
                           r.Housekeeping3 as Housekeeping3,
                           r.Housekeeping4 as Housekeeping4,
                           r.Housekeeping5 as Housekeeping5,
                           r.HousekeepingText as HousekeepingText,
                           r.HousekeepingText2 as HousekeepingText2,
                           r.HousekeepingText3 as HousekeepingText3,
                           r.HousekeepingText4 as HousekeepingText4,
                           r.HousekeepingText5 as HousekeepingText5,
                           k.Alert AS KlantAlert,
                           r.ParkID as ParkID,
                           r.OnlineCheckinId as OnlineCheckinId,
						   r.CreditCardIsBusinessToBusiness,
						   r.CreditCardAuthorizedAmountLeft,
						   r.CreditCardBalance,
						   r.CreditCardName
  FROM   dbo.reservering AS r 
         LEFT OUTER JOIN dbo.reserveringregel AS rr 
                      ON rr.reservering = r.id 
         LEFT OUTER JOIN dbo.accommodatie AS a 
                      ON rr.accommodatie = a.id 
         LEFT OUTER JOIN dbo.reserveringgroep AS rg 
                      ON a.reserveringgroep = rg.id 
         INNER JOIN dbo.klant AS k 
                 ON k.id = r.klant 
         LEFT JOIN dbo.klant AS fk 
                ON fk.id = r.factuurklant 
         LEFT OUTER JOIN dbo.touroperator AS t 
                      ON t.id = r.touroperatorid 
  WHERE  ( r.isdeleted IS NULL 
           AND rr.regelsoort <> 4 AND rr.regelsoort <> 5 ) 
 GROUP  BY r.aankomstdatum, 
            r.vertrekdatum, 
            r.status, 
            r.datumtijdlaatstgewijzigd, 
            r.id, 
            rr.accommodatie, 
            Isnull(r.volwassen, 0) + Isnull(r.kind, 0) 
            + Isnull(r.baby, 0), 
            r.totaalinclusiefbtw, 
            k.contactpersoon, 
            k.klanttype, 
            r.bronaccommodatieid, 
            r.bronreserveringid, 
            r.reserveringnummer, 
            k.adres, 
            k.postcode, 
            k.woonplaats, 
            r.factuurdatum, 
            r.bevestigingdatum, 
            r.annuleringdatum, 
            r.vervaldatum, 
            r.datum, 
            r.factuurnummer, 
            r.betaald, 
            r.openstaandinclusiefsubreserveringen, 
            r.eigenkenmerk, 
            r.vlag, 
            r.kleur, 
            k.id, 
            r.onlinebetalenid, 
            r.onlinebetalenbedrag, 
            r.guid, 
            k.email, 
            rr.prijsinclusief, 
            rr.prijsexclusief, 
            r.provisiebedrag, 
            r.ingechecked, 
            r.gevondenvia, 
            k.land, 
            k.taal, 
            r.volwassen, 
            Isnull(r.kind, 0), 
            Isnull(r.baby, 0), 
            r.vrijveld1, 
            r.vrijveld2, 
            r.vrijveld3, 
            r.vrijveld4, 
            r.vrijveld5, 
            rr.extrakosten, 
            rr.omschrijving, 
            rr.id, 
            r.bron, 
            r.externreserveringnummer, 
            k.mailen, 
            r.touroperatorid, 
            r.touroperatorprovisiebedrag, 
            r.touroperatorprovisiepercentage, 
            rr.eenheidprijs, 
            k.telefoonthuis, 
            k.telefoonmobiel, 
            k.code, 
            rr.kostenvanaf, 
            rr.kostentotenmet, 
            k.bedrijfsnaam, 
            Isnull(r.senior, 0), 
            r.aanbetalingsdatum, 
			r.Aanbetalingbedrag,
            r.betaaldatum, 
			r.Aanbetalingbedrag,
            r.optievervaldatum,
            k.aanhef, 
            k.voornaam, 
            k.tussenvoegsel, 
            k.huisnummer, 
            k.huisnummertoevoeging, 
            k.straat, 
            k.adres2, 
            rr.hideonprint, 
            rr.regelsoort, 
            r.cashregistersplitticketspertraveler, 
            r.huisdier, 
            r.checkintijd, 
            r.checkouttijd,
            r.CatCodes,
                    rr.ToegepasteRateplan,
            r.Housekeeping1,
            r.Housekeeping2,
            r.Housekeeping3,
            r.Housekeeping4,
            r.Housekeeping5,
            r.HousekeepingText,
            r.HousekeepingText2,
            r.HousekeepingText3,
            r.HousekeepingText4,
            r.HousekeepingText5,
            k.Alert,
            r.ParkID,
            r.OnlineCheckinId,
			r.CreditCardIsBusinessToBusiness,
			r.CreditCardAuthorizedAmountLeft,
			r.CreditCardBalance,
			r.CreditCardName
    ORDER  BY r.id DESC, 
            rr.accommodatie, 
            r.aankomstdatum
                                         
                    
                                                         

                                         
                    
                                                         ", connection, trans)
            ' The returned row count is not used. If SQL Server rejects the text, for example
            ' because a named column does not exist, a SqlException leaves this method and the
            ' previous view definition stays in place.
            command.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Tags this update with version 6.77.
    ''' </summary>
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' The D suffix makes this a Decimal literal, so 6.77 is held exactly rather than as a
        ' binary floating-point approximation.
        Return 6.77D
    End Function
End Class

''' <summary>
''' Adds four bit settings and one nvarchar(50) setting to InstellingenOnline in a single ALTER
''' TABLE statement, so either all five columns are added or none are.
''' </summary>
Public Class Update_V678
    Inherits DbUpdate
    ''' <summary>
    ''' Each new column is NOT NULL with a default, so SQL Server fills existing rows with that
    ''' default when the column is added: 0 for each flag and an empty string for
    ''' CurrencyMyReservation. Without the defaults, the statement would fail on a table that
    ''' already holds rows. The isBackup argument plays no part in the SQL.
    ''' </summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        ' The Try only rethrows, so any failure still reaches the caller that owns trans.
        Try
            ' The statement has no existence check, so it succeeds only on a table that has none
            ' of the five columns yet.
            Using command As SqlCommand = New SqlCommand("
                    ALTER TABLE dbo.InstellingenOnline
                    ADD [CanSetExpectedArrival] [bit] NOT NULL default 0,
                        [CanSetExpectedDeparture] [bit] NOT NULL default 0,
                        [CanUploadAttachment] [bit] NOT NULL default 0,
                        [ShowInvoiceNumber] [bit] NOT NULL default 0,
                        [CurrencyMyReservation] nvarchar(50) NOT NULL default ''
                ", connection, trans)
                ' Runs inside trans, so the new columns are visible to later statements in the
                ' same transaction, but nothing here commits them.
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace intact.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Tags this update with version 6.78.
    ''' </summary>
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.78D
    End Function
End Class

''' <summary>
''' Adds nullable ExpectedCheckinTijd and ExpectedCheckoutTijd columns to Reservering and a nullable
''' MaxCheckinTime column to InstellingenOnline. Nullable columns need no default, so existing rows
''' simply read NULL in them.
''' </summary>
Public Class Update_V679
    Inherits DbUpdate
    ''' <summary>
    ''' Runs two separate ALTER TABLE commands, one per table, both on the same connection and
    ''' transaction.
    ''' </summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            ' These are the two Reservering columns that the 6.80 view selects, so this update
            ' must be applied before that one.
            Using command As SqlCommand = New SqlCommand("
                    ALTER TABLE dbo.Reservering
                    ADD [ExpectedCheckinTijd] [datetime] NULL,
                        [ExpectedCheckoutTijd] [datetime] NULL
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using


            ' The second table uses a fresh command. If the first statement threw, this one does
            ' not run and the exception leaves the method, leaving the caller to decide what
            ' happens to the first change inside trans.
            Using command As SqlCommand = New SqlCommand("
                    ALTER TABLE dbo.InstellingenOnline
                    ADD [MaxCheckinTime] [datetime] NULL
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' Rethrows unchanged so the caller holding trans sees the failure.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Tags this update with version 6.79.
    ''' </summary>
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.79D
    End Function
End Class

''' <summary>
''' Restates the full 6.77 view text and appends ExpectedCheckinTijd and ExpectedCheckoutTijd to
''' both the select list and the GROUP BY. A plain column in the select list that is neither grouped
''' nor aggregated makes SQL Server reject the view, so both lists have to change together.
''' </summary>
Public Class Update_V680
    Inherits DbUpdate
    ''' <summary>
    ''' Joins, filters and derived columns are the same as in the 6.77 definition. Only the two
    ''' appended columns differ, and since they come from r, each row still stands for one
    ''' reservation line.
    ''' </summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        ' Fails with an invalid column error if Reservering lacks ExpectedCheckinTijd or
        ' ExpectedCheckoutTijd, which the 6.79 update adds.
        Using command As SqlCommand = New SqlCommand("
ALTER VIEW [dbo].[ReserveringenView] 
AS 
 
 SELECT TOP 100 PERCENT r.Betaald AS Expr1, 
                           r.aankomstdatum AS aankomstdatum, 
                           r.vertrekdatum AS vertrekdatum, 
                           r.status as status, 
                           r.datumtijdlaatstgewijzigd as datumtijdlaatstgewijzigd, 
                           r.id as id, 
                           rr.accommodatie as accommodatie, 
                           Isnull(r.volwassen, 0) + Isnull(r.kind, 0) 
                           + Isnull(r.baby, 0)                   AS 
                           AantalPersonen 
                              , 
                           r.totaalinclusiefbtw as totaalinclusiefbtw, 
                           k.contactpersoon as contactpersoon, 
                           k.klanttype as klanttype, 
                           r.bronaccommodatieid as bronaccommodatieid, 
                           r.bronreserveringid as bronreserveringid, 
                           r.reserveringnummer as reserveringnummer, 
                           k.adres as adres, 
                           k.postcode as postcode, 
                           k.woonplaats as woonplaats, 
                           r.factuurdatum as factuurdatum, 
                           r.bevestigingdatum as bevestigingdatum, 
                           r.annuleringdatum as annuleringdatum, 
                           r.vervaldatum as vervaldatum, 
                           r.datum as datum, 
                           r.factuurnummer as factuurnummer, 
                           r.betaald as betaald, 
                           (ISNULL(r.TotaalInclusiefBtw, 0)  - ISNULL(r.Betaald, 0)) AS Openstaand,
                           (ISNULL(r.TotaalInclusiefBtw, 0)  - ISNULL(r.Betaald, 0)) AS OpenstaandInclusiefSubReserveringen, 
                           r.eigenkenmerk as eigenkenmerk, 
                           r.vlag as vlag, 
                           r.kleur as kleur, 
                           k.id AS KlantID, 
                           '' AS Memo, 
                           r.onlinebetalenid as onlinebetalenid, 
                           r.onlinebetalenbedrag as onlinebetalenbedrag, 
                           r.guid as [guid], 
                           k.email as email, 
                           rr.prijsinclusief as prijsinclusief, 
                           rr.prijsexclusief as prijsexclusief, 
                           r.provisiebedrag as provisiebedrag, 
                           r.ingechecked,
                           r.gevondenvia as gevondenvia, 
                           k.land as land, 
                           k.taal as taal, 
                           r.volwassen as volwassen, 
                           Isnull(r.kind, 0)                     AS Kind, 
                           Isnull(r.baby, 0)                     AS Baby, 
                           r.vrijveld1 as vrijveld1, 
                           r.vrijveld2 as vrijveld2, 
                           r.vrijveld3 as vrijveld3, 
                           r.vrijveld4 as vrijveld4, 
                           r.vrijveld5 as vrijveld5, 
                           rr.extrakosten as extrakosten, 
                           rr.omschrijving as omschrijving, 
                           MIN(rg.naam) AS Groep, 
                           MIN(rg.ID) As GroepId,
                           rr.id AS RegelID, 
                           r.bron as bron, 
                           r.externreserveringnummer as externreserveringnummer, 
                           k.mailen, 
                           r.touroperatorid as touroperatorid, 
                           r.touroperatorprovisiebedrag as touroperatorprovisiebedrag, 
                           r.touroperatorprovisiepercentage as touroperatorprovisiepercentage, 
                           MIN(t.naam) AS Touroperator, 
                           MIN(t.btwpercentage) AS TouroperatorBtwPercentage, 
                            MIN(t.Vrijveld1) AS TouroperatorVrijveld1,
                            MIN(t.Vrijveld2) AS TouroperatorVrijveld2,
                            MIN(t.Vrijveld3) AS TouroperatorVrijveld3,
                            MIN(t.Vrijveld4) AS TouroperatorVrijveld4,
                            MIN(t.Vrijveld5) AS TouroperatorVrijveld5,
                           MIN(fk.id)                                 AS 
                           FactuurKlantID 
                              , 
                           MIN(fk.contactpersoon)
                              AS FactuurContactpersoon, 
                           MIN(fk.adres)                              AS FactuurAdres 
                           , 
                           MIN(fk.postcode) 
                           AS 
                              FactuurPostcode, 
                           MIN(fk.woonplaats)                         AS 
                           FactuurPlaats, 
                           MIN(fk.land)                               AS FactuurLand, 
                           MIN(fk.taal)                               AS FactuurTaal, 
                           MIN(fk.telefoonthuis)                      AS 
                              FactuurTelefoonThuis, 
                           MIN(fk.email)                              AS FactuurEmail 
                           , 
                           rr.eenheidprijs as eenheidprijs, 
                           k.telefoonthuis as telefoonthuis, 
                           k.telefoonmobiel as telefoonmobiel, 
                           k.code                                AS RelatieCode, 
                           rr.kostenvanaf as kostenvanaf, 
                           rr.kostentotenmet as kostentotenmet, 
                           k.bedrijfsnaam as bedrijfsnaam, 
                           Isnull(r.senior, 0)                   AS Senior, 
                           r.aanbetalingsdatum as aanbetalingsdatum, 
						   r.Aanbetalingbedrag as Aanbetalingbedrag, 
                           r.betaaldatum as betaaldatum, 
                           r.optievervaldatum as optievervaldatum, 
                           k.aanhef as aanhef, 
                           k.voornaam as voornaam, 
                           k.tussenvoegsel as tussenvoegsel, 
                           k.huisnummer as huisnummer, 
                           k.huisnummertoevoeging as huisnummertoevoeging, 
                           k.straat as straat, 
                           k.adres2 as adres2, 
                           rr.hideonprint,
                           rr.regelsoort as regelsoort, 
                           r.cashregistersplitticketspertraveler,
                           r.huisdier as huisdier, 
                           r.checkintijd as checkintijd, 
                           r.checkouttijd as checkouttijd,
                           (SELECT STRING_AGG(Naam, ', ') FROM Arrangement WHERE ID IN (SELECT ArrangementID FROM REserveringRegel WHERE Reservering = r.ID)) AS Arrangement,
                           r.CatCodes as CatCodes,
						   rr.ToegepasteRateplan as ToegepasteRateplan,
                           r.Housekeeping1 as Housekeeping1,
                           r.Housekeeping2 as Housekeeping2,
                           r.Housekeeping3 as Housekeeping3,
                           r.Housekeeping4 as Housekeeping4,
                           r.Housekeeping5 as Housekeeping5,
                           r.HousekeepingText as HousekeepingText,
                           r.HousekeepingText2 as HousekeepingText2,
                           r.HousekeepingText3 as HousekeepingText3,
                           r.HousekeepingText4 as HousekeepingText4,
                           r.HousekeepingText5 as HousekeepingText5,
                           k.Alert AS KlantAlert,
                           r.ParkID as ParkID,
                           r.OnlineCheckinId as OnlineCheckinId,
						   r.CreditCardIsBusinessToBusiness,
						   r.CreditCardAuthorizedAmountLeft,
						   r.CreditCardBalance,
						   r.CreditCardName,
						   r.ExpectedCheckinTijd,
						   r.ExpectedCheckoutTijd
  FROM   dbo.reservering AS r 
         LEFT OUTER JOIN dbo.reserveringregel AS rr 
                      ON rr.reservering = r.id 
         LEFT OUTER JOIN dbo.accommodatie AS a 
                      ON rr.accommodatie = a.id 
         LEFT OUTER JOIN dbo.reserveringgroep AS rg 
                      ON a.reserveringgroep = rg.id 
         INNER JOIN dbo.klant AS k 
                 ON k.id = r.klant 
         LEFT JOIN dbo.klant AS fk 
                ON fk.id = r.factuurklant 
         LEFT OUTER JOIN dbo.touroperator AS t 
                      ON t.id = r.touroperatorid 
  WHERE  ( r.isdeleted IS NULL 
           AND rr.regelsoort <> 4 AND rr.regelsoort <> 5 ) 
 GROUP  BY r.aankomstdatum, 
            r.vertrekdatum, 
            r.status, 
            r.datumtijdlaatstgewijzigd, 
            r.id, 
            rr.accommodatie, 
            Isnull(r.volwassen, 0) + Isnull(r.kind, 0) 
            + Isnull(r.baby, 0), 
            r.totaalinclusiefbtw, 
            k.contactpersoon, 
            k.klanttype, 
            r.bronaccommodatieid, 
            r.bronreserveringid, 
            r.reserveringnummer, 
            k.adres, 
            k.postcode, 
            k.woonplaats, 
            r.factuurdatum, 
            r.bevestigingdatum, 
            r.annuleringdatum, 
            r.vervaldatum, 
            r.datum, 
            r.factuurnummer, 
            r.betaald, 
            r.openstaandinclusiefsubreserveringen, 
            r.eigenkenmerk, 
            r.vlag, 
            r.kleur, 
            k.id, 
            r.onlinebetalenid, 
            r.onlinebetalenbedrag, 
            r.guid, 
            k.email, 
            rr.prijsinclusief, 
            rr.prijsexclusief, 
            r.provisiebedrag, 
            r.ingechecked, 
            r.gevondenvia, 
            k.land, 
            k.taal, 
            r.volwassen, 
            Isnull(r.kind, 0), 
            Isnull(r.baby, 0), 
            r.vrijveld1, 
            r.vrijveld2, 
            r.vrijveld3, 
            r.vrijveld4, 
            r.vrijveld5, 
            rr.extrakosten, 
            rr.omschrijving, 
            rr.id, 
            r.bron, 
            r.externreserveringnummer, 
            k.mailen, 
            r.touroperatorid, 
            r.touroperatorprovisiebedrag, 
            r.touroperatorprovisiepercentage, 
            rr.eenheidprijs, 
            k.telefoonthuis, 
            k.telefoonmobiel, 
            k.code, 
            rr.kostenvanaf, 
            rr.kostentotenmet, 
            k.bedrijfsnaam, 
            Isnull(r.senior, 0), 
            r.aanbetalingsdatum, 
			r.Aanbetalingbedrag,
            r.betaaldatum, 
			r.Aanbetalingbedrag,
            r.optievervaldatum,
            k.aanhef, 
            k.voornaam, 
            k.tussenvoegsel, 
            k.huisnummer, 
            k.huisnummertoevoeging, 
            k.straat, 
            k.adres2, 
            rr.hideonprint, 
            rr.regelsoort, 
            r.cashregistersplitticketspertraveler, 
            r.huisdier, 
            r.checkintijd, 
            r.checkouttijd,
            r.CatCodes,
                    rr.ToegepasteRateplan,
            r.Housekeeping1,
            r.Housekeeping2,
            r.Housekeeping3,
            r.Housekeeping4,
            r.Housekeeping5,
            r.HousekeepingText,
            r.HousekeepingText2,
            r.HousekeepingText3,
            r.HousekeepingText4,
            r.HousekeepingText5,
            k.Alert,
            r.ParkID,
            r.OnlineCheckinId,
			r.CreditCardIsBusinessToBusiness,
			r.CreditCardAuthorizedAmountLeft,
			r.CreditCardBalance,
			r.CreditCardName,
			r.ExpectedCheckinTijd,
			r.ExpectedCheckoutTijd
    ORDER  BY r.id DESC, 
            rr.accommodatie, 
            r.aankomstdatum
                                         
                    
                                                         

                                         
                    
                                                         

                                                         ", connection, trans)
            ' Executes inside the caller's transaction. On failure a SqlException propagates and
            ' the view keeps its previous definition.
            command.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Tags this update with version 6.80.
    ''' </summary>
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' 6.8D equals 6.80D when Decimals are compared, because trailing zeros change only the
        ' scale. This value therefore compares greater than 6.79D and less than 6.81D.
        Return 6.8D
    End Function
End Class

''' <summary>
''' Adds PayOnArrival to Reservering as decimal(16,2) NULL, which allows up to 14 digits before the
''' point and 2 after. A value such as 125.456 is stored rounded to 125.46, and existing rows read
''' NULL.
''' </summary>
Public Class Update_V681
    Inherits DbUpdate
    ''' <summary>
    ''' Issues a single ALTER TABLE on the caller's connection and transaction. The isBackup
    ''' argument is not consulted.
    ''' </summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        ' The Try only rethrows, so failures propagate exactly as if it were absent.
        Try
            ' Has no existence check, so it succeeds only while Reservering has no PayOnArrival
            ' column.
            Using command As SqlCommand = New SqlCommand("
                    ALTER TABLE dbo.Reservering
                    ADD [PayOnArrival] decimal(16,2) NULL
                ", connection, trans)
                ' Runs within trans; the column becomes permanent only when the caller commits.
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' A bare Throw keeps the original exception and its stack trace.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Tags this update with version 6.81, the highest of the versions handled here.
    ''' </summary>
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.81D
    End Function
End Class
