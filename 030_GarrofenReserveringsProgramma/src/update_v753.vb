''' <summary>
''' Schema update for version 7.53 that introduces a youth age group. It adds nullable age and
''' head-count columns to Park, Instelling and Reservering, an age-group column to ExtraKosten and a
''' youth flag to Sleepplace. It then seeds that flag from the adult flag and redefines
''' ReserveringenView so that it exposes Jongeren. A first query looks for Park.MaxAgeAdolesant and
''' skips the whole update when that column is present, so a second run changes nothing. All
''' commands share the caller's connection and transaction, and their order matters because later
''' commands read columns that earlier ones create.
''' </summary>
Public Class Update_V753
    Inherits DbUpdate

    ''' <summary>
    ''' Each command is sent as its own batch, so a column added by one ALTER is already known when
    ''' the next statement is compiled. If any command fails, the method leaves through the rethrow
    ''' and the remaining commands do not run.
    ''' </summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' This count ends as 0 or 1, because a column name is unique within one table.
            Dim ouderenFieldExists = 0
            ' OBJECT_ID turns the table name into the id that sys.columns uses. If dbo.Park did
            ' not exist, OBJECT_ID would give NULL, no row would match and the count would be 0.
            Using sqlCommand = New SqlClient.SqlCommand("
                   SELECT COUNT(1) 
                          From sys.columns 
                          Where object_id = OBJECT_ID(N'[dbo].[Park]') 
                                 And name = 'MaxAgeAdolesant'
                                                         ", connection, trans)
                ' COUNT yields an int, so CInt only unboxes the Object that ExecuteScalar returns.
                ouderenFieldExists = CInt(sqlCommand.ExecuteScalar())

            End Using
            ' Only this one column serves as the marker for the whole update. A count of 1 returns
            ' here before any other command runs. A count of 0 goes on to add every column, seed
            ' the flag and alter the view.
            If (ouderenFieldExists) <> 0 Then
                Return
            End If
            ' This adds the marker column that the check above looks for. It is nullable, so
            ' existing parks hold NULL and no default is needed.
            Using sqlCommand = New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Park 
                    ADD [MaxAgeAdolesant] int NULL
                ", connection, trans)
                sqlCommand.ExecuteNonQuery()
            End Using

            ' The new column is nullable, so existing Instelling rows read NULL until they are
            ' set.
            Using sqlCommand = New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Instelling 
                    ADD [Jongeren] int NULL
                ", connection, trans)
                sqlCommand.ExecuteNonQuery()
            End Using

            ' Reservering.Jongeren must exist before the ALTER VIEW below, which reads r.Jongeren.
            ' Moving this command after the view would make the view fail to compile.
            Using sqlCommand = New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Reservering 
                    ADD [Jongeren] int NULL
                ", connection, trans)
                sqlCommand.ExecuteNonQuery()
            End Using

            ' NOT NULL with DEFAULT 0 sets Leeftijdgroepen to 0 on every existing ExtraKosten row.
            Using sqlCommand = New SqlClient.SqlCommand("
                    ALTER TABLE dbo.ExtraKosten 
                    ADD [Leeftijdgroepen] int NOT NULL DEFAULT 0
                ", connection, trans)
                sqlCommand.ExecuteNonQuery()
            End Using

            ' With DEFAULT 0, every existing Sleepplace row starts with SuitedForYouth = 0 until
            ' the next command seeds it.
            Using sqlCommand = New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Sleepplace
                    ADD [SuitedForYouth] [bit] NOT NULL DEFAULT 0
                ", connection, trans)
                sqlCommand.ExecuteNonQuery()
            End Using

            ' This seeds the new flag: each Sleepplace row with SuitedForAdult = 1 gets
            ' SuitedForYouth = 1, and all other rows keep 0. For example, a row holding 1 and 0
            ' ends as 1 and 1. It must be a separate command after the ALTER, because a single
            ' batch that both adds the column and updates it fails with an invalid column name.
            Using sqlCommand = New SqlClient.SqlCommand("
                    UPDATE dbo.Sleepplace SET SuitedForYouth = 1 WHERE SuitedForAdult = 1
                ", connection, trans)
                sqlCommand.ExecuteNonQuery()
            End Using

            ' Existing parks hold NULL in this nullable column.
            Using sqlCommand = New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Park
                    ADD [MaxAgeYouth] [bit] NULL
                ", connection, trans)
                sqlCommand.ExecuteNonQuery()
            End Using

            ' ALTER VIEW replaces the whole definition, so every column the view should keep is
            ' restated here. The view yields one row per reservation line, and rr.id is part of
            ' its GROUP BY. The group, tour-operator and invoice-customer columns appear only
            ' through MIN, so they need no GROUP BY entry. Isnull(r.Jongeren, 0) is listed in
            ' GROUP BY exactly as it is selected, which it must be to stay outside an aggregate.
            ' The INNER JOIN on klant drops reservations without a matching customer. TOP 100
            ' PERCENT is what allows an ORDER BY in a view definition.
            Using sqlCommand = New SqlClient.SqlCommand("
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
                           Isnull(r.Jongeren, 0)                     AS Jongeren, 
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
						   r.ExpectedCheckoutTijd,
                           r.PayOnArrival,
						   a.Locatie as AccommodatieLocatie,
						   a.Adres as AccommodatieAdres,
						   a.Plaats as AccommodatiePlaats,
						   a.Vrijveld1 as AccommodatieVrijveld1,
						   a.Vrijveld2 as AccommodatieVrijveld2,
						   a.Vrijveld3 as AccommodatieVrijveld3,
						   a.Vrijveld4 as AccommodatieVrijveld4,
						   a.Vrijveld5 as AccommodatieVrijveld5,
                           r.CancellationReason,
						   r.ProvisiePercentage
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
            Isnull(r.Jongeren, 0), 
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
			r.ExpectedCheckoutTijd,
            r.PayOnArrival,
			a.Locatie,
			a.Adres,
			a.Plaats,
			a.Vrijveld1,
			a.Vrijveld2,
			a.Vrijveld3,
			a.Vrijveld4,
			a.Vrijveld5,
            r.CancellationReason,
			r.ProvisiePercentage
    ORDER  BY r.id DESC, 
            rr.accommodatie, 
            r.aankomstdatum
                                                         ", connection, trans)
                ' In the view, AantalPersonen adds volwassen, kind and baby with NULL read as 0,
                ' so 2, NULL and 1 give 3. Openstaand is TotaalInclusiefBtw minus Betaald, so 500
                ' and 150 give 350, and a NULL total with 100 paid gives -100. Arrangement joins
                ' the names of every arrangement referenced by any line of the reservation with ",
                ' ", lists a shared arrangement once and is NULL when there is none. The WHERE
                ' keeps rows whose isdeleted is NULL and whose regelsoort is neither 4 nor 5; a
                ' reservation with no lines has a NULL regelsoort and therefore drops out.
                sqlCommand.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its stack trace, so the
            ' caller sees the SQL error from whichever command failed.
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' This is the version number that the changes above belong to.
    ''' </summary>
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.53D
    End Function

End Class
