-- Seed rows of a new program database: Instelling with Versie at the newest DbUpdates step (Update_V816, 8.16), so no
-- upgrade step is due (raise it with each new step); a park, a user, and the rows every database of the program holds
-- (the upgrade steps' inserts and defaults) and the first screens need.
-- MariaDbSetup.Seed gives every NOT NULL column a statement leaves out a zero value ('' , 0, no date).
-- One row per INSERT; each statement ends with two dollar signs.
INSERT INTO Taal (ID, Omschrijving, Code) VALUES (1, 'Nederlands', 'nl')$$
INSERT INTO Taal (ID, Omschrijving, Code) VALUES (2, 'Engels', 'en')$$
INSERT INTO Taal (ID, Omschrijving, Code) VALUES (3, 'Duits', 'de')$$
INSERT INTO Land (ID, Landcode, LandcodeTweeLetterig, Landnaam, TaalID) VALUES (136, 'NLD', 'NL', 'Nederland', 1)$$
INSERT INTO Land (ID, Landcode, LandcodeTweeLetterig, Landnaam, TaalID) VALUES (2, 'BEL', 'BE', 'België', 1)$$
INSERT INTO Land (ID, Landcode, LandcodeTweeLetterig, Landnaam, TaalID) VALUES (3, 'DEU', 'DE', 'Duitsland', 3)$$
-- Each country's name per language (the AVS export reads the English one).
INSERT INTO LandOmschrijving (Taal, Land, Omschrijving) VALUES (1, 136, 'Nederland'), (2, 136, 'Netherlands'), (3, 136, 'Niederlande')$$
INSERT INTO LandOmschrijving (Taal, Land, Omschrijving) VALUES (1, 2, 'België'), (2, 2, 'Belgium'), (3, 2, 'Belgien')$$
INSERT INTO LandOmschrijving (Taal, Land, Omschrijving) VALUES (1, 3, 'Duitsland'), (2, 3, 'Germany'), (3, 3, 'Deutschland')$$
-- VAT codes as ReserveringBeheerController.BerekenTotalen books them: 3 = 21% (TotaalBtwHoog), 2 = 6% (TotaalBtwLaag),
-- 5 = 9% (TotaalbtwOverig), any other = 0% (TotaalBtwNul); named as EindafrekeningController (the owner settlement)
-- looks them up: Hoog, Laag, Overig, Nul.
INSERT INTO BtwPercentage (ID, Omschrijving, PercentageHuidig) VALUES (1, 'Nul', 0)$$
INSERT INTO BtwPercentage (ID, Omschrijving, PercentageHuidig) VALUES (2, 'Laag', 6)$$
INSERT INTO BtwPercentage (ID, Omschrijving, PercentageHuidig) VALUES (3, 'Hoog', 21)$$
INSERT INTO BtwPercentage (ID, Omschrijving, PercentageHuidig) VALUES (5, 'Overig', 9)$$
-- Column defaults of the upgrade steps that are not 0: Betaalwijze.ReferenceRequired 1 (5.72), Accommodatie's
-- TorToeslagIsPercentage/ATLToeslagIsPercentage 1 (5.50), InstellingenOnline.MaxBookNights 21 (5.40) and
-- SendMailAfterBooking 1 (5.41).
-- Payment methods (Betaling.Via): 3 is the invoice settlement to the program (frmBetaling, the settlement pairs;
-- BetaalwijzeEnum.Factuur) and 4 Online (frmVerzamelFactuurBetaling), so cash stands on 5.
INSERT INTO Betaalwijze (ID, Naam, ReferenceRequired) VALUES (1, 'Bank', 1)$$
INSERT INTO Betaalwijze (ID, Naam, ReferenceRequired) VALUES (2, 'Pin', 1)$$
INSERT INTO Betaalwijze (ID, Naam, ReferenceRequired) VALUES (3, 'Factuur', 1)$$
INSERT INTO Betaalwijze (ID, Naam, ReferenceRequired) VALUES (5, 'Contant', 1)$$
INSERT INTO Account (ID, Name, Email) VALUES (1, 'Garrofen', 'garrofen@localhost')$$
INSERT INTO Park (ID, Name, AccountID) VALUES (1, 'Park Garrofen', 1)$$
INSERT INTO Gebruiker (ID, Naam, GarrofenAccountName, IsV2, NieuweRechtenStandaardAan) VALUES (1, 'Beheerder', 'garrofen', 1, 1)$$
-- The rights step 8.12 gives every V2 user.
INSERT INTO Recht (Gebruiker, Pad, Toegestaan) VALUES (1, '_Reservations_Check', 1)$$
INSERT INTO Recht (Gebruiker, Pad, Toegestaan) VALUES (1, '_Accommodations_ChangeRequest', 1)$$
INSERT INTO Recht (Gebruiker, Pad, Toegestaan) VALUES (1, '_Settings_Connections', 1)$$
-- An object group and a plain one (the planning board's object and accommodation views), with a unit each; no linked
-- units is '', as the accommodation editor saves it (moving a reservation splits it). The text columns that the upgrade
-- steps add as NOT NULL DEFAULT '' are '' in the seeded rows too.
INSERT INTO ReserveringGroep (ID, ParkID, Naam, IsObject, SortNumber, ConnectedGroupsForMyEnvironment) VALUES (1, 1, 'Chalets', 1, 1, '')$$
INSERT INTO ReserveringGroep (ID, ParkID, Naam, IsObject, SortNumber, ConnectedGroupsForMyEnvironment) VALUES (2, 1, 'Bungalows', 0, 2, '')$$
INSERT INTO Accommodatie (ID, Naam, ReserveringGroep, OnlineBeschikbaar, IsObject, Adres, Postcode, Plaats, TorToeslagIsPercentage, ATLToeslagIsPercentage, LinkedAccommodations, ATLPriceCode)
VALUES (1, 'Chalet 1', 1, 1, 1, 'Parkweg 1', '1234 AB', 'Garrofen', 1, 1, '', '')$$
INSERT INTO Accommodatie (ID, Naam, ReserveringGroep, OnlineBeschikbaar, IsObject, Adres, Postcode, Plaats, TorToeslagIsPercentage, ATLToeslagIsPercentage, LinkedAccommodations, ATLPriceCode)
VALUES (2, 'Bungalow 1', 2, 1, 0, 'Parkweg 2', '1234 AB', 'Garrofen', 1, 1, '', '')$$
-- Rent at 9% (code 5), the final settlement at 21% (code 3); no online payment provider (PaymentProvider.None); the age
-- limits of babies, children, youths and seniors (the reservation screen reads each as set: usrReserveringEditor
-- UpdateView fails on a new reservation while one is empty).
INSERT INTO Instelling (ID, Versie, Naam, Adres, PostcodePlaats, VolgendReserveringnummer, VolgendFactuurnummer,
  BtwPercentageAccommodaties, BtwPercentageEindafrekening, PrijzenInclusiefBtw, BtwPlichtig, RoundPricesTo, OnlineBetalenProvider,
  Baby, Kind, Jongeren, Senior, AirbnbRefreshtoken, AirbnbAccesstoken, Colors, InvoicePrefix, Iban, Bic)
VALUES (1, 8.16, 'Park Garrofen', 'Parkweg 1', '1234 AB Garrofen', 1, 1, 5, 3, 1, 1, 0.01, 0, 2, 12, 17, 65, '', '', '', '', '', '')$$
INSERT INTO InstellingenOnline (ID, TijdZone, MaxBookNights, SendMailAfterBooking, GarrofenLayerUrl, MailChimpAPIKey,
  MailChimpTransactionalKey, MailChimpAudience)
VALUES (1, 'Europe/Amsterdam', 21, 1, '', '', '', '')$$
-- A layout of each kind the reservation screen makes (LayoutType: 0 reservation, 1 confirmation, 2 invoice,
-- 3 cancellation); its print definition per language (ReserveringLayoutTaal) is made in the layout editor.
INSERT INTO ReserveringLayout (ID, Naam, LayoutType) VALUES (1, 'Reservering', 0)$$
INSERT INTO ReserveringLayout (ID, Naam, LayoutType) VALUES (2, 'Bevestiging', 1)$$
INSERT INTO ReserveringLayout (ID, Naam, LayoutType) VALUES (3, 'Factuur', 2)$$
INSERT INTO ReserveringLayout (ID, Naam, LayoutType) VALUES (4, 'Annulering', 3)$$
