''' <summary>
''' Creates the GarrofenMessageThread and GarrofenMessage tables, each with an identity primary key,
''' where each message belongs to a thread through ThreadID and a foreign key. The class reports
''' version 7.86.
''' </summary>
Public Class Update_V786
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, ByVal trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try

            ' IsRead, Subject and ArchivedOn are NOT NULL with no default, so every insert into a
            ' thread has to supply them.
            Using command As New SqlClient.SqlCommand("
CREATE TABLE dbo.GarrofenMessageThread
	(
	ID int NOT NULL IDENTITY (1, 1),
	ObjectID int NULL,
	BusinessType int NOT NULL,
	GarrofenMessageThreadType int NOT NULL,
	CreatedOn datetime NULL,
	IsRead bit NOT NULL,
	Subject nvarchar(255) NOT NULL,
	UserID int NULL,
	DatumtijdLaatstGewijzigd datetime NULL,
	ArchivedOn datetime NOT NULL
	)  ON [PRIMARY]

                ", connection, trans)
                command.ExecuteNonQuery()
            End Using

            ' The thread key has to exist before the foreign key at the end can reference it, so
            ' this step comes before that constraint.
            Using command As New SqlClient.SqlCommand("
ALTER TABLE dbo.GarrofenMessageThread ADD CONSTRAINT
	PK_GarrofenMessageThread PRIMARY KEY CLUSTERED 
	(
	ID
	) WITH( STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]


                ", connection, trans)
                command.ExecuteNonQuery()
            End Using

            ' ThreadID, GarrofenMessageType and Message (at most 1020 characters) are required on
            ' every message, while UserID and CustomerID may be NULL.
            Using command As New SqlClient.SqlCommand("
CREATE TABLE dbo.GarrofenMessage
	(
	ID int NOT NULL IDENTITY (1, 1),
	ThreadID int NOT NULL,
	DatumtijdLaatstGewijzigd datetime NULL,
	CreatedOn datetime NULL,
	GarrofenMessageType int NOT NULL,
	UserID int NULL,
	CustomerID int NULL,
	Message nvarchar(1020) NOT NULL
	)  ON [PRIMARY]

                ", connection, trans)
                command.ExecuteNonQuery()
            End Using

            Using command As New SqlClient.SqlCommand("

ALTER TABLE dbo.GarrofenMessage ADD CONSTRAINT
	PK_GarrofenMessage PRIMARY KEY CLUSTERED 
	(
	ID
	) WITH( STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]

                ", connection, trans)
                command.ExecuteNonQuery()
            End Using

            ' With NO ACTION on delete, removing a thread that still has messages raises an error,
            ' so its messages have to be deleted first. A ThreadID that matches no thread is
            ' rejected on insert.
            Using command As New SqlClient.SqlCommand("

ALTER TABLE dbo.GarrofenMessage ADD CONSTRAINT
	FK_GarrofenMessage_GarrofenMessageThread FOREIGN KEY
	(
	ThreadID
	) REFERENCES dbo.GarrofenMessageThread
	(
	ID
	) ON UPDATE  NO ACTION 
	 ON DELETE  NO ACTION 
	
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using


        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.86
    End Function

End Class
