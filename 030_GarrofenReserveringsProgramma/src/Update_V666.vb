''' <summary>
''' Responsible for updating the database.
''' </summary>

Public Class Update_V666
    Inherits DbUpdate

#Region "Public Functions"

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' Only NULL values are touched: a row whose ChannelManagerCode is NULL becomes the
            ' empty string, and rows with any other value keep it. A second run therefore finds
            ' nothing to change.
            Using command As SqlClient.SqlCommand = New SqlClient.SqlCommand("
                UPDATE Touroperator SET ChannelManagerCode = '' WHERE ChannelManagerCode IS NULL
                                                                     ", connection, trans)
                command.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' Exact Decimal literal through the D suffix.
        Return 6.66D
    End Function

#End Region


End Class
