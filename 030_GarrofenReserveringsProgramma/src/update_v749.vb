''' <summary>
''' Schema update for version 7.49: it creates the dbo.Alert table within the caller's transaction.
''' </summary>
Public Class Update_V749
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' ID is an IDENTITY that starts at 1 and steps by 1, and it is also the clustered key
            ' PK_Alerts, so rows are stored in ID order. AlertType, ObjectID and CreatedOn have no
            ' default and must be supplied on every insert. Message and DeletedOn may be NULL.
            Using sqlCommand = New SqlClient.SqlCommand("
                 CREATE TABLE [dbo].[Alert](
	                [ID] [int] IDENTITY(1,1) NOT NULL,
	                [AlertType] [int] NOT NULL,
	                [ObjectID] [int] NOT NULL,
	                [Message] [nvarchar](max) NULL,
	                [CreatedOn] [datetime] NOT NULL,
	                [DeletedOn] [datetime] NULL,
                 CONSTRAINT [PK_Alerts] PRIMARY KEY CLUSTERED 
                (
	                [ID] ASC
                )WITH (STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, OPTIMIZE_FOR_SEQUENTIAL_KEY = OFF) ON [PRIMARY]
                ) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]
                ", connection, trans)
                sqlCommand.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.49D
    End Function

End Class
