''' <summary>
''' Schema update for version 7.50: it creates a default full-text catalog and a full-text index on
''' the Klant name columns.
''' </summary>
Public Class Update_V750
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' This code opens its own connection and passes no transaction, because SQL Server
            ' refuses full-text catalog and index DDL inside a user transaction. As a result,
            ' these changes stay in place even if the caller's transaction rolls back.
            Using sqlConnection = New SqlClient.SqlConnection(Garrofen.ReserveringsProgramma.Controllers.DatabaseController.ConnectionString)
                sqlConnection.Open()
                Using sqlCommand = New SqlClient.SqlCommand("
                    CREATE FULLTEXT CATALOG fulltextCatalog AS DEFAULT
                ", sqlConnection)
                    sqlCommand.ExecuteNonQuery()
                End Using

                ' No catalog is named here, so the index goes into the default catalog created
                ' just before. PK_Klant is the unique key that the full-text engine uses to map
                ' matches back to Klant rows.
                Using sqlCommand = New SqlClient.SqlCommand("
                    CREATE FULLTEXT INDEX ON Klant(Contactpersoon, Bedrijfsnaam) KEY INDEX PK_Klant
                ", sqlConnection)
                    sqlCommand.ExecuteNonQuery()
                End Using
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' As a Decimal, 7.5 equals 7.50, so it compares between 7.49 and 7.51.
    ''' </summary>
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.5D
    End Function

End Class
