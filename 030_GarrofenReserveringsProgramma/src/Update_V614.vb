''' <summary>
''' Adds a two-character Code column to Taal and fills it for six languages by matching
''' Omschrijving, with one UPDATE per code on the caller's transaction. Rows that match no pattern
''' keep NULL. Reports version 6.14.
''' </summary>
Public Class Update_V614
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' nvarchar(2) fits the two-letter codes below, and the column is nullable so unmatched
            ' languages stay NULL.
            Using cmd1 As New SqlClient.SqlCommand("
ALTER TABLE [dbo].[Taal] ADD Code nvarchar(2) NULL;
                ", connection, trans)
                cmd1.ExecuteNonQuery()
            End Using

            ' Matches names starting with 'Nederland', e.g. 'Nederlands', and the exact name
            ' 'Dutch'.
            Using cmd2 As New SqlClient.SqlCommand("
UPDATE [dbo].[Taal] SET Code = 'nl' WHERE Omschrijving LIKE 'Nederland%' OR Omschrijving = 'Dutch';
                ", connection, trans)
                cmd2.ExecuteNonQuery()
            End Using

            Using cmd3 As New SqlClient.SqlCommand("
UPDATE [dbo].[Taal] SET Code = 'en' WHERE Omschrijving LIKE 'Eng%';
                ", connection, trans)
                cmd3.ExecuteNonQuery()
            End Using

            ' Uses exact matches only, so 'Deutsch' gets 'de' but a name with extra words does
            ' not.
            Using cmd4 As New SqlClient.SqlCommand("
UPDATE [dbo].[Taal] SET Code = 'de' WHERE Omschrijving = 'Deutsch' OR Omschrijving = 'Duits' OR Omschrijving = 'German';
                ", connection, trans)
                cmd4.ExecuteNonQuery()
            End Using

            ' 'Fran%' catches names such as 'Frans' and 'Français', so the 'French' test only adds
            ' that exact English name.
            Using cmd5 As New SqlClient.SqlCommand("
UPDATE [dbo].[Taal] SET Code = 'fr' WHERE Omschrijving LIKE 'Fran%' OR Omschrijving = 'French';
                ", connection, trans)
                cmd5.ExecuteNonQuery()
            End Using

            ' If a row matched several patterns, the last UPDATE to hit it would decide its code,
            ' since each statement overwrites Code.
            Using cmd5 As New SqlClient.SqlCommand("
UPDATE [dbo].[Taal] SET Code = 'es' WHERE Omschrijving LIKE 'Spa%' OR Omschrijving LIKE 'Espa%';
                ", connection, trans)
                cmd5.ExecuteNonQuery()
            End Using

            Using cmd5 As New SqlClient.SqlCommand("
UPDATE [dbo].[Taal] SET Code = 'it' WHERE Omschrijving LIKE 'Ital%';
                ", connection, trans)
                cmd5.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.14D
    End Function

End Class
