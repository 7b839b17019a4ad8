''' <summary>
''' Creates a Settings table that stores string values under string keys, inside the caller's
''' transaction, and reports version 7.76.
''' </summary>
Public Class Update_V776
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, ByVal trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            ' The primary key is on Key, not on the identity ID, so each key can be stored only
            ' once. With IGNORE_DUP_KEY OFF a duplicate insert raises an error. Key is bracketed
            ' because KEY is a T-SQL reserved word.
            Using command As New SqlClient.SqlCommand("
                     CREATE TABLE [dbo].[Settings](
	                    [ID] int IDENTITY(1,1) NOT NULL,
	                    [Key] nvarchar(255) NOT NULL,
	                    [Value] nvarchar(max) NULL,
                         CONSTRAINT [PK_Settings] PRIMARY KEY CLUSTERED 
                        (
	                        [Key] ASC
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
        Return 7.76
    End Function

End Class
