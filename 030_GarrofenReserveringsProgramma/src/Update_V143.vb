''' <summary>
''' Defines a run of database schema update steps, one class per step, each deriving from DbUpdate
''' and overriding the same two members: DatabaseWijzingenDoorvoeren issues ALTER TABLE, CREATE
''' TABLE or CREATE INDEX statements, and WijzingVoorDatabaseVersienummer reports the Decimal
''' version the step belongs to, from 7.19 through 7.43. Every command is built on the connection
''' and transaction passed in, so all statements of a step run inside the caller's transaction
''' rather than on their own. Any failure is rethrown unchanged to the caller. Most steps do not
''' check whether their columns or indexes already exist; only the 7.23 and 7.34 steps query
''' sys.columns first.
''' </summary>
Public Class Update_V719
    Inherits DbUpdate
    ''' <summary>
    ''' Adds a non-nullable flag to Review; the DEFAULT 0 is what lets SQL Server add a NOT NULL
    ''' column to a table that already has rows, since each existing row is filled with 0.
    ''' </summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' Passing trans is required here: SqlClient refuses to execute a command on a
            ' connection with a pending local transaction unless the command is enlisted in it.
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Review 
                    ADD [HideNewReviewResult] bit NOT NULL DEFAULT 0
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace, so this
            ' Catch only passes the error up to whoever owns the transaction.
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' The version this step belongs to; the digits in the class name match it, V719 giving
        ' 7.19.
        Return 7.19
    End Function
End Class

Public Class Update_V720
    Inherits DbUpdate
    ''' <summary>
    ''' Adds the same Disabled flag, defaulting to 0 for existing rows, to three tables in three
    ''' separate commands. They share trans, so whether the first columns remain after a failure in
    ''' a later ALTER depends on what the caller does with that transaction.
    ''' </summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.ExtraKosten 
                    ADD [Disabled] bit NOT NULL DEFAULT 0
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Touroperator 
                    ADD [Disabled] bit NOT NULL DEFAULT 0
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Accommodatie 
                    ADD [Disabled] bit NOT NULL DEFAULT 0
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' Decimal 7.2 equals 7.20, so this version sorts between 7.19 and 7.21 even though the
        ' literal drops the trailing zero; the same holds for 7.3 and 7.4 further down.
        Return 7.2
    End Function
End Class

Public Class Update_V721
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' CatLastSend is nullable with no default, so existing Reservering rows get NULL
            ' rather than a timestamp.
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Reservering 
                    ADD [CatLastSend] datetime NULL 
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            ' One ALTER adds both Instelling columns, so either both are added or the statement
            ' fails as a whole; each is filled with 0 on existing rows.
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Instelling ADD 
                    [CatSyncOnline] bit NOT NULL DEFAULT 0,
                    [CatPinNumberType] int NOT NULL DEFAULT 0
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.21
    End Function
End Class
Public Class Update_V722
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' nvarchar(50) NULL gives existing Accommodatie rows NULL, and values longer than 50
            ' characters are rejected on insert or update.
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Accommodatie 
                    ADD [HotekDoors] nvarchar(50) NULL 
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.22
    End Function
End Class


Public Class Update_V723
    Inherits DbUpdate

    ''' <summary>
    ''' Applies four ALTERs, but first checks whether MailTemplatePasswordNL, the first column of
    ''' the last batch, is already on InstellingenOnline; if it is, the whole step is treated as
    ''' done and skipped.
    ''' </summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' sys.columns has at most one row per column name within one object, so the count is 0
            ' or 1; OBJECT_ID gives NULL for a missing table, which also yields 0.
            Using cmd As New SqlClient.SqlCommand("
                   SELECT COUNT(1) 
                          From sys.columns 
                          Where object_id = OBJECT_ID(N'[dbo].[InstellingenOnline]') 
                                 And name = 'MailTemplatePasswordNL'
                                                         ", connection, trans)
                ' ExecuteScalar returns Object; the assignment to Integer relies on implicit
                ' conversion, which works because COUNT returns an int.
                Dim aantal As Integer = cmd.ExecuteScalar
                If aantal = 1 Then
                    ' Exit Sub leaves through the Using, so cmd is still disposed, and none of the
                    ' four ALTERs below run. A database holding the MailChimp or MailTemplate
                    ' columns without this marker column still reaches them, and the first ALTER
                    ' would fail on duplicate names.
                    Exit Sub
                End If
            End Using

            ' The datetime column is nullable; the three string columns default to '' so existing
            ' rows satisfy NOT NULL.
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.InstellingenOnline 
                    ADD [MailChimpAPIKey] nvarchar(255) NOT NULL DEFAULT '',
                        [MailChimpLastSync] datetime NULL,
                        [MailChimpTransactionalKey] nvarchar(255) NOT NULL DEFAULT '',
                        [MailChimpAudience] nvarchar(255) NOT NULL DEFAULT ''
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            ' LayoutBriefTaal and ReserveringLayoutTaal get the same MailTemplate column with the
            ' same '' default, each in its own statement.
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.LayoutBriefTaal 
                    ADD [MailTemplate] nvarchar(255) NOT NULL DEFAULT ''
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.ReserveringLayoutTaal 
                    ADD [MailTemplate] nvarchar(255) NOT NULL DEFAULT ''
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            ' Ten columns, two groups of five with the suffixes NL, DE, EN, FR and ES, are added
            ' in one statement; MailTemplatePasswordNL, the one the check above looks for, is
            ' among them, so a successful run makes the next run exit early.
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.InstellingenOnline 
                    ADD [MailTemplatePasswordNL] nvarchar(255) NOT NULL DEFAULT '',
                        [MailTemplatePasswordDE] nvarchar(255) NOT NULL DEFAULT '',
                        [MailTemplatePasswordEN] nvarchar(255) NOT NULL DEFAULT '',
                        [MailTemplatePasswordFR] nvarchar(255) NOT NULL DEFAULT '',
                        [MailTemplatePasswordES] nvarchar(255) NOT NULL DEFAULT '',
                        [MailTemplateValidateNL] nvarchar(255) NOT NULL DEFAULT '',
                        [MailTemplateValidateDE] nvarchar(255) NOT NULL DEFAULT '',
                        [MailTemplateValidateEN] nvarchar(255) NOT NULL DEFAULT '',
                        [MailTemplateValidateFR] nvarchar(255) NOT NULL DEFAULT '',
                        [MailTemplateValidateES] nvarchar(255) NOT NULL DEFAULT ''
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.23
    End Function
End Class


Public Class Update_V724
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' CatCardTypeId is text and nullable, unlike the int and bit Cat columns added to
            ' Instelling by the 7.21 step.
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Instelling 
                    ADD [CatCardTypeId] nvarchar(255) NULL 
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.24
    End Function
End Class

Public Class Update_V725
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' BookPerGroup defaults to 0 on existing parks, while existing parks get NULL in the
            ' three age columns since they have no default.
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Park 
                    ADD [BookPerGroup] bit NOT NULL DEFAULT 0,
                        [MaxAgeBaby] int NULL,
                        [MaxAgeChild] int NULL,
                        [MinAgeSenior] int NULL
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.25
    End Function
End Class
Public Class Update_V726
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' Index keyed on Accommodatie with the reservation and cost date columns included, so
            ' a query filtering ReserveringRegel by Accommodatie and reading only those columns
            ' can be answered from the index without lookups into the table. No existence check
            ' precedes it, so running this step where an index of this name already exists on the
            ' table raises an error.
            Using cmd As New SqlClient.SqlCommand("
CREATE NONCLUSTERED INDEX ixAccommodatieFillLastStay
ON [dbo].[ReserveringRegel] ([Accommodatie])
INCLUDE ([Reservering],[KostenVanaf],[KostenTotEnMet])
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.26
    End Function
End Class
Public Class Update_V727
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' The int column defaults to 0, which fills existing Instelling rows.
            Using cmd As New SqlClient.SqlCommand("
                ALTER TABLE dbo.Instelling 
                    ADD [PreferNotConnectedOnSundaysFromAmount] int NOT NULL default 0
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.27
    End Function
End Class
Public Class Update_V728
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' TotDatum is nullable, so existing ExtraKostenPrijs rows get NULL;
            ' TakePriceIfIntersects defaults to 0 for them.
            Using cmd As New SqlClient.SqlCommand("
                ALTER TABLE dbo.ExtraKostenPrijs 
                    ADD [TotDatum] datetime NULL,
                        [TakePriceIfIntersects] bit NOT NULL DEFAULT 0
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.28
    End Function
End Class
Public Class Update_V729
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' ParkID and ExternID are both nullable with no default, so existing Kenmerk rows get
            ' NULL in each.
            Using cmd As New SqlClient.SqlCommand("
                ALTER TABLE dbo.Kenmerk 
                    ADD [ParkID] int NULL, ExternID nvarchar(50) NULL
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.29
    End Function
End Class
Public Class Update_V730
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' Keyed on ReviewQuestionID with ReviewResultID included, so a lookup of result ids by
            ' question id can be answered from the index alone.
            Using cmd As New SqlClient.SqlCommand("
CREATE NONCLUSTERED INDEX ixReviewQuestionResultID
ON [dbo].[ReviewQuestionResult] ([ReviewQuestionID])
INCLUDE ([ReviewResultID])
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.3
    End Function
End Class
Public Class Update_V731
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' Keyed on ArrivalDate, so range filters on arrival can seek; AccommodationID and
            ' DepartureDate are carried in the index leaf, so such queries need not touch the
            ' table rows for them.
            Using cmd As New SqlClient.SqlCommand("
            CREATE NONCLUSTERED INDEX ixBookingPriceArrivalDate
ON [dbo].[BookingPrice] ([ArrivalDate])
INCLUDE ([AccommodationID],[DepartureDate])
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.31
    End Function
End Class
Public Class Update_V732
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' Composite key with RetryCount first, then Success, then CreatedOn: a seek uses the
            ' leading columns, so a filter on CreatedOn alone cannot seek on this index. No
            ' INCLUDE is given, so reading columns outside the key still needs a lookup.
            Using cmd As New SqlClient.SqlCommand("
            CREATE NONCLUSTERED INDEX ixUpdateChannelsRecentReservations
ON [dbo].[UpdateChannels] ([RetryCount],[Success],[CreatedOn])
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.32
    End Function
End Class
Public Class Update_V733
    Inherits DbUpdate
    ''' <summary>
    ''' Extends Park and Kenmerk, then creates three tables each carrying a ParkId. Each CREATE
    ''' TABLE is followed by a separate ALTER that adds its clustered primary key on ID, which can
    ''' only run once the table exists.
    ''' </summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' decimal(16, 2) holds up to 14 digits before the point and 2 after, so 8.75 fits
            ' exactly while a third decimal place is rounded away.
            Using cmd As New SqlClient.SqlCommand("
                ALTER TABLE dbo.Park ADD
	                ResortRating decimal(16, 2) NULL 
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
            ' IsTag is added here; the 7.34 step checks for it before adding it again.
            Using cmd As New SqlClient.SqlCommand("
                ALTER TABLE dbo.Kenmerk ADD
	                IsParkFeature bit NOT NULL DEFAULT 0,
                    IsTag bit NOT NULL DEFAULT 0
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
            ' ParkLand rows are keyed by ParkId and TaalId, but no foreign key or unique
            ' constraint is declared, so the schema allows a ParkId with no park and two rows for
            ' the same ParkId and TaalId.
            Using cmd As New SqlClient.SqlCommand("
              CREATE TABLE dbo.ParkLand
	(
	ID int NOT NULL IDENTITY (1, 1),
	ParkId int NOT NULL,
	TaalId int NOT NULL,
	ResortName nvarchar(255) NOT NULL,
	ResortLocation nvarchar(255) NOT NULL,
	Omschrijving nvarchar(255) NOT NULL,
	OnlineOmschrijving nvarchar(MAX) NOT NULL,
	KorteOmschrijving nvarchar(MAX) NOT NULL
	)  ON [PRIMARY]
  ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
            Using cmd As New SqlClient.SqlCommand("
ALTER TABLE dbo.ParkLand ADD CONSTRAINT
	PK_ParkLand PRIMARY KEY CLUSTERED 
	(
	ID
	) ON [PRIMARY]
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
            ' ParkKenmerk pairs ParkId and KenmerkID with a text Waarde; as with ParkLand, only
            ' the ID primary key constrains it.
            Using cmd As New SqlClient.SqlCommand("
             CREATE TABLE dbo.ParkKenmerk
	(
	ID int NOT NULL IDENTITY (1, 1),
	ParkId int NOT NULL,
	KenmerkID int NOT NULL,
	Waarde nvarchar(255) NOT NULL
	)  ON [PRIMARY]
  ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
            Using cmd As New SqlClient.SqlCommand("
ALTER TABLE dbo.ParkKenmerk ADD CONSTRAINT
	PK_ParkKenmerk PRIMARY KEY CLUSTERED 
	(
	ID
	) ON [PRIMARY]

                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
            ' Afbeelding is the only nullable column, so a row can exist without image bytes;
            ' ParkId, Naam, Beschrijving and OrderNumber have no default and must be supplied on
            ' each insert.
            Using cmd As New SqlClient.SqlCommand("
CREATE TABLE dbo.ParkAfbeelding
	(
	ID int NOT NULL IDENTITY (1, 1),
	ParkId int NOT NULL,
	Naam nvarchar(255) NOT NULL,
	Afbeelding varbinary(MAX) NULL,
	Beschrijving nvarchar(1020) NOT NULL,
	OrderNumber int NOT NULL
	)  ON [PRIMARY]
  ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
            Using cmd As New SqlClient.SqlCommand("
ALTER TABLE dbo.ParkAfbeelding ADD CONSTRAINT
	PK_ParkAfbeelding PRIMARY KEY CLUSTERED 
	(
	ID
	) ON [PRIMARY]

                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.33
    End Function
End Class
Public Class Update_V734
    Inherits DbUpdate
    ''' <summary>
    ''' Adds IsTag only when it is missing, so databases that already got it from the 7.33 step pass
    ''' through without a duplicate-column error, then adds two Park columns.
    ''' </summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            Dim aantal As Integer = 0
            Using cmd As New SqlClient.SqlCommand("
                   SELECT COUNT(1) 
                          From sys.columns 
                          Where object_id = OBJECT_ID(N'[dbo].[Kenmerk]') 
                                 And name = 'IsTag'
                                                         ", connection, trans)
                aantal = cmd.ExecuteScalar
            End Using
            ' 0 means the column is absent; since sys.columns has one row per name, 1 means it
            ' exists and the ALTER is skipped.
            If aantal = 0 Then
                Using cmd As New SqlClient.SqlCommand("
                ALTER TABLE dbo.Kenmerk ADD
                    IsTag bit NOT NULL DEFAULT 0
                ", connection, trans)
                    cmd.ExecuteNonQuery()
                End Using
            End If

            ' Unlike the IsTag add above, this runs without a check, so a database that already
            ' has Afbeelding or Groups on Park fails here.
            Using cmd As New SqlClient.SqlCommand("
                ALTER TABLE dbo.Park ADD
                	Afbeelding varbinary(MAX) NULL,
                    Groups nvarchar(4000)
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.34
    End Function
End Class
Public Class Update_V735
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' ExternalID is added to Park and to the ParkAfbeelding table created by the 7.33
            ' step, each in its own statement and without a default.
            Using cmd As New SqlClient.SqlCommand("
                ALTER TABLE dbo.Park ADD
                	ExternalID nvarchar(255)
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
            Using cmd As New SqlClient.SqlCommand("
                ALTER TABLE dbo.ParkAfbeelding ADD
                	ExternalID nvarchar(255)
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.35
    End Function
End Class
Public Class Update_V736
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' Widens Omschrijving from the nvarchar(255) it got in the 7.33 step to nvarchar(MAX);
            ' widening cannot truncate existing text.
            Using cmd As New SqlClient.SqlCommand("
                ALTER TABLE dbo.ParkLand ALTER COLUMN Omschrijving nvarchar(MAX)
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
            ' Narrows KorteOmschrijving from nvarchar(MAX) to nvarchar(1024); if any stored value
            ' is longer than 1024 characters the ALTER fails and the exception propagates, after
            ' the widening above has already run in the same transaction.
            Using cmd As New SqlClient.SqlCommand("
                ALTER TABLE dbo.ParkLand ALTER COLUMN KorteOmschrijving nvarchar(1024)
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.36
    End Function
End Class

Public Class Update_V737
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' The flag defaults to 0, which fills existing Accommodatie rows.
            Using cmd As New SqlClient.SqlCommand("
                 ALTER TABLE dbo.Accommodatie ADD
                	HcontrolSendPhone bit NOT NULL DEFAULT 0
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.37
    End Function
End Class

Public Class Update_V738
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' Five text columns on Instelling, all NOT NULL with '' so existing rows stay valid;
            ' StEnDCustomFields is nvarchar(MAX), the other four nvarchar(255).
            Using cmd As New SqlClient.SqlCommand("
                 ALTER TABLE dbo.Instelling ADD 
                    StEnDIdentifierType nvarchar(255) NOT NULL DEFAULT '',
                    StEnDTemplateId nvarchar(255) NOT NULL DEFAULT '',
                    StEnDCustomFields nvarchar(MAX) NOT NULL DEFAULT '',
                    StEnDUsername nvarchar(255) NOT NULL DEFAULT '',
                    StEnDPassword nvarchar(255) NOT NULL DEFAULT ''
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
            ' A matching StEnD column on ReserveringReiziger, also defaulting to ''.
            Using cmd As New SqlClient.SqlCommand("
                 ALTER TABLE dbo.ReserveringReiziger ADD 
                    StEnDExemptId nvarchar(255) NOT NULL DEFAULT ''
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.38
    End Function
End Class

Public Class Update_V739
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' AmountAvailable defaults to 0, so existing BookingPrice rows read as 0 until
            ' updated.
            Using cmd As New SqlClient.SqlCommand("
                 ALTER TABLE dbo.BookingPrice ADD 
                    AmountAvailable int NOT NULL DEFAULT 0
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.39
    End Function
End Class

Public Class Update_V740
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' BoekingsInfo joins the ParkLand table from the 7.33 step with a '' default, so
            ' existing rows satisfy NOT NULL.
            Using cmd As New SqlClient.SqlCommand("
                 ALTER TABLE dbo.ParkLand ADD 
                    BoekingsInfo nvarchar(MAX) NOT NULL DEFAULT ''
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.4
    End Function
End Class

Public Class Update_V742
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' USP is capped at 512 characters, with '' on existing AccommodatieLand rows.
            Using cmd As New SqlClient.SqlCommand("
                 ALTER TABLE dbo.AccommodatieLand ADD 
                    USP nvarchar(512) NOT NULL DEFAULT ''
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.42
    End Function
End Class

Public Class Update_V743
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' ExtraKostenLand gets ChannelManagerCode at nvarchar(512), and the next statement
            ' sets Rateplan's column of the same name to that same length.
            Using cmd As New SqlClient.SqlCommand("
                 ALTER TABLE dbo.ExtraKostenLand ADD 
                    ChannelManagerCode nvarchar(512) NOT NULL DEFAULT ''
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            ' Sets Rateplan.ChannelManagerCode to nvarchar(512); if the column was longer and
            ' holds a value over 512 characters, the ALTER fails and the exception propagates.
            Using cmd As New SqlClient.SqlCommand("
                ALTER TABLE dbo.Rateplan ALTER COLUMN ChannelManagerCode nvarchar(512)
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.43
    End Function
End Class
