' Adds EmailVerified and EmailVerificationCode to Klant in the caller's transaction and reports
' version 6.26.
Imports System.Data.SqlClient

Public Class Update_V626
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            'Table Klant aanpassen toevoegen nieuwe velden
            Using cmd As New SqlClient.SqlCommand($"
                    ALTER TABLE dbo.Klant ADD EmailVerified bit NOT NULL default 0,
                                              EmailVerificationCode nvarchar(50) NOT NULL default ''   
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal

        Return 6.26
    End Function

End Class
