' Adds a nullable Report column of up to 255 characters to TaakDefinitie and then to Taak, as
' version 5.2. Both statements run on the caller's transaction, and existing rows get NULL.
Imports System.Data.SqlClient

Public Class Update_V520
    Inherits DbUpdate


    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            Using cmd As New SqlCommand(" ALTER TABLE dbo.TaakDefinitie ADD Report nvarchar(255) NULL ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
            Using cmd As New SqlCommand(" ALTER TABLE dbo.Taak ADD Report nvarchar(255) NULL ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' As a Decimal, 5.2D equals 5.20, so it lies between 5.19 and 5.21.
        Return 5.2D
    End Function
End Class
