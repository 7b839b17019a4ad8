Public Class Update_V715
    Inherits DbUpdate

#Region "Public Methods"

    ''' <summary>
    ''' Voert de database update door.
    ''' </summary>
    ''' <param name="connection">De SQL connection.</param>
    ''' <param name="trans">De SQL transactie.</param>
    ''' <param name="isBackup">Geeft aan of het gaat om een backup.</param>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' This is a nullable column with no default, so existing extra-cost rows read NULL,
            ' not 0. The step fails if CanSpecifyDate already exists.
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.ExtraKosten 
                    ADD [CanSpecifyDate] bit NULL
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.15D
    End Function

#End Region

End Class
