''' <summary>
''' Creates the TouroperatorCosts table and reports 5.46; each row links a TouroperatorId and a
''' CostID and carries an integer TourOperatorActionType. ID is an IDENTITY starting at 1 and rising
''' by 1. All four columns are NOT NULL, so inserts must supply the other three.
''' </summary>
Public Class Update_V546
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(ByVal connection As SqlClient.SqlConnection, ByVal trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            Using cmd As New SqlClient.SqlCommand(" 
                CREATE TABLE dbo.TouroperatorCosts
	                (
	                ID int NOT NULL IDENTITY (1, 1),
	                TouroperatorId int NOT NULL,
                    CostID int NOT NULL,
	                TourOperatorActionType int NOT NULL
	                )  ON [PRIMARY]
                ", connection, trans)

                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.46
    End Function
End Class
