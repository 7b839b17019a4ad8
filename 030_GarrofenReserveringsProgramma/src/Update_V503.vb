''' <summary>
''' Schema step for version 5.03 that runs three ALTER TABLE commands in order on the caller's
''' transaction: RateplanRequired on Instelling, then IsLast and PaymentId on Taak.
''' </summary>
Public Class Update_V503
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(ByVal connection As System.Data.SqlClient.SqlConnection, ByVal trans As System.Data.SqlClient.SqlTransaction, ByVal isBackup As Boolean)

        Try

            Using cmd = New System.Data.SqlClient.SqlCommand(" ALTER TABLE dbo.Instelling ADD RateplanRequired bit NOT NULL DEFAULT 0", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            ' NOT NULL with DEFAULT 0 fills every existing Taak row with 0, while PaymentId below
            ' is nullable and stays NULL instead.
            Using cmd = New System.Data.SqlClient.SqlCommand(" ALTER TABLE dbo.Taak ADD IsLast bit NOT NULL DEFAULT 0", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            Using cmd = New System.Data.SqlClient.SqlCommand(" ALTER TABLE dbo.Taak ADD PaymentId int NULL", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw

        End Try

    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.03
    End Function

End Class
