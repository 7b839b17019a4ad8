' Adds the nullable varbinary(max) columns RapportXml to ReserveringLayoutTaal and LayoutXml to
' Analyse inside transaction trans, leaving the existing layout columns as they are.
Imports System.Data.SqlClient

Namespace Controllers
Public Class Update_V675
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection,
                                                     trans As SqlClient.SqlTransaction,
                                                     isBackup As Boolean)
        Try
            Using command = New SqlClient.SqlCommand("
                    ALTER TABLE dbo.ReserveringLayoutTaal
                    ADD [RapportXml] [varbinary](max) NULL
                ", connection, trans)
                ' Because the columns allow NULL, every existing row starts with NULL in them;
                ' Update_V676 later writes XML layouts through WijzigLayoutXml and LayoutXml.
                command.ExecuteNonQuery()
            End Using
            Using command = New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Analyse
                    ADD [LayoutXml] [varbinary](max) NULL
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.75D
    End Function

End Class

End Namespace
