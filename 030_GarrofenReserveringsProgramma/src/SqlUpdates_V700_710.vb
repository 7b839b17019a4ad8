' Moves the reservation database schema forward one step per class. Each class derives from
' DbUpdate and overrides two members: one runs the step's DDL and the other returns the decimal
' version the step belongs to. DatabaseWijzingenDoorvoeren sends each statement as its own
' SqlCommand over the connection and transaction the caller passes in, so a step's changes last
' only if the caller commits that transaction. None of the shown bodies reads isBackup. Several
' steps redefine the same two invoice-number triggers, so the trigger text in force is the text
' from the highest version applied.
Imports System.Data.SqlClient

Public Class Update_V788
    Inherits DbUpdate

    ''' <summary>Wijzig kolom ArchivedOn</summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            ' ALTER COLUMN redefines ArchivedOn as a nullable datetime. Every existing value must
            ' convert to datetime, or the statement throws and nothing after it in this method
            ' runs.
            Using cmd As New SqlCommand("
ALTER TABLE dbo.GarrofenMessageThread 
ALTER COLUMN ArchivedOn datetime NULL;
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            ' A bare Throw rethrows the caught exception with its stack trace intact. The Try
            ' block therefore adds no handling, and the caller receives the failure unchanged.
            ' Every class in this file uses the same pattern.
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' The D suffix makes this a Decimal literal, so the version 7.88 is stored exactly, with
        ' no binary floating-point rounding.
        Return 7.88D
    End Function

End Class


Public Class Update_V789
    Inherits DbUpdate

    ''' <summary>Voeg kolom toe aan berichtgroep / onderwerp</summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            ' The column is nullable and has no default, so every existing message thread gets
            ' NULL in LastReadByCustomer.
            Using cmd As New SqlCommand("
ALTER TABLE dbo.GarrofenMessageThread 
ADD  LastReadByCustomer int NULL;
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.89D
    End Function

End Class

Public Class Update_V790
    Inherits DbUpdate

    ''' <summary>Voeg kolom toe aan Instellingen</summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            ' Adding a NOT NULL column with DEFAULT 0 fills every existing Instelling row with 0.
            ' The default becomes a constraint with a system-generated name, and that constraint
            ' must be dropped before the column can be dropped.
            Using cmd As New SqlCommand("
ALTER TABLE dbo.Instelling 
ADD OwnerCanCreateBlocks bit NOT NULL DEFAULT 0;
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' 7.9D and 7.90 are the same decimal value, so this step sorts between 7.89 and 7.91 in a
        ' numeric comparison.
        Return 7.9D
    End Function

End Class


Public Class Update_V791
    Inherits DbUpdate

    ''' <summary>Voeg kolommen toe aan Instellingen en ReserveringGroep</summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            ' InvoicePrefix defaults to an empty string, so existing settings start without a
            ' prefix. The invoice triggers below place this value in front of the number, and an
            ' empty prefix yields the bare number. nvarchar(10) limits a prefix to 10 characters.
            Using cmd As New SqlCommand("
ALTER TABLE dbo.Instelling 
ADD InvoicePrefix nvarchar(10) NOT NULL DEFAULT '';
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            ' This runs on the same transaction as the previous command. If it throws, the
            ' InvoicePrefix column added just before is committed only if the caller still
            ' commits.
            Using cmd As New SqlCommand("
ALTER TABLE dbo.ReserveringGroep 
ADD ConnectedGroupsForMyEnvironment nvarchar(10) NOT NULL DEFAULT '';
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using


        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.91D
    End Function

End Class

Public Class Update_V792
    Inherits DbUpdate

    ''' <summary>Voeg kolom en triggers toe voor factuurnummers</summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            ' This column must exist before the two ALTER TRIGGER statements below run, because
            ' both new trigger bodies write InvoicenumberWithPrefix.
            Using cmd As New SqlCommand("
                    ALTER TABLE dbo.Reservering 
                    ADD InvoicenumberWithPrefix nvarchar(50) NOT NULL DEFAULT '';
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            ' After a row is inserted into FactuurNummer, this trigger takes the next number from
            ' Instelling. If a reservation already carries that number, it raises a severity-16
            ' error and rolls back the whole transaction that did the insert. Otherwise it stamps
            ' the number on the FactuurNummer row and on the linked reservations, writes the
            ' prefixed form, and increments the counter. Example: prefix 'F-' and
            ' VolgendFactuurNummer 1005 give Factuurnummer 1005, InvoicenumberWithPrefix 'F-1005'
            ' and a counter of 1006. The scalar subqueries on inserted expect one row per insert
            ' statement.
            Using cmd As New SqlCommand("
                   ALTER TRIGGER [dbo].[CreateInvoiceNumber]
                    ON [dbo].[FactuurNummer]
                    AFTER INSERT
                    AS
                    BEGIN
	                    SET NOCOUNT ON 
	                    DECLARE @factuurnummer AS int = (SELECT TOP 1 VolgendFactuurNummer FROM Instelling)

	                    IF EXISTS (SELECT ID FROM Reservering WHERE Factuurnummer = @factuurnummer)
		                    BEGIN
			                    RAISERROR ('Factuurnummer bestaat al', 16, 1)
			                    ROLLBACK TRANSACTION;
		                    END
	                    ELSE
		                    BEGIN
			                    UPDATE FactuurNummer SET InvoiceNumber = @factuurnummer WHERE Id = (Select Id From inserted)
			                    UPDATE Reservering SET Factuurnummer = @factuurnummer WHERE FactuurNummerId = (Select Id From inserted)
                                UPDATE Reservering SET InvoicenumberWithPrefix = CONCAT((SELECT MIN(InvoicePrefix) FROM Instelling), @factuurnummer) WHERE FactuurNummerId = (Select Id From inserted)
			                    UPDATE Instelling SET VolgendFactuurNummer = VolgendFactuurNummer + 1
		                    END	
                    END
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using


            ' This trigger fires after inserts and updates on Reservering. It copies the number
            ' from the linked FactuurNummer row into reservations that have a FactuurNummerId.
            ' CreateInvoiceNumber's UPDATE of Reservering fires this trigger at nest level 2, and
            ' the TRIGGER_NESTLEVEL() <= 1 test makes the first UPDATE run only when a statement
            ' outside any trigger fires it. CONCAT treats a NULL prefix or number as an empty
            ' string. MIN(InvoicePrefix) picks the alphabetically smallest prefix when Instelling
            ' holds more than one row.
            Using cmd As New SqlCommand("
                   ALTER Trigger [dbo].[UpdateInvoiceNumber]
                    ON [dbo].[Reservering]
                    AFTER INSERT, UPDATE
                    AS 

                    BEGIN
	                    IF TRIGGER_NESTLEVEL() <= 1
	                    UPDATE Reservering SET Factuurnummer = (SELECT InvoiceNumber FROM FactuurNummer WHERE Id = FactuurNummerId) WHERE FactuurNummerId IS NOT NULL AND Id IN (SELECT ID FROM inserted)
	                    UPDATE Reservering SET InvoicenumberWithPrefix = CONCAT((SELECT MIN(InvoicePrefix) FROM Instelling), (SELECT InvoiceNumber FROM FactuurNummer WHERE Id = FactuurNummerId)) WHERE FactuurNummerId IS NOT NULL AND Id IN (SELECT ID FROM inserted)
                    END
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.92D
    End Function

End Class

Public Class Update_V793
    Inherits DbUpdate

    ''' <summary>Wijzig triggers voor factuurnummers</summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            ' ALTER TRIGGER works only when the trigger already exists in the database. This body
            ' matches the CreateInvoiceNumber body in Update_V792 except that it no longer writes
            ' InvoicenumberWithPrefix. From 7.93 on, only code outside this trigger can fill that
            ' column for new invoices.
            Using cmd As New SqlCommand("
                   ALTER TRIGGER [dbo].[CreateInvoiceNumber]
ON [dbo].[FactuurNummer]
AFTER INSERT
AS
BEGIN
	SET NOCOUNT ON 
	DECLARE @factuurnummer AS int = (SELECT TOP 1 VolgendFactuurNummer FROM Instelling)

	IF EXISTS (SELECT ID FROM Reservering WHERE Factuurnummer = @factuurnummer)
		BEGIN
			RAISERROR ('Factuurnummer bestaat al', 16, 1)
			ROLLBACK TRANSACTION;
		END
	ELSE
		BEGIN
			UPDATE FactuurNummer SET InvoiceNumber = @factuurnummer WHERE Id = (Select Id From inserted)
			UPDATE Reservering SET Factuurnummer = @factuurnummer WHERE FactuurNummerId = (Select Id From inserted)
			UPDATE Instelling SET VolgendFactuurNummer = VolgendFactuurNummer + 1
		END	
END
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using


            ' UpdateInvoiceNumber is redefined here with only the Factuurnummer copy, so
            ' reservation updates no longer rebuild the prefixed number. The column stays in the
            ' table with whatever values it already held.
            Using cmd As New SqlCommand("
                    ALTER Trigger [dbo].[UpdateInvoiceNumber]
ON [dbo].[Reservering]
AFTER INSERT, UPDATE
AS 

BEGIN
	IF TRIGGER_NESTLEVEL() <= 1
	UPDATE Reservering SET Factuurnummer = (SELECT InvoiceNumber FROM FactuurNummer WHERE Id = FactuurNummerId)
	WHERE FactuurNummerId IS NOT NULL AND Id IN (SELECT ID FROM inserted)
END 
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.93D
    End Function

End Class

Public Class Update_V794
    Inherits DbUpdate

    ''' <summary>Wijzig triggers voor factuurnummers</summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            ' This restores the same CreateInvoiceNumber body as Update_V792, including the
            ' InvoicenumberWithPrefix update. Databases that pass through 7.93 and 7.94 end up
            ' with the prefix logic back in place.
            Using cmd As New SqlCommand("
                   ALTER TRIGGER [dbo].[CreateInvoiceNumber]
                    ON [dbo].[FactuurNummer]
                    AFTER INSERT
                    AS
                    BEGIN
	                    SET NOCOUNT ON 
	                    DECLARE @factuurnummer AS int = (SELECT TOP 1 VolgendFactuurNummer FROM Instelling)

	                    IF EXISTS (SELECT ID FROM Reservering WHERE Factuurnummer = @factuurnummer)
		                    BEGIN
			                    RAISERROR ('Factuurnummer bestaat al', 16, 1)
			                    ROLLBACK TRANSACTION;
		                    END
	                    ELSE
		                    BEGIN
			                    UPDATE FactuurNummer SET InvoiceNumber = @factuurnummer WHERE Id = (Select Id From inserted)
			                    UPDATE Reservering SET Factuurnummer = @factuurnummer WHERE FactuurNummerId = (Select Id From inserted)
                                UPDATE Reservering SET InvoicenumberWithPrefix = CONCAT((SELECT MIN(InvoicePrefix) FROM Instelling), @factuurnummer) WHERE FactuurNummerId = (Select Id From inserted)
			                    UPDATE Instelling SET VolgendFactuurNummer = VolgendFactuurNummer + 1
		                    END	
                    END
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using


            ' This is again identical to the Update_V792 text, so both triggers keep the prefixed
            ' number current from 7.94 onward.
            Using cmd As New SqlCommand("
                   ALTER Trigger [dbo].[UpdateInvoiceNumber]
                    ON [dbo].[Reservering]
                    AFTER INSERT, UPDATE
                    AS 

                    BEGIN
	                    IF TRIGGER_NESTLEVEL() <= 1
	                    UPDATE Reservering SET Factuurnummer = (SELECT InvoiceNumber FROM FactuurNummer WHERE Id = FactuurNummerId) WHERE FactuurNummerId IS NOT NULL AND Id IN (SELECT ID FROM inserted)
	                    UPDATE Reservering SET InvoicenumberWithPrefix = CONCAT((SELECT MIN(InvoicePrefix) FROM Instelling), (SELECT InvoiceNumber FROM FactuurNummer WHERE Id = FactuurNummerId)) WHERE FactuurNummerId IS NOT NULL AND Id IN (SELECT ID FROM inserted)
                    END
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.94D
    End Function

End Class

Public Class Update_V795
    Inherits DbUpdate

    ''' <summary>Voeg kolom toe aan Instellingen</summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            ' The column is nullable and has no default, so existing settings hold NULL until a
            ' date is written.
            Using cmd As New SqlCommand("
ALTER TABLE dbo.Instelling 
ADD UseNewPricingFromArrival datetime NULL;
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.95D
    End Function

End Class

Public Class Update_V796
    Inherits DbUpdate

    ''' <summary>Voeg kolom toe aan Arrangement</summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            ' Existing arrangements get 0 from the default, so no arrangement is marked as needing
            ' guest confirmation until someone sets it.
            Using cmd As New SqlCommand("
ALTER TABLE dbo.Arrangement 
ADD NeedsConfirmationFromGuest bit NOT NULL DEFAULT 0;
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.96D
    End Function

End Class

Public Class Update_V797
    Inherits DbUpdate

    ''' <summary>Voeg kolom toe aan Arrangement</summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            ' The same DEFAULT 0 pattern applies here: every existing arrangement starts hidden
            ' from the booking page.
            Using cmd As New SqlCommand("
ALTER TABLE dbo.Arrangement 
ADD ShowOnBookingPage bit NOT NULL DEFAULT 0;
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.97D
    End Function

End Class

Public Class Update_V798
    Inherits DbUpdate

    ''' <summary>Voeg kolom toe aan ExtraKosten</summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            ' Existing ExtraKosten rows get CostApplicableTo = 0. Any code that reads this int
            ' must handle 0 as the value every old cost row carries.
            Using cmd As New SqlCommand("
ALTER TABLE dbo.ExtraKosten 
ADD CostApplicableTo int NOT NULL DEFAULT 0;
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.98D
    End Function

End Class

Public Class Update_V799
    Inherits DbUpdate

    ''' <summary>Voeg kolom toe aan ExtraKosten</summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            ' Existing cost rows get ExcludeFromInvoice = 0, so they stay on invoices as before.
            Using cmd As New SqlCommand("
ALTER TABLE dbo.ExtraKosten 
ADD ExcludeFromInvoice bit NOT NULL DEFAULT 0;
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.99D
    End Function

End Class

Public Class Update_V801
    Inherits DbUpdate

    ''' <summary>Creeren tabel InformationalReservationLine</summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            ' The new table has the same shape as a reservation line. Percentage holds an ID into
            ' BtwPercentage (see the foreign key below), not a percentage figure, and Reservering
            ' holds a Reservering ID. Defaults and foreign keys are added by the separate
            ' statements that follow.
            Using cmd As New SqlCommand("
CREATE TABLE [InformationalReservationLine](
	[ID] [int] IDENTITY(1,1) NOT NULL,
	[Extrakosten] [int] NULL,
	[Omschrijving] [varchar](255) NOT NULL,
	[Aantal] [decimal](16, 2) NULL,
	[AantalNachten] [decimal](16, 2) NULL,
	[EenheidPrijs] [decimal](16, 2) NULL,
	[Korting] [decimal](16, 2) NULL,
	[Btw] [decimal](16, 2) NOT NULL,
	[PrijsInclusief] [decimal](16, 2) NOT NULL,
	[PrijsExclusief] [decimal](16, 2) NOT NULL,
	[Reservering] [int] NOT NULL,
	[Regelnummer] [int] NOT NULL,
	[Autoregel] [bit] NOT NULL,
	[Percentage] [int] NOT NULL,
	[Datum] [datetime] NULL,
	[KostenVanaf] [datetime] NULL,
	[KostenTotEnMet] [datetime] NULL,
	[RegelSoort] [int] NOT NULL,
	[HideOnPrint] [bit] NOT NULL,
	[Lock] [bit] NOT NULL	
 CONSTRAINT [PK_InformationalReservationLine] PRIMARY KEY CLUSTERED 
(
	[ID] ASC
)WITH (STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, OPTIMIZE_FOR_SEQUENTIAL_KEY = OFF) ON [PRIMARY]
) ON [PRIMARY] 
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            ' The table was created moments earlier and is still empty, so these defaults affect
            ' only later inserts that leave RegelSoort, HideOnPrint or Lock unset. Each default
            ' gets a system-generated constraint name.
            Using cmd As New SqlCommand("
ALTER TABLE [InformationalReservationLine] ADD  DEFAULT ((0)) FOR [RegelSoort]
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            Using cmd As New SqlCommand("
ALTER TABLE [InformationalReservationLine] ADD  DEFAULT ((0)) FOR [HideOnPrint]
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            Using cmd As New SqlCommand("
ALTER TABLE [InformationalReservationLine] ADD  DEFAULT ((0)) FOR [Lock]
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            ' WITH NOCHECK adds the foreign key without validating existing rows, which the empty
            ' table doesn't need. The CHECK CONSTRAINT statement that follows turns on enforcement
            ' for later inserts and updates.
            Using cmd As New SqlCommand("
ALTER TABLE [InformationalReservationLine]  WITH NOCHECK ADD  CONSTRAINT [FK_InformationalReservationLine_BtwPercentage] FOREIGN KEY([Percentage])
REFERENCES [BtwPercentage] ([ID])
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            ' After this statement, an insert or update with a Percentage value missing from
            ' BtwPercentage.ID fails.
            Using cmd As New SqlCommand("
ALTER TABLE [InformationalReservationLine] CHECK CONSTRAINT [FK_InformationalReservationLine_BtwPercentage]
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            ' Extrakosten is nullable, so a line without a linked cost row is allowed; a non-NULL
            ' value must match an ExtraKosten ID.
            Using cmd As New SqlCommand("
ALTER TABLE [InformationalReservationLine]  WITH NOCHECK ADD  CONSTRAINT [FK_InformationalReservationLine_ExtraKosten] FOREIGN KEY([Extrakosten])
REFERENCES [ExtraKosten] ([ID])
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            Using cmd As New SqlCommand("
ALTER TABLE [InformationalReservationLine] CHECK CONSTRAINT [FK_InformationalReservationLine_ExtraKosten]
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            ' With CASCADE, deleting a reservation also deletes its informational lines, and
            ' changing a Reservering ID rewrites the reference here.
            Using cmd As New SqlCommand("
ALTER TABLE [InformationalReservationLine]  WITH NOCHECK ADD  CONSTRAINT [FK_InformationalReservationLine_Reservering] FOREIGN KEY([Reservering])
REFERENCES [Reservering] ([ID])
ON UPDATE CASCADE
ON DELETE CASCADE
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            Using cmd As New SqlCommand("
ALTER TABLE [InformationalReservationLine] CHECK CONSTRAINT [FK_InformationalReservationLine_Reservering]
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 8.01D
    End Function
End Class

Public Class Update_V802
    Inherits DbUpdate

    ''' <summary>Voeg kolom toe aan Instellingen</summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            ' Existing settings get 0, so owners cannot create content updates until the flag is
            ' set.
            Using cmd As New SqlCommand("
ALTER TABLE dbo.Instelling
ADD OwnerCanCreateContentUpdates bit NOT NULL DEFAULT 0;
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 8.02D
    End Function
End Class

Public Class Update_V803
    Inherits DbUpdate

    ''' <summary>Voeg kolom van connected reservering toe aan reservering en connectedownerTable</summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            ' Referredby is a plain nullable int with no foreign key, so the database does not
            ' check that it points to an existing reservation.
            Using cmd As New SqlCommand("
ALTER TABLE dbo.Reservering ADD
	Referredby int NULL
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            ' None of the ConnectedOwner columns has a default, so every insert must supply
            ' OwnerID, ConnectedOwnerId and IsReadonlyAccess explicitly. Neither ID column has a
            ' foreign key.
            Using cmd As New SqlCommand("
CREATE TABLE dbo.ConnectedOwner
	(
	ID int NOT NULL IDENTITY (1, 1),
	OwnerID int NOT NULL,
	ConnectedOwnerId int NOT NULL,
	IsReadonlyAccess bit NOT NULL
	)  ON [PRIMARY]
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            ' The primary key is added after the table is created and is clustered on the identity
            ' column ID.
            Using cmd As New SqlCommand("
ALTER TABLE dbo.ConnectedOwner ADD CONSTRAINT
	PK_ConnectedOwner PRIMARY KEY CLUSTERED 
	(
	ID
	) ON [PRIMARY]

                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 8.03D
    End Function
End Class

Public Class Update_V804
    Inherits DbUpdate

    ''' <summary>Voeg boolean toe aan InstellingenOnline</summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            ' Existing InstellingenOnline rows get 0, so reservation calculation keeps running
            ' until the flag is switched on.
            Using cmd As New SqlCommand("
ALTER TABLE dbo.InstellingenOnline ADD
	SkipReservationCalculation bit NOT NULL DEFAULT 0
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 8.04D
    End Function
End Class

Public Class Update_V805
    Inherits DbUpdate

    ''' <summary>Voeg kolom toe aan Alert</summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            ' Alert.Module is nullable with no default, so existing alerts hold NULL.
            Using cmd As New SqlCommand("
ALTER TABLE dbo.Alert ADD
	Module int NULL
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 8.05D
    End Function
End Class

Public Class Update_V806
    Inherits DbUpdate

    ''' <summary>Index toevoegen op Klant-type en deleted, reservering-deleted, kosten-deleted, actie-deleted,  arrangement-deleted, rateplan-deleted.</summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            ' CREATE INDEX without a qualifier builds a nonclustered index on one column. Each
            ' statement fails if an index with that name already exists on the table, so running
            ' this step twice throws on its first statement.
            Using cmd As New SqlCommand("
                    CREATE INDEX ixKlantType
                    ON [dbo].[Klant] ([KlantType])
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            Using cmd As New SqlCommand("
                    CREATE INDEX ixKlantDeleted
                    ON [dbo].[Klant] ([IsDeleted])
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            Using cmd As New SqlCommand("
                    CREATE INDEX ixReserveringDeleted
                    ON [dbo].[Reservering] ([IsDeleted])
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            ' These index names start with 'i' instead of 'ix'; any later statement that drops or
            ' alters them must use the names exactly as written here.
            Using cmd As New SqlCommand("
                    CREATE INDEX iKostenDeleted
                    ON [dbo].[ExtraKosten] ([IsDeleted])
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            Using cmd As New SqlCommand("
                    CREATE INDEX iActieDeleted
                    ON [dbo].[Actie] ([IsDeleted])
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            Using cmd As New SqlCommand("
                    CREATE INDEX iArrangementDeleted
                    ON [dbo].[Arrangement] ([IsDeleted])
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            Using cmd As New SqlCommand("
                    CREATE INDEX iRateplanDeleted
                    ON [dbo].[Rateplan] ([IsDeleted])
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            ' This index covers the last-modified timestamp of Rateplan, so lookups and range
            ' filters on that column can seek instead of scanning.
            Using cmd As New SqlCommand("
                    CREATE INDEX iRateplanDatumtijdLaatstGewijzigd
                    ON [dbo].[Rateplan] ([DatumtijdLaatstGewijzigd])
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 8.06D
    End Function

End Class
