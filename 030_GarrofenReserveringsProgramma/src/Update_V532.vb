' Applies two schema changes for version 5.32, in order, on the caller's connection and
' transaction. First it adds CreatedOn and CreatedBy to AccommodatieBlokkering, then twelve
' monthly target columns to ReserveringGroep.
Imports System.Data.SqlClient

Public Class Update_V532
    Inherits DbUpdate


    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            ' Both columns are nullable with no default, so existing rows, and any later inserts
            ' that omit them, hold NULL.
            Using cmd As New SqlCommand(" ALTER TABLE dbo.AccommodatieBlokkering ADD CreatedOn datetime NULL, CreatedBy nvarchar(255) NULL", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
            ' Adds twelve decimal(16,2) columns, TargetJanNext through TargetDecNext, in one
            ' ALTER. NOT NULL with default 0 fills them with 0 for every existing group. Each
            ' value holds up to 14 integer digits and 2 decimals, at most 99999999999999.99.
            Using cmd As New SqlCommand(" ALTER TABLE dbo.ReserveringGroep ADD
                                                                TargetJanNext decimal(16,2) NOT NULL Default 0,
                                                                TargetFebNext decimal(16,2) NOT NULL Default 0,
                                                                TargetMrtNext decimal(16,2) NOT NULL Default 0,
                                                                TargetAprNext decimal(16,2) NOT NULL Default 0,
                                                                TargetMeiNext decimal(16,2) NOT NULL Default 0,
                                                                TargetJunNext decimal(16,2) NOT NULL Default 0,
                                                                TargetJulNext decimal(16,2) NOT NULL Default 0,
                                                                TargetAugNext decimal(16,2) NOT NULL Default 0,
                                                                TargetSepNext decimal(16,2) NOT NULL Default 0,
                                                                TargetOktNext decimal(16,2) NOT NULL Default 0,
                                                                TargetNovNext decimal(16,2) NOT NULL Default 0,
                                                                TargetDecNext decimal(16,2) NOT NULL Default 0", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' If the second ALTER fails, the first one's change stays inside the same transaction,
            ' for the caller to commit or roll back.
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' 5.32D is held exactly as a Decimal, just above 5.31D.
        Return 5.32D
    End Function
End Class
