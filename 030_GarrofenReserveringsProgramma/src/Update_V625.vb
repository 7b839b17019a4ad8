' Creates the AccommodatieEigenaarRegel table in the caller's transaction and reports version
' 6.25.
Imports System.Data.SqlClient

Public Class Update_V625
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' Aanmaken [AccommodatieEigenaarRegel]
            Using cmd As New SqlClient.SqlCommand($"
                CREATE TABLE dbo.AccommodatieEigenaarRegel
	                (
	                ID int NOT NULL IDENTITY (1, 1),
	                Accommodatie int NOT NULL,
	                ExtraKosten int NULL,
	                Omschrijving nvarchar(255) NOT NULL,
	                ProvisiePercentage decimal(16, 2) NOT NULL,
	                ProvisieBedragInclusief decimal(16, 2) NOT NULL,
	                ProvisieBedragExclusief decimal(16, 2) NOT NULL,
	                BtwPercentage decimal(16, 2) NOT NULL,
	                PrijsInclusief decimal(16, 2) NOT NULL,
	                PrijsExclusief decimal(16, 2) NOT NULL,
	                Datum datetime NOT NULL,
	                VerwerktInEindafrekening int NULL
	                )  ON [PRIMARY]
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal

        Return 6.25
    End Function

End Class
