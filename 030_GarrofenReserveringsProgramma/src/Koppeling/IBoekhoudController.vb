Imports Garrofen.ReserveringsProgramma.Sync

Namespace Koppeling
    ''' <summary>
    ''' A bookkeeping connection (Exact, SnelStart, Cash) that exchanges invoices, payments and
    ''' customers with Garrofen and reports its progress.
    ''' </summary>
    Public Interface IBoekhoudController
        Inherits IDisposable
        Event ProgressChanged As EventHandler(Of ProgressChangedEventArgs)
        Function GetGrootboekRekeningOmschrijving(nummer As Integer) As String
        Function ImportKlanten(laatsteExport As Date, facturen As List(Of Data.Models.Reservering)) As List(Of Data.Models.Klant)
        Sub SyncBetalingen(laatsteExport As Date, currentExport As Date)
        Function SyncFacturen(laatsteExport As Date, facturen As List(Of Data.Models.Reservering), currentExport As Date) As Boolean
        Sub SyncKlanten(klanten As List(Of Data.Models.Klant))
        Sub TransactionBegin()
        Sub TransactionCommit()
        Sub TransactionRollBack()
    End Interface
End Namespace
