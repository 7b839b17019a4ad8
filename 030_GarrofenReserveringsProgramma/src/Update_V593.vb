''' <summary>
''' Creates the Facility2Tasks table, keyed by an identity ID, in one command with an extended
''' timeout, and reports version 5.93.
''' </summary>
Public Class Update_V593
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' The primary key is declared inline here, not added by a separate ALTER. isDone is
            ' NOT NULL without a default, so every insert must supply it, while FirstSendOn and
            ' DoneReceivedOn may stay NULL.
            Using cmd1 As New SqlClient.SqlCommand("

CREATE TABLE dbo.Facility2Tasks
	(
	ID int NOT NULL IDENTITY (1, 1),
	ReservationID int NOT NULL,
	AccommodationID int NOT NULL,
	FirstSendOn datetime NULL,
	DoneReceivedOn datetime NULL,
	isDone bit NOT NULL,
        CONSTRAINT
	    PK_Facility2Tasks PRIMARY KEY CLUSTERED 
	    (
	    ID
	    ) WITH( STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF) ON [PRIMARY]
	)  ON [PRIMARY]
                ", connection, trans)
                ' 6000 seconds, i.e. 100 minutes.
                cmd1.CommandTimeout = 6000
                cmd1.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.93D
    End Function

End Class
