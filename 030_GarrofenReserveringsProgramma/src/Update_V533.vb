''' <summary>
''' Moves the schema to 5.33: Veltetro settings on Instelling, a Veltetro number per reservation, and
''' the BetalenViaMijnOmgeving setting.
''' </summary>
Public Class Update_V533
	Inherits DbUpdate

	Public Overrides Sub DatabaseWijzingenDoorvoeren(ByVal connection As SqlClient.SqlConnection, ByVal trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
		Try
			' NOT NULL columns need their defaults here: SQL Server fills each existing Instelling
			' row with the default, and without one the ADD fails on a table that already has
			' rows. All seven columns are in one statement, so they are added together or not at
			' all.
			Using cmd As New SqlClient.SqlCommand(" ALTER TABLE dbo.Instelling ADD VeltetroMCNummer nvarchar(255) NOT NULL default '',
                                                                                          VeltetroBenutzername nvarchar(255) NOT NULL default '',
                                                                                          VeltetroKennwort nvarchar(255) NOT NULL default '',
                                                                                          VeltetroGemeindenummer int NOT NULL default 0,
                                                                                          VeltetroBetriebsKennzeichen nvarchar(255) NOT NULL default '',
                                                                                          VeltetroMeldescheinnummerMin int NOT NULL default 0,
                                                                                          VeltetroMeldescheinnummerMax int NOT NULL default 0", connection, trans)

				cmd.ExecuteNonQuery()
			End Using

			' Runs after the Instelling change on the same transaction, so a failure in the first
			' statement means this one never runs.
			Using cmd As New SqlClient.SqlCommand(" ALTER TABLE dbo.Reservering ADD VeltetroMeldescheinnummer int NOT NULL default 0 ", connection, trans)

				cmd.ExecuteNonQuery()
			End Using
			Using cmd As New SqlClient.SqlCommand(" ALTER TABLE dbo.Instelling ADD BetalenViaMijnOmgeving bit NOT NULL default 0 ", connection, trans)

				cmd.ExecuteNonQuery()
			End Using

		Catch ex As Exception
			' Throw without an argument rethrows the original exception with its stack trace, so
			' the caller sees the failing ALTER unchanged.
			Throw
		End Try
	End Sub

	Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
		Return 5.33
	End Function
End Class
