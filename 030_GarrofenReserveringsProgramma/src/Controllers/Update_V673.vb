' Changes the Accommodatie.TapKeyLocks column to NVARCHAR(2096) allowing NULL, run on the given
' connection inside transaction trans.
Imports System.Data.SqlClient

Namespace Controllers
Public Class Update_V673
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection,
                                                     trans As SqlClient.SqlTransaction,
                                                     isBackup As Boolean)
        Try
            Using command = New SqlClient.SqlCommand("
ALTER TABLE [dbo].[Accommodatie]
ALTER COLUMN TapKeyLocks NVARCHAR(2096) NULL 
                                                      
                                                                     ", connection, trans)
                ' If any stored value is longer than 2096 characters, SQL Server rejects the
                ' change, and the rethrow below passes that error on to the caller.
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.73D
    End Function

End Class

End Namespace
