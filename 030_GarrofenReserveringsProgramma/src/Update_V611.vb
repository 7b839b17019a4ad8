' Creates the RateplanAccommodation table with an identity key and links its RateplanID to
' Rateplan through a foreign key. This takes three commands on the caller's transaction, and the
' class reports version 6.11.
Imports System.Data.SqlClient

Public Class Update_V611
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            'Nieuw Table RateplanAccommodation

            Using cmd As New SqlClient.SqlCommand($"
CREATE TABLE [dbo].[RateplanAccommodation](
	[ID] [int] IDENTITY(1,1) NOT NULL,
	[RateplanID] [int] NOT NULL,
	[AccommodationID] [int] NOT NULL,
 CONSTRAINT [PK_RateplanAccommodation] PRIMARY KEY CLUSTERED 
(
	[ID] ASC
)WITH (STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF) ON [PRIMARY]
) ON [PRIMARY]
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
            ' The constraint can only be added once the table exists. WITH CHECK validates
            ' existing rows, and the new table has none; after this a RateplanID that is missing
            ' from Rateplan is rejected.
            Using cmd As New SqlClient.SqlCommand($"
ALTER TABLE [dbo].[RateplanAccommodation]  WITH CHECK ADD  CONSTRAINT [FK_RateplanAccommodation_Rateplan] FOREIGN KEY([RateplanID])
REFERENCES [dbo].[Rateplan] ([ID])
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
            ' Enables the constraint by its name, so this text must match the name given in the
            ' command above.
            Using cmd As New SqlClient.SqlCommand($"
ALTER TABLE [dbo].[RateplanAccommodation] CHECK CONSTRAINT [FK_RateplanAccommodation_Rateplan]
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal

        Return 6.11
    End Function

End Class
