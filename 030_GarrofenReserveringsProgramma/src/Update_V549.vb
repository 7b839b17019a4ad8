' Adds the CatUrl and CatRelationApiKey text columns to Instelling, using the caller's connection
' and transaction, and reports 5.49 as its version number.
Imports System.Data.SqlClient

Public Class Update_V549
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, ByVal trans As SqlTransaction, ByVal isBackup As Boolean)
        Try

            'Instelling base tabel
            Dim sqlString As String = "
                    ALTER TABLE dbo.Instelling ADD CatUrl nvarchar(255) NOT NULL default '',
                                                   CatRelationApiKey nvarchar(255) NOT NULL default ''
                                                         "

            ' The NOT NULL ALTER only succeeds on a table that already has rows because of the
            ' default ''. SQL Server writes that default into each existing row.
            Using cmd As New SqlCommand(sqlString, connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.49D
    End Function

End Class
