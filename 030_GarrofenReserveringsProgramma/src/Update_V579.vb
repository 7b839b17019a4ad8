''' <summary>
''' Adds three columns to Gebruiker with a single ALTER TABLE in the caller's transaction, tied to
''' version 5.79.
''' </summary>
Public Class Update_V579
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' Through the defaults, existing users get an empty GarrofenAccountName and
            ' NieuweRechtenStandaardAan = 1, while LastLogin stays NULL until something sets it.
            Using cmd As New SqlClient.SqlCommand("
                                    ALTER TABLE dbo.Gebruiker ADD GarrofenAccountName nvarchar(255) NOT NULL default '',
                                                                  NieuweRechtenStandaardAan bit NOT NULL default 1,
                                                                  LastLogin datetime NULL
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.79D
    End Function
End Class
