''' <summary>
''' Schema step for version 5.08 that adds ActiefVanaf to TaakDefinitie as a NOT NULL date
''' defaulting to getdate(). Existing rows therefore receive the date the migration runs, because
''' getdate() is converted to date.
''' </summary>
Public Class Update_V508
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(ByVal connection As System.Data.SqlClient.SqlConnection, ByVal trans As System.Data.SqlClient.SqlTransaction, ByVal isBackup As Boolean)

        Try

            Using cmd = New System.Data.SqlClient.SqlCommand(" ALTER TABLE dbo.TaakDefinitie ADD ActiefVanaf date NOT NULL Default getdate()", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw

        End Try

    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.08
    End Function

End Class
