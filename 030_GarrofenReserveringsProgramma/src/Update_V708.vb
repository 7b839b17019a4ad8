''' <summary>
''' Adds two nullable arrival dates to ExtraKosten and creates the RateplanCosts table of RatePlanID
''' and CostID pairs, for database version 7.08. Both steps run in order on the caller's
''' transaction.
''' </summary>
Public Class Update_V708
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            Dim command = "
                ALTER TABLE dbo.ExtraKosten 
                    ADD [AankomstVanaf] datetime NULL, [AankomstTotEnMet] datetime NULL
                "

            ' Existing cost rows get NULL in both new columns, and neither column has a default
            ' for new rows.
            Using create_custom_forms_table_command = New System.Data.SqlClient.SqlCommand(command, connection, trans)
                create_custom_forms_table_command.ExecuteNonQuery()
            End Using

            Dim command2 = "
 CREATE TABLE [dbo].[RateplanCosts](
	                         [ID] [int] IDENTITY(1,1) NOT NULL,
                             [RatePlanID] [int] NOT NULL,
                             [CostID] [int] NOT NULL
                         CONSTRAINT [PK_RateplanCosts] PRIMARY KEY CLUSTERED 
                        (
	                        [ID] ASC
                        )WITH (STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF) ON [PRIMARY]
                        ) ON [PRIMARY]
                "

            ' ID is an identity that starts at 1, steps by 1 and forms the clustered key. No
            ' unique rule covers RatePlanID with CostID, so the same pair can be stored twice.
            Using create_custom_forms_table_command = New System.Data.SqlClient.SqlCommand(command2, connection, trans)
                create_custom_forms_table_command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.08D
    End Function
End Class
