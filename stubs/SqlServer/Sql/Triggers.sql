-- The invoice-number triggers of 030's upgrade step 7.94 (SqlUpdates_V700_710.vb, CreateInvoiceNumber on FactuurNummer,
-- UpdateInvoiceNumber on Reservering), ported to MariaDB. A MariaDB trigger cannot change the table it fires on, so
-- the values a T-SQL AFTER trigger writes back into its own table are set on NEW in a BEFORE trigger;
-- CONCAT with the prefix skips a NULL prefix as T-SQL's does. Each statement ends with two dollar signs.
CREATE TRIGGER CreateInvoiceNumber BEFORE INSERT ON FactuurNummer FOR EACH ROW
BEGIN
  DECLARE nummer INT DEFAULT (SELECT VolgendFactuurNummer FROM Instelling LIMIT 1);
  IF EXISTS (SELECT ID FROM Reservering WHERE Factuurnummer = nummer) THEN
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Factuurnummer bestaat al';
  END IF;
  SET NEW.InvoiceNumber = nummer;
  UPDATE Instelling SET VolgendFactuurNummer = VolgendFactuurNummer + 1;
END$$
CREATE TRIGGER CreateInvoiceNumberReservering AFTER INSERT ON FactuurNummer FOR EACH ROW
  UPDATE Reservering SET Factuurnummer = NEW.InvoiceNumber,
    InvoicenumberWithPrefix = CONCAT(IFNULL((SELECT MIN(InvoicePrefix) FROM Instelling), ''), NEW.InvoiceNumber)
  WHERE FactuurNummerId = NEW.Id$$
CREATE TRIGGER UpdateInvoiceNumber BEFORE INSERT ON Reservering FOR EACH ROW
  IF NEW.FactuurNummerId IS NOT NULL THEN
    SET NEW.Factuurnummer = (SELECT InvoiceNumber FROM FactuurNummer WHERE Id = NEW.FactuurNummerId);
    SET NEW.InvoicenumberWithPrefix = CONCAT(IFNULL((SELECT MIN(InvoicePrefix) FROM Instelling), ''), NEW.Factuurnummer);
  END IF$$
-- A reservation that carries a new ReserveringNummer record (the credit AnnuleringVerwerken makes) gets its own booking
-- number, the next one of Instelling, as its invoice number comes from its FactuurNummer record.
CREATE TRIGGER CreateReservationNumber BEFORE INSERT ON Reservering FOR EACH ROW
  IF NEW.ReserveringNummerId IS NOT NULL THEN
    SET NEW.Reserveringnummer = (SELECT VolgendReserveringnummer FROM Instelling LIMIT 1);
    UPDATE Instelling SET VolgendReserveringnummer = VolgendReserveringnummer + 1;
  END IF$$
CREATE TRIGGER UpdateInvoiceNumberOnUpdate BEFORE UPDATE ON Reservering FOR EACH ROW
  IF NEW.FactuurNummerId IS NOT NULL THEN
    SET NEW.Factuurnummer = (SELECT InvoiceNumber FROM FactuurNummer WHERE Id = NEW.FactuurNummerId);
    SET NEW.InvoicenumberWithPrefix = CONCAT(IFNULL((SELECT MIN(InvoicePrefix) FROM Instelling), ''), NEW.Factuurnummer);
  END IF$$
