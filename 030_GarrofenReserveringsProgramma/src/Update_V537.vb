''' <summary>
''' Introduces a PrijsPeriode table holding a Vanaf–Tot range per price, seeds it with one row per
''' Prijs whose IsDeleted is NULL, and installs an AFTER UPDATE trigger on Prijs that copies changed
''' dates into the matching period. The order matters: the table must exist before the copy, and the
''' copy gives each price the single period row the trigger looks for.
''' </summary>
Public Class Update_V537
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(ByVal connection As SqlClient.SqlConnection, ByVal trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            Using cmd As New SqlClient.SqlCommand(" 
                CREATE TABLE dbo.PrijsPeriode
	                (
	                ID int NOT NULL IDENTITY (1, 1),
	                PrijsID int NOT NULL,
	                Vanaf datetime NOT NULL,
                    Tot datetime NOT NULL
	                )  ON [PRIMARY]
                ", connection, trans)

                cmd.ExecuteNonQuery()
            End Using

            Using cmd As New SqlClient.SqlCommand(" 
                    INSERT INTO PrijsPeriode (PrijsID, Vanaf, Tot) SELECT ID, Vanaf, Tot FROM Prijs WHERE IsDeleted IS NULL
                ", connection, trans)

                cmd.ExecuteNonQuery()
            End Using

            ' CREATE TRIGGER must be the only statement in its batch, hence its own command. It
            ' acts only when exactly one period row has the updated Prijs ID and that row's Vanaf
            ' or Tot differs. For example, price 7 with one period gets the new dates, while a
            ' price with zero or two periods is left as it is.
            Using cmd As New SqlClient.SqlCommand(" 
                    CREATE Trigger [dbo].[UpdatePricePeriods] 
                    ON [dbo].[Prijs]
                    AFTER UPDATE
                    AS

                    BEGIN
	                    IF (SELECT COUNT(1) FROM PrijsPeriode WHERE PrijsID = (SELECT ID FROM Inserted)) = 1
		                    BEGIN
			                    IF (SELECT COUNT(1) FROM PrijsPeriode WHERE PrijsID = (SELECT ID FROM Inserted) AND
																		                        (Vanaf <> (SELECT Vanaf FROM Inserted) OR
																			                     Tot <> (SELECT Tot FROM Inserted))) = 1
			                    BEGIN
				                    Update PrijsPeriode SET Vanaf = (SELECT Vanaf FROM Inserted), Tot = (SELECT Tot FROM Inserted) 
				                    WHERE PrijsID = (SELECT ID FROM Inserted)
			                    END
		                    END
                    END
                ", connection, trans)

                cmd.ExecuteNonQuery()
            End Using

            Using cmd As New SqlClient.SqlCommand(" 
                    ALTER TABLE [dbo].[Prijs] ENABLE TRIGGER [UpdatePricePeriods]
                ", connection, trans)

                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.37
    End Function
End Class
