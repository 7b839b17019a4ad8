''' <summary>
''' Schema step for version 5.09 that adds twelve monthly target columns, TargetJan to TargetDec, to
''' ReserveringGroep in a single ALTER TABLE.
''' </summary>
Public Class Update_V509
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(ByVal connection As System.Data.SqlClient.SqlConnection, ByVal trans As System.Data.SqlClient.SqlTransaction, ByVal isBackup As Boolean)

        Try


            ' One statement adds all twelve columns, so either all of them appear or none do.
            ' decimal(16,2) holds up to 14 integer and 2 fractional digits, for example
            ' 12345678901234.56. NOT NULL Default 0 fills every existing group with 0 for each
            ' month, so readers never see NULL.
            Using cmd = New System.Data.SqlClient.SqlCommand(" ALTER TABLE dbo.ReserveringGroep ADD
                                                                TargetJan decimal(16,2) NOT NULL Default 0,
                                                                TargetFeb decimal(16,2) NOT NULL Default 0,
                                                                TargetMrt decimal(16,2) NOT NULL Default 0,
                                                                TargetApr decimal(16,2) NOT NULL Default 0,
                                                                TargetMei decimal(16,2) NOT NULL Default 0,
                                                                TargetJun decimal(16,2) NOT NULL Default 0,
                                                                TargetJul decimal(16,2) NOT NULL Default 0,
                                                                TargetAug decimal(16,2) NOT NULL Default 0,
                                                                TargetSep decimal(16,2) NOT NULL Default 0,
                                                                TargetOkt decimal(16,2) NOT NULL Default 0,
                                                                TargetNov decimal(16,2) NOT NULL Default 0,
                                                                TargetDec decimal(16,2) NOT NULL Default 0", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Returns 5.09, which sorts below the 5.1 returned by the next step because Decimal compares
    ''' numerically.
    ''' </summary>
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.09
    End Function

End Class
