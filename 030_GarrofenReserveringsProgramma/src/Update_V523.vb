' Adds a required ExcludedTasks text column of up to 255 characters to Reservering for version
' 5.23.
Imports System.Data.SqlClient

Public Class Update_V523
	Inherits DbUpdate


	Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
		Try
			' Because the column is NOT NULL, its default is written into every existing row;
			' without the default, the ALTER would fail on a non-empty table.
			Using cmd As New SqlCommand(" ALTER TABLE dbo.Reservering ADD ExcludedTasks nvarchar(255) NOT NULL default ''", connection, trans)
				cmd.ExecuteNonQuery()
			End Using
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
		Return 5.23D
	End Function
End Class
