' Adds a nullable ParentID integer column to ReserveringRegel for version 5.27. Existing lines get
' NULL, and no foreign key or index is created here.
Imports System.Data.SqlClient

Public Class Update_V527
	Inherits DbUpdate


	Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
		Try
			Using cmd As New SqlCommand(" ALTER TABLE dbo.ReserveringRegel ADD ParentID int NULL ", connection, trans)
				cmd.ExecuteNonQuery()
			End Using

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
		Return 5.27D
	End Function
End Class
