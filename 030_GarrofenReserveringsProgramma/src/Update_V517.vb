' Version 5.17 step that adds nullable int columns: MaxStay on Boekingstabel first, then seven
' columns, MaxStayMa through MaxStayZo, on Prijs in a single ALTER TABLE.
Imports System.Data.SqlClient

Public Class Update_V517
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(ByVal connection As System.Data.SqlClient.SqlConnection, ByVal trans As System.Data.SqlClient.SqlTransaction, ByVal isBackup As Boolean)

        Try


            Using cmd = New SqlCommand(" ALTER TABLE dbo.Boekingstabel ADD MaxStay int NULL ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            ' The multi-line string literal keeps its line breaks and indentation, which SQL
            ' Server treats as whitespace. With no defaults, every existing Prijs row gets NULL in
            ' all seven columns.
            Using cmd = New SqlCommand(" ALTER TABLE dbo.Prijs ADD 
                    MaxStayMa int NULL,
                    MaxStayDi int NULL,
                    MaxStayWo int NULL,
                    MaxStayDo int NULL,
                    MaxStayVr int NULL,
                    MaxStayZa int NULL,
                    MaxStayZo int NULL
                    ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw

        End Try

    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.17
    End Function

End Class
