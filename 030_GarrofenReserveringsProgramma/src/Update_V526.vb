' Adds a required CashRegisterBetalingen text column to Instelling for version 5.26.
Imports System.Data.SqlClient

Public Class Update_V526
	Inherits DbUpdate


	Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
		Try
			' NOT NULL with a default lets the ALTER succeed on existing rows, which receive that
			' default.
			Using cmd As New SqlCommand(" ALTER TABLE dbo.Instelling ADD CashRegisterBetalingen nvarchar(255) NOT NULL default ''", connection, trans)
				cmd.ExecuteNonQuery()
			End Using
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
		Return 5.26D
	End Function
End Class
