' Adds four required text columns, HouseKeepingText2 to HouseKeepingText5, to Reservering in a
' single ALTER TABLE run inside the caller's transaction.
Imports System.Data.SqlClient

Public Class Update_V575
	Inherits DbUpdate

	Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)

		Try
			' Each NOT NULL column carries a default, which SQL Server writes into existing rows.
			' This lets the ALTER succeed on a filled table and lets later inserts omit these
			' columns.
			Using commandUpdHuis As New SqlCommand("
                                    ALTER TABLE dbo.Reservering ADD HouseKeepingText2 nvarchar(255) NOT NULL default '',
                                                                    HouseKeepingText3 nvarchar(255) NOT NULL default '',
                                                                    HouseKeepingText4 nvarchar(255) NOT NULL default '',
                                                                    HouseKeepingText5 nvarchar(255) NOT NULL default ''
                ", connection, trans)
				commandUpdHuis.ExecuteNonQuery()
			End Using
		Catch ex As Exception
			Throw
		End Try

	End Sub

	Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
		Return 5.75D
	End Function

End Class
