' Extends AccommodatieChannelSetting, which the 5.54 update creates, with ChannelPriceType and
' ChannelRateCode in one ALTER statement, and reports version 5.56.
Imports System.Data.SqlClient

Public Class Update_V556
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, ByVal trans As SqlTransaction, ByVal isBackup As Boolean)
        Try

            'AccommadatieChannelSetting wijzigen
            Dim sqlString As String = "
                    ALTER TABLE dbo.AccommodatieChannelSetting ADD ChannelPriceType int NOT NULL default 0, 
                                                                   ChannelRateCode NVARCHAR(255)
                "
            ' ChannelPriceType is NOT NULL, so it needs the default 0 to be added to existing
            ' rows. ChannelRateCode is declared with neither NOT NULL nor a default.
            Using cmd As New SqlCommand(sqlString, connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.56D
    End Function

End Class
