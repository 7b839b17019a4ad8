' Adds creation and last-change timestamps to ReserveringPaymentStatus in one ALTER within the
' caller's transaction, for version 6.41.
Imports System.Data.SqlClient

Public Class Update_V641
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, ByVal trans As SqlTransaction, ByVal isBackup As Boolean)
        Try
            ' Both columns are nullable and have no defaults, so every row that already exists
            ' holds NULL in each.
            Using sqlCom = New SqlCommand("
                    ALTER TABLE [dbo].[ReserveringPaymentStatus] ADD CreatedOn datetime NULL, DatumtijdLaatstGewijzigd datetime NULL
                                                         ", connection, trans)
                sqlCom.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.41D
    End Function

End Class
