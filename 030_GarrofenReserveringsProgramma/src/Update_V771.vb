' Adds five nullable int layout columns to InstellingenOnline in a single ALTER TABLE statement,
' so on error none of them is added.
Imports Garrofen.Models.Interfaces
Imports Garrofen.Data.Interfaces

Public Class Update_V771
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' All five columns are nullable, so the statement works on a table that already holds
            ' data, and existing rows get NULL in each column.
            Using commandAddColumnCustomerLayouts As New SqlClient.SqlCommand(
                    "
                     ALTER TABLE dbo.InstellingenOnline
                    ADD [CustomerLayoutInvoice] int NULL,
                        [CustomerLayoutExtraInvoice] int NULL,
                        [OwnerLayoutEndInvoice] int NULL,
                        [OwnerLayoutInvoice] int NULL,
                        [OwnerLayoutExtraInvoice] int NULL
                ", connection, trans)
                commandAddColumnCustomerLayouts.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' 7.71 follows the 7.7 returned by Update_V770.
    ''' </summary>
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.71
    End Function
End Class
