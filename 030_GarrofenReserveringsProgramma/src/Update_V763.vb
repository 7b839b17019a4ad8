' Adds SubtractPayOnArrivalAccoringToPercentage to Instelling as a non-null bit. DEFAULT 0 lets
' the column be added to existing rows, which all read as false afterwards.
Imports System.Data.SqlClient

Public Class Update_V763
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            Using command As SqlCommand = New SqlCommand("
                     ALTER TABLE dbo.Instelling
                    ADD [SubtractPayOnArrivalAccoringToPercentage] bit NOT NULL default 0
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.63D 'Set database number to match db before update
    End Function
End Class
