-- Where the tables made from the EF model differ from the program's own schema (030's upgrade steps), brought to the
-- program's. Run on every program database by each setup run, so a database made earlier follows too. Each statement
-- ends with two dollar signs.
-- Park.AccountID: the program's schema ties it to no account (Update_V599); the model's HasRequired (018 ParkMap) made
-- this key, which refused every new park (AccountID 0).
ALTER TABLE Park DROP FOREIGN KEY IF EXISTS Park_Account$$
-- Betaalwijze 3 is the invoice settlement (Factuur, Seed.sql): a database seeded when 3 was cash gets cash on 5.
INSERT INTO Betaalwijze (ID, Naam, ReferenceRequired, UseForPaymentProvider, UseForPaymentTerminal, TerminalPort)
SELECT 5, Naam, ReferenceRequired, 0, 0, 0 FROM Betaalwijze WHERE ID = 3 AND Naam = 'Contant'$$
UPDATE Betaalwijze SET Naam = 'Factuur' WHERE ID = 3 AND Naam = 'Contant'$$
