' Creates the AccommodatieChannelSetting table, then gives it a clustered primary key on ID and a
' foreign key to Accommodatie. These are three statements run in order on the caller's
' transaction. Both constraints depend on the table from the first statement, so the order cannot
' change. The update reports version 5.54.
Imports System.Data.SqlClient

Public Class Update_V554
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, ByVal trans As SqlTransaction, ByVal isBackup As Boolean)
        Try

            'AccommodatieChannelSettings
            Dim sqlString As String = "
                CREATE TABLE dbo.AccommodatieChannelSetting
	                (
	                ID int NOT NULL IDENTITY (1, 1),
	                AccommodatieID int NOT NULL,
	                ChannelType int NOT NULL,
	                ChannelAccommodatieIdentifier nvarchar(255) NOT NULL,
	                Toeslag decimal(16, 2) NULL,
	                ToeslagIsPercentage bit NOT NULL
	                )  ON [PRIMARY]
                "
            ' IDENTITY(1, 1) numbers rows from 1 upward. Toeslag may be NULL, while
            ' ToeslagIsPercentage has no default and must be given on every insert.
            Using cmd As New SqlCommand(sqlString, connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            sqlString = "
                ALTER TABLE dbo.AccommodatieChannelSetting ADD CONSTRAINT
	                PK_AccommodatieChannelSetting PRIMARY KEY CLUSTERED 
	                (
	                ID
	                ) 
                "
            Using cmd As New SqlCommand(sqlString, connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            sqlString = "
                ALTER TABLE dbo.AccommodatieChannelSetting ADD CONSTRAINT
	                FK_AccommodatieChannelSetting_Accommodatie FOREIGN KEY
	                (
	                AccommodatieID
	                ) REFERENCES dbo.Accommodatie
	                (
	                ID
	                )  
                "
            ' Once this constraint exists, an AccommodatieID that matches no Accommodatie.ID is
            ' rejected on insert or update. Creating the constraint also fails if dbo.Accommodatie
            ' has no key on ID.
            Using cmd As New SqlCommand(sqlString, connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.54D
    End Function

End Class
