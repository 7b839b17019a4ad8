' Adds payment-terminal settings to Betaalwijze and creates the ReserveringPaymentStatusTerminal
' table for database version 6.36. The three commands run in order inside the caller's
' transaction. A failing command stops the remaining ones, and its exception reaches the caller.
Imports System.Data.SqlClient

Public Class Update_V636
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, ByVal trans As SqlTransaction, ByVal isBackup As Boolean)
        Try
            ' Adding a NOT NULL column with a default fills every existing Betaalwijze row with
            ' that default, so the flag starts as 0 on those rows.
            Using sqlCom = New SqlCommand("
                    ALTER TABLE dbo.Betaalwijze Add UseForPaymentTerminal bit NOT NULL default 0
                                                         ", connection, trans)
                sqlCom.ExecuteNonQuery()
            End Using

            ' One ALTER adds four columns at once; existing rows receive empty strings and port 0.
            Using sqlCom = New SqlCommand("
                    ALTER TABLE dbo.Betaalwijze Add TerminalManagementSystemId nvarchar(255) NOT NULL default '',
                                                    TerminalId nvarchar(255) NOT NULL default '',
                                                    TerminalIp nvarchar(255) NOT NULL default '',
                                                    TerminalPort int NOT NULL default 0
                                                         ", connection, trans)
                sqlCom.ExecuteNonQuery()
            End Using

            ' ID values are generated starting at 1 in steps of 1. The other columns have no
            ' defaults, so every insert must supply them, the receipt text included.
            Using sqlCom = New SqlCommand("
                CREATE TABLE dbo.ReserveringPaymentStatusTerminal
	                (
	                ID int NOT NULL IDENTITY (1, 1),
	                PrintCustomerReceipt bit NOT NULL,
	                AskCustomerIdentification bit NOT NULL,
	                AskCustomerSignature bit NOT NULL,
	                CustomerReceipt nvarchar(MAX) NOT NULL,
	                AskMerchantSignature bit NOT NULL,
                    ReserveringPaymentStatusID int NOT NULL
	                )  
                                                         ", connection, trans)
                sqlCom.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.36D
    End Function

End Class
