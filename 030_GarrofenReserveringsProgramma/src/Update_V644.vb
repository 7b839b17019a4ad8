' Makes Naam and Beschrijving in AccommodatieAfbeelding non-nullable for version 6.44. It first
' replaces NULLs with empty strings, then alters both columns, running four ordered commands
' inside the caller's transaction.
Imports System.Data.SqlClient

Public Class Update_V644
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, ByVal trans As SqlTransaction, ByVal isBackup As Boolean)
        Try
            ' These updates must run before the alters, because ALTER COLUMN to NOT NULL fails
            ' while any row still holds NULL in that column.
            Using sqlCom = New SqlCommand("
UPDATE [dbo].[AccommodatieAfbeelding] SET Naam = '' WHERE Naam IS NULL
                                                         ", connection, trans)
                sqlCom.ExecuteNonQuery()
            End Using
            Using sqlCom = New SqlCommand("
UPDATE [dbo].[AccommodatieAfbeelding] SET Beschrijving = '' WHERE Beschrijving IS NULL
                                                         ", connection, trans)
                sqlCom.ExecuteNonQuery()
            End Using

            ' ALTER COLUMN restates the full type and length. If a stored value is longer than the
            ' new length, the alter fails rather than cutting the text.
            Using sqlCom = New SqlCommand("
ALTER TABLE [dbo].[AccommodatieAfbeelding]
ALTER COLUMN Naam NVARCHAR(255) NOT NULL 
                                                         ", connection, trans)
                sqlCom.ExecuteNonQuery()
            End Using
            Using sqlCom = New SqlCommand("
ALTER TABLE [dbo].[AccommodatieAfbeelding]
ALTER COLUMN Beschrijving NVARCHAR(1020) NOT NULL 
                                                         ", connection, trans)
                sqlCom.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.44D
    End Function

End Class
