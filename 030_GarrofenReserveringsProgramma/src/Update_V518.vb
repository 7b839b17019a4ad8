' Creates the UpdateChannels table and then adds a clustered primary key on its ID column, as the
' schema change for version 5.18. Both statements run in order on the caller's connection and
' transaction. The order matters because the constraint can only be added once the table exists.
Imports System.Data.SqlClient

Public Class Update_V518
    Inherits DbUpdate


    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try

            ' IDENTITY (1, 1) numbers rows 1, 2, 3 and so on. Every other column except SendOn is
            ' NOT NULL with no default, so each insert must supply them all. From is bracketed
            ' because FROM is a reserved word.
            Using cmd As New SqlCommand(" 
                CREATE TABLE dbo.UpdateChannels
	                (
	                ID int NOT NULL IDENTITY (1, 1),
	                AccommodationId int NOT NULL,
	                Channel int NOT NULL,
	                [From] datetime NOT NULL,
                    [Until] datetime NOT NULL,
	                RetryCount int NOT NULL,
	                Message nvarchar(255) NOT NULL,
                    Response nvarchar(255) NOT NULL,
                    SendOn datetime NULL,
                    UpdateType int NOT NULL,
                    UpdateID int NOT NULL,
	                Success bit NOT NULL
	                )  ON [PRIMARY]
                ", connection, trans)

                cmd.ExecuteNonQuery()
            End Using

            Using cmd As New SqlCommand(" 
               ALTER TABLE dbo.UpdateChannels ADD CONSTRAINT
	                PK_UpdateChannels PRIMARY KEY CLUSTERED 
	                (
	                ID
	                ) 
                ", connection, trans)

                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its stack trace intact.
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.18D
    End Function
End Class
