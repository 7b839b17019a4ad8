' Adds the UseGarrofenSmtp flag to InstellingenOnline within the caller's transaction, for
' database version 6.43.
Imports System.Data.SqlClient

Public Class Update_V643
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, ByVal trans As SqlTransaction, ByVal isBackup As Boolean)
        Try
            ' As a NOT NULL column with DEFAULT 0, the flag starts at 0 on every existing settings
            ' row.
            Using sqlCom = New SqlCommand("
                    ALTER TABLE [dbo].[InstellingenOnline] ADD UseGarrofenSmtp bit NOT NULL DEFAULT 0
                                                         ", connection, trans)
                sqlCom.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.43D
    End Function

End Class
