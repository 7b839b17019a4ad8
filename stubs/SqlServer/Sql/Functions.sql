-- What SQL Server answers and MariaDB lacks: getdate() (UnitOfWork/ServicesUnitOfWork run "SELECT getdate()" on every save;
-- also SqlFunctions.GetDate), the EF canonical functions that MySql.Data.Entity sends as plain calls (DbFunctions.TruncateTime,
-- AddDays, ...) and SqlFunctions.DataLength/DateDiff (MariaDbProviderManifest names them).
-- Run on every database the provider creates and again by each setup run. Each statement ends with two dollar signs.
CREATE OR REPLACE FUNCTION getdate() RETURNS DATETIME(3) NOT DETERMINISTIC RETURN NOW(3)$$
CREATE OR REPLACE FUNCTION TruncateTime(d DATETIME(6)) RETURNS DATETIME(6) DETERMINISTIC RETURN CAST(DATE(d) AS DATETIME(6))$$
CREATE OR REPLACE FUNCTION AddDays(d DATETIME(6), n INT) RETURNS DATETIME(6) DETERMINISTIC RETURN d + INTERVAL n DAY$$
CREATE OR REPLACE FUNCTION AddHours(d DATETIME(6), n INT) RETURNS DATETIME(6) DETERMINISTIC RETURN d + INTERVAL n HOUR$$
CREATE OR REPLACE FUNCTION AddMinutes(d DATETIME(6), n INT) RETURNS DATETIME(6) DETERMINISTIC RETURN d + INTERVAL n MINUTE$$
CREATE OR REPLACE FUNCTION AddMilliseconds(d DATETIME(6), n INT) RETURNS DATETIME(6) DETERMINISTIC RETURN d + INTERVAL n * 1000 MICROSECOND$$
CREATE OR REPLACE FUNCTION DATALENGTH(b LONGBLOB) RETURNS INT DETERMINISTIC RETURN LENGTH(b)$$
-- SQL Server's DATEDIFF(datepart, start, end) counts the boundaries crossed; the code asks for days only.
CREATE OR REPLACE FUNCTION SQLSERVER_DATEDIFF(datepart VARCHAR(20), startdate DATETIME(6), enddate DATETIME(6)) RETURNS INT DETERMINISTIC
BEGIN
  IF datepart IN ('day', 'dd', 'd') THEN RETURN DATEDIFF(enddate, startdate); END IF;
  SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'SQLSERVER_DATEDIFF stands in for the datepart day only';
END$$
