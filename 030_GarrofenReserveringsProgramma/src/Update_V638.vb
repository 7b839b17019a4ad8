' Adds one flag column to Actie inside the caller's transaction and ties the change to database
' version 6.38.
Imports System.Data.SqlClient

Public Class Update_V638
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, ByVal trans As SqlTransaction, ByVal isBackup As Boolean)
        Try
            ' Because the column is NOT NULL with default 0, existing Actie rows receive 0.
            Using sqlCom = New SqlCommand("
                    ALTER TABLE dbo.Actie Add AlleenOverVerblijfPeriode bit NOT NULL default 0
                                                         ", connection, trans)
                sqlCom.ExecuteNonQuery()
            End Using


        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.38D
    End Function

End Class
