''' <summary>
''' Adds a required Name column to CommisionAgreement as version 8.13, so it can only succeed once
''' that table exists.
''' </summary>
Public Class Update_V813
    Inherits DbUpdate

    Public Sub New()

    End Sub

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try


            ' The DEFAULT lets the NOT NULL column be added while rows already exist; those rows
            ' receive the default.
            Using cmd As New SqlClient.SqlCommand("

ALTER TABLE dbo.CommisionAgreement ADD
	Name nvarchar(255) NOT NULL DEFAULT ''
", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 8.13D
    End Function

End Class
