''' <summary>
''' Adds a non-null VeltetroGuid text column to Reservering on the caller's transaction and reports
''' 5.34; the default fills rows that already exist.
''' </summary>
Public Class Update_V534
	Inherits DbUpdate

	Public Overrides Sub DatabaseWijzingenDoorvoeren(ByVal connection As SqlClient.SqlConnection, ByVal trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
		Try
			Using cmd As New SqlClient.SqlCommand(" ALTER TABLE dbo.Reservering ADD VeltetroGuid nvarchar(255) NOT NULL default '' ", connection, trans)

				cmd.ExecuteNonQuery()
			End Using


		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
		Return 5.34
	End Function
End Class
