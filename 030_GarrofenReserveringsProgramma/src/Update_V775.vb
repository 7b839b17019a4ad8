''' <summary>
''' Adds a nullable AccommodationId integer column to PriceLayer inside the caller's transaction, so
''' existing price layers hold NULL there, and reports version 7.75.
''' </summary>
Public Class Update_V775
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, ByVal trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            Using command As New SqlClient.SqlCommand("
                     ALTER TABLE dbo.PriceLayer ADD [AccommodationId] int NULL
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' A bare Throw passes the same exception on with its stack trace intact.
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.75
    End Function

End Class
