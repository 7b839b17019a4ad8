''' <summary>
''' Creates GeneratedDocument and then gives it a clustered primary key on ID, in two commands whose
''' order matters because the key needs the table. Reports version 6.05.
''' </summary>
Public Class Update_V605
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' Every column except IsDeleted is NOT NULL with no default, so inserts must supply
            ' all of them, including Message and Status. IsDeleted is a nullable datetime rather
            ' than a bit. BusinessType and BusinessId are plain ints with no foreign key.
            Using cmd1 As New SqlClient.SqlCommand("
                  CREATE TABLE dbo.GeneratedDocument
	                (
	                    ID int NOT NULL IDENTITY (1, 1),
	                    Date datetime NOT NULL,
	                    DisplayName nvarchar(255) NOT NULL,
	                    FileName nvarchar(255) NOT NULL,
	                    IsPreview bit NOT NULL,
	                    IsDeleted datetime NULL,
	                    BusinessType int NOT NULL,
	                    BusinessId int NOT NULL,
	                    DocumentIdentifier nvarchar(255) NOT NULL,
	                    Status int NOT NULL,
	                    Message nvarchar(255) NOT NULL
	                )  ON [PRIMARY]
                ", connection, trans)
                cmd1.ExecuteNonQuery()
            End Using

            ' If this ALTER throws, the table from cmd1 remains inside the caller's transaction,
            ' and whether it is kept depends on what the caller does with that transaction.
            Using cmd2 As New SqlClient.SqlCommand("
                            ALTER TABLE dbo.GeneratedDocument ADD CONSTRAINT
	                PK_GeneratedDocument PRIMARY KEY CLUSTERED 
	                (
	                ID
	                ) ON [PRIMARY]
                ", connection, trans)
                cmd2.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.05D
    End Function

End Class
