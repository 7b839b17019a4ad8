''' <summary>
''' Responsible for updating the database.
''' </summary>

Public Class Update_V659
    Inherits DbUpdate

#Region "Public Functions"

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' DEFAULT 0 lets the NOT NULL bit be added to an InstellingenOnline table that already
            ' has rows, and each of those rows is filled with 0.
            Using command As SqlClient.SqlCommand = New SqlClient.SqlCommand("
ALTER TABLE [dbo].[InstellingenOnline] ADD SkipInclusiveCostsFromChannel bit NOT NULL DEFAULT 0; 
                                                                     ", connection, trans)
                command.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' Returned as a Decimal constant; the D suffix avoids any floating-point rounding of 6.59.
        Return 6.59D
    End Function

#End Region


End Class
