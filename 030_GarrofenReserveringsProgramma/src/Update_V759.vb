' Creates the UpdateChannelsArchive table. Its ID is an IDENTITY starting at 1 with step 1 and is
' also the clustered primary key, so rows are stored ordered by ID.
Imports System.Data.SqlClient

Public Class Update_V759
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            ' CREATE TABLE fails if the table already exists, so running this step a second time
            ' throws. Only Message, Response, SendOn and CreatedOn accept NULL, so inserts must
            ' supply every other column except ID.
            Using command As SqlCommand = New SqlCommand("
CREATE TABLE [dbo].[UpdateChannelsArchive](
	[ID] [int] IDENTITY(1,1) NOT NULL,
	[AccommodationId] [int] NOT NULL,
	[Channel] [int] NOT NULL,
	[From] [datetime] NOT NULL,
	[Until] [datetime] NOT NULL,
	[RetryCount] [int] NOT NULL,
	[Message] [nvarchar](max) NULL,
	[Response] [nvarchar](max) NULL,
	[SendOn] [datetime] NULL,
	[UpdateType] [int] NOT NULL,
	[UpdateID] [int] NOT NULL,
	[Success] [bit] NOT NULL,
	[CreatedOn] [datetime] NULL,
 CONSTRAINT [PK_UpdateChannelsArchive] PRIMARY KEY CLUSTERED 
(
	[ID] ASC
)WITH (STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, OPTIMIZE_FOR_SEQUENTIAL_KEY = OFF) ON [PRIMARY]
) ON [PRIMARY] 
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.59D 'Set database number to match db before update
    End Function
End Class
