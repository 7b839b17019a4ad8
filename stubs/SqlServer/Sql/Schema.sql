-- Where the tables made from the EF model differ from the program's own schema (030's upgrade steps), brought to the
-- program's. Run on every program database by each setup run, so a database made earlier follows too. Each statement
-- ends with two dollar signs.
-- Park.AccountID: the program's schema ties it to no account (Update_V599); the model's HasRequired (018 ParkMap) made
-- this key, which refused every new park (AccountID 0).
ALTER TABLE Park DROP FOREIGN KEY IF EXISTS Park_Account$$
