' Keeps one unit of work for the controller's lifetime, opened in New with the EF connection
' string and released by Dispose. Reads and writes of Boekingstabel rows go through that unit of
' work.
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers

Public Class BoekingstabelController
    Implements IDisposable

    Private _UnitOfWork As Garrofen.Data.UnitOfWork

    Public Sub New()
        _UnitOfWork = New Garrofen.Data.UnitOfWork(DatabaseController.ConnectionStringEF)
    End Sub

    ''' <summary>
    ''' Rows whose ID is not 0 are updated here, and rows with ID 0 are left to Insert. That lets a
    ''' caller pass the same list to both methods without any row being handled twice.
    ''' </summary>
    Public Sub Update(items As List(Of Boekingstabel))
        _UnitOfWork.Boekingstabel.UpdateAll(items.Where(Function(b) b.ID <> 0))
    End Sub

    Public Sub Insert(items As List(Of Boekingstabel))
        _UnitOfWork.Boekingstabel.InsertAll(items.Where(Function(b) b.ID = 0))
    End Sub

    ''' <summary>
    ''' Keeps rows whose AccommodatieID is in accs, whose Datum lies between vanaf and totEnMet with
    ''' both ends included, and whose AantalNachten equals aantalNachten exactly. AsNoTracking means
    ''' the unit of work does not track the returned rows.
    ''' </summary>
    Public Function FetchItems(vanaf As Date, totEnMet As Date, aantalNachten As Integer, minstay As Decimal?, accs As List(Of Integer)) As List(Of Boekingstabel)

        Return _UnitOfWork.Boekingstabel.AsNoTracking.Where(Function(b) accs.Contains(b.AccommodatieID) AndAlso
                                                                         b.Datum >= vanaf AndAlso b.Datum <= totEnMet AndAlso
                                                                         b.AantalNachten = aantalNachten AndAlso
                                                                         (minstay = Nothing OrElse CDec(b.MinimumAantalNachten) = minstay)).ToList
    End Function

#Region "IDisposable Support"
    ''' <summary>
    ''' Set on the first Dispose call, so later calls leave the unit of work alone.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                _UnitOfWork.Dispose()
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
    End Sub
#End Region

End Class
