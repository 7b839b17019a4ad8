''' <summary>
''' Adds a nullable PersonsIncludedInRent count to Accommodatie and Park and creates
''' StayPeriodForPriceLayer, a link table that pairs stay periods with price layers through two
''' foreign keys. The class reports version 7.87.
''' </summary>
Public Class Update_V787
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, ByVal trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            ' Because the new columns are nullable, they hold NULL on every existing accommodation
            ' and park until a value is set.
            Using command As New SqlClient.SqlCommand("
                    ALTER TABLE [dbo].[Accommodatie] ADD [PersonsIncludedInRent] [int] NULL
                       ", connection, trans)
                command.ExecuteNonQuery()
            End Using

            Using command As New SqlClient.SqlCommand("
                    ALTER TABLE [dbo].[Park] ADD [PersonsIncludedInRent] [int] NULL
                       ", connection, trans)
                command.ExecuteNonQuery()
            End Using

            ' Only ID is unique in this table, so nothing here stops the same stay period and
            ' price layer pair from being stored twice.
            Using command As New SqlClient.SqlCommand("
CREATE TABLE dbo.StayPeriodForPriceLayer
	(
	ID int NOT NULL IDENTITY (1, 1),
	StayPeriodID int NOT NULL,
	PriceLayerID int NOT NULL
	)  ON [PRIMARY]
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using

            Using command As New SqlClient.SqlCommand("
ALTER TABLE dbo.StayPeriodForPriceLayer ADD CONSTRAINT
	PK_StayPeriodForPriceLayer PRIMARY KEY CLUSTERED 
	(
	ID
	) WITH( STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]

                ", connection, trans)
                command.ExecuteNonQuery()
            End Using

            ' Both foreign keys use NO ACTION, so deleting a PriceLayer or StayPeriod that still
            ' has link rows fails until those rows are removed. Each referenced ID also has to
            ' exist when a row is inserted.
            Using command As New SqlClient.SqlCommand("
ALTER TABLE dbo.StayPeriodForPriceLayer ADD CONSTRAINT
	FK_StayPeriodForPriceLayer_PriceLayer FOREIGN KEY
	(
	PriceLayerID
	) REFERENCES dbo.PriceLayer
	(
	ID
	) ON UPDATE  NO ACTION 
	 ON DELETE  NO ACTION 
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using

            Using command As New SqlClient.SqlCommand("
ALTER TABLE dbo.StayPeriodForPriceLayer ADD CONSTRAINT
	FK_StayPeriodForPriceLayer_StayPeriod FOREIGN KEY
	(
	StayPeriodID
	) REFERENCES dbo.StayPeriod
	(
	ID
	) ON UPDATE  NO ACTION 
	 ON DELETE  NO ACTION 
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            ' Rethrows the original exception so the caller sees which statement failed.
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.87
    End Function

End Class
