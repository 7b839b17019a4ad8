' Creates the pricing schema as a chain of separate DDL commands, all run on the caller's
' connection and transaction. It builds twelve tables, each with a clustered primary key on an
' IDENTITY(1,1) ID, and links them with foreign keys. PriceLayer sits at the top and
' PriceDefinition hangs off it; PricePeriod, PriceDefinitionAddOn, PriceValue, PriceFor and
' PriceRestriction all point at PriceDefinition. PriceAddOn and StayPeriod are shared tables
' reached through link tables. The order is set by dependencies: a table and its primary key must
' exist before any foreign key targets it. So each CREATE TABLE is followed by its key and then by
' constraints to tables already built.
Imports Garrofen.Models.Interfaces
Imports Garrofen.Data.Interfaces

Public Class Update_V765
    Inherits DbUpdate
    ''' <summary>
    ''' Each command is given trans as well as connection. SqlClient throws if a command runs on a
    ''' connection with a pending local transaction and its Transaction is not set.
    ''' </summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        ' SQL Server DDL is transactional. If any later step fails, rolling back trans also
        ' removes the tables and constraints already created above it.
        Try
            ' PriceLayer comes first because PriceDefinition's foreign key targets it. IDENTITY
            ' (1, 1) numbers inserted rows 1, 2, 3 and so on. DatumtijdLaatstGewijzigd is
            ' nullable, so a row can be inserted without it.
            Using commandCreatePriceLayer As New SqlClient.SqlCommand(
                "
CREATE TABLE dbo.PriceLayer
	(
	ID int NOT NULL IDENTITY (1, 1),
	DatumtijdLaatstGewijzigd datetime NULL,
	Name nvarchar(255) NOT NULL,
	SortOrder int NOT NULL
	)  ON [PRIMARY]
                ", connection, trans)
                ' For DDL statements, ExecuteNonQuery returns -1, and the result is not used here.
                commandCreatePriceLayer.ExecuteNonQuery()
            End Using

            ' This key must exist before FK_PriceDefinition_PriceLayer, because SQL Server only
            ' lets a foreign key reference a primary key or unique constraint. IGNORE_DUP_KEY =
            ' OFF makes an insert with a duplicate ID fail as a whole instead of skipping that
            ' row.
            Using commandCreatePricePriceLayerPrimaryKey As New SqlClient.SqlCommand(
                "
ALTER TABLE dbo.PriceLayer ADD CONSTRAINT
	PK_PriceLayer PRIMARY KEY CLUSTERED 
	(
	ID
	) WITH( STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]

                ", connection, trans)
                commandCreatePricePriceLayerPrimaryKey.ExecuteNonQuery()
            End Using


            ' IsDeleted is a nullable datetime, not a bit. PriceLayerID is NOT NULL, so every
            ' definition needs a layer. SourcePriceDefinitionID is nullable and gets no foreign
            ' key in this update, so the database does not check its value against any row.
            Using commandCreatePriceDefinition As New SqlClient.SqlCommand(
                "
CREATE TABLE dbo.PriceDefinition
	(
	ID int NOT NULL IDENTITY (1, 1),
	DatumtijdLaatstGewijzigd datetime NULL,
	IsDeleted datetime NULL,
	PriceLayerID int NOT NULL,
	SourcePriceDefinitionID int NULL,
	Name nvarchar(255) NOT NULL
	)  ON [PRIMARY]

                ", connection, trans)
                commandCreatePriceDefinition.ExecuteNonQuery()
            End Using

            ' Keyed here, before the five tables that reference PriceDefinition add their foreign
            ' keys to it.
            Using commandCreatePriceDefinitionPrimaryKey As New SqlClient.SqlCommand(
                "
ALTER TABLE dbo.PriceDefinition ADD CONSTRAINT
	PK_PriceDefinition PRIMARY KEY CLUSTERED 
	(
	ID
	) WITH( STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]

                ", connection, trans)
                commandCreatePriceDefinitionPrimaryKey.ExecuteNonQuery()
            End Using

            ' With ON DELETE NO ACTION, a PriceLayer row cannot be deleted while any
            ' PriceDefinition still points at it; those rows must be removed or repointed first.
            ' ON UPDATE NO ACTION likewise blocks changing a referenced ID.
            Using commandCreatePriceDefinitionPriceLayerForeignKey As New SqlClient.SqlCommand(
                "
ALTER TABLE dbo.PriceDefinition ADD CONSTRAINT
	FK_PriceDefinition_PriceLayer FOREIGN KEY
	(
	PriceLayerID
	) REFERENCES dbo.PriceLayer
	(
	ID
	) ON UPDATE  NO ACTION 
	 ON DELETE  NO ACTION 

                ", connection, trans)
                commandCreatePriceDefinitionPriceLayerForeignKey.ExecuteNonQuery()
            End Using

            ' [From] is bracketed because FROM is a reserved word in T-SQL; Until is not, so it
            ' needs no brackets. Both bounds are required on every period.
            Using commandCreatePricePeriod As New SqlClient.SqlCommand(
                "
CREATE TABLE dbo.PricePeriod
	(
	ID int NOT NULL IDENTITY (1, 1),
	PriceDefinitionID int NOT NULL,
	[From] datetime NOT NULL,
	Until datetime NOT NULL
	)  ON [PRIMARY]

                ", connection, trans)
                commandCreatePricePeriod.ExecuteNonQuery()
            End Using

            ' No table in this update references PricePeriod, so its key is needed only for
            ' identifying rows by ID.
            Using commandCreatePricePeriodPrimaryKey As New SqlClient.SqlCommand(
                "
ALTER TABLE dbo.PricePeriod ADD CONSTRAINT
	PK_PricePeriod PRIMARY KEY CLUSTERED 
	(
	ID
	) WITH( STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]


                ", connection, trans)
                commandCreatePricePeriodPrimaryKey.ExecuteNonQuery()
            End Using

            ' Ties each period to one PriceDefinition. With NO ACTION, deleting a definition fails
            ' while any of its periods remain.
            Using commandCreatePricePeriodPriceDefinitionForeignKey As New SqlClient.SqlCommand(
                "
ALTER TABLE dbo.PricePeriod ADD CONSTRAINT
	FK_PricePeriod_PriceDefinition FOREIGN KEY
	(
	PriceDefinitionID
	) REFERENCES dbo.PriceDefinition
	(
	ID
	) ON UPDATE  NO ACTION 
	 ON DELETE  NO ACTION 

                ", connection, trans)
                commandCreatePricePeriodPriceDefinitionForeignKey.ExecuteNonQuery()
            End Using

            ' AddOnAmount decimal(16, 2) holds up to 14 digits before the point and 2 after, for
            ' example 12345678901234.56. A value with more decimals is rounded to two when stored.
            ' PriceAddOn references no other table, so only the link tables depend on its position
            ' in the order.
            Using commandCreatePriceAddOn As New SqlClient.SqlCommand(
                "
CREATE TABLE dbo.PriceAddOn
	(
	ID int NOT NULL IDENTITY (1, 1),
	Name nvarchar(255) NOT NULL,
	AddOnType int NOT NULL,
	AddOnAmount decimal(16, 2) NOT NULL
	)  ON [PRIMARY]

                ", connection, trans)
                commandCreatePriceAddOn.ExecuteNonQuery()
            End Using


            ' Must be in place before PriceDefinitionAddOn, PriceForStayPeriodAddOn and
            ' PriceForAddOn add their foreign keys to PriceAddOn.
            Using commandCreatePriceAddOnPrimaryKey As New SqlClient.SqlCommand(
                 "
ALTER TABLE dbo.PriceAddOn ADD CONSTRAINT
	PK_PriceAddOn PRIMARY KEY CLUSTERED 
	(
	ID
	) WITH( STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]

                ", connection, trans)
                commandCreatePriceAddOnPrimaryKey.ExecuteNonQuery()
            End Using


            ' Link table between PriceDefinition and PriceAddOn. The key is the surrogate ID and
            ' no unique constraint covers the two columns, so the same pair can be stored more
            ' than once.
            Using commandCreatePriceDefinitionAddOn As New SqlClient.SqlCommand(
                "
CREATE TABLE dbo.PriceDefinitionAddOn
	(
	ID int NOT NULL IDENTITY (1, 1),
	PriceDefinitionID int NOT NULL,
	PriceAddOnID int NOT NULL
	)  ON [PRIMARY]
                ", connection, trans)
                commandCreatePriceDefinitionAddOn.ExecuteNonQuery()
            End Using


            ' Clustered on the surrogate ID rather than on the pair of linked IDs.
            Using commandCreatePriceDefinitionAddOnPrimaryKey As New SqlClient.SqlCommand(
                "
ALTER TABLE dbo.PriceDefinitionAddOn ADD CONSTRAINT
	PK_PriceDefinitionAddOn PRIMARY KEY CLUSTERED 
	(
	ID
	) WITH( STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]

                ", connection, trans)
                commandCreatePriceDefinitionAddOnPrimaryKey.ExecuteNonQuery()
            End Using

            ' Both referenced tables already have primary keys at this point. That is why these
            ' two foreign keys come after PK_PriceDefinition and PK_PriceAddOn.
            Using commandAddPriceDefinitionAddOnForeignPriceDefinition As New SqlClient.SqlCommand(
                "
ALTER TABLE dbo.PriceDefinitionAddOn ADD CONSTRAINT
	FK_PriceDefinitionAddOn_PriceDefinition FOREIGN KEY
	(
	PriceDefinitionID
	) REFERENCES dbo.PriceDefinition
	(
	ID
	) ON UPDATE  NO ACTION 
	 ON DELETE  NO ACTION 
                ", connection, trans)
                commandAddPriceDefinitionAddOnForeignPriceDefinition.ExecuteNonQuery()
            End Using

            ' With NO ACTION, a PriceAddOn row that any definition links to cannot be deleted
            ' until those links are removed.
            Using commandAddPriceDefinitionAddOnForeignAddOn As New SqlClient.SqlCommand(
                "
ALTER TABLE dbo.PriceDefinitionAddOn ADD CONSTRAINT
	FK_PriceDefinitionAddOn_PriceAddOn FOREIGN KEY
	(
	PriceAddOnID
	) REFERENCES dbo.PriceAddOn
	(
	ID
	) ON UPDATE  NO ACTION 
	 ON DELETE  NO ACTION 
                ", connection, trans)
                commandAddPriceDefinitionAddOnForeignAddOn.ExecuteNonQuery()
            End Using

            ' StayPeriod depends on no other table. NumberOfNights and ArrivalDays are plain NOT
            ' NULL ints with no range check at the database level.
            Using commandCreateStayPeriod As New SqlClient.SqlCommand(
                "
CREATE TABLE dbo.StayPeriod
	(
	ID int NOT NULL IDENTITY (1, 1),
	DatumtijdLaatstGewijzigd datetime NULL,
	Name nvarchar(255) NOT NULL,
	NumberOfNights int NOT NULL,
	ArrivalDays int NOT NULL
	)  ON [PRIMARY]
                ", connection, trans)
                commandCreateStayPeriod.ExecuteNonQuery()
            End Using


            ' Keyed before FK_PriceForStayPeriod_StayPeriod references it.
            Using commandCreateStayPeriodPrimaryKey As New SqlClient.SqlCommand(
                "
ALTER TABLE dbo.StayPeriod ADD CONSTRAINT
	PK_StayPeriod PRIMARY KEY CLUSTERED 
	(
	ID
	) WITH( STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]

                ", connection, trans)
                commandCreateStayPeriodPrimaryKey.ExecuteNonQuery()
            End Using

            ' Only PriceDefinitionID gets a foreign key here. GroupID and ObjectID are nullable
            ' and unchecked by the database. IsBasePrice, PersonType and CountPersonsFrom are NOT
            ' NULL, so every insert must supply them.
            Using commandCreatePriceValue As New SqlClient.SqlCommand(
                "
CREATE TABLE dbo.PriceValue
	(
	ID int NOT NULL IDENTITY (1, 1),
	PriceDefinitionID int NOT NULL,
	GroupID int NULL,
	ObjectID int NULL,
	IsBasePrice bit NOT NULL,
	PersonType int NOT NULL,
	CountPersonsFrom int NOT NULL
	)  ON [PRIMARY]
                ", connection, trans)
                commandCreatePriceValue.ExecuteNonQuery()
            End Using

            ' Must exist before PriceForStayPeriod references PriceValue, and before
            ' PriceValueAddOn does in Update_V767.
            Using commandCreatePriceValuePrimaryKey As New SqlClient.SqlCommand(
                "
ALTER TABLE dbo.PriceValue ADD CONSTRAINT
	PK_PriceValue PRIMARY KEY CLUSTERED 
	(
	ID
	) WITH( STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]

                ", connection, trans)
                commandCreatePriceValuePrimaryKey.ExecuteNonQuery()
            End Using

            ' With NO ACTION, deleting a PriceDefinition fails while PriceValue rows still point
            ' at it.
            Using commandCreatePriceValuePriceDefinitionForeign As New SqlClient.SqlCommand(
                "
ALTER TABLE dbo.PriceValue ADD CONSTRAINT
	FK_PriceValue_PriceDefinition FOREIGN KEY
	(
	PriceDefinitionID
	) REFERENCES dbo.PriceDefinition
	(
	ID
	) ON UPDATE  NO ACTION 
	 ON DELETE  NO ACTION 
                ", connection, trans)
                commandCreatePriceValuePriceDefinitionForeign.ExecuteNonQuery()
            End Using

            ' FixedPrice is nullable alongside the IsFixedPrice flag, and no check constraint
            ' links the two, so keeping them consistent rests on the code that writes rows.
            ' decimal(16, 2) gives the same range as AddOnAmount.
            Using commandCreatePriceForStayPeriod As New SqlClient.SqlCommand(
                "
CREATE TABLE dbo.PriceForStayPeriod
	(
	ID int NOT NULL IDENTITY (1, 1),
	StayPeriodID int NOT NULL,
	PriceValueID int NOT NULL,
	IsFixedPrice bit NOT NULL,
	FixedPrice decimal(16, 2) NULL
	)  ON [PRIMARY]
                ", connection, trans)
                commandCreatePriceForStayPeriod.ExecuteNonQuery()
            End Using

            ' Keyed before the two foreign keys below and before PriceForStayPeriodAddOn is
            ' created.
            Using commandCreatePriceForStayPeriodPrimaryKey As New SqlClient.SqlCommand(
                "
ALTER TABLE dbo.PriceForStayPeriod ADD CONSTRAINT
	PK_PriceForStayPeriod PRIMARY KEY CLUSTERED 
	(
	ID
	) WITH( STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
                ", connection, trans)
                commandCreatePriceForStayPeriodPrimaryKey.ExecuteNonQuery()
            End Using


            ' Created only after both StayPeriod and PriceValue have primary keys, since this
            ' table references both.
            Using commandCreatePriceForStayPeriodStayPeriodForeignKey As New SqlClient.SqlCommand(
                "
ALTER TABLE dbo.PriceForStayPeriod ADD CONSTRAINT
	FK_PriceForStayPeriod_StayPeriod FOREIGN KEY
	(
	StayPeriodID
	) REFERENCES dbo.StayPeriod
	(
	ID
	) ON UPDATE  NO ACTION 
	 ON DELETE  NO ACTION 
                ", connection, trans)
                commandCreatePriceForStayPeriodStayPeriodForeignKey.ExecuteNonQuery()
            End Using

            ' A PriceValue row used here cannot be deleted until its PriceForStayPeriod rows are
            ' removed.
            Using commandCreatePriceForStayPeriodPriceValueForeignKey As New SqlClient.SqlCommand(
                "
ALTER TABLE dbo.PriceForStayPeriod ADD CONSTRAINT
	FK_PriceForStayPeriod_PriceValue FOREIGN KEY
	(
	PriceValueID
	) REFERENCES dbo.PriceValue
	(
	ID
	) ON UPDATE  NO ACTION 
	 ON DELETE  NO ACTION 
	
                ", connection, trans)
                commandCreatePriceForStayPeriodPriceValueForeignKey.ExecuteNonQuery()
            End Using

            ' Link table from a PriceForStayPeriod row to a PriceAddOn, using the same
            ' surrogate-ID pattern as PriceDefinitionAddOn.
            Using commandCreatePriceForStayPeriodAddOn As New SqlClient.SqlCommand(
                "
CREATE TABLE dbo.PriceForStayPeriodAddOn
	(
	ID int NOT NULL IDENTITY (1, 1),
	PriceForStayPeriodID int NOT NULL,
	PriceAddOnID int NOT NULL
	)  ON [PRIMARY]
	
                ", connection, trans)
                commandCreatePriceForStayPeriodAddOn.ExecuteNonQuery()
            End Using

            Using commandCreatePriceForStayPeriodAddOnPrimaryKey As New SqlClient.SqlCommand(
                "
ALTER TABLE dbo.PriceForStayPeriodAddOn ADD CONSTRAINT
	PK_PriceForStayPeriodAddOn PRIMARY KEY CLUSTERED 
	(
	ID
	) WITH( STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]

	
                ", connection, trans)
                commandCreatePriceForStayPeriodAddOnPrimaryKey.ExecuteNonQuery()
            End Using

            ' With NO ACTION, an add-on linked here cannot be deleted while the link remains.
            Using commandCreatePriceForStayPeriodAddOnAddOnForeignKey As New SqlClient.SqlCommand(
                "
ALTER TABLE dbo.PriceForStayPeriodAddOn ADD CONSTRAINT
	FK_PriceForStayPeriodAddOn_PriceAddOn FOREIGN KEY
	(
	PriceAddOnID
	) REFERENCES dbo.PriceAddOn
	(
	ID
	) ON UPDATE  NO ACTION 
	 ON DELETE  NO ACTION 
	
                ", connection, trans)
                commandCreatePriceForStayPeriodAddOnAddOnForeignKey.ExecuteNonQuery()
            End Using

            ' BusinessID has no foreign key and BusinessType is a plain int, so the database
            ' checks neither value. Only PriceDefinitionID is constrained.
            Using commandCreatePriceFor As New SqlClient.SqlCommand(
                "
CREATE TABLE dbo.PriceFor
	(
	ID int NOT NULL IDENTITY (1, 1),
	BusinessID int NOT NULL,
	BusinessType int NOT NULL,
	PriceDefinitionID int NOT NULL
	)  ON [PRIMARY]
	
                ", connection, trans)
                commandCreatePriceFor.ExecuteNonQuery()
            End Using

            ' Must exist before FK_PriceForAddOn_PriceFor references it.
            Using commandCreatePriceForPrimaryKey As New SqlClient.SqlCommand(
                "
ALTER TABLE dbo.PriceFor ADD CONSTRAINT
	PK_PriceFor PRIMARY KEY CLUSTERED 
	(
	ID
	) WITH( STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]

	
                ", connection, trans)
                commandCreatePriceForPrimaryKey.ExecuteNonQuery()
            End Using

            ' Deleting a PriceDefinition fails while PriceFor rows still reference it.
            Using commandCreatePriceForPriceDefinitionForeignKey As New SqlClient.SqlCommand(
                "
ALTER TABLE dbo.PriceFor ADD CONSTRAINT
	FK_PriceFor_PriceDefinition FOREIGN KEY
	(
	PriceDefinitionID
	) REFERENCES dbo.PriceDefinition
	(
	ID
	) ON UPDATE  NO ACTION 
	 ON DELETE  NO ACTION 
	
                ", connection, trans)
                commandCreatePriceForPriceDefinitionForeignKey.ExecuteNonQuery()
            End Using

            ' Created after PriceFor and PriceAddOn are keyed, because both of its foreign keys
            ' target them.
            Using commandCreatePriceForAddOn As New SqlClient.SqlCommand(
                "
CREATE TABLE dbo.PriceForAddOn
	(
	ID int NOT NULL IDENTITY (1, 1),
	PriceForID int NOT NULL,
	PriceAddOnID int NOT NULL
	)  ON [PRIMARY]
	
                ", connection, trans)
                commandCreatePriceForAddOn.ExecuteNonQuery()
            End Using

            Using commandCreatePriceforAddOnPrimaryKey As New SqlClient.SqlCommand(
                "
ALTER TABLE dbo.PriceForAddOn ADD CONSTRAINT
	PK_PriceForAddOn PRIMARY KEY CLUSTERED 
	(
	ID
	) WITH( STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
	
                ", connection, trans)
                commandCreatePriceforAddOnPrimaryKey.ExecuteNonQuery()
            End Using

            ' A PriceFor row cannot be deleted until its PriceForAddOn rows are removed.
            Using commandCreatePriceforAddOnPriceForForeignKey As New SqlClient.SqlCommand(
                "
ALTER TABLE dbo.PriceForAddOn ADD CONSTRAINT
	FK_PriceForAddOn_PriceFor FOREIGN KEY
	(
	PriceForID
	) REFERENCES dbo.PriceFor
	(
	ID
	) ON UPDATE  NO ACTION 
	 ON DELETE  NO ACTION 
                ", connection, trans)
                commandCreatePriceforAddOnPriceForForeignKey.ExecuteNonQuery()
            End Using

            Using commandCreatePriceforAddOnAddOnForeignKey As New SqlClient.SqlCommand(
                "
ALTER TABLE dbo.PriceForAddOn ADD CONSTRAINT
	FK_PriceForAddOn_PriceAddOn FOREIGN KEY
	(
	PriceAddOnID
	) REFERENCES dbo.PriceAddOn
	(
	ID
	) ON UPDATE  NO ACTION 
	 ON DELETE  NO ACTION 
                ", connection, trans)
                commandCreatePriceforAddOnAddOnForeignKey.ExecuteNonQuery()
            End Using

            ' DaysOfWeek is required, while MinStay, MaxStay, IsNoDeparture and IsNoArrival are
            ' nullable, so a restriction row may fill in only some of them.
            Using commandCreatePriceRestriction As New SqlClient.SqlCommand(
                "
CREATE TABLE dbo.PriceRestriction
	(
	ID int NOT NULL IDENTITY (1, 1),
	DaysOfWeek int NOT NULL,
	PriceDefinitionID int NOT NULL,
	MinStay int NULL,
	MaxStay int NULL,
	IsNoDeparture bit NULL,
	IsNoArrival bit NULL
	)  ON [PRIMARY]
                ", connection, trans)
                commandCreatePriceRestriction.ExecuteNonQuery()
            End Using

            Using commandCreatePriceRestrictionPrimaryKey As New SqlClient.SqlCommand(
                "
ALTER TABLE dbo.PriceRestriction ADD CONSTRAINT
	PK_PriceRestriction PRIMARY KEY CLUSTERED 
	(
	ID
	) WITH( STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]

                ", connection, trans)
                commandCreatePriceRestrictionPrimaryKey.ExecuteNonQuery()
            End Using


            ' Last constraint of the update. PriceDefinition is the only table PriceRestriction
            ' references.
            Using commandCreatePriceRestrictionPriceDefinitionForeignKey As New SqlClient.SqlCommand(
                "
ALTER TABLE dbo.PriceRestriction ADD CONSTRAINT
	FK_PriceRestriction_PriceDefinition FOREIGN KEY
	(
	PriceDefinitionID
	) REFERENCES dbo.PriceDefinition
	(
	ID
	) ON UPDATE  NO ACTION 
	 ON DELETE  NO ACTION 
                ", connection, trans)
                commandCreatePriceRestrictionPriceDefinitionForeignKey.ExecuteNonQuery()
            End Using



        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace. No rollback
            ' happens in this method; that is up to the owner of trans.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the version this update belongs to as a Decimal. 7.65 compares below the 7.66 of the
    ''' next update.
    ''' </summary>
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.65
    End Function
End Class
