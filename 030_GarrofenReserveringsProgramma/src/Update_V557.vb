' Creates the ReserveringRegelActie table linking ReserveringRegel to Actie, adds its primary key
' and both foreign keys, and then adds a MagCombineren flag to Actie. The statements share the
' caller's transaction and must run in this order, since each constraint needs the table to exist
' first. No unique constraint covers ActieID and ReserveringRegelID, so one reservation line can
' hold several Actie rows, each with its own Bedrag. The update reports version 5.57.
Imports System.Data.SqlClient

Public Class Update_V557
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, ByVal trans As SqlTransaction, ByVal isBackup As Boolean)
        Try

            'ReserveringRegelActie aanmaken
            Dim sqlString As String = "
                CREATE TABLE dbo.ReserveringRegelActie
                    (
                    ID int NOT NULL IDENTITY (1, 1),
                    ActieID int NOT NULL,
                    ReserveringRegelID int NOT NULL,
                    Bedrag decimal(16, 2) NULL
                    )  ON [PRIMARY]
                "
            ' Bedrag may be NULL. ActieID and ReserveringRegelID are required, but they are only
            ' checked against their parent tables once the foreign keys below are added.
            Using cmd As New SqlCommand(sqlString, connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            sqlString = "
                ALTER TABLE dbo.ReserveringRegelActie ADD CONSTRAINT
                    PK_ReserveringRegelActie PRIMARY KEY CLUSTERED 
                    (
                    ID
                    ) 
                "
            Using cmd As New SqlCommand(sqlString, connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            sqlString = "
                ALTER TABLE dbo.ReserveringRegelActie ADD CONSTRAINT
                    FK_ReserveringRegelActie_ReserveringRegel FOREIGN KEY
                    (
                    ReserveringRegelID
                    ) REFERENCES dbo.ReserveringRegel
                    (
                    ID
                    )  
                "
            Using cmd As New SqlCommand(sqlString, connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            sqlString = "
                ALTER TABLE dbo.ReserveringRegelActie ADD CONSTRAINT
                    FK_ReserveringRegelActie_Actie FOREIGN KEY
                    (
                    ActieID
                    ) REFERENCES dbo.Actie
                    (
                    ID
                    )  
                "
            ' dbo.Actie must already exist with a key on ID for this constraint to be created. If
            ' it does not, the error leaves the method through the rethrow.
            Using cmd As New SqlCommand(sqlString, connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            sqlString = "
                ALTER TABLE dbo.Actie ADD MagCombineren bit NOT NULL default 0
                "
            ' MagCombineren defaults to 0, so each existing Actie row starts with the flag
            ' cleared.
            Using cmd As New SqlCommand(sqlString, connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.57D
    End Function

End Class
