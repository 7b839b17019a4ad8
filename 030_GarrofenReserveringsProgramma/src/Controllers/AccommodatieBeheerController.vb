' Keeps one Accommodatie as the record being edited, and creates, reads or steps through records
' for a screen, telling observers after each step through the inherited Notify. The Goto methods
' take the ordered list from AccommodatieLijstController, choosing objects or regular
' accommodations by the current record's IsObject. They find the current ID's position, Read the
' neighbouring record and then Notify with the action and the method's name. Read and NeedsSave
' use the instance's long-lived _UnitOfWork. The Shared Get functions each open and dispose their
' own UnitOfWork and leave the instance state alone.
Imports System.Data.Entity
Imports System.Linq.Expressions
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Data.Models.Filters
Imports Garrofen.ReserveringsProgramma.Base
Imports Z.EntityFramework.Plus
Imports System.Linq
Imports Garrofen.Business.Interfaces.Helpers

Namespace Controllers
  Partial Public Class AccommodatieBeheerController
    Inherits Observable(Of Accommodatie, ViewUpdateArgs)
    Implements IDisposable
    ''' <summary>
    ''' Create replaces this with a new empty list.
    ''' </summary>
    Private _boekingTabel As List(Of Boekingstabel)
    Private _Accommomodatie As Accommodatie
    Private _removedblokkeringFrom As Date?
    Private _removedblokkeringUntil As Date?
    Private _PrijzenPerPersoonChanged As Boolean
    ''' <summary>
    ''' Read and NeedsSave dereference this without a check, so it must be assigned before either is
    ''' called.
    ''' </summary>
    Private _UnitOfWork As UnitOfWork
    Private _PriceController As IPriceController
    Private _updateChannels As IUpdateChannelsHelper
    Private disposedValue As Boolean
    Public ReadOnly Property BoekingTabel As List(Of Boekingstabel)
      Get
        Return _boekingTabel
      End Get
    End Property


    ''' <summary>
    ''' Assigning here sends no notification; Create and Read go through SetAccommodatie and then
    ''' Notify instead.
    ''' </summary>
    Public Property Accommomodatie As Accommodatie
      Get
        Return _Accommomodatie
      End Get
      Set(value As Accommodatie)
        _Accommomodatie = value
      End Set
    End Property


    Public ReadOnly Property Prijzen As List(Of Prijs)
      Get
        Return _Prijzen
      End Get
    End Property


    ''' <summary>
    ''' Passes Nothing as the group, so the new record gets no ReserveringGroepID.
    ''' </summary>
    Public Sub Create(isObject As Boolean)
      Create(Nothing, isObject)
    End Sub

    Public Sub GotoFirst()
      ' The current record's IsObject picks the list, so Accommomodatie must be set; on an empty
      ' list FirstOrDefault gives Nothing and the method returns without notifying.
      Dim first = If(Accommomodatie.IsObject, AccommodatieLijstController.InstanceGet.FetchAllOjects(), AccommodatieLijstController.InstanceGet.FetchAll()).FirstOrDefault
      If first Is Nothing Then Exit Sub
      Read(first.ID)
      Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.Read, "GotoFirst", ""))
    End Sub
    Public Sub GotoPrev()

      Dim accs = If(Accommomodatie.IsObject, AccommodatieLijstController.InstanceGet.FetchAllOjects(), AccommodatieLijstController.InstanceGet.FetchAll())

      If accs.Count = 0 Then Exit Sub
      ' FindIndex gives -1 when the current ID is not in the list, for example when it has just
      ' been created.
      Dim Index = accs.ToList.FindIndex(Function(a) a.ID = Accommomodatie.ID)

      ' Clamped at the start: with index 2 this reads item 1, at index 0 it re-reads item 0, and
      ' at -1 Math.Max(0, -2) also lands on item 0.
      Read(accs.Item(Math.Max(0, Index - 1)).ID)
      Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.Read, "GotoPrev", ""))
    End Sub
    Public Sub GotoNext()
      Dim accs = If(Accommomodatie.IsObject, AccommodatieLijstController.InstanceGet.FetchAllOjects(), AccommodatieLijstController.InstanceGet.FetchAll())

      If accs.Count = 0 Then Exit Sub
      Dim Index = accs.ToList.FindIndex(Function(a) a.ID = Accommomodatie.ID)

      ' Clamped at the end: with 3 items and index 2, Math.Min(2, 3) keeps item 2. An unknown
      ' current ID (-1) moves to item 0.
      Read(accs.Item(Math.Min(accs.Count - 1, Index + 1)).ID)
      Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.Read, "GotoNext", ""))
    End Sub
    Public Sub GotoLast()
      Dim last = If(Accommomodatie.IsObject, AccommodatieLijstController.InstanceGet.FetchAllOjects(), AccommodatieLijstController.InstanceGet.FetchAll()).LastOrDefault
      If last Is Nothing Then Exit Sub
      Read(last.ID)
      Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.Read, "GotoLast", ""))
    End Sub
    Public Sub Create(groep As Integer?, isObject As Boolean)
      ' The limit is checked against the FetchAll count, even when an object is being created.
      ' With a licence for 10 and 10 existing, the call throws before anything is built.
      If AccommodatieLijstController.InstanceGet.FetchAll.Count >= LicentiecodeController.GetInstance.AantalAccommodaties Then
        Throw New MaxAantalAccommodatiesOverschreden
      End If
      Dim varAccommodatie As New Accommodatie
      ' New records start with the arrival and departure times and the deposit percentage and
      ' amount from the current settings object.
      varAccommodatie.Aankomsttijd = InstellingenBeheerController.InstanceGet.GetObservableObject.Aankomsttijd
      varAccommodatie.Vertrektijd = InstellingenBeheerController.InstanceGet.GetObservableObject.Vertrektijd
      varAccommodatie.AanbetalingsPercentage = InstellingenBeheerController.InstanceGet.GetObservableObject.Aanbetalingspercentage
      varAccommodatie.AanbetalingsBedrag = InstellingenBeheerController.InstanceGet.GetObservableObject.AanbetalingsBedrag
      varAccommodatie.ReserveringGroepID = groep
      varAccommodatie.IsObject = isObject
      _Prijzen = New List(Of Prijs)
      _boekingTabel = New List(Of Boekingstabel)
      ' The lists are reset first so the screen shows no prices or bookings from the previous
      ' record; the Create notification follows SetAccommodatie so observers see the new instance.
      SetAccommodatie(varAccommodatie, True)
      Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.Create, "Create", ""))
    End Sub
    ''' <summary>
    ''' Reports whether the shared unit of work holds changes that have not been saved.
    ''' </summary>
    Public Function NeedsSave() As Boolean
      Return _UnitOfWork.NeedsSave
    End Function
    Public Sub Read(id As Integer)


      ' All related data the screen needs is loaded here in one go. An unknown id yields Nothing,
      ' and that Nothing is still passed on to SetAccommodatie, which takes and shows only an
      ' instance it does not hold yet.
      Dim gelezen = _UnitOfWork.Accommodatie _
        .IncludeOptimized(Function(a) a.AccommodationCommisionAgreement) _
        .IncludeOptimized(Function(a) a.SleepPlaces) _
        .IncludeOptimizedByPath("AccommodatieBlokkering") _
        .IncludeOptimizedByPath("AccommodationRoom.AccommodationRoomFeature") _
        .IncludeOptimizedByPath("AccommodatieAfbeelding") _
        .IncludeOptimizedByPath("AccommodatieKenmerk.Kenmerk") _
        .IncludeOptimizedByPath("AccommodatieLand") _
        .IncludeOptimizedByPath("AccommodatieKosten.ExtraKosten1") _
        .IncludeOptimized(Function(x) x.AccommodatieChannelSettings) _
        .IncludeOptimized(Function(e) e.AccommodatieEigenaarRegel) _
        .Where(Function(a) a.ID = id) _
        .Select(Function(a) a) _
        .FirstOrDefault()
      SetAccommodatie(gelezen, True)
    End Sub

    ''' <summary>
    ''' Loads only the cost path down to ExtraKostenLand and returns Nothing for an unknown id. The
    ''' Using disposes the unit of work once the result is returned.
    ''' </summary>
    Public Shared Function GetAccommodatieVoorExtraKosten(id As Integer) As Accommodatie
      Using _UnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
        Return _UnitOfWork.Accommodatie.IncludeOptimizedByPath("AccommodatieKosten.ExtraKosten1.ExtraKostenLand") _
                                         .Where(Function(a) a.ID = id) _
                                         .Select(Function(a) a) _
                                         .FirstOrDefault()
      End Using

    End Function
    Public Shared Function GetAccommodatie(id As Integer) As Accommodatie
      Using _UnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
        ' The single result goes into a list because FillAankomstDagen takes a list. It is called
        ' while the unit of work is still open, before the Using disposes it.
        Dim var = New List(Of Accommodatie)
        var.Add(_UnitOfWork.Accommodatie _
                     .IncludeOptimized(Function(a) a.SleepPlaces) _
                     .IncludeOptimizedByPath("ReserveringGroep") _
                     .IncludeOptimizedByPath("AccommodatieBlokkering") _
                     .IncludeOptimizedByPath("AccommodatieAfbeelding") _
                     .IncludeOptimizedByPath("AccommodatieKenmerk.Kenmerk") _
                     .IncludeOptimizedByPath("AccommodatieLand") _
                      .IncludeOptimizedByPath("AccommodatieKosten.ExtraKosten1") _
                     .IncludeOptimized(Function(x) x.AccommodatieChannelSettings) _
                     .Where(Function(a) a.ID = id) _
                     .Select(Function(a) a) _
                     .FirstOrDefault())
        AccommodatieLijstController.FillAankomstDagen(var, _UnitOfWork)
        ' Returns the one element added above, after FillAankomstDagen has worked on it.
        Return var.First

      End Using
    End Function

    Public Shared Function GetAccommodatieEigenaar(id As Integer) As Integer?
      Using _UnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
        ' Selects only the Eigenaar column. When no row matches, FirstOrDefault gives the default
        ' of that column's type.
        Dim result = _UnitOfWork.Accommodatie.FindAll.Where(Function(a) a.ID = id) _
                                             .Select(Function(a) a.Eigenaar) _
                                             .FirstOrDefault()
        Return result
      End Using
    End Function
    Public Shared Function GetAccommodatieGrootboek(id As Integer) As Integer?
      Using _UnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
        ' Works like GetAccommodatieEigenaar but reads the Grootboekrekening column.
        Dim result = _UnitOfWork.Accommodatie.FindAll.Where(Function(a) a.ID = id) _
                                             .Select(Function(a) a.Grootboekrekening) _
                                             .FirstOrDefault()
        Return result
      End Using
    End Function
    Public Shared Function GetAccommodatieLand(id As Integer) As List(Of AccommodatieLand)
      Using _UnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
        ' Filters the AccommodatieLand rows by their Accommodatie column rather than loading the
        ' accommodation. An unknown id gives an empty list, not Nothing.
        Dim result = _UnitOfWork.AccommodatieLand.FindAll.Where(Function(a) a.Accommodatie = id) _
                                             .Select(Function(a) a) _
                                             .ToList()
        Return result
      End Using
    End Function
  End Class
End Namespace
