' Adds the PriceValueAddOn link table between PriceValue and PriceAddOn, then gives PriceLayer,
' PriceAddOn and StayPeriod a nullable IsDeleted datetime column. Unlike Update_V765, the primary
' key is declared inside CREATE TABLE. Each foreign key is added WITH CHECK and then enabled by a
' separate CHECK CONSTRAINT statement. The tables from Update_V765 must already exist, and all
' commands share the caller's transaction.
Imports Garrofen.Models.Interfaces
Imports Garrofen.Data.Interfaces

Public Class Update_V767
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' Declaring the primary key inline means it exists as soon as the table does, so the
            ' foreign keys can follow directly.
            Using commandCreatePriceValueAddOn As New SqlClient.SqlCommand(
                 "
                     CREATE TABLE [dbo].[PriceValueAddOn](
	                    [ID] [int] IDENTITY(1,1) NOT NULL,
	                    [PriceValueID] [int] NOT NULL,
	                    [PriceAddOnID] [int] NOT NULL,
                         CONSTRAINT [PK_PriceValueAddOn] PRIMARY KEY CLUSTERED 
                        (
	                        [ID] ASC
                        )WITH (STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, OPTIMIZE_FOR_SEQUENTIAL_KEY = OFF) ON [PRIMARY]
                        ) ON [PRIMARY]
                       ", connection, trans)
                commandCreatePriceValueAddOn.ExecuteNonQuery()
            End Using

            ' WITH CHECK validates existing rows against the new key. The table was just created
            ' and is empty, so this step cannot fail on data.
            Using commandAddPriceValueAddOnForeignPriceAddOn As New SqlClient.SqlCommand(
                        "
                        ALTER TABLE [dbo].[PriceValueAddOn]  WITH CHECK ADD  CONSTRAINT [FK_PriceValueAddOn_PriceAddOn] FOREIGN KEY([PriceAddOnID])
                        REFERENCES [dbo].[PriceAddOn] ([ID])
                        ", connection, trans)
                commandAddPriceValueAddOnForeignPriceAddOn.ExecuteNonQuery()
            End Using

            ' Enables the foreign key for later inserts and updates, so a PriceAddOnID with no
            ' matching PriceAddOn row is rejected.
            Using commandAddPriceValueAddOnForeignPriceAddOnCheck As New SqlClient.SqlCommand(
                        "
                        ALTER TABLE [dbo].[PriceValueAddOn] CHECK CONSTRAINT [FK_PriceValueAddOn_PriceAddOn]
                      ", connection, trans)
                commandAddPriceValueAddOnForeignPriceAddOnCheck.ExecuteNonQuery()
            End Using

            ' Same pattern for PriceValue, which relies on PK_PriceValue from Update_V765.
            Using commandAddPriceValueAddOnForeignPriceValue As New SqlClient.SqlCommand(
                        "
                        ALTER TABLE [dbo].[PriceValueAddOn]  WITH CHECK ADD  CONSTRAINT [FK_PriceValueAddOn_PriceValue] FOREIGN KEY([PriceValueID])
                        REFERENCES [dbo].[PriceValue] ([ID])
                      ", connection, trans)
                commandAddPriceValueAddOnForeignPriceValue.ExecuteNonQuery()
            End Using

            Using commandAddPriceValueAddOnForeignPriceValueCheck As New SqlClient.SqlCommand(
                        "
                        ALTER TABLE [dbo].[PriceValueAddOn] CHECK CONSTRAINT [FK_PriceValueAddOn_PriceValue]
                ", connection, trans)
                commandAddPriceValueAddOnForeignPriceValueCheck.ExecuteNonQuery()
            End Using


            ' Nullable, so existing rows get NULL when IsDeleted is added. The same holds for
            ' PriceAddOn and StayPeriod below.
            Using commandAddColumnIsDeletedToPriceLayer As New SqlClient.SqlCommand(
                    "
                    ALTER TABLE dbo.PriceLayer
                    ADD IsDeleted datetime NULL
                   ", connection, trans)
                commandAddColumnIsDeletedToPriceLayer.ExecuteNonQuery()
            End Using

            Using commandAddColumnIsDeletedToPriceAddOn As New SqlClient.SqlCommand(
                    "
                    ALTER TABLE dbo.PriceAddOn
                    ADD IsDeleted datetime NULL
                   ", connection, trans)
                commandAddColumnIsDeletedToPriceAddOn.ExecuteNonQuery()
            End Using

            Using commandAddColumnIsDeletedToStayPeriod As New SqlClient.SqlCommand(
                    "
                    ALTER TABLE dbo.StayPeriod
                    ADD IsDeleted datetime NULL
                ", connection, trans)
                commandAddColumnIsDeletedToStayPeriod.ExecuteNonQuery()
            End Using


        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.67
    End Function
End Class
