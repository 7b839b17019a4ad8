''' <summary>
''' Adds online-payment columns and reports 5.36: a nullable integer OnlineBetalenBetaalwijze and
''' two URL text columns on Instelling, and an nvarchar(max) OnlineBetalenIDs on Reservering.
''' </summary>
Public Class Update_V536
	Inherits DbUpdate

	Public Overrides Sub DatabaseWijzingenDoorvoeren(ByVal connection As SqlClient.SqlConnection, ByVal trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
		Try
			' Declared NULL with no default, so existing Instelling rows get NULL rather than a
			' number.
			Using cmd As New SqlClient.SqlCommand(" ALTER TABLE dbo.Instelling ADD OnlineBetalenBetaalwijze int NULL ", connection, trans)

				cmd.ExecuteNonQuery()
			End Using

			Using cmd As New SqlClient.SqlCommand(" ALTER TABLE dbo.Reservering ADD OnlineBetalenIDs nvarchar(max) NOT NULL default '' ", connection, trans)

				cmd.ExecuteNonQuery()
			End Using

			Using cmd As New SqlClient.SqlCommand(" ALTER TABLE dbo.Instelling ADD OnlinebetalenSuccessUrl nvarchar(255) NOT NULL default '', OnlinebetalenFailedUrl nvarchar(255) NOT NULL default ''", connection, trans)

				cmd.ExecuteNonQuery()
			End Using


		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
		Return 5.36
	End Function
End Class
