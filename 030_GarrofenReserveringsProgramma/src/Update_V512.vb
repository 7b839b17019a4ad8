''' <summary>
''' Schema step for version 5.12 that adds seven nullable decimal(16,2) columns to Boekingstabel in
''' one ALTER TABLE: SingleStay, TripleStay, QuadStay and four Extra columns.
''' </summary>
Public Class Update_V512
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(ByVal connection As System.Data.SqlClient.SqlConnection, ByVal trans As System.Data.SqlClient.SqlTransaction, ByVal isBackup As Boolean)

        Try


            ' All seven columns are nullable and have no defaults, so existing rows hold NULL
            ' rather than 0 in every new column.
            Using cmd = New System.Data.SqlClient.SqlCommand(" ALTER TABLE dbo.Boekingstabel ADD SingleStay decimal(16,2) NULL, TripleStay decimal(16,2) NULL, QuadStay decimal(16,2) NULL, ExtraPerson decimal(16,2) NULL, ExtraChild decimal(16,2) NULL, ExtraBaby decimal(16,2) NULL, ExtraSenior decimal(16,2) NULL", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw

        End Try

    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.12
    End Function

End Class
