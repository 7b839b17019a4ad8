''' <summary>
''' Adds a nullable datetime ExludeFromReports column to Accommodatie and reports 5.44; having no
''' default, it is NULL for every existing accommodation until something sets it.
''' </summary>
Public Class Update_V544
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(ByVal connection As SqlClient.SqlConnection, ByVal trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Accommodatie ADD ExludeFromReports datetime NULL
                                                         ", connection, trans)

                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.44
    End Function
End Class
