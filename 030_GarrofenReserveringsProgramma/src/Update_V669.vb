''' <summary>
''' Responsible for updating the database.
''' </summary>

Public Class Update_V669
    Inherits DbUpdate

#Region "Public Functions"

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' TaalID is nullable, so existing Land rows start with NULL and nothing else has to be
            ' filled in.
            Using command As SqlClient.SqlCommand = New SqlClient.SqlCommand("
                ALTER TABLE [dbo].[Land] ADD TaalID int NULL ; 
                                                                     ", connection, trans)
                command.ExecuteNonQuery()
            End Using
            ' The UPDATE statements from here on fill Taal.Code with two-letter language codes
            ' matched on Omschrijving. Each runs on its own command, but all run on the same
            ' connection and transaction, in this order.
            Using command As SqlClient.SqlCommand = New SqlClient.SqlCommand("
UPDATE [dbo].[Taal] SET Code = 'nl' WHERE Omschrijving LIKE 'Nederland%' OR Omschrijving = 'Dutch' And (Code IS NULL OR Code = '')
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using
            ' Only rows with no code yet are touched: Omschrijving 'English' with Code NULL
            ' becomes 'en', while 'English' with Code 'gb' keeps 'gb'.
            Using command As SqlClient.SqlCommand = New SqlClient.SqlCommand("
UPDATE [dbo].[Taal] SET Code = 'en' WHERE Omschrijving LIKE 'Eng%' And (Code IS NULL OR Code = '');
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using
            Using command As SqlClient.SqlCommand = New SqlClient.SqlCommand("
UPDATE [dbo].[Taal] SET Code = 'de' WHERE Omschrijving = 'Deutsch' OR Omschrijving = 'Duits' OR Omschrijving = 'German' And (Code IS NULL OR Code = '');
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using
            Using command As SqlClient.SqlCommand = New SqlClient.SqlCommand("
UPDATE [dbo].[Taal] SET Code = 'fr' WHERE Omschrijving LIKE 'Fran%' OR Omschrijving = 'French' And (Code IS NULL OR Code = '');
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using
            Using command As SqlClient.SqlCommand = New SqlClient.SqlCommand("
UPDATE [dbo].[Taal] SET Code = 'es' WHERE Omschrijving LIKE 'Spa%' OR Omschrijving LIKE 'Espa%' And (Code IS NULL OR Code = '');
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using
            ' LIKE 'Ital%' matches any description starting with Ital, such as 'Italiano' or
            ' 'Italiaans', as long as its Code is NULL or empty.
            Using command As SqlClient.SqlCommand = New SqlClient.SqlCommand("
UPDATE [dbo].[Taal] SET Code = 'it' WHERE Omschrijving LIKE 'Ital%' And (Code IS NULL OR Code = '');
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' A failing statement stops the remaining updates, and its exception is rethrown to
            ' the caller.
            Throw
        End Try

    End Sub
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' Exact Decimal literal through the D suffix.
        Return 6.69D
    End Function

#End Region


End Class
