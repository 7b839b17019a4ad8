' Adds the Accommodatie columns HcontrolMarginArrival and BarrierCode and seeds
' HcontrolMarginArrival from the existing HcontrolMargin, all within transaction trans.
Imports System.Data.SqlClient

Namespace Controllers
Public Class Update_V674
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection,
                                                     trans As SqlClient.SqlTransaction,
                                                     isBackup As Boolean)
        Try
            Using command = New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Accommodatie
                    ADD [HcontrolMarginArrival] int NOT NULL DEFAULT 0
                ", connection, trans)
                ' DEFAULT 0 gives existing rows a value so the NOT NULL column can be added; the
                ' next command overwrites that value.
                command.ExecuteNonQuery()
            End Using
            ' This runs as a separate command because SQL Server compiles a batch before running
            ' it. For example, a row with HcontrolMargin 15 ends with HcontrolMarginArrival 15.
            Using command = New SqlClient.SqlCommand("
                    UPDATE dbo.Accommodatie SET HcontrolMarginArrival = HcontrolMargin
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using
            Using command = New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Accommodatie
                    ADD [BarrierCode] nvarchar(255) NULL 
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.74D
    End Function

End Class

End Namespace
