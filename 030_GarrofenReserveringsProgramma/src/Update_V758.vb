' Changes Park.MaxAgeYouth to a nullable int in place. Existing values are converted to int as
' part of the statement; if any cannot be converted, the statement fails and the method rethrows.
Imports System.Data.SqlClient

Public Class Update_V758
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            Using command As SqlCommand = New SqlCommand("
                    ALTER TABLE dbo.Park ALTER COLUMN MaxAgeYouth int NULL
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.58D 'Set database number to match db before update
    End Function
End Class
