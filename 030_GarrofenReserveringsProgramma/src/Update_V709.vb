''' <summary>
''' Creates the SleepPlace table for database version 7.09. Each row holds an AccommodatieID, a
''' BedNumber and four suitability flags for seniors, adults, children and babies.
''' </summary>
Public Class Update_V709
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            Dim command = "
 CREATE TABLE [dbo].[SleepPlace](
	                         [ID] [int] IDENTITY(1,1) NOT NULL,
                             [AccommodatieID] [int] NOT NULL,
                             [BedNumber] [int] NOT NULL,
                             [SuitedForSenior] [bit] NOT NULL,
                             [SuitedForAdult] [bit] NOT NULL,
                             [SuitedForChild] [bit] NOT NULL,
                             [SuitedForBaby] [bit] NOT NULL
                         CONSTRAINT [PK_SleepPlace] PRIMARY KEY CLUSTERED 
                        (
	                        [ID] ASC
                        )WITH (STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF) ON [PRIMARY]
                        ) ON [PRIMARY]
                "

            ' Every column except the identity ID is NOT NULL with no default, so inserts must
            ' supply all six values. This statement declares no foreign key on AccommodatieID and
            ' no uniqueness on BedNumber per accommodation.
            Using create_custom_forms_table_command = New System.Data.SqlClient.SqlCommand(command, connection, trans)
                create_custom_forms_table_command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.09D
    End Function
End Class
