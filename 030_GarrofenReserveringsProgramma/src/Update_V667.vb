''' <summary>
''' Responsible for updating the database.
''' </summary>

Public Class Update_V667
    Inherits DbUpdate

#Region "Public Functions"

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' MaxStayOverride is a nullable int, so existing Boekingstabel rows hold NULL after
            ' the ALTER. That keeps them distinguishable from an explicit value such as 0.
            Using command As SqlClient.SqlCommand = New SqlClient.SqlCommand("
                ALTER TABLE [dbo].[Boekingstabel] ADD MaxStayOverride int NULL; 
                                                                     ", connection, trans)
                command.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            ' Rethrows the original exception unchanged to the caller.
            Throw
        End Try

    End Sub
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.67D
    End Function

#End Region


End Class
