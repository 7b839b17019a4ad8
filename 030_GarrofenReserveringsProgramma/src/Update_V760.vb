' Adds a nonclustered index on Reservering keyed on IsDeleted, Aankomstdatum, Vertrekdatum and
' Status, with twenty-one further columns included at the leaf level. A query that filters on the
' keys and reads only those columns is answered from the index alone.
Imports System.Data.SqlClient

Public Class Update_V760
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            Using command As SqlCommand = New SqlCommand("
CREATE NONCLUSTERED INDEX ixReserveringenViewPlanbord
ON [dbo].[Reservering] ([IsDeleted],[Aankomstdatum],[Vertrekdatum],[Status])
INCLUDE ([Klant],[Volwassen],[Reserveringnummer],[Factuurnummer],[TotaalInclusiefBtw],[BronReserveringID],[Betaald],[Vlag],[Kleur],[Ingechecked],[Baby],[Kind],[Vrijveld1],[Vrijveld2],[Vrijveld3],[Vrijveld4],[Vrijveld5],[Senior],[Huisdier],[CheckinTijd],[CheckoutTijd])
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' 7.6D is the same Decimal value as 7.60, so it sits between 7.59 and 7.61 like its
        ' neighbours.
        Return 7.6D 'Set database number to match db before update
    End Function
End Class
