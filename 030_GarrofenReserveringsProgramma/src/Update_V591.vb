''' <summary>
''' Extends Rateplan with nullable surcharge amounts, per-weekday minimum and maximum stay counts,
''' and three day-related integers, all in one ALTER executed inside the caller's transaction, and
''' reports version 5.91.
''' </summary>
Public Class Update_V591
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' Every column is nullable and has no default, so existing rate plans get NULL in all
            ' of them and reading code must cope with NULL. The decimal(16,2) surcharges keep two
            ' decimals, e.g. 12.5 is stored as 12.50. The stay columns come in seven day-suffixed
            ' pairs.
            Using cmd1 As New SqlClient.SqlCommand("
                    ALTER TABLE [dbo].[Rateplan]
                    ADD [ToeslagSingle] decimal(16,2) NULL,
                        [ToeslagTriple] decimal(16,2) NULL,
                        [ToeslagQuad] decimal(16,2) NULL,
                        [ToeslagExtraPerson] decimal(16,2) NULL,
                        [ToeslagExtraChild] decimal(16,2) NULL,
                        [ToeslagExtraSenior] decimal(16,2) NULL,
                        [MinStayMa] int NULL,
                        [MinStayDi] int NULL,
                        [MinStayWo] int NULL,
                        [MinStayDo] int NULL,
                        [MinStayVr] int NULL,
                        [MinStayZa] int NULL,
                        [MinStayZo] int NULL,
                        [MaxStayMa] int NULL,
                        [MaxStayDi] int NULL,
                        [MaxStayWo] int NULL,
                        [MaxStayDo] int NULL,
                        [MaxStayVr] int NULL,
                        [MaxStayZa] int NULL,
                        [MaxStayZo] int NULL,
                        [Aankomstdagen] int NULL,
                        [Vertrekdagen] int NULL,
                        [Actiefdagen] int NULL
                ", connection, trans)
                cmd1.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' Decimal literal, so 5.91 compares above 5.9 (equal to 5.90) exactly, with no
        ' floating-point rounding.
        Return 5.91D
    End Function

End Class
