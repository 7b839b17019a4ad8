' Adds LandcodeVeltetro to Land and fills it from LandcodeTweeLetterig for database version 6.39.
' The work runs as three ordered commands within the caller's transaction.
Imports System.Data.SqlClient

Public Class Update_V639
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, ByVal trans As SqlTransaction, ByVal isBackup As Boolean)
        Try
            ' The column is added in its own command because SQL Server compiles a whole batch
            ' first and would reject later statements naming a column that does not exist yet.
            Using sqlCom = New SqlCommand("
                    ALTER TABLE dbo.Land Add LandcodeVeltetro nvarchar(255) NOT NULL default ''
                                                         ", connection, trans)
                sqlCom.ExecuteNonQuery()
            End Using

            Using sqlCom = New SqlCommand("
                    UPDATE Land SET LandcodeVeltetro = ''
                                                         ", connection, trans)
                sqlCom.ExecuteNonQuery()
            End Using

            ' This runs after the blanket reset, so rows with a two-letter code copy it, while
            ' rows where that code is NULL keep the empty string.
            Using sqlCom = New SqlCommand("
                    UPDATE Land SET LandcodeVeltetro = LandcodeTweeLetterig WHERE LandcodeTweeLetterig IS NOT NULL
                                                         ", connection, trans)
                sqlCom.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.39D
    End Function

End Class
