''' <summary>
''' Adds a non-null LandLocale text column to Land on the caller's transaction and reports 5.42; the
''' default gives each existing Land row the value that NOT NULL requires.
''' </summary>
Public Class Update_V542
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(ByVal connection As SqlClient.SqlConnection, ByVal trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Land ADD LandLocale nvarchar(255) NOT NULL default ''
                                                         ", connection, trans)

                cmd.ExecuteNonQuery()
            End Using


        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.42
    End Function
End Class
