' Adds columns to four tables for version 5.24: Reservering, Instelling, Rateplan and ExtraKosten.
' The four statements run one after another on the caller's transaction. If a later statement
' throws, the earlier ones remain pending in that transaction.
Imports System.Data.SqlClient

Public Class Update_V524
	Inherits DbUpdate


	Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
		Try
			' CheckinTijd and CheckoutTijd are nullable, and Update_V525 exposes them through
			' ReserveringenView.
			Using cmd As New SqlCommand(" ALTER TABLE dbo.Reservering ADD CheckinTijd datetime NULL, CheckoutTijd datetime NULL ", connection, trans)
				cmd.ExecuteNonQuery()
			End Using
			Using cmd As New SqlCommand(" ALTER TABLE dbo.Instelling ADD TemplateText nvarchar(max) NOT NULL default ''", connection, trans)
				cmd.ExecuteNonQuery()
			End Using
			' All seven Rateplan columns are nullable with no default, so existing rate plans get
			' NULL.
			Using cmd As New SqlCommand(" ALTER TABLE dbo.Rateplan ADD Aanbetalingsperiode int NULL, Aanbetalingspercentage decimal(16,2) NULL, AanbetalingsVoorNa int NULL, AanbetalingsDatumsoort int NULL, Betaalperiode int NULL, BetaalVoorNa int NULL, BetaalDatumsoort int NULL  ", connection, trans)
				cmd.ExecuteNonQuery()
			End Using
			' NOT NULL with default 0 fills existing ExtraKosten rows with 0.
			Using cmd As New SqlCommand(" ALTER TABLE dbo.ExtraKosten ADD IngebrepenBijHuur int NOT NULL default 0", connection, trans)
				cmd.ExecuteNonQuery()
			End Using
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
		Return 5.24D
	End Function
End Class
