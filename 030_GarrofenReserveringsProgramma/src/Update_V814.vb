''' <summary>
''' Creates AccommodationCommissionAgreement, which pairs an AccommodationID with a
''' CommissionAgreementID and an optional ValidFrom moment. It then makes ID the clustered primary
''' key. Both steps run in order on the caller's transaction, and a failure is rethrown.
''' </summary>
Public Class Update_V814
    Inherits DbUpdate

    Public Sub New()

    End Sub

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try


            ' ValidFrom may be NULL, while both reference columns are required.
            Using cmd As New SqlClient.SqlCommand("
CREATE TABLE dbo.AccommodationCommissionAgreement
	(
	ID int NOT NULL IDENTITY (1, 1),
	AccommodationID int NOT NULL,
	CommissionAgreementID int NOT NULL,
    ValidFrom datetime NULL
	)  ON [PRIMARY]
                                                         ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
            ' The constraint is named PK_AccommodationCommisionAgreement, with that spelling;
            ' statements that drop or alter it must use this exact name.
            Using cmd As New SqlClient.SqlCommand("
ALTER TABLE dbo.AccommodationCommissionAgreement ADD CONSTRAINT
	PK_AccommodationCommisionAgreement PRIMARY KEY CLUSTERED 
	(
	ID
	) WITH( STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
                                               ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 8.14D
    End Function

End Class
