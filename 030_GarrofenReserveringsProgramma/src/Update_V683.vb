''' <summary>
''' Creates the BookingPrice table, then adds a nullable OriginalPrice column to Boekingstabel, and
''' reports version 6.83. Both steps are separate commands in the caller's transaction and run in
''' that order. An error in either is rethrown, so the column is not added if creating the table
''' fails.
''' </summary>
Public Class Update_V683
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            ' ID is an identity clustered primary key, so inserts leave it out. ArrivalDate,
            ' DepartureDate, NoDiscounts and IsPricePerPerson are NOT NULL with no default, so
            ' every insert must supply them. The price columns are decimal(16,2).
            Using cmd As New SqlClient.SqlCommand("
                CREATE TABLE [dbo].[BookingPrice](
	                         [ID] [int] IDENTITY(1,1) NOT NULL,
                             [DatumtijdLaatstGewijzigd] [datetime] NULL,
                             [ParkID] [int] NULL,
                             [ExternID] [int] NULL,
                             [AccommodationID] [int] NULL,
                             [GroupID] [int] NULL,
                             [ArrangementID] [int] NULL,
                             [ArrivalDate] [datetime] NOT NULL,
                             [DepartureDate] [datetime] NOT NULL,
                             [SingleStay] decimal(16,2) NULL,
                             [StandardStay] decimal(16,2) NULL,
                             [TripleStay] decimal(16,2) NULL,
                             [QuadStay] decimal(16,2) NULL,                             
                             [ExtraPerson] decimal(16,2) NULL,
                             [ExtraChild] decimal(16,2) NULL,
                             [ExtraBaby] decimal(16,2) NULL,
                             [ExtraSenior] decimal(16,2) NULL,
                             [NoDiscounts] [bit] NOT NULL,
                             [IsPricePerPerson] [bit] NOT NULL
                         CONSTRAINT [PK_BookingPrice] PRIMARY KEY CLUSTERED 
                        (
	                        [ID] ASC
                        )WITH (STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF) ON [PRIMARY]
                        ) ON [PRIMARY]
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            ' Existing rows get NULL in OriginalPrice, because the column is nullable and has no
            ' default.
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Boekingstabel
                    ADD [OriginalPrice] decimal(16,2) NULL
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its original stack trace,
            ' so the caller sees the error unchanged.
            Throw
        End Try

    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.83D
    End Function
End Class
