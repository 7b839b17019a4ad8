''' <summary>
''' Creates four tables (Account, Park, OTA_Access and OTA_Access_ResStatus) and adds park-link
''' columns to Accommodatie, running nine commands in sequence on the caller's transaction. Each
''' table is created first and then gets its clustered primary key on ID in the next ALTER, so each
''' create must come before its key. No foreign keys are declared: ParkID, AccountID and
''' OTA_AccessID are plain int columns. The first command that fails throws, and the commands after
''' it are not run.
''' </summary>
Public Class Update_V599
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            Using cmd1 As New SqlClient.SqlCommand("
CREATE TABLE dbo.Account
	(
	ID int NOT NULL IDENTITY (1, 1),
	Name nvarchar(50) NOT NULL
	)  ON [PRIMARY]
                ", connection, trans)
                cmd1.ExecuteNonQuery()
            End Using

            ' Needs the table from cmd1. The key makes ID unique, which the IDENTITY property
            ' alone does not enforce.
            Using cmd2 As New SqlClient.SqlCommand("
            ALTER TABLE dbo.Account ADD CONSTRAINT
	PK_Account PRIMARY KEY CLUSTERED 
	(
	ID
	) ON [PRIMARY]
                ", connection, trans)
                cmd2.ExecuteNonQuery()
            End Using


            ' Nothing in this step ties AccountID to Account.ID. GarrofenPlatformLoginAPIKey is
            ' nullable; the login name is not.
            Using cmd3 As New SqlClient.SqlCommand("
CREATE TABLE dbo.Park
	(
	ID int NOT NULL IDENTITY (1, 1),
	Name nvarchar(50) NOT NULL,
    AccountID int NOT NULL,
	GarrofenPlatformLoginName nvarchar(50) NOT NULL,
	GarrofenPlatformLoginAPIKey nvarchar(50) NULL,
    GarrofenPlatformClient bit NOT NULL
	)  ON [PRIMARY]
                ", connection, trans)
                cmd3.ExecuteNonQuery()
            End Using


            ' Same create-then-key order as for Account, so this must follow cmd3.
            Using cmd4 As New SqlClient.SqlCommand("
            ALTER TABLE dbo.Park ADD CONSTRAINT
	PK_Park PRIMARY KEY CLUSTERED 
	(
	ID
	) ON [PRIMARY]
                ", connection, trans)
                cmd4.ExecuteNonQuery()
            End Using


            ' ParkID is required here but not tied to Park.ID. LoginAPIKey may be NULL, like the
            ' park's API key column.
            Using cmd5 As New SqlClient.SqlCommand("
CREATE TABLE dbo.OTA_Access
	(
	ID int NOT NULL IDENTITY (1, 1),
	LoginName nvarchar(50) NOT NULL,
	LoginAPIKey nvarchar(50) NULL,
	ParkID int NOT NULL,
	)  ON [PRIMARY]
                ", connection, trans)
                cmd5.ExecuteNonQuery()
            End Using

            Using cmd6 As New SqlClient.SqlCommand("
ALTER TABLE dbo.OTA_Access ADD CONSTRAINT
	PK_OTA_Access PRIMARY KEY CLUSTERED 
	(
	ID
	)  ON [PRIMARY]
                ", connection, trans)
                cmd6.ExecuteNonQuery()
            End Using


            ' ReservationID and OTA_AccessID are required ints with no constraint. SendAt must be
            ' given, while ConfirmedDate may be NULL.
            Using cmd7 As New SqlClient.SqlCommand("
CREATE TABLE dbo.OTA_Access_ResStatus
	(
	ID int NOT NULL IDENTITY (1, 1),
	ReservationID int NOT NULL,
	SendAt datetime NOT NULL,
	ConfirmedDate datetime NULL,
	OTA_AccessID int NOT NULL
	)  ON [PRIMARY]
                ", connection, trans)
                cmd7.ExecuteNonQuery()
            End Using

            Using cmd8 As New SqlClient.SqlCommand("
ALTER TABLE dbo.OTA_Access_ResStatus ADD CONSTRAINT
	PK_OTA_Access_ResStatus PRIMARY KEY CLUSTERED 
	(
	ID
	)  ON [PRIMARY]
                ", connection, trans)
                cmd8.ExecuteNonQuery()
            End Using


            ' Both new Accommodatie columns are nullable, so existing accommodations get NULL for
            ' ParkID and ExternID.
            Using cmd9 As New SqlClient.SqlCommand("
ALTER TABLE dbo.Accommodatie 
                    ADD [ParkID] int NULL, ExternID nvarchar(50) NULL
                    
                ", connection, trans)
                cmd9.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' 5.99 is the highest 5.x step here, and the next class reports 6.01.
        Return 5.99D
    End Function

End Class
