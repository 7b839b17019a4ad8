' Creates AccommodationRoom and AccommodationRoomFeature and links them to Accommodatie, Kenmerk
' and each other. It also adds FeatureType to Kenmerk, and AccommodationRoomID plus BedType to
' SleepPlace. Nine commands run one after another on the same connection and transaction, each
' disposed before the next is built. The order matters: each table exists before its primary key
' is added, and AccommodationRoom has its primary key before a foreign key references it.
Imports System.Data.SqlClient

Public Class Update_V762
    Inherits DbUpdate

    ''' <summary>
    ''' If any command throws, the earlier ones are not reversed here. They stay pending in trans
    ''' until the caller commits it or rolls it back.
    ''' </summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            Using command As SqlCommand = New SqlCommand("
                    CREATE TABLE dbo.AccommodationRoom
	                (
	                ID int NOT NULL IDENTITY (1, 1),
	                AccommodatieID int NOT NULL,
	                AccommodationRoomType int NOT NULL
	                )  ON [PRIMARY]
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using

            Using command As SqlCommand = New SqlCommand("
                ALTER TABLE dbo.AccommodationRoom ADD CONSTRAINT
	                PK_AccommodationRoom PRIMARY KEY CLUSTERED 
	                (
	                ID
	                ) WITH( STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using

            ' With ON DELETE CASCADE, deleting an Accommodatie removes its rooms. Through the room
            ' foreign key further down, it also removes those rooms' features.
            Using command As SqlCommand = New SqlCommand("
                ALTER TABLE dbo.AccommodationRoom ADD CONSTRAINT
	                FK_AccommodationRoom_Accommodatie FOREIGN KEY
	                (
	                AccommodatieID
	                ) REFERENCES dbo.Accommodatie
	                (
	                ID
	                ) ON UPDATE  NO ACTION 
	                    ON DELETE  CASCADE 
	
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using

            Using command As SqlCommand = New SqlCommand("
               
	            CREATE TABLE dbo.AccommodationRoomFeature
	(
	ID int NOT NULL IDENTITY (1, 1),
	AccommodationRoomID int NOT NULL,
    Waarde nvarchar(255) NULL,
	KenmerkID int NOT NULL
	)  ON [PRIMARY]", connection, trans)
                command.ExecuteNonQuery()
            End Using


            Using command As SqlCommand = New SqlCommand("
               
	ALTER TABLE dbo.AccommodationRoomFeature ADD CONSTRAINT
	PK_AccommodationRoomFeature PRIMARY KEY CLUSTERED 
	(
	ID
	) WITH( STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using


            ' Deleting a Kenmerk cascades to every room feature that uses it, separately from the
            ' room cascade.
            Using command As SqlCommand = New SqlCommand("
               
	ALTER TABLE dbo.AccommodationRoomFeature ADD CONSTRAINT
	FK_AccommodationRoomFeature_Kenmerk FOREIGN KEY
	(
	KenmerkID
	) REFERENCES dbo.Kenmerk
	(
	ID
	) ON UPDATE  NO ACTION 
	 ON DELETE  CASCADE 
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using


            ' This constraint needs PK_AccommodationRoom, which is why it comes after that key is
            ' created; a foreign key can only reference a primary key or unique constraint.
            Using command As SqlCommand = New SqlCommand("
               
	ALTER TABLE dbo.AccommodationRoomFeature ADD CONSTRAINT
	FK_AccommodationRoomFeature_AccommodationRoom FOREIGN KEY
	(
	AccommodationRoomID
	) REFERENCES dbo.AccommodationRoom
	(
	ID
	) ON UPDATE  NO ACTION 
	 ON DELETE  CASCADE 
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using

            Using command As SqlCommand = New SqlCommand("
               ALTER TABLE dbo.Kenmerk ADD FeatureType int NOT NULL DEFAULT 0

                ", connection, trans)
                command.ExecuteNonQuery()
            End Using

            ' Existing sleep places get NULL for AccommodationRoomID and 0 for BedType, which the
            ' default supplies.
            Using command As SqlCommand = New SqlCommand("
ALTER TABLE dbo.SleepPlace ADD
	AccommodationRoomID int NULL,
	BedType int NOT NULL DEFAULT 0
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.62D 'Set database number to match db before update
    End Function
End Class
