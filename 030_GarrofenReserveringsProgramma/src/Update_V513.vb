' Version 5.13 step that adds three NOT NULL nvarchar(255) columns to Instelling and one to
' Accommodatie. Their literal defaults fill existing rows so that the NOT NULL constraint holds.
Imports System.Data.SqlClient

Public Class Update_V513
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(ByVal connection As System.Data.SqlClient.SqlConnection, ByVal trans As System.Data.SqlClient.SqlTransaction, ByVal isBackup As Boolean)

        Try


            Using cmd = New SqlCommand(" ALTER TABLE dbo.Instelling ADD WebhotelierUsername nvarchar(255) NOT NULL default '', WebhotelierPassword nvarchar(255) NOT NULL default '', WebhotelierPropertyCode nvarchar(255) NOT NULL default ''", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            ' Runs after the Instelling change on the same trans; if it fails, the three
            ' Instelling columns remain only until the caller rolls back.
            Using cmd = New SqlCommand(" ALTER TABLE dbo.Accommodatie ADD WebhotelierCode nvarchar(255) NOT NULL default ''", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw

        End Try

    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.13
    End Function

End Class
