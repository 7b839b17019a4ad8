' Drives editing of one kenmerk record. It holds a current Kenmerk, changes its fields on request
' and tells observers after each change through Notify. Create, Copy, Read and the GoTo methods
' choose the current record, and the Wijzig/Change setters edit it in memory. Update saves it
' through the controller's own UnitOfWork, and Cancel drops pending edits and reloads. Saving also
' gives each matching accommodation that lacks this kenmerk a value row, may push the change to
' the platform channel, and tells the list controller to refresh. The isObject flag given at
' construction keeps lookups and new records within one of two sets of kenmerken.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Data.Models

Imports Unity

Namespace Controllers
    Public Class KenmerkenBeheerController
        Inherits Observable(Of Garrofen.Data.Models.Kenmerk, ViewUpdateArgs)
        Implements IDisposable


        ''' <summary>
        ''' Set once in the constructor; FetchAll and the accommodation query in Update filter on
        ''' it, and Create stamps it on new records.
        ''' </summary>
        Private ReadOnly _isObject As Boolean

        ''' <summary>
        ''' The record being edited. Most methods read it without a Nothing check, so Create, Copy
        ''' or a successful Read should run first.
        ''' </summary>
        Private varKenmerk As Garrofen.Data.Models.Kenmerk
        ''' <summary>
        ''' Owned by this controller: created in the constructor, committed by Update and Delete,
        ''' rolled back by Cancel and released in Dispose.
        ''' </summary>
        Private _UnitOfWork As Data.UnitOfWork

        Private _updateChannels As IUpdateChannelsHelper

#Region " IDisposable Support "
        Private disposedValue As Boolean = False
        ''' <summary>
        ''' disposedValue makes repeat calls do nothing, and the unit of work is only released when
        ''' disposing is True, as Dispose() passes.
        ''' </summary>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                    ' dispose managed state (managed objects).
                    If Not _UnitOfWork Is Nothing Then
                        _UnitOfWork.Dispose()
                        _UnitOfWork = Nothing
                    End If
                End If
            End If
            Me.disposedValue = True
        End Sub

#Region " IDisposable Support "
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

#End Region

        Public ReadOnly Property IsObject() As Boolean
            Get
                Return _isObject
            End Get
        End Property
        Public Overrides Function GetObservableObject() As Garrofen.Data.Models.Kenmerk
            Return varKenmerk
        End Function
        Public Function NeedsSave() As Boolean
            ' A record that was never saved (ID 0, as after Create or Copy) needs a save even when
            ' the unit of work reports no pending changes.
            Return (_UnitOfWork.NeedsSave() OrElse (varKenmerk.ID = 0))
        End Function
        Public Sub New(isObject As Boolean)
            MyBase.New()
            _isObject = isObject
            ' Each instance creates its own unit of work from the EF connection string.
            _UnitOfWork = New Data.UnitOfWork(DatabaseController.ConnectionStringEF)
            _updateChannels = Garrofen.[Shared].Container.RootContainer.Resolve(Of IUpdateChannelsHelper)()
        End Sub
        ''' <summary>
        ''' Builds an unsaved duplicate whose ID stays 0 and whose Naam is empty. Only
        ''' DefaultWaarde, Groep, Soort, UseForFilter and IsObject are copied. It gets one
        ''' description per Land with the same Groep but an empty Omschrijving. The controller then
        ''' points at the copy, so saving it is checked against the Nieuw right.
        ''' </summary>
        Public Sub Copy()
            Dim t = New Garrofen.Data.Models.Kenmerk
            t.Naam = ""
            t.DefaultWaarde = varKenmerk.DefaultWaarde
            t.Groep = varKenmerk.Groep
            t.Soort = varKenmerk.Soort
            t.UseForFilter = varKenmerk.UseForFilter
            t.IsObject = varKenmerk.IsObject
            For Each kenmerkOmschrijving In varKenmerk.KenmerkOmschrijving
                t.KenmerkOmschrijving.Add(New Garrofen.Data.Models.KenmerkOmschrijving With {
                    .Kenmerk1 = t,
                    .Land = kenmerkOmschrijving.Land,
                    .Omschrijving = "",
                    .Groep = kenmerkOmschrijving.Groep
                    }
                )
            Next
            varKenmerk = t
            Notify(varKenmerk, New ViewUpdateArgs(True, CrudActie.None, "Create()", varKenmerk.Naam))
        End Sub

        Public Sub Create()
            varKenmerk = New Garrofen.Data.Models.Kenmerk
            ' Stamps the controller's set, so after saving the record appears in this controller's
            ' FetchAll.
            varKenmerk.IsObject = _isObject
            Notify(varKenmerk, New ViewUpdateArgs(True, CrudActie.Create, "Create()", varKenmerk.Naam))
        End Sub

        Public Sub Read(ByVal id As Long)
            ' Descriptions are loaded with the record. An unknown id gives Nothing, which
            ' Setkenmerken ignores, so the current record stays and observers are not notified.
            Dim kenmerk = _UnitOfWork.Kenmerk.IncludeOptimizedByPath("KenmerkOmschrijving").Where(Function(k) k.ID = id).Select(Function(k) k).FirstOrDefault()
            Setkenmerken(kenmerk)
        End Sub

        Public Sub Setkenmerken(kenmerk As Data.Models.Kenmerk)
            If Not kenmerk Is Nothing Then
                varKenmerk = kenmerk
                Notify(varKenmerk, New ViewUpdateArgs(True, CrudActie.Read, "Setkenmerken()", varKenmerk.Naam))
            End If
        End Sub

        Public Sub Update()
            ' ID 0 means the record was never saved. Existing records need the Wijzigen right and
            ' new ones the Nieuw right, and a failed check throws before anything is changed.
            If (varKenmerk.ID <> 0 AndAlso Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Accommodaties.Kenmerken.Wijzigen")) Then
                Throw New Exception("U heeft geen rechten om kenmerken aan te passen.")
            End If
            If (varKenmerk.ID = 0 AndAlso Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Accommodaties.Kenmerken.Nieuw")) Then
                Throw New Exception("U heeft geen rechten om kenmerken aan te maken.")
            End If

            Try

                ' A fresh Guid is set on every save, whether the record is new or existing.
                varKenmerk.Guid = Guid.NewGuid
                _UnitOfWork.Kenmerk.Update(varKenmerk)

                ' Not materialised with ToList, so it stays part of the next query.
                Dim accommodatieIdsMetKenmerk = _UnitOfWork.AccommodatieKenmerk.AsNoTracking().Where(Function(k) k.KenmerkID = varKenmerk.ID).Select(Function(k) k.AccommodatieID)
                ' Accommodations of the same set whose IsDeleted equals Nothing and that have no
                ' row for this kenmerk yet. They are read untracked because only their IDs are
                ' used.
                Dim alle_accommodaties = _UnitOfWork.Accommodatie.AsNoTracking().Where(Function(a) Not accommodatieIdsMetKenmerk.Contains(a.ID) AndAlso a.IsDeleted = Nothing AndAlso a.IsObject = Me._isObject).ToList()
                ' Example: if 10 accommodations match and 7 already have the kenmerk, 3 rows are
                ' added, each holding the current DefaultWaarde. Rows that already exist keep
                ' their value.
                For Each accommodatie In alle_accommodaties
                    Dim k As New Data.Models.AccommodatieKenmerk
                    k.AccommodatieID = accommodatie.ID
                    k.KenmerkID = varKenmerk.ID
                    k.Waarde = varKenmerk.DefaultWaarde
                    _UnitOfWork.AccommodatieKenmerk.Update(k)
                Next

            Catch ex As Exception
                Throw
            End Try
            Try
                ' The kenmerk and the new accommodation rows are committed together.
                _UnitOfWork.Commit()
                If OnlineInstellingenBeheerController.InstanceGet.Park.GarrofenPlatformClient Then

                    ' Only when the park is a platform client is the kenmerk ID pushed to the
                    ' GarrofenPlatform channel, blocking until the async call finishes. An error
                    ' here propagates after the commit has already happened.
                    AsyncHelpers.RunSync(Function() _updateChannels.UpdateFeature({Data.Models.Channel.GarrofenPlatform}, varKenmerk.ID))

                End If

            Catch ex As Exception
                Throw
            End Try
            ' Refreshes the list view; this is reached only when the commit and any push
            ' succeeded.
            KenmerkenLijstController.InstanceGet.Notify(Nothing, New ViewUpdateArgs(True, CrudActie.None, "Update()", Nothing))
        End Sub

        Public Sub Delete()
            If Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Accommodaties.Kenmerken.Verwijderen") Then
                Throw New Exception("U heeft geen rechten om kenmerken te verwijderen.")
            End If
            ' The removal is committed at once, with no separate save step.
            _UnitOfWork.Kenmerk.Remove(varKenmerk)
            _UnitOfWork.Commit()
            ' Afterwards there is no current record, so observers receive Nothing and editing
            ' needs a new Create or Read first.
            varKenmerk = Nothing
            Notify(varKenmerk, New ViewUpdateArgs(True, CrudActie.Delete, "Delete()", ""))
            ' Both the accommodation list and the kenmerk list are told to refresh.
            AccommodatieLijstController.InstanceGet.Notify()
            KenmerkenLijstController.InstanceGet.Notify(Nothing, New ViewUpdateArgs(True, CrudActie.None, "Update()", Nothing))
        End Sub

        Public Sub Cancel()
            ' Pending edits are dropped first. A record that was never saved is then replaced by a
            ' blank new one, and an existing one is reloaded from the database.
            _UnitOfWork.Cancel()
            If varKenmerk.ID = 0 Then
                Create()
            Else

                Read(varKenmerk.ID)
            End If
        End Sub

        ''' <summary>
        ''' Setters like this one only change the in-memory record and notify observers; nothing is
        ''' stored until Update.
        ''' </summary>
        Public Sub WijzigDefaultWaarde(value As String)
            varKenmerk.DefaultWaarde = value
            Notify(varKenmerk, New ViewUpdateArgs(False, CrudActie.None, "WijzigDefaultWaarde()", value))
        End Sub

        Public Sub WijzigNaam(value As String)
            varKenmerk.Naam = value
            Notify(varKenmerk, New ViewUpdateArgs(False, CrudActie.None, "WijzigNaam()", value))
        End Sub

        Public Sub WijzigSoort(value As Integer)
            varKenmerk.Soort = value
            Notify(varKenmerk, New ViewUpdateArgs(False, CrudActie.None, "WijzigSoort()", value))
        End Sub

        Public Sub ChangeGroup(editValue As String)
            varKenmerk.Groep = editValue
            Notify(varKenmerk, New ViewUpdateArgs(False, CrudActie.None, "ChangeGroup()", editValue))
        End Sub

        Public Sub ChanceOnlyOffline(checked As Boolean)
            varKenmerk.OnlyOffline = checked
            Notify(varKenmerk, New ViewUpdateArgs(False, CrudActie.None, "ChanceOnlyOffline()", checked))
        End Sub
        Public Sub ChangeIsPark(checked As Boolean)
            varKenmerk.IsParkFeature = checked
            Notify(varKenmerk, New ViewUpdateArgs(False, CrudActie.None, "ChangeIsPark()", checked))
        End Sub
        Public Sub ChangeIsTag(checked As Boolean)
            varKenmerk.IsTag = checked
            Notify(varKenmerk, New ViewUpdateArgs(False, CrudActie.None, "ChangeIsTag()", checked))
        End Sub

        Public Sub ChancePrio(selectedIndex As Integer)
            varKenmerk.Priority = selectedIndex
            Notify(varKenmerk, New ViewUpdateArgs(False, CrudActie.None, "ChancePrio()", selectedIndex))
        End Sub

        Public Sub ChangeFeatureType(editValue As Data.Models.FeatureType)
            varKenmerk.FeatureType = editValue
            Notify(varKenmerk, New ViewUpdateArgs(False, CrudActie.None, "ChangeFeatureType()", editValue))
        End Sub
        Public Sub ChangeOrder(editValue As Integer)
            varKenmerk.Sortering = editValue
            Notify(varKenmerk, New ViewUpdateArgs(False, CrudActie.None, "ChangeOrder()", editValue))
        End Sub

        Public Sub ChangeUseAsFilter(checked As Boolean)
            varKenmerk.UseForFilter = checked
            Notify(varKenmerk, New ViewUpdateArgs(False, CrudActie.None, "ChangeUseAsFilter()", checked))
        End Sub
        ''' <summary>
        ''' Finds the first description for the given land code, adds one when it is missing, and
        ''' sets its Groep; WijzigOmschrijving below does the same for the Omschrijving text.
        ''' </summary>
        Public Sub WijzigGroep(land As Integer, groep As String)
            Dim kenmerkomschrijving As Data.Models.KenmerkOmschrijving = Nothing

            For Each ko In varKenmerk.KenmerkOmschrijving

                If ko.Land = land Then
                    kenmerkomschrijving = ko
                    Exit For
                End If
            Next

            If kenmerkomschrijving Is Nothing Then

                ' A land without a description gets its own entry when it is first edited.
                kenmerkomschrijving = varKenmerk.KenmerkOmschrijving.AddNew()
                kenmerkomschrijving.Land = land
            End If

            kenmerkomschrijving.Groep = groep
            Notify(Me.varKenmerk, New ViewUpdateArgs(True, CrudActie.None, "WijzigGroep()", groep))
        End Sub
        Public Sub WijzigOmschrijving(land As Integer, omschrijving As String)
            Dim kenmerkomschrijving As Data.Models.KenmerkOmschrijving = Nothing

            For Each ko In varKenmerk.KenmerkOmschrijving

                If ko.Land = land Then
                    kenmerkomschrijving = ko
                    Exit For
                End If
            Next

            If kenmerkomschrijving Is Nothing Then

                kenmerkomschrijving = varKenmerk.KenmerkOmschrijving.AddNew()
                kenmerkomschrijving.Land = land
            End If

            kenmerkomschrijving.Omschrijving = omschrijving
            Notify(Me.varKenmerk, New ViewUpdateArgs(False, CrudActie.None, "WijzigOmschrijving()", omschrijving))
        End Sub

        Public Function FetchAll() As List(Of Garrofen.Data.Models.Kenmerk)
            ' Loads the descriptions with their Taal and keeps only records of this controller's
            ' set.
            Return Me._UnitOfWork.Kenmerk.IncludeOptimizedByPath("KenmerkOmschrijving.Taal").Where(Function(k) k.IsObject = Me._isObject).ToList()
        End Function

        Public Sub GoToFirst()
            ' Navigation follows the order of the list controller's FetchAll, not this
            ' controller's.
            Dim eerste = KenmerkenLijstController.InstanceGet().FetchAll().FirstOrDefault()
            If eerste Is Nothing Then Exit Sub
            Read(eerste.ID)
            Notify(varKenmerk, New ViewUpdateArgs(True, CrudActie.Read, "GotoFirst", ""))
        End Sub
        Public Sub GoToNext()
            Dim list = KenmerkenLijstController.InstanceGet().FetchAll()
            If list.Count = 0 Then Exit Sub
            ' FindIndex gives -1 when the current record is not in the list, for example after
            ' Create; then inx + 1 = 0 and the first item is read. On the last item, Min keeps the
            ' index at Count - 1, so the last record is read again.
            Dim inx As Integer = list.FindIndex(Function(c) c.ID = varKenmerk.ID)
            Read(list(Math.Min(list.Count - 1, inx + 1)).ID)
            Notify(varKenmerk, New ViewUpdateArgs(True, CrudActie.Read, "GotoNext", ""))
        End Sub
        Public Sub GoToPrev()
            Dim list = KenmerkenLijstController.InstanceGet().FetchAll()
            If list.Count = 0 Then Exit Sub
            Dim inx As Integer = list.FindIndex(Function(c) c.ID = varKenmerk.ID)
            ' Max(0, ...) holds the index at 0 at the start of the list, and also for -1, since
            ' Max(0, -2) = 0.
            Read(list(Math.Max(0, inx - 1)).ID)
            Notify(varKenmerk, New ViewUpdateArgs(True, CrudActie.Read, "GotoPrev", ""))
        End Sub
        Public Sub GoToLast()
            ' Exits without notifying when the list is empty, as GoToFirst does.
            Dim laatste = KenmerkenLijstController.InstanceGet.FetchAll.LastOrDefault
            If laatste Is Nothing Then Exit Sub
            Read(laatste.ID)
            Notify(varKenmerk, New ViewUpdateArgs(True, CrudActie.Read, "GotoLast", ""))
        End Sub
    End Class
End Namespace
