''' <summary>
''' Creates the PrintField table and adds the BeschikbaarInEigenarenOmgeving flag to Accommodatie,
''' seeding it from OnlineBeschikbaar, all in the caller's transaction. It is tagged 6.3, which as a
''' Decimal equals 6.30.
''' </summary>
Public Class Update_V630
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' ID is filled by the identity starting at 1 with step 1. Because the five text
            ' columns carry defaults, an insert may supply only TaalID.
            Using cmd As New SqlClient.SqlCommand("
                CREATE TABLE dbo.PrintField
	                (
	                ID int NOT NULL IDENTITY (1, 1),
	                TaalID int NOT NULL,
	                FreeText1 nvarchar(max) NOT NULL default '',
	                FreeText2 nvarchar(max) NOT NULL default '',
                    FreeText3 nvarchar(max) NOT NULL default '',
                    FreeText4 nvarchar(max) NOT NULL default '',
                    FreeText5 nvarchar(max) NOT NULL default ''
	                )  ON [PRIMARY]
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            ' NOT NULL together with a default makes SQL Server write 0 into every existing row as
            ' the column is added.
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Accommodatie ADD BeschikbaarInEigenarenOmgeving bit NOT NULL default 0   
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            ' Runs as its own command after the ALTER, because a batch that both adds a column and
            ' references it fails to compile. It then copies each row's OnlineBeschikbaar value.
            Using cmd As New SqlClient.SqlCommand("
                    UPDATE Accommodatie SET BeschikbaarInEigenarenOmgeving = OnlineBeschikbaar
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.3D
    End Function
End Class
