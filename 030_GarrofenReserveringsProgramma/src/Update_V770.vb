' Adds a nullable int BabyCountIncluded column to InstellingenOnline, using the caller's
' connection and transaction and rethrowing any failure.
Imports Garrofen.Models.Interfaces
Imports Garrofen.Data.Interfaces

Public Class Update_V770
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            Using commandAddBabyCountIncludedToInstellingenOnline As New SqlClient.SqlCommand(
                    "
                     ALTER TABLE dbo.InstellingenOnline
                    ADD [BabyCountIncluded] int NULL
                ", connection, trans)
                commandAddBabyCountIncludedToInstellingenOnline.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns 7.7, which as a Decimal equals 7.70, so it sorts after 7.68 and before the 7.71 of
    ''' Update_V771.
    ''' </summary>
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.7
    End Function
End Class
