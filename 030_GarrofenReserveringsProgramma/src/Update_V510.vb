' Version 5.1 step that adds nullable LegionellaLocationID and LegionellaApiKey columns to
' Accommodatie, then copies Instelling's values into every accommodation row.
Imports System.Data.SqlClient
Public Class Update_V510
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(ByVal connection As System.Data.SqlClient.SqlConnection, ByVal trans As System.Data.SqlClient.SqlTransaction, ByVal isBackup As Boolean)

        Try


            Using cmd = New SqlCommand(" ALTER TABLE dbo.Accommodatie ADD LegionellaLocationID int NULL, LegionellaApiKey nvarchar(255) NULL", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            ' Runs as its own command so the new columns exist when this UPDATE compiles. The
            ' scalar subqueries give NULL when Instelling is empty and raise an error if it holds
            ' more than one row.
            Using cmd = New SqlCommand(" UPDATE dbo.Accommodatie SET LegionellaLocationID = (SELECT LegionellaLocationID FROM Instelling), LegionellaApiKey = (SELECT LegionellaApiKey FROM Instelling)", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw

        End Try

    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.1
    End Function

End Class
