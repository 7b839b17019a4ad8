' Creates the ixVertrekdagen index on Boekingstabel in the caller's transaction and reports
' version 6.2.
Imports System.Data.SqlClient

Public Class Update_V620
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            'Boekingstabel aanpassen + toevoegen index
            Using cmd As New SqlClient.SqlCommand($"
                    CREATE NONCLUSTERED INDEX ixVertrekdagen
                    ON [dbo].[Boekingstabel] ([Uitgeschakeld],[AccommodatieID])
                    INCLUDE ([Datum],[IsVertrekDag])
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal

        Return 6.2
    End Function

End Class
