''' <summary>
''' Adds five text columns, Vrijveld1 to Vrijveld5, to Touroperator in one ALTER TABLE within the
''' caller's transaction, tagged 6.33.
''' </summary>
Public Class Update_V633
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' Declaring the columns NOT NULL with a default lets SQL Server add them to a table
            ' that already has rows, filling each existing row with the default. nvarchar(255)
            ' limits each value to 255 characters.
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Touroperator ADD Vrijveld1 nvarchar(255) NOT NULL default '',
                                              Vrijveld2 nvarchar(255) NOT NULL default '',
                                              Vrijveld3 nvarchar(255) NOT NULL default '',
                                              Vrijveld4 nvarchar(255) NOT NULL default '',
                                              Vrijveld5 nvarchar(255) NOT NULL default ''
                                                         ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.33D
    End Function
End Class
