' Adds a nullable CreatedOn column to UpdateChannels for version 5.19.
Imports System.Data.SqlClient

Public Class Update_V519
	Inherits DbUpdate


	Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
		Try
			' Existing rows get NULL, because the column is nullable and WITH VALUES is absent.
			' Later inserts that omit the column get getdate().
			Using cmd As New SqlCommand("ALTER TABLE dbo.UpdateChannels ADD CreatedOn datetime NULL default getdate()", connection, trans)
				cmd.ExecuteNonQuery()
			End Using

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
		Return 5.19D
	End Function
End Class
