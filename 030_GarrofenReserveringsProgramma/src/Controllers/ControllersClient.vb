' Keeps the holiday periods (Vakantie) in memory and edits them one at a time.
' VakantieLijstController is a lazily created singleton whose shared BindingList cache is loaded
' once from the database. Notify then patches that cache in place and pushes a fresh copy of the
' list to its observers. VakantieBeheerController owns one long-lived UnitOfWork for the record
' being edited and navigates through the cached list. After each commit it notifies its own
' observers, then updates the list cache and signals ReserveringLijstController.
Imports System.Threading.Tasks.Task
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports System.Windows.Forms
Imports System.Net.Mail
Imports ExactOnline.Client.Sdk.Controllers
Imports ExactOnline.Client.Sdk.Helpers
Imports ExactOnline.Client.Models
Imports System.ComponentModel
Imports ServiceStack
Imports Garrofen.Data.Models
Imports ServiceStack.Logging

Namespace Controllers

    Public Class VakantieLijstController
        Inherits Observable(Of List(Of Vakantie), ViewUpdateArgs)

        ''' <summary>
        ''' Shared, so every InstanceGet caller gets the same controller; varLock guards both its
        ''' creation and the first cache load.
        ''' </summary>
        Private Shared varController As VakantieLijstController
        Private Shared varCache As BindingList(Of Vakantie)
        Private Shared varLock As New Object

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Drops only the controller; varCache is a separate shared field and survives, so the next
        ''' instance reuses the loaded list.
        ''' </summary>
        Public Shared Sub Reset()
            varController = Nothing
        End Sub

        Public Shared Function InstanceGet() As VakantieLijstController
            SyncLock varLock
                If varController Is Nothing Then varController = New VakantieLijstController
            End SyncLock
            Return varController
        End Function

        ''' <summary>
        ''' Matches holidays of any country; both bounds are inclusive and include time of day, so a
        ''' TotEnMet at midnight matches that midnight but not a later hour of the same day.
        ''' </summary>
        Public Function IsVakantie(dateVar As Date) As Boolean
            Dim vakanties = FetchAll().Where(Function(v) v.Vanaf <= dateVar And v.TotEnMet >= dateVar)
            Return vakanties.Any()
        End Function

        Public Function GetVakantie(aankomstdatum As Date, land As Integer) As String
            ' Also filters by LandId; when periods overlap, the first in cache order wins, and no
            ' match gives an empty string rather than Nothing.
            Dim vakantie = FetchAll.Where(Function(v) v.Vanaf <= aankomstdatum And v.TotEnMet >= aankomstdatum And v.LandId = land).FirstOrDefault
            Return If(vakantie Is Nothing, "", vakantie.Omschrijving)
        End Function

        Public Function GetById(id As Integer) As Vakantie
            Return FetchAll().Where(Function(a) a.ID = id).FirstOrDefault
        End Function

        ''' <summary>
        ''' Double-checked load: the unlocked check serves the common case, and the check inside the
        ''' lock stops two threads from both querying. Rows come from AsNoTracking through a
        ''' disposed UnitOfWork.
        ''' </summary>
        Public Function FetchAll() As BindingList(Of Vakantie)
            If varCache IsNot Nothing Then
                Return varCache
            Else
                SyncLock varLock
                    If varCache Is Nothing Then
                        Using vUnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
                            Dim varVakantie = From m In vUnitOfWork.Vakantie.AsNoTracking
                                              Select m
                            varCache = New BindingList(Of Vakantie)(varVakantie.ToList)
                        End Using
                    End If
                End SyncLock
                Return varCache
            End If
        End Function

        ''' <summary>
        ''' (Nothing, CrudActie.None) clears the cache; any other call expects varCache to be loaded
        ''' and patches it by Id. Either way observers then get GetObservableObject, which reloads
        ''' through FetchAll if the cache was just cleared.
        ''' </summary>
        Public Overloads Sub Notify(item As Vakantie, action As CrudActie)
            If item Is Nothing AndAlso action = CrudActie.None Then
                ' Vakanties zijn niet meer in het geheugen opgeslagen
                varCache = Nothing
            Else
                Dim varFound = False
                ' Kijk of de vakantie is gevonden, zo ja pas dan deze aan
                For i = 0 To varCache.Count - 1
                    ' Update replaces the entry and Delete removes it; any other action on an
                    ' existing Id leaves it unchanged but still ends the search.
                    If varCache.Item(i).Id = item.Id Then
                        If action = CrudActie.Update Then
                            varCache.Item(i) = item
                        ElseIf action = CrudActie.Delete Then
                            varCache.RemoveAt(i)
                        End If
                        varFound = True
                        Exit For
                    End If
                Next
                ' Niet gevonden, maar is wel een nieuwe toegevoegde vakantie, dus toevoegen aan de cache
                If Not varFound AndAlso Not action = CrudActie.Delete Then
                    varCache.Add(item)
                End If
            End If
            ' Inform observers of list
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, "Lijst accommodaties bijgewerkt", ""))
        End Sub

        ''' <summary>
        ''' Returns a new List each time, so the indexes GoToNext and GoToPrev compute are not
        ''' shifted by later cache changes.
        ''' </summary>
        Public Overrides Function GetObservableObject() As List(Of Vakantie)
            Return FetchAll.ToList
        End Function

        Public Overloads Sub Notify()
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, "Notify()", ""))
        End Sub

    End Class

    Public Class VakantieBeheerController
        Inherits Observable(Of Vakantie, ViewUpdateArgs)
        Implements IDisposable

        ''' <summary>
        ''' Lives as long as the controller and is the context that edits, commits and cancels the
        ''' current record; Dispose releases it.
        ''' </summary>
        Private _UnitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)

        Public Overrides Function GetObservableObject() As Vakantie
            Return varVakantie
        End Function

        Private varVakantie As Vakantie
        Public Property Vakantie As Vakantie
            Set(value As Vakantie)
                varVakantie = value
            End Set
            Get
                Return varVakantie
            End Get
        End Property

        ''' <summary>
        ''' Discards pending changes, then either starts a blank record (ID 0) or rereads the stored
        ''' one; both paths notify observers.
        ''' </summary>
        Public Sub Cancel()
            _UnitOfWork.Cancel()
            If varVakantie.ID = 0 Then
                Create()
            Else
                ' Bij annulering waarde weer uit de database terug halen
                Read(varVakantie.ID)
            End If
        End Sub

        Public Sub GoToFirst()
            ' Needs a non-empty cache, unlike GoToNext and GoToPrev; Read already notifies through
            ' SetVakantie, and the next line notifies a second time with the navigation label.
            Read(VakantieLijstController.InstanceGet.FetchAll.FirstOrDefault.ID)
            Notify(varVakantie, New ViewUpdateArgs(True, CrudActie.Read, "GotoFirst", ""))
        End Sub

        Public Sub GoToNext()
            Dim vList = VakantieLijstController.InstanceGet.GetObservableObject
            If vList.Count <> 0 Then
                ' FindIndex gives -1 when the current record is not in the list, which sends
                ' navigation to index 0; with 5 items at index 4, Math.Min keeps it at 4.
                Dim vIndex = vList.FindIndex(Function(i) i.ID = Vakantie.ID)
                Read(vList(Math.Min(vList.Count - 1, vIndex + 1)).ID)
                Notify(varVakantie, New ViewUpdateArgs(True, CrudActie.Read, "GotoNext", ""))
            End If
        End Sub

        Public Sub GoToPrev()
            Dim vList = VakantieLijstController.InstanceGet.GetObservableObject
            If vList.Count <> 0 Then
                Dim vIndex = vList.FindIndex(Function(i) i.ID = Vakantie.ID)
                ' Math.Max stops at the first item; a current record not in the list (-1) also
                ' lands on index 0.
                Read(vList(Math.Max(0, vIndex - 1)).ID)
                Notify(varVakantie, New ViewUpdateArgs(True, CrudActie.Read, "GotoPrev", ""))
            End If
        End Sub

        Public Sub GoToLast()
            Read(VakantieLijstController.InstanceGet.FetchAll.LastOrDefault.ID)
            Notify(varVakantie, New ViewUpdateArgs(True, CrudActie.Read, "GotoLast", ""))
        End Sub

        Public Sub CopyVakantie()
            Dim varVakantie0 As Vakantie
            ' Loaded through a separate short-lived UnitOfWork rather than _UnitOfWork.
            varVakantie0 = ReadVakantie(varVakantie.ID)

            ' Zet ID op 0, zodat er van de huidige selectie een duplicaat wordt aangemaakt
            varVakantie0.ID = 0
            ' Nu geldt er geen selectie meer, om geforceerd opslaan aan te zetten
            varVakantie = varVakantie0
            ' With ID 0, Cancel now creates a blank record instead of rereading the source.
            Notify(Vakantie, New ViewUpdateArgs(True, CrudActie.Read, "Copy", ""))
        End Sub

        Public Sub Create()
            varVakantie = New Vakantie
            Notify(varVakantie, New ViewUpdateArgs(True, CrudActie.Create, "Create()", Nothing))
        End Sub

        ''' <summary>
        ''' Reflects only what _UnitOfWork tracks.
        ''' </summary>
        Public Function NeedsSave() As Boolean
            Return _UnitOfWork.NeedsSave
        End Function

        Public Sub Read(id As Integer)
            Dim varVakantie2 As Vakantie
            ' If no row has this id, SetVakantie stores Nothing and sends no notification, so
            ' members that use varVakantie afterwards need a prior successful Read or Create.
            varVakantie2 = _UnitOfWork.Vakantie.FindById(id)
            SetVakantie(varVakantie2)
        End Sub

        ''' <summary>
        ''' Uses its own UnitOfWork, independent of this controller's pending edits; Update uses it
        ''' to refresh the list cache with the committed row.
        ''' </summary>
        Public Shared Function ReadVakantie(id As Integer) As Vakantie
            Dim varVakantie2 As Vakantie

            Using vUnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
                varVakantie2 = vUnitOfWork.Vakantie.FindById(id)
            End Using
            Return varVakantie2
        End Function

        Public Sub SetVakantie(Vakantie As Vakantie)
            varVakantie = Vakantie
            If varVakantie IsNot Nothing Then
                Notify(varVakantie, New ViewUpdateArgs(True, CrudActie.Read, "SetVakantie()", Vakantie))
            End If
        End Sub

        Public Sub Update()
            ' Order: commit, notify this controller's observers, replace the cached list entry
            ' with a freshly read copy, then send ReserveringLijstController the (Nothing,
            ' CrudActie.None) signal.
            _UnitOfWork.Vakantie.Update(varVakantie)
            _UnitOfWork.Commit()
            Notify(varVakantie, New ViewUpdateArgs(True, CrudActie.Update, "Update()", Nothing))
            VakantieLijstController.InstanceGet.Notify(ReadVakantie(Vakantie.ID), CrudActie.Update)
            ReserveringLijstController.InstanceGet.Notify(Nothing, CrudActie.None)
        End Sub

        Public Sub Delete()
            _UnitOfWork.Vakantie.Delete(varVakantie)
            _UnitOfWork.Commit()
            Notify(varVakantie, New ViewUpdateArgs(True, CrudActie.Delete, "Delete()", Nothing))
            ' The in-memory record is passed because its row is gone; the list cache removes its
            ' entry by Id.
            VakantieLijstController.InstanceGet.Notify(Vakantie, CrudActie.Delete)
            ReserveringLijstController.InstanceGet.Notify(Nothing, CrudActie.None)
        End Sub

        Private disposedValue As Boolean

        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not disposedValue Then
                If disposing Then
                    If Not _UnitOfWork Is Nothing Then
                        _UnitOfWork.Dispose()
                        _UnitOfWork = Nothing
                    End If
                End If
            End If
            ' Set unconditionally, so any later Dispose call does nothing further.
            disposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' The Wijzig setters change the current record in place without notifying observers;
        ''' Update passes it to _UnitOfWork and commits.
        ''' </summary>
        Public Sub WijzigOmschrijving(omschrijving As String)
            varVakantie.Omschrijving = omschrijving
        End Sub

        Public Sub WijzigVanaf(vanaf As Date)
            varVakantie.Vanaf = vanaf
        End Sub

        Public Sub WijzigTotEnMet(totEnMet As Date)
            varVakantie.TotEnMet = totEnMet
        End Sub

        Public Sub WijzigLand(land As Integer)
            varVakantie.LandId = land
        End Sub
    End Class

End Namespace
