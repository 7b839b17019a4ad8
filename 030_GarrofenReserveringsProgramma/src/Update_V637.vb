' Adds two columns in sequence inside the caller's transaction and marks the change as database
' version 6.37.
Imports System.Data.SqlClient

Public Class Update_V637
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, ByVal trans As SqlTransaction, ByVal isBackup As Boolean)
        Try
            ' The new timestamp column is nullable with no default, so existing
            ' AccommodatieBlokkering rows start with NULL.
            Using sqlCom = New SqlCommand("
                    ALTER TABLE dbo.AccommodatieBlokkering Add DatumtijdLaatstGewijzigd datetime NULL
                                                         ", connection, trans)
                sqlCom.ExecuteNonQuery()
            End Using

            ' NOT NULL with Default 0 gives every existing InstellingenOnline row the value 0.
            Using sqlCom = New SqlCommand("
                    ALTER TABLE dbo.InstellingenOnline Add OmzetOverHelePark bit NOT NULL Default 0
                                                         ", connection, trans)
                sqlCom.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.37D
    End Function

End Class
