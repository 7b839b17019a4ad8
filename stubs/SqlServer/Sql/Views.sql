-- The views GarrofenContext maps, ported from the given T-SQL to MariaDB (newest definition of each in 030's upgrade steps:
-- ReserveringenView 7.53 update_v753.vb, ReserveringenGroupedView 8.15 DBUpdates.2.vb, KlantView 8.09 Update_V809.vb;
-- OpenstaandeReserveringen and ReserveringenMetAlleenAanbetaling have no given definition and are written from their
-- callers in ReserveringLijstController). Ported: ISNULL -> IFNULL, STRING_AGG -> GROUP_CONCAT, no TOP/ORDER BY, GROUP BY
-- on the row's keys (every other grouped column depends on them). MariaDbSetup.CreateViews fits each to the model:
-- a column the model's tables lack reads NULL, and the view has exactly the columns of the model's entity.
-- Each statement ends with two dollar signs.
CREATE VIEW ReserveringenView AS
SELECT r.Betaald AS Expr1, r.aankomstdatum AS aankomstdatum, r.vertrekdatum AS vertrekdatum, r.status as status,
r.datumtijdlaatstgewijzigd as datumtijdlaatstgewijzigd, r.id as id, rr.accommodatie as accommodatie,
IFNULL(r.volwassen, 0) + IFNULL(r.kind, 0) + IFNULL(r.baby, 0) AS AantalPersonen, r.totaalinclusiefbtw as
totaalinclusiefbtw, k.contactpersoon as contactpersoon, k.klanttype as klanttype, r.bronaccommodatieid as
bronaccommodatieid, r.bronreserveringid as bronreserveringid, r.reserveringnummer as reserveringnummer, k.adres as
adres, k.postcode as postcode, k.woonplaats as woonplaats, r.factuurdatum as factuurdatum, r.bevestigingdatum as
bevestigingdatum, r.annuleringdatum as annuleringdatum, r.vervaldatum as vervaldatum, r.datum as datum,
r.factuurnummer as factuurnummer, r.betaald as betaald, (IFNULL(r.TotaalInclusiefBtw, 0) - IFNULL(r.Betaald, 0)) AS
Openstaand, (IFNULL(r.TotaalInclusiefBtw, 0) - IFNULL(r.Betaald, 0)) AS OpenstaandInclusiefSubReserveringen,
r.eigenkenmerk as eigenkenmerk, r.vlag as vlag, r.kleur as kleur, k.id AS KlantID, '' AS Memo, r.onlinebetalenid as
onlinebetalenid, r.onlinebetalenbedrag as onlinebetalenbedrag, r.guid as guid, k.email as email, rr.prijsinclusief as
prijsinclusief, rr.prijsexclusief as prijsexclusief, r.provisiebedrag as provisiebedrag, r.ingechecked, r.gevondenvia
as gevondenvia, k.land as land, k.taal as taal, r.volwassen as volwassen, IFNULL(r.kind, 0) AS Kind,
IFNULL(r.Jongeren, 0) AS Jongeren, IFNULL(r.baby, 0) AS Baby, r.vrijveld1 as vrijveld1, r.vrijveld2 as vrijveld2,
r.vrijveld3 as vrijveld3, r.vrijveld4 as vrijveld4, r.vrijveld5 as vrijveld5, rr.extrakosten as extrakosten,
rr.omschrijving as omschrijving, MIN(rg.naam) AS Groep, MIN(rg.ID) As GroepId, rr.id AS RegelID, r.bron as bron,
r.externreserveringnummer as externreserveringnummer, k.mailen, r.touroperatorid as touroperatorid,
r.touroperatorprovisiebedrag as touroperatorprovisiebedrag, r.touroperatorprovisiepercentage as
touroperatorprovisiepercentage, MIN(t.naam) AS Touroperator, MIN(t.btwpercentage) AS TouroperatorBtwPercentage,
MIN(t.Vrijveld1) AS TouroperatorVrijveld1, MIN(t.Vrijveld2) AS TouroperatorVrijveld2, MIN(t.Vrijveld3) AS
TouroperatorVrijveld3, MIN(t.Vrijveld4) AS TouroperatorVrijveld4, MIN(t.Vrijveld5) AS TouroperatorVrijveld5,
MIN(fk.id) AS FactuurKlantID, MIN(fk.contactpersoon) AS FactuurContactpersoon, MIN(fk.adres) AS FactuurAdres,
MIN(fk.postcode) AS FactuurPostcode, MIN(fk.woonplaats) AS FactuurPlaats, MIN(fk.land) AS FactuurLand, MIN(fk.taal) AS
FactuurTaal, MIN(fk.telefoonthuis) AS FactuurTelefoonThuis, MIN(fk.email) AS FactuurEmail, rr.eenheidprijs as
eenheidprijs, k.telefoonthuis as telefoonthuis, k.telefoonmobiel as telefoonmobiel, k.code AS RelatieCode,
rr.kostenvanaf as kostenvanaf, rr.kostentotenmet as kostentotenmet, k.bedrijfsnaam as bedrijfsnaam, IFNULL(r.senior,
0) AS Senior, r.aanbetalingsdatum as aanbetalingsdatum, r.Aanbetalingbedrag as Aanbetalingbedrag, r.betaaldatum as
betaaldatum, r.optievervaldatum as optievervaldatum, k.aanhef as aanhef, k.voornaam as voornaam, k.tussenvoegsel as
tussenvoegsel, k.huisnummer as huisnummer, k.huisnummertoevoeging as huisnummertoevoeging, k.straat as straat,
k.adres2 as adres2, rr.hideonprint, rr.regelsoort as regelsoort, r.cashregistersplitticketspertraveler, r.huisdier as
huisdier, r.checkintijd as checkintijd, r.checkouttijd as checkouttijd, (SELECT GROUP_CONCAT(Naam SEPARATOR ', ')
FROM Arrangement WHERE ID IN (SELECT ArrangementID FROM
ReserveringRegel WHERE Reservering = r.ID)) AS Arrangement, r.CatCodes as CatCodes, rr.ToegepasteRateplan as
ToegepasteRateplan, r.Housekeeping1 as Housekeeping1, r.Housekeeping2 as Housekeeping2, r.Housekeeping3 as
Housekeeping3, r.Housekeeping4 as Housekeeping4, r.Housekeeping5 as Housekeeping5, r.HousekeepingText as
HousekeepingText, r.HousekeepingText2 as HousekeepingText2, r.HousekeepingText3 as HousekeepingText3,
r.HousekeepingText4 as HousekeepingText4, r.HousekeepingText5 as HousekeepingText5, k.Alert AS KlantAlert, r.ParkID as
ParkID, r.OnlineCheckinId as OnlineCheckinId, r.CreditCardIsBusinessToBusiness, r.CreditCardAuthorizedAmountLeft,
r.CreditCardBalance, r.CreditCardName, r.ExpectedCheckinTijd, r.ExpectedCheckoutTijd, r.PayOnArrival, a.Locatie as
AccommodatieLocatie, a.Adres as AccommodatieAdres, a.Plaats as AccommodatiePlaats, a.Vrijveld1 as
AccommodatieVrijveld1, a.Vrijveld2 as AccommodatieVrijveld2, a.Vrijveld3 as AccommodatieVrijveld3, a.Vrijveld4 as
AccommodatieVrijveld4, a.Vrijveld5 as AccommodatieVrijveld5, r.CancellationReason, r.ProvisiePercentage
FROM reservering AS r LEFT OUTER JOIN reserveringregel AS rr ON rr.reservering = r.id LEFT OUTER JOIN accommodatie AS
a ON rr.accommodatie = a.id LEFT OUTER JOIN reserveringgroep AS rg ON a.reserveringgroep = rg.id INNER JOIN klant AS k
ON k.id = r.klant LEFT JOIN klant AS fk ON fk.id = r.factuurklant LEFT OUTER JOIN touroperator AS t ON t.id =
r.touroperatorid WHERE ( r.isdeleted IS NULL AND rr.regelsoort <> 4 AND rr.regelsoort <> 5 )
GROUP BY r.id, rr.id$$

CREATE VIEW ReserveringenGroupedView AS
SELECT r.aankomstdatum, r.vertrekdatum, r.status, r.datumtijdlaatstgewijzigd, r.id, GROUP_CONCAT(rr.accommodatie
SEPARATOR ',') AS Accommodaties, GROUP_CONCAT(a.Naam SEPARATOR ',') AS AccommodatieNamen, IFNULL(r.volwassen, 0) +
IFNULL(r.kind, 0) + IFNULL(r.baby, 0) + IFNULL(r.Senior, 0) AS AantalPersonen, r.totaalinclusiefbtw, SUM(CASE WHEN
rr.RegelSoort = 3 THEN rr.PrijsInclusief ELSE 0 END) AS TotaalInclusiefOverig, SUM(CASE WHEN rr.RegelSoort = 1 THEN
rr.PrijsInclusief ELSE 0 END) AS HuurInclusief, SUM(CASE WHEN rr.RegelSoort = 1 THEN rr.PrijsExclusief ELSE 0 END) AS
HuurExclusief, GROUP_CONCAT(e.Code SEPARATOR ',') AS ExtraKostenCodes, GROUP_CONCAT(rr.ToegepasteRateplan SEPARATOR
',') AS ToegepasteRateplans, GROUP_CONCAT(rr.ToegepasteActie SEPARATOR ',') AS ToegepasteActies,
GROUP_CONCAT(rr.ArrangementID SEPARATOR ',') AS ToegepasteArrangementen, k.contactpersoon, IFNULL(k.klanttype, 0) AS klanttype,
r.bronaccommodatieid, r.bronreserveringid, IFNULL(r.reserveringnummer, 0) AS reserveringnummer, k.adres, k.postcode, k.woonplaats, r.factuurdatum,
r.bevestigingdatum, r.annuleringdatum, r.vervaldatum, r.datum, r.factuurnummer, IFNULL(r.betaald, 0) AS betaald,
(IFNULL(r.TotaalInclusiefBtw, 0) - IFNULL(r.Betaald, 0)) AS Openstaand, r.eigenkenmerk, r.vlag, r.kleur, k.id AS
KlantID, r.onlinebetalenid, IFNULL(r.onlinebetalenbedrag, 0) AS onlinebetalenbedrag, r.guid, k.email, r.ingechecked,
r.gevondenvia, k.land, k.taal, r.volwassen, IFNULL(r.kind, 0) AS Kind, IFNULL(r.baby, 0) AS Baby, r.vrijveld1,
r.vrijveld2, r.vrijveld3, r.vrijveld4, r.vrijveld5, GROUP_CONCAT(rg.naam SEPARATOR ',') AS Groep, GROUP_CONCAT(rg.ID
SEPARATOR ',') As GroepId, r.bron, r.externreserveringnummer, k.mailen, r.touroperatorid,
r.touroperatorprovisiebedrag, r.touroperatorprovisiepercentage, MIN(t.naam) AS Touroperator, MIN(fk.id) AS
FactuurKlantID, MIN(fk.contactpersoon) AS FactuurContactpersoon, MIN(fk.adres) AS FactuurAdres, MIN(fk.postcode) AS
FactuurPostcode, MIN(fk.woonplaats) AS FactuurPlaats, MIN(fk.land) AS FactuurLand, MIN(fk.taal) AS FactuurTaal,
MIN(fk.telefoonthuis) AS FactuurTelefoonThuis, MIN(fk.email) AS FactuurEmail, k.telefoonthuis, k.telefoonmobiel,
k.code AS RelatieCode, k.bedrijfsnaam, IFNULL(r.senior, 0) AS Senior, IFNULL(r.Jongeren, 0) AS Jongeren,
r.aanbetalingsdatum, r.betaaldatum, k.aanhef, k.voornaam, k.tussenvoegsel, k.huisnummer, k.huisnummertoevoeging,
k.straat, k.adres2, k.IBAN, r.cashregistersplitticketspertraveler, r.huisdier, r.checkintijd, r.checkouttijd,
GROUP_CONCAT(ar.Naam SEPARATOR ',') AS Arrangementen, r.CatCodes, r.Housekeeping1, r.Housekeeping2, r.Housekeeping3,
r.Housekeeping4, r.Housekeeping5, r.HousekeepingText, r.HousekeepingText2, r.HousekeepingText3, r.HousekeepingText4,
r.HousekeepingText5, k.Alert AS KlantAlert, IFNULL(r.ProvisieBedrag,0) AS ProvisieBedrag,
IFNULL(r.ProvisiePercentage,0) AS ProvisiePercentage, r.ApprovedByOwnerAt, r.DeclinedByOwnerAt, r.ParkID as ParkID,
r.OnlineCheckinId as OnlineCheckinId, r.CreditCardIsBusinessToBusiness, r.CreditCardAuthorizedAmountLeft,
r.CreditCardBalance, r.CreditCardName, r.ExpectedCheckinTijd, r.ExpectedCheckoutTijd, r.PayOnArrival,
GROUP_CONCAT(a.Adres SEPARATOR ',') AS AccommodatieAdres, GROUP_CONCAT(a.Plaats SEPARATOR ',') AS AccommodatiePlaats,
GROUP_CONCAT(a.Vrijveld1 SEPARATOR ',') AS AccommodatieVrijveld1, GROUP_CONCAT(a.Vrijveld2 SEPARATOR ',') AS
AccommodatieVrijveld2, GROUP_CONCAT(a.Vrijveld3 SEPARATOR ',') AS AccommodatieVrijveld3, GROUP_CONCAT(a.Vrijveld4
SEPARATOR ',') AS AccommodatieVrijveld4, GROUP_CONCAT(a.Vrijveld5 SEPARATOR ',') AS AccommodatieVrijveld5,
GROUP_CONCAT(a.Locatie SEPARATOR ',') AS AccommodatieLocatie, r.CancellationReason, (CASE WHEN r.Status = 0 THEN
'Reservering' WHEN r.Status = 1 THEN 'Bevestiging' WHEN r.Status = 2 THEN 'Factuur' WHEN r.Status = 3 THEN
'Annulering' WHEN r.Status = 4 THEN 'Blokkering' WHEN r.Status = 5 THEN 'Fout' WHEN r.Status = 6 THEN
'ZonderAccommodatie' WHEN r.Status = 7
THEN 'Gedownload' WHEN r.Status = 8 THEN 'GeannuleerdeFactuur' WHEN r.Status = 9 THEN 'AanvullendeOrder' WHEN r.Status
= 10
THEN 'AanvullendeFactuur' WHEN r.Status = 11 THEN 'EindAfrekening' WHEN r.Status = 12 THEN 'Creditering' WHEN r.Status
= 13
THEN 'GecrediteerdeFactuur' WHEN r.Status = 14 THEN 'AnnuleringFactuur' WHEN r.Status = 15 THEN 'VerzamelFactuur' WHEN
r.Status = 16 THEN 'DeelFactuur' WHEN r.Status = 17 THEN 'CreditVerzamelFactuur' ELSE 'Unknown' END) as StatusText
FROM reservering AS r LEFT OUTER JOIN reserveringregel AS rr ON rr.reservering = r.id LEFT OUTER JOIN accommodatie AS
a ON rr.accommodatie = a.id LEFT OUTER JOIN reserveringgroep AS rg ON a.reserveringgroep = rg.id LEFT OUTER JOIN
Arrangement AS ar ON rr.ArrangementID = ar.id INNER JOIN klant AS k ON k.id = r.klant LEFT OUTER JOIN klant AS fk ON
fk.id = r.factuurklant LEFT OUTER JOIN touroperator AS t ON t.id = r.touroperatorid LEFT OUTER JOIN ExtraKosten AS e
ON rr.Extrakosten = e.ID WHERE r.isdeleted IS NULL AND rr.regelsoort <> 5
GROUP BY r.id$$

CREATE VIEW KlantView AS
SELECT k.ID, k.Contactpersoon, k.Adres, k.Postcode, k.Woonplaats, k.Land, k.Bankrekeningnummer, k.NaamRekeninghouder,
k.Code, k.TelefoonThuis, k.TelefoonMobiel, k.Fax, k.Email, k.Btwnr, k.Guid, k.Taal, k.DatumTijdLaatstGewijzigd,
k.IBAN, k.BIC, k.KlantType, k.Wachtwoord, k.Provisie, k.AantalDagenEigengebruik, k.KortingEigengebruik,
k.GrootboekrekeningEindafrekening, k.Email2, k.IsDeleted, k.TimeStamp, k.Mailen, k.Adres2, k.Aanhef, k.Voornaam,
k.Achternaam, k.Tussenvoegsel, k.Bedrijfsnaam, k.Alert, k.Straat, k.Huisnummer, k.HuisnummerToevoeging, k.CreatedOn,
k.OmzetEigenaarTonen, k.NeedsPersonalData, k.ExternalBookkeepingId, k.Vrijveld1, k.Vrijveld2, k.Vrijveld3,
k.Vrijveld4, k.Vrijveld5, k.Password, k.ParkID, k.ExternID, k.Openid, k.EmailVerified, k.EmailVerificationCode,
GROUP_CONCAT(a.Naam SEPARATOR ',') AS Accommodatie
FROM Klant k LEFT JOIN Accommodatie a ON k.ID = a.Eigenaar
GROUP BY k.ID$$

CREATE VIEW OpenstaandeReserveringen AS
SELECT r.ID, r.Klant, IFNULL(r.Volwassen, 0) + IFNULL(r.Kind, 0) + IFNULL(r.Baby, 0) AS AantalPersonen, r.Aankomstdatum,
r.Vertrekdatum, r.Reserveringnummer, r.Factuurnummer, r.Vervaldatum, r.Datum, IFNULL(r.Memo, '') AS Memo, r.Status,
r.DatumTijdLaatstGewijzigd, r.JournaalpostId, r.Bevestigingdatum, r.Factuurdatum, r.Annuleringdatum, r.TotaalInclusiefBtw,
r.TotaalExclusiefBtw, r.TotaalBtwLaag, r.TotaalBtwHoog, r.TotaalbtwOverig, r.TotaalBtwNul
FROM Reservering AS r WHERE r.IsDeleted IS NULL AND IFNULL(r.TotaalInclusiefBtw, 0) <> IFNULL(r.Betaald, 0)$$

CREATE VIEW ReserveringenMetAlleenAanbetaling AS
SELECT r.ID, r.Klant, IFNULL(r.Volwassen, 0) + IFNULL(r.Kind, 0) + IFNULL(r.Baby, 0) AS AantalPersonen, r.Aankomstdatum,
r.Vertrekdatum, r.Reserveringnummer, r.Factuurnummer, r.Vervaldatum, r.Datum, IFNULL(r.Memo, '') AS Memo, r.Status,
r.DatumTijdLaatstGewijzigd, r.JournaalpostId, r.Bevestigingdatum, r.Factuurdatum, r.Annuleringdatum, r.TotaalInclusiefBtw,
r.TotaalExclusiefBtw, r.TotaalBtwLaag, r.TotaalBtwHoog, r.TotaalbtwOverig, r.TotaalBtwNul
FROM Reservering AS r WHERE r.IsDeleted IS NULL AND r.Betaald > 0 AND r.Betaald < r.TotaalInclusiefBtw$$
