''' <summary>
''' Creates a TouroperatorAction table that pairs a tour operator with an action ID and an action
''' type, adds its foreign key to Touroperator, and reports version 7.80.
''' </summary>
Public Class Update_V780
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, ByVal trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            Using command As New SqlClient.SqlCommand(" 
                CREATE TABLE dbo.TouroperatorAction
	                (
	                ID int NOT NULL IDENTITY (1, 1),
	                TouroperatorId int NOT NULL,
                    ActionID int NOT NULL,
	                TourOperatorActionType int NOT NULL
	                )  ON [PRIMARY]
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using
            ' The table has to exist before this constraint can be added, hence the order. With
            ' cascade on update and delete, changing or deleting a Touroperator ID changes or
            ' removes its rows here.
            Using command As New SqlClient.SqlCommand("
ALTER TABLE dbo.TouroperatorAction ADD CONSTRAINT
	FK_TouroperatorAction_Touroperator FOREIGN KEY
	(
	TouroperatorId
	) REFERENCES dbo.Touroperator
	(
	ID
	) ON UPDATE  CASCADE 
	 ON DELETE  CASCADE 
	                ", connection, trans)
                command.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' 7.8D is a Decimal literal equal to 7.80, so it sorts between 7.79 and 7.81.
        Return 7.8D

    End Function

End Class
