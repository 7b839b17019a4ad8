''' <summary>
''' Adds a Vrijveld column to Land and five columns, Vrijveld1 to Vrijveld5, to Klant, then reports
''' 5.43. Each column is nvarchar(255) NOT NULL with a default, so existing rows are filled.
''' </summary>
Public Class Update_V543
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(ByVal connection As SqlClient.SqlConnection, ByVal trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Land ADD Vrijveld nvarchar(255) NOT NULL default ''
                                                         ", connection, trans)

                cmd.ExecuteNonQuery()
            End Using

            ' The five Klant columns are one ALTER statement, so they are added together or not at
            ' all; if the Land step before it throws, this statement never runs.
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Klant ADD Vrijveld1 nvarchar(255) NOT NULL default '',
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
        Return 5.43
    End Function
End Class
