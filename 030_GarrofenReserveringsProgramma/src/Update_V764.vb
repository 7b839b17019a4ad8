' Adds ChannelMetaData to AccommodatieChannelSetting as a nullable nvarchar(max), so existing rows
' hold NULL and text of any length can be stored later. Adding it fails if the column already
' exists.
Imports System.Data.SqlClient

Public Class Update_V764
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            Using command As SqlCommand = New SqlCommand("
                     ALTER TABLE dbo.AccommodatieChannelSetting
                    ADD [ChannelMetaData] nvarchar(max) NULL
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.64D 'Set database number to match db before update
    End Function
End Class
