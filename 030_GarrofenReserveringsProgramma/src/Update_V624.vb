' Creates the ReserveringPaymentStatus table in the caller's transaction and reports version 6.24.
Imports System.Data.SqlClient

Public Class Update_V624
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' Aanmaak tabel [ReserveringPaymentStatus]
            Using cmd As New SqlClient.SqlCommand($"
                    CREATE TABLE [dbo].[ReserveringPaymentStatus](
	                    [ID] [int] IDENTITY(1,1) NOT NULL,
	                    [PaymentId] [nvarchar](255) NOT NULL,
	                    [Success] [bit] NOT NULL,
	                    [Pending] [bit] NULL,
	                    [RedirectId] [nvarchar](255) NULL,
	                    [ReservationId] [int] NOT NULL
                    ) ON [PRIMARY]
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using


        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal

        Return 6.24
    End Function

End Class
