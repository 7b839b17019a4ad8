''' <summary>
''' Links TouroperatorCosts.TouroperatorId to Touroperator.ID with a foreign key, created in the
''' caller's transaction.
''' </summary>
Public Class Update_V585
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' Adding the key fails if any cost row points to a missing Touroperator row.
            ' Afterwards, deleting a Touroperator row deletes its cost rows, and a changed ID is
            ' carried into them.
            Using cmd As New SqlClient.SqlCommand("
ALTER TABLE dbo.TouroperatorCosts ADD CONSTRAINT
	FK_TouroperatorCosts_Touroperator FOREIGN KEY
	(
	TouroperatorId
	) REFERENCES dbo.Touroperator
	(
	ID
	) ON UPDATE  CASCADE 
	 ON DELETE  CASCADE 
	
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.85D
    End Function
End Class
