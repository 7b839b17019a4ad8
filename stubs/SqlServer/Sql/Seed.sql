-- Seed rows of a new program database: Instelling with Versie at the newest DbUpdates step (Update_V816, 8.16), so no
-- upgrade step is due (raise it with each new step); a park, a user, and the lookup rows the first screens need.
-- MariaDbSetup.Seed gives every NOT NULL column a statement leaves out a zero value ('' , 0, no date).
-- One row per INSERT; each statement ends with two dollar signs.
INSERT INTO Taal (ID, Omschrijving, Code) VALUES (1, 'Nederlands', 'nl')$$
INSERT INTO Taal (ID, Omschrijving, Code) VALUES (2, 'Engels', 'en')$$
INSERT INTO Taal (ID, Omschrijving, Code) VALUES (3, 'Duits', 'de')$$
INSERT INTO Land (ID, Landcode, LandcodeTweeLetterig, Landnaam, TaalID) VALUES (1, 'NLD', 'NL', 'Nederland', 1)$$
INSERT INTO Land (ID, Landcode, LandcodeTweeLetterig, Landnaam, TaalID) VALUES (2, 'BEL', 'BE', 'België', 1)$$
INSERT INTO Land (ID, Landcode, LandcodeTweeLetterig, Landnaam, TaalID) VALUES (3, 'DEU', 'DE', 'Duitsland', 3)$$
INSERT INTO BtwPercentage (ID, Omschrijving, PercentageHuidig) VALUES (1, 'Laag', 9)$$
INSERT INTO BtwPercentage (ID, Omschrijving, PercentageHuidig) VALUES (2, 'Hoog', 21)$$
INSERT INTO BtwPercentage (ID, Omschrijving, PercentageHuidig) VALUES (3, 'Nul', 0)$$
INSERT INTO Betaalwijze (ID, Naam) VALUES (1, 'Bank')$$
INSERT INTO Betaalwijze (ID, Naam) VALUES (2, 'Pin')$$
INSERT INTO Betaalwijze (ID, Naam) VALUES (3, 'Contant')$$
INSERT INTO Account (ID, Name, Email) VALUES (1, 'Garrofen', 'garrofen@localhost')$$
INSERT INTO Park (ID, Name, AccountID) VALUES (1, 'Park Garrofen', 1)$$
INSERT INTO Gebruiker (ID, Naam, GarrofenAccountName, IsV2, NieuweRechtenStandaardAan) VALUES (1, 'Beheerder', 'garrofen', 1, 1)$$
INSERT INTO ReserveringGroep (ID, ParkID, Naam, IsObject, SortNumber) VALUES (1, 1, 'Chalets', 1, 1)$$
INSERT INTO Accommodatie (ID, Naam, ReserveringGroep, OnlineBeschikbaar, IsObject, Adres, Postcode, Plaats)
VALUES (1, 'Chalet 1', 1, 1, 1, 'Parkweg 1', '1234 AB', 'Garrofen')$$
INSERT INTO Instelling (ID, Versie, Naam, Adres, PostcodePlaats, VolgendReserveringnummer, VolgendFactuurnummer,
  BtwPercentageAccommodaties, BtwPercentageEindafrekening, PrijzenInclusiefBtw, BtwPlichtig, RoundPricesTo)
VALUES (1, 8.16, 'Park Garrofen', 'Parkweg 1', '1234 AB Garrofen', 1, 1, 1, 2, 1, 1, 0.01)$$
INSERT INTO InstellingenOnline (ID, TijdZone) VALUES (1, 'Europe/Amsterdam')$$
