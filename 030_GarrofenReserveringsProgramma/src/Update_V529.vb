' Adds ChannelId, a nullable text column, and KortingEigenaren, a required decimal column with
' default 0, to ExtraKosten for version 5.29.
Imports System.Data.SqlClient

Public Class Update_V529
	Inherits DbUpdate


	Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
		Try
			' Existing rows get NULL for ChannelId and 0 for KortingEigenaren.
			Using cmd As New SqlCommand(" ALTER TABLE dbo.ExtraKosten ADD ChannelId nvarchar(255) NULL, KortingEigenaren decimal(16,2) NOT NULL default 0 ", connection, trans)
				cmd.ExecuteNonQuery()
			End Using
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
		Return 5.29D
	End Function
End Class
