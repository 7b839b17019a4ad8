' Adds the Facility2Username and Facility2Password text columns to Instelling in one statement on
' the caller's transaction, and reports version 5.59.
Imports System.Data.SqlClient

Public Class Update_V559
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, ByVal trans As SqlTransaction, ByVal isBackup As Boolean)
        Try

            'Instelling base tabel
            Dim sqlString As String = "
                ALTER TABLE dbo.Instelling ADD Facility2Username nvarchar(255) NOT NULL default '',
                                               Facility2Password nvarchar(255) NOT NULL default ''
                                                    
                "

            ' Both columns are NOT NULL, so the default '' is what lets the ALTER succeed on
            ' existing Instelling rows. Those rows start with empty strings.
            Using cmd As New SqlCommand(sqlString, connection, trans)
                cmd.ExecuteNonQuery()
            End Using


        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.59D
    End Function

End Class
