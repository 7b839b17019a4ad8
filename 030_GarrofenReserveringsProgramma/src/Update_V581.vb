''' <summary>
''' Creates dbo.ChannelReservationLog, whose rows hold a channel reservation id, an internal
''' reservation id, a status, timestamps and a serialized copy. It then ties InternalReservationId
''' to dbo.Reservering with a foreign key. The version reported is 5.81.
''' </summary>
Public Class Update_V581
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try


            ' ID is an identity that starts at 1 and rises by 1, and it is the clustered primary
            ' key. Source, Start and End are the only nullable columns.
            Using command As New SqlClient.SqlCommand("
CREATE TABLE [dbo].[ChannelReservationLog](
	[ID] [int] IDENTITY(1,1) NOT NULL,
	[ChannelType] [int] NOT NULL,
	[Source] [varchar](255) NULL,
	[ChannelReservationId] [varchar](255) NOT NULL,
	[InternalReservationId] [int] NOT NULL,
	[Status] [int] NOT NULL,
	[ReceivedAt] [datetime] NOT NULL,
	[CreationDate] [datetime] NOT NULL,
	[Start] [datetime] NULL,
	[End] [datetime] NULL,
	[SerializedChannelReservation] [nvarchar](max) NOT NULL,
 CONSTRAINT [PK_ChannelReservationLog] PRIMARY KEY CLUSTERED 
([ID] ASC)WITH (STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF) ON [PRIMARY]
) ON [PRIMARY]
				", connection, trans)
                command.ExecuteNonQuery()
            End Using

            ' The constraint is added while the new table is still empty, so its check passes.
            ' After that, every insert must name an existing Reservering ID.
            Using command As New SqlClient.SqlCommand("
ALTER TABLE [dbo].[ChannelReservationLog] ADD CONSTRAINT 
[FK_ChannelReservationLog_Reservering] FOREIGN KEY([InternalReservationId])
REFERENCES [dbo].[Reservering] ([ID])			
				", connection, trans)
                command.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.81D
    End Function

End Class
