' Adds four columns to ExtraKosten in one ALTER TABLE, so either all are added or none. The three
' int columns are NULL on existing rows. IsOptionalForOwner is NOT NULL with DEFAULT 0, so SQL
' Server writes 0 into every existing row.
Imports System.Data.SqlClient

Public Class Update_V757
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            Using command As SqlCommand = New SqlCommand("
                    ALTER TABLE dbo.ExtraKosten
                    ADD [XdagenFirstDay] int NULL,
                        [XdagenSecondDay] int NULL,
                        [NumberOfFreeItems] int NULL,
                        [IsOptionalForOwner] bit NOT NULL DEFAULT 0

                ", connection, trans)
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.57D 'Set database number to match db before update
    End Function
End Class
