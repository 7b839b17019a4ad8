''' <summary>
''' Adds a nullable BabyCountWithoutBed integer column to Accommodatie, but only after checking
''' sys.columns that the column isn't already there, and reports version 7.78.
''' </summary>
Public Class Update_V778
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, ByVal trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            Dim count = 0
            ' Counts catalog rows for this column name on this table. The result is 0 or 1, so the
            ' ALTER below is skipped when the column exists and running the update again changes
            ' nothing.
            Using command As New SqlClient.SqlCommand("
                   SELECT COUNT(1) 
                          From sys.columns 
                          Where object_id = OBJECT_ID(N'[dbo].[Accommodatie]') 
                                 And name = 'BabyCountWithoutBed'
                                                         ", connection, trans)
                count = CInt(command.ExecuteScalar())
            End Using

            ' If the table itself is missing, OBJECT_ID yields NULL, the count is 0 and the ALTER
            ' raises the error.
            If count = 0 Then
                Using command As New SqlClient.SqlCommand("
                    ALTER TABLE [dbo].[Accommodatie] ADD [BabyCountWithoutBed] [int] NULL 
                       ", connection, trans)
                    command.ExecuteNonQuery()
                End Using
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.78
    End Function

End Class
