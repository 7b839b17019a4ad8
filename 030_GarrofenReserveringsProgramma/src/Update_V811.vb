''' <summary>
''' Creates the CommisionAgreement table for commission settings and then makes its ID column the
''' clustered primary key. The two commands must run in this order on the same transaction, because
''' the ALTER refers to the table the first command creates. A failure in either is rethrown to the
''' caller.
''' </summary>
Public Class Update_V811
    Inherits DbUpdate

    Public Sub New()

    End Sub

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try


            ' IDENTITY (1, 1) numbers rows from 1 upward in steps of 1. decimal(16, 2) holds up to
            ' 14 digits before the point and 2 after. CommissionPercentage is required, while the
            ' week, weekend, midweek and returning-customer percentages may be NULL.
            Using cmd As New SqlClient.SqlCommand("
CREATE TABLE dbo.CommisionAgreement
	(
	ID int NOT NULL IDENTITY (1, 1),
	DatumtijdLaatstGewijzigd datetime NULL,
	IsDeleted datetime NULL,
	EndInvoicePeriod int NOT NULL,
	EndInvoiceSettleOn int NOT NULL,
	IncludeCancellations bit NOT NULL,
	CalculatePrePayment bit NOT NULL,
	PrepaymentPercentage decimal(16, 2) NOT NULL,
	PrePaymentLedgerCode nvarchar(50) NOT NULL,
	VatCommission int NOT NULL,
	CommissionLedgerCode nvarchar(50) NOT NULL,
	CalculateOverExcludingVat bit NOT NULL,
	CalculatedCommissionIsExcludingVat bit NOT NULL,
	CommissionPercentage decimal(16, 2) NOT NULL,
	CommissionPercentageWeek decimal(16, 2) NULL,
	CommissionPercentageWeekendShort decimal(16, 2) NULL,
	CommissionPercentageWeekend decimal(16, 2) NULL,
	CommissionPercentageMidweek decimal(16, 2) NULL,
	CommissionPercentageReturningCustomer decimal(16, 2) NULL
	)  ON [PRIMARY]
                                                         ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
            ' The table name keeps the spelling CommisionAgreement, which later statements such as
            ' the 8.13 column addition must use exactly.
            Using cmd As New SqlClient.SqlCommand("
ALTER TABLE dbo.CommisionAgreement ADD CONSTRAINT
	PK_CommisionAgreement PRIMARY KEY CLUSTERED 
	(
	ID
	) WITH( STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
                                               ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 8.11D
    End Function

End Class
