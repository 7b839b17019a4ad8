''' <summary>
''' Responsible for updating the database.
''' </summary>

Public Class Update_V653
    Inherits DbUpdate

#Region "Public Functions"

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' Creates ChannelCorrection with ID numbered 1, 2, 3 and so on by IDENTITY (1, 1).
            ' When an insert omits Channel, AvailabilityCorrection or ChannelAccommodationCode,
            ' their DEFAULT values fill them. DateTime has no default and must always be supplied.
            ' The table must not exist yet, or CREATE TABLE fails.
            Using command As SqlClient.SqlCommand = New SqlClient.SqlCommand("
                            CREATE TABLE dbo.ChannelCorrection
            	                (
            	                ID int NOT NULL IDENTITY (1, 1),
            	                Channel int NOT NULL DEFAULT 0,
            	                DateTime datetime NOT NULL,
            	                AvailabilityCorrection int NOT NULL DEFAULT 0,
            	                ChannelAccommodationCode nvarchar(255) NOT NULL DEFAULT ''
            	                )  
                                                                     ", connection, trans)
                command.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            ' Rethrows the original exception unchanged to the caller.
            Throw
        End Try

    End Sub
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.53D
    End Function

#End Region


End Class
