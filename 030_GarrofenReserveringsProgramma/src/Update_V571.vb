' Creates six review tables (reviews, the accommodations they apply to, their questions with
' per-language texts, submitted results and per-question answers), then links them with foreign
' keys. Every statement runs through its own SqlCommand on the caller's connection and
' transaction, so nothing is committed here. All tables are created before any constraint is
' added, because a foreign key needs both tables to exist; Accommodatie and Taal must already be
' present.
Imports System.Data.SqlClient

Public Class Update_V571
	Inherits DbUpdate

	''' <summary>
	''' Statements run strictly in sequence. The first failure leaves the method and skips the rest,
	''' while earlier statements stay pending in trans until the caller commits or rolls back. Since
	''' CREATE TABLE fails when the table already exists, running this against a database where it
	''' was committed throws on the first statement.
	''' </summary>
	Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' Review is the root of the cascade chain below. IDENTITY(1,1) numbers rows 1, 2, 3
            ' and so on. IsDeleted is a nullable datetime rather than a bit.
            Using commandUpdHuis As New SqlCommand("
CREATE TABLE [dbo].[Review](
	[ID] [int] IDENTITY(1,1) NOT NULL,
	[Name] [nvarchar](255) NOT NULL,
	[IsDeleted] [datetime] NULL,
 CONSTRAINT [PK_Review] PRIMARY KEY CLUSTERED 
(
	[ID] ASC
)WITH (STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF) ON [PRIMARY]
) ON [PRIMARY]
", connection, trans)
                commandUpdHuis.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try

        Try
            ' Many-to-many link: one row per pairing of a Review with an Accommodatie, so a review
            ' can cover several accommodations and an accommodation can sit under several reviews.
            Using commandUpdHuis As New SqlCommand("
CREATE TABLE [dbo].[ReviewAccommodation](
	[ID] [int] IDENTITY(1,1) NOT NULL,
	[ReviewID] [int] NOT NULL,
	[AccommodationID] [int] NOT NULL,
 CONSTRAINT [PK_ReviewAccommodation] PRIMARY KEY CLUSTERED 
(
	[ID] ASC
)WITH (STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF) ON [PRIMARY]
) ON [PRIMARY]
", connection, trans)
                commandUpdHuis.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try

        Try
            ' The three bit columns and both int type columns are NOT NULL with no default, so
            ' every insert must supply all five.
            Using commandUpdHuis As New SqlCommand("
CREATE TABLE [dbo].[ReviewQuestion](
	[ID] [int] IDENTITY(1,1) NOT NULL,
	[ReviewID] [int] NOT NULL,
	[Type] [int] NOT NULL,
	[Required] [bit] NOT NULL,
	[ShowInTotals] [bit] NOT NULL,
	[ShowInReview] [bit] NOT NULL,
	[QuestionType] [int] NOT NULL,
 CONSTRAINT [PK_ReviewQuestion] PRIMARY KEY CLUSTERED 
(
	[ID] ASC
)WITH (STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF) ON [PRIMARY]
) ON [PRIMARY]
", connection, trans)
                commandUpdHuis.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try

        Try
            ' Description and QuestionTypeValue are nvarchar(max). That is why this table and the
            ' next two add TEXTIMAGE_ON, which places large-value data on the PRIMARY filegroup as
            ' well.
            Using commandUpdHuis As New SqlCommand("
CREATE TABLE [dbo].[ReviewQuestionLanguage](
	[ID] [int] IDENTITY(1,1) NOT NULL,
	[ReviewQuestionID] [int] NOT NULL,
	[LanguageID] [int] NOT NULL,
	[Title] [nvarchar](255) NOT NULL,
	[Description] [nvarchar](max) NOT NULL,
	[QuestionTypeValue] [nvarchar](max) NOT NULL,
 CONSTRAINT [PK_ReviewQuestionLanguage] PRIMARY KEY CLUSTERED 
(
	[ID] ASC
)WITH (STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF) ON [PRIMARY]
) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]
", connection, trans)
                commandUpdHuis.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try

        Try
            ' Each row pairs a ReviewResult with a ReviewQuestion, and Resultvalue keeps the value
            ' as text whatever the question's type.
            Using commandUpdHuis As New SqlCommand("
CREATE TABLE [dbo].[ReviewQuestionResult](
	[ID] [int] IDENTITY(1,1) NOT NULL,
	[ReviewResultID] [int] NOT NULL,
	[ReviewQuestionID] [int] NOT NULL,
	[Resultvalue] [nvarchar](max) NOT NULL,
 CONSTRAINT [PK_ReviewQuestionResult] PRIMARY KEY CLUSTERED 
(
	[ID] ASC
)WITH (STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF) ON [PRIMARY]
) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]
", connection, trans)
                commandUpdHuis.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try

        Try
            ' ReservationID is the only nullable column, so a result can be stored without a
            ' reservation, but ReviewID, AccommodationID and the four text columns are required.
            Using commandUpdHuis As New SqlCommand("
CREATE TABLE [dbo].[ReviewResult](
	[ID] [int] IDENTITY(1,1) NOT NULL,
	[ReviewID] [int] NOT NULL,
	[AccommodationID] [int] NOT NULL,
	[ReservationID] [int] NULL,
	[Name] [nvarchar](255) NOT NULL,
	[City] [nvarchar](255) NOT NULL,
	[Title] [nvarchar](255) NOT NULL,
	[Description] [nvarchar](max) NOT NULL,
 CONSTRAINT [PK_ReviewResult] PRIMARY KEY CLUSTERED 
(
	[ID] ASC
)WITH (STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF) ON [PRIMARY]
) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]
", connection, trans)
                commandUpdHuis.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try


        Try
            ' WITH CHECK validates existing rows, of which a newly created table has none. ON
            ' DELETE CASCADE makes deleting an Accommodatie row also delete its
            ' ReviewAccommodation links.
            Using commandUpdHuis As New SqlCommand("
ALTER TABLE [dbo].[ReviewAccommodation]  WITH CHECK ADD  CONSTRAINT [FK_ReviewAccommodation_Accommodatie] FOREIGN KEY([AccommodationID])
REFERENCES [dbo].[Accommodatie] ([ID])
ON DELETE CASCADE
", connection, trans)
                commandUpdHuis.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try

        Try
            ' Enables the constraint so SQL Server checks it on later inserts and updates; the
            ' same pairing follows every ADD below.
            Using commandUpdHuis As New SqlCommand("
ALTER TABLE [dbo].[ReviewAccommodation] CHECK CONSTRAINT [FK_ReviewAccommodation_Accommodatie]
", connection, trans)
                commandUpdHuis.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try


        Try
            ' Deleting a Review removes its ReviewAccommodation rows here and, through the next
            ' constraint, its ReviewQuestion rows.
            Using commandUpdHuis As New SqlCommand("
ALTER TABLE [dbo].[ReviewAccommodation]  WITH CHECK ADD  CONSTRAINT [FK_ReviewAccommodation_Review] FOREIGN KEY([ReviewID])
REFERENCES [dbo].[Review] ([ID])
ON DELETE CASCADE
", connection, trans)
                commandUpdHuis.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try

        Try
            Using commandUpdHuis As New SqlCommand("
ALTER TABLE [dbo].[ReviewAccommodation] CHECK CONSTRAINT [FK_ReviewAccommodation_Review]
", connection, trans)
                commandUpdHuis.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try


        Try
            Using commandUpdHuis As New SqlCommand("
ALTER TABLE [dbo].[ReviewQuestion]  WITH CHECK ADD  CONSTRAINT [FK_ReviewQuestion_Review] FOREIGN KEY([ReviewID])
REFERENCES [dbo].[Review] ([ID])
ON DELETE CASCADE
", connection, trans)
                commandUpdHuis.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try

        Try
            Using commandUpdHuis As New SqlCommand("
ALTER TABLE [dbo].[ReviewQuestion] CHECK CONSTRAINT [FK_ReviewQuestion_Review]
", connection, trans)
                commandUpdHuis.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try

        Try
            ' The chain continues: removing a ReviewQuestion, directly or through its Review,
            ' removes its ReviewQuestionLanguage rows.
            Using commandUpdHuis As New SqlCommand("
ALTER TABLE [dbo].[ReviewQuestionLanguage]  WITH CHECK ADD  CONSTRAINT [FK_ReviewQuestionLanguage_ReviewQuestion] FOREIGN KEY([ReviewQuestionID])
REFERENCES [dbo].[ReviewQuestion] ([ID])
ON DELETE CASCADE
", connection, trans)
                commandUpdHuis.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try

        Try
            Using commandUpdHuis As New SqlCommand("
ALTER TABLE [dbo].[ReviewQuestionLanguage] CHECK CONSTRAINT [FK_ReviewQuestionLanguage_ReviewQuestion]
", connection, trans)
                commandUpdHuis.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try

        Try
            Using commandUpdHuis As New SqlCommand("
ALTER TABLE [dbo].[ReviewQuestionLanguage]  WITH CHECK ADD  CONSTRAINT [FK_ReviewQuestionLanguage_Taal] FOREIGN KEY([LanguageID])
REFERENCES [dbo].[Taal] ([ID])
ON DELETE CASCADE
", connection, trans)
                commandUpdHuis.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try

        Try
            Using commandUpdHuis As New SqlCommand("
ALTER TABLE [dbo].[ReviewQuestionLanguage] CHECK CONSTRAINT [FK_ReviewQuestionLanguage_Taal]
", connection, trans)
                commandUpdHuis.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try

        Try
            ' No ON DELETE clause, so NO ACTION applies. A ReviewQuestion with rows here cannot be
            ' deleted, and because the Review cascade reaches ReviewQuestion, deleting such a
            ' Review is rejected as a whole.
            Using commandUpdHuis As New SqlCommand("
ALTER TABLE [dbo].[ReviewQuestionResult]  WITH CHECK ADD  CONSTRAINT [FK_ReviewQuestionResult_ReviewQuestion] FOREIGN KEY([ReviewQuestionID])
REFERENCES [dbo].[ReviewQuestion] ([ID])
", connection, trans)
                commandUpdHuis.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try

        Try
            Using commandUpdHuis As New SqlCommand("
ALTER TABLE [dbo].[ReviewQuestionResult] CHECK CONSTRAINT [FK_ReviewQuestionResult_ReviewQuestion]
", connection, trans)
                commandUpdHuis.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try

        Try
            ' Also NO ACTION: an Accommodatie with ReviewResult rows cannot be deleted, even
            ' though its ReviewAccommodation links would cascade.
            Using commandUpdHuis As New SqlCommand("
ALTER TABLE [dbo].[ReviewResult]  WITH CHECK ADD  CONSTRAINT [FK_ReviewResult_Accommodatie] FOREIGN KEY([AccommodationID])
REFERENCES [dbo].[Accommodatie] ([ID])
", connection, trans)
                commandUpdHuis.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try

        Try
            Using commandUpdHuis As New SqlCommand("
ALTER TABLE [dbo].[ReviewResult] CHECK CONSTRAINT [FK_ReviewResult_Accommodatie]
                ", connection, trans)
                commandUpdHuis.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' The D suffix makes 5.71 an exact Decimal rather than a binary Double.
        Return 5.71D
    End Function

End Class
