' Version 5.15 step that adds a NOT NULL bit flag to Instelling. The default 0 fills existing
' settings rows, so the flag starts as false everywhere.
Imports System.Data.SqlClient

Public Class Update_V515
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(ByVal connection As System.Data.SqlClient.SqlConnection, ByVal trans As System.Data.SqlClient.SqlTransaction, ByVal isBackup As Boolean)

        Try


            Using cmd = New SqlCommand(" ALTER TABLE dbo.Instelling ADD WebhotelierToPMS bit NOT NULL default 0", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw

        End Try

    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' The Decimal version this step produces, compared numerically with the values returned by
        ' the other steps.
        Return 5.15
    End Function

End Class
