' Creates RateplanChannelSetting, then adds its clustered primary key on ID and a foreign key from
' RateplanID to Rateplan. Each step is its own statement on the caller's transaction. The table
' must exist before either constraint, so the order is fixed. The update reports version 5.65.
Imports System.Data.SqlClient

Public Class Update_V565
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, ByVal trans As SqlTransaction, ByVal isBackup As Boolean)
        Try

            'aanmaken tabel RateplanChannelSetting
            Dim sqlString As String = "
CREATE TABLE dbo.RateplanChannelSetting
	(
	ID int NOT NULL IDENTITY (1, 1),
	RateplanID int NOT NULL,
	ChannelType int NOT NULL,
	ChannelRateCode nvarchar(255) NOT NULL
	)  ON [PRIMARY]
				"
            ' ChannelRateCode and ChannelType are NOT NULL with no default, so every insert must
            ' supply both. IDENTITY(1, 1) assigns ID.
            Using cmd As New SqlCommand(sqlString, connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            'primary key toevoegen
            sqlString = "
ALTER TABLE dbo.RateplanChannelSetting ADD CONSTRAINT
	PK_RateplanChannelSetting PRIMARY KEY CLUSTERED 
	(
	ID
	) 
				"
            Using cmd As New SqlCommand(sqlString, connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            ' foreign key toevoegen
            sqlString = "
ALTER TABLE dbo.RateplanChannelSetting ADD CONSTRAINT
	FK_RateplanChannelSetting_Rateplan FOREIGN KEY
	(
	RateplanID
	) REFERENCES dbo.Rateplan
	(
	ID
	)  
				"
            ' dbo.Rateplan must already exist with a key on ID. Otherwise this statement fails,
            ' and the rethrow passes the error on to the caller.
            Using cmd As New SqlCommand(sqlString, connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.65D
    End Function

End Class
