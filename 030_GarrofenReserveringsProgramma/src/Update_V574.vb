' Adds a nullable AccommodationID column to ReviewQuestionResult over the caller's connection and
' transaction.
Imports System.Data.SqlClient

Public Class Update_V574
	Inherits DbUpdate

	Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)

		Try
			' Because the column allows NULL, it needs no default, and existing rows simply hold
			' NULL.
			Using commandUpdHuis As New SqlCommand("
                   ALTER TABLE dbo.ReviewQuestionResult ADD AccommodationID int NULL 
                ", connection, trans)
				commandUpdHuis.ExecuteNonQuery()
			End Using
		Catch ex As Exception
			Throw
		End Try

	End Sub

	Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
		Return 5.74D
	End Function

End Class
