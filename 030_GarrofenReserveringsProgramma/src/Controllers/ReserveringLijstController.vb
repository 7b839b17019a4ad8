Imports System.Data.Entity
Imports Garrofen.Classes
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Shared
Imports Garrofen.Shared.Extensions
Imports Garrofen.Shared.Logging
Namespace Controllers
Partial Public NotInheritable Class ReserveringLijstController
    Inherits Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs)
    ''' <summary>
    ''' Private so the only instance is the one handed out by InstanceGet.
    ''' </summary>
    Private Sub New()

    End Sub

    Private Shared varController As ReserveringLijstController
    Private Shared varLock As Object
    Public Shared Function InstanceGet() As ReserveringLijstController

        SyncLock varLock
            ' Created on the first call; every later call returns this same object.
            If varController Is Nothing Then varController = New ReserveringLijstController
        End SyncLock

        Return varController

    End Function

    ''' <summary>
    ''' With klant Nothing every traveller of every reservation is returned; otherwise only
    ''' travellers whose reservation belongs to that customer.
    ''' </summary>
    Public Shared Function FetchReizigers(klant As Integer?) As List(Of ReserveringReiziger)

        Using uw As New UnitOfWork(DatabaseController.ConnectionStringEF)
            Dim qReizigers = uw.ReserveringReiziger.FindAll

            Dim qReserveringen = uw.Reservering.FindAll

            If klant Is Nothing Then
                Return qReizigers.ToList

            Else

                ' The join on the reservation ID runs in the database. ToList fetches the rows
                ' before the unit of work is disposed.
                Dim result = (From rr In qReizigers Join r In qReserveringen
                              On rr.Reservering Equals r.ID
                              Where r.KlantID = klant.Value
                              Select rr).ToList

                Return result

            End If
        End Using

    End Function

    Public Shared Function GetGevondenViaHistorieLijst() As List(Of String)

        Dim result As List(Of String)

        Using uw As New UnitOfWork(DatabaseController.ConnectionStringEF)

            ' Only reservations whose arrival lies after the current moment count. Only Nothing is
            ' filtered out, so empty strings can still appear. Distinct removes duplicates, and
            ' the order of the list is not fixed.
            result = (From r In uw.Reservering.FindAll
                      Where r.Aankomstdatum > Date.Now And
                      r.GevondenVia IsNot Nothing
                      Select r.GevondenVia).Distinct.ToList

        End Using

        Return result

    End Function
    ''' <summary>
    ''' kolom picks Vrijveld1 to Vrijveld5. Any value outside 1–5 throws NotImplementedException
    ''' before any query runs.
    ''' </summary>
    Public Shared Function GetVrijveldHistorieLijst(kolom As Integer) As List(Of String)

        Dim result As List(Of String)

        Using uw As New UnitOfWork(DatabaseController.ConnectionStringEF)

            Dim sel As IQueryable(Of String)
            Select Case kolom
                Case 1
                    sel = From r In uw.Reservering.FindAll
                          Where r.Aankomstdatum > Date.Now And
                          r.Vrijveld1 IsNot Nothing
                          Select r.Vrijveld1

                Case 2
                    sel = From r In uw.Reservering.FindAll
                          Where r.Aankomstdatum > Date.Now And
                          r.Vrijveld2 IsNot Nothing
                          Select r.Vrijveld2

                Case 3
                    sel = From r In uw.Reservering.FindAll
                          Where r.Aankomstdatum > Date.Now And
                          r.Vrijveld3 IsNot Nothing
                          Select r.Vrijveld3

                Case 4
                    sel = From r In uw.Reservering.FindAll
                          Where r.Aankomstdatum > Date.Now And
                          r.Vrijveld4 IsNot Nothing
                          Select r.Vrijveld4

                Case 5
                    sel = From r In uw.Reservering.FindAll
                          Where r.Aankomstdatum > Date.Now And
                          r.Vrijveld5 IsNot Nothing
                          Select r.Vrijveld5

                Case Else
                    Throw New NotImplementedException

            End Select

            ' The query runs here, inside the Using, so it executes before the context is
            ' disposed.
            result = (sel).Distinct.ToList

        End Using

        Return result

    End Function
    Public Shared Function GetLabelHistorieLijst() As List(Of String)

        Dim result As List(Of String)

        Using uw As New UnitOfWork(DatabaseController.ConnectionStringEF)

            result = (From r In uw.Reservering.FindAll
                      Where r.Aankomstdatum > Date.Now And
                      r.EigenKenmerk IsNot Nothing
                      Select r.EigenKenmerk).Distinct.ToList

        End Using

        Return result

    End Function
    Public Shared Function GetBronHistorieLijst() As List(Of String)

        Dim result As List(Of String)

        Using uw As New UnitOfWork(DatabaseController.ConnectionStringEF)

            result = (From r In uw.Reservering.FindAll
                      Where r.Aankomstdatum > Date.Now And
                      r.Bron IsNot Nothing
                      Select r.Bron).Distinct.ToList

        End Using

        Return result

    End Function
End Class
End Namespace
