' Implements IBoekhoudController for the link to the bookkeeping package. SyncBetalingen runs the
' payment export first, then the payment import. The export reports progress 15 and asks
' ReserveringLijstController for payments since the last export, bounded by the BlokkerenTotEnMet
' date from the settings. The import asks for all invoices and cancellations over the full integer
' range, then reports progress 5 and 12. Listeners follow the work through the ProgressChanged
' event, which is raised only via OnProgressChanged. Disposal follows the standard Visual Basic
' IDisposable pattern.
Imports Garrofen.Data
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.ReserveringsProgramma.Sync


Namespace Koppeling

	Public Class SnelStartAPIController
    Implements IBoekhoudController

        Private Shared varLock As Object = New Object
        Private _IsOpen As Boolean
        Private Property IsOpen() As Boolean
            Get
                Return _IsOpen
            End Get
            Set(ByVal value As Boolean)
                _IsOpen = value
            End Set
        End Property
		Public Sub New(apiKey As String)
		End Sub


#Region "ProgressChanged event"
    ''' <summary>
    ''' Handlers always receive Nothing as sender, so they must rely on the event arguments alone.
    ''' </summary>
    Public Event ProgressChanged As EventHandler(Of ProgressChangedEventArgs) Implements IBoekhoudController.ProgressChanged

    ''' <summary>
    ''' Values from 0 to 100 inclusive are raised. Example: 100 is raised, while 101 or -1 throws
    ''' ArgumentException before any handler runs.
    ''' </summary>
    Protected Sub OnProgressChanged(ByVal omschrijving As String, ByVal progress As Integer, ByVal foutmelding As String, ByVal status As Status)
      If progress > 100 OrElse progress < 0 Then
        Throw New System.ArgumentException("progress heeft een ongeldige waarde, deze mag niet kleiner zijn dan 0 en niet groter dan 100", "progress")
      Else
        RaiseEvent ProgressChanged(Nothing, New ProgressChangedEventArgs(omschrijving, progress, foutmelding, status))
      End If
    End Sub

#End Region


#Region "Betalingen"


#Region "SnelStart -> Ameland "
#Region "Import"
    Private Sub BetalingenExporterenNaarSnelStart(ByVal laatsteExport As Date, ByVal currentExport As Date)
      ' The ImportStatus.Gelukt status is sent before the export call runs, so listeners see
      ' success even if the call that follows throws.
      OnProgressChanged("Betalingen exporteren naar SnelStart", 15, "", New Status(ImportStatus.Gelukt))

      ' DirectCast throws InvalidCastException if the settings object is not an InstellingBase. A
      ' missing BlokkerenTotEnMet falls back to Date.MinValue.
      ReserveringLijstController.BetalingenVoorExportSnelStart(laatsteExport, DirectCast(InstellingenBeheerController.InstanceGet.GetObservableObject, Data.Models.InstellingBase).BlokkerenTotEnMet.GetValueOrDefault(Date.MinValue))
    End Sub

#Region "BetalingenImporterenUitSnelStart"


    Private Sub BetalingenImporterenUitSnelStart()
      ' Integer.MinValue to Integer.MaxValue selects the full range of invoices and cancellations
      ' rather than a subset.
      ReserveringLijstController.AlleFacturenEnAnnuleringenVoorImportBetalingen(Integer.MinValue, Integer.MaxValue)
      OnProgressChanged("Betalingen importeren van SnelStart", 5, "", New Status(ImportStatus.Gelukt))
      ' The second event passes Nothing as status, so handlers must allow a null Status.
      OnProgressChanged("Betalingen geimporteerd van SnelStart", 12, "", Nothing)

    End Sub

		''' <summary>
		''' The export runs before the import, and an exception in the export stops the import from
		''' running.
		''' </summary>
		Public Sub SyncBetalingen(laatsteExport As DateTime, currentExport As DateTime) Implements IBoekhoudController.SyncBetalingen
			BetalingenExporterenNaarSnelStart(laatsteExport, currentExport)

			BetalingenImporterenUitSnelStart()
		End Sub

#End Region

#End Region
#End Region
#End Region


#Region "Facturen"

    Private Sub FactuurVerrekenenMetEindafrekening(eindafrekening As Data.Models.Reservering, factuur As Data.Models.Reservering)

    End Sub

    Private Sub FacturenTegenElkaarWegboeken(factuur As Data.Models.Reservering, creditering As Data.Models.Reservering)
    End Sub

#Region "Facturen migreren"


    Private Function VerzamelFactuurWijzigenInSnelStart(ByVal factuur As Data.Models.Reservering) As Data.Models.Reservering
      Return factuur

    End Function


    Private Function FactuurWijzigenInSnelStart(ByVal factuur As Data.Models.Reservering) As Data.Models.Reservering
      Return factuur

    End Function

    Private Function VerzamelFactuurOpslaanInSnelStart(ByVal factuur As Data.Models.Reservering) As Data.Models.Reservering
      Return factuur

    End Function

    Private Function FactuurOpslaanInSnelStart(ByVal factuur As Data.Models.Reservering) As Data.Models.Reservering
      Return factuur

    End Function

#Region "Exporteren van facturen naar SnelStart"
    Private Function EindafrekeningOpNulStellenInSnelStart(eindAfrekening As Data.Models.Reservering) As Data.Models.Reservering

      Return eindAfrekening
    End Function

    Private Function EindafrekeningOpslaanInSnelStart(eindAfrekening As Data.Models.Reservering) As Data.Models.Reservering

      Return eindAfrekening

    End Function

    Public Function SyncFacturen(ByVal laatsteExport As Date, ByVal facturen As List(Of Data.Models.Reservering), ByVal currentExport As Date) As Boolean Implements IBoekhoudController.SyncFacturen

    End Function
#End Region
#End Region
#End Region

#Region "Klanten"

    Public Function ImportKlanten(ByVal laatsteExport As Date, ByVal facturen As List(Of Data.Models.Reservering)) As List(Of Data.Models.Klant) Implements IBoekhoudController.ImportKlanten

    End Function
#Region "Exporteren van klanten naar SnelStart"

    Public Sub SyncKlanten(klanten As List(Of Data.Models.Klant)) Implements IBoekhoudController.SyncKlanten

    End Sub


#End Region
#End Region


#Region "SnelStart services"

    Public Sub TransactionBegin() Implements IBoekhoudController.TransactionBegin

    End Sub

    Public Sub TransactionCommit() Implements IBoekhoudController.TransactionCommit

    End Sub

    Public Sub TransactionRollBack() Implements IBoekhoudController.TransactionRollBack

    End Sub

#End Region

		Private disposedValue As Boolean ' To detect redundant calls

		' IDisposable
		Protected Overridable Sub Dispose(disposing As Boolean)
		End Sub

		' This code added by Visual Basic to correctly implement the disposable pattern.
		Public Sub Dispose() Implements IDisposable.Dispose
			' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
			Dispose(True)
			' Suppresses finalization, since Dispose(True) has already run the cleanup path for
			' this instance.
			GC.SuppressFinalize(Me)
		End Sub

		Public Function GetGrootboekRekeningOmschrijving(nummer As Integer) As String Implements IBoekhoudController.GetGrootboekRekeningOmschrijving
		End Function
	End Class
End Namespace
