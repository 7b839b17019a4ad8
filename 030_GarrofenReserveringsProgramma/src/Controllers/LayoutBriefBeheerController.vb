' Keeps one letter layout (LayoutBrief) as the record being edited, and tells its observers after
' each change by calling Notify with a ViewUpdateArgs. Reads, edits, Update, Delete and Cancel all
' share one long-lived unit of work. Update and Delete first check the user's rights, then commit,
' then also notify the singleton list controller. The navigation methods use that list
' controller's collection to pick a record and load it through Read. Each language's text is
' stored in a LayoutBriefTalen row, which is created the first time that language is edited.
Imports Garrofen.Data
Imports Garrofen.Data.Models

Namespace Controllers
Public Class LayoutBriefBeheerController
    Inherits Observable(Of Data.Models.LayoutBrief, ViewUpdateArgs)
    Implements IDisposable

    ''' <summary>
    ''' Entities loaded by Read are tracked by this unit of work, so Commit saves the edits made to
    ''' them. Dispose sets it to Nothing.
    ''' </summary>
    Private _UnitOfWork As UnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)

    ''' <summary>
    ''' Throws away pending changes and then reloads. An unsaved record (ID 0) is replaced by a
    ''' fresh empty one; any other record is read again from the database.
    ''' </summary>
    Public Sub Cancel()
        _UnitOfWork.Cancel()
        If varLayoutBrief.ID = 0 Then
            Me.Create()
        Else
            Me.Read(varLayoutBrief.ID)
        End If
    End Sub

    Public Sub GoToFirst()
        Read(LayoutBriefLijstController.InstanceGet().FetchAll.FirstOrDefault.ID)
        ' Read already notifies through SetLayoutBrief, so observers get a second notification
        ' naming the navigation action.
        Notify(varLayoutBrief, New ViewUpdateArgs(True, CrudActie.Read, "GotoFirst", ""))
    End Sub

    Public Sub GoToNext()
        Dim list As List(Of Data.Models.LayoutBrief) = LayoutBriefLijstController.InstanceGet.GetObservableObject

        If list.Count = 0 Then Return

        ' FindIndex gives -1 when the current record is not in the list, so index + 1 becomes 0
        ' and the first entry is chosen. With 3 entries and index 2, Min(2, 3) stays on the last
        ' entry.
        Dim index As Integer = list.FindIndex(Function(a) a.ID = LayoutBrief.ID)

        Read(list(Math.Min(list.Count - 1, index + 1)).ID)
        Notify(varLayoutBrief, New ViewUpdateArgs(True, CrudActie.Read, "GotoNext", ""))
    End Sub

    Public Sub GoToPrev()
        Dim list As List(Of Data.Models.LayoutBrief) = LayoutBriefLijstController.InstanceGet.GetObservableObject

        If list.Count = 0 Then Return

        Dim index As Integer = list.FindIndex(Function(a) a.ID = LayoutBrief.ID)

        ' With index -1 or 0, Max(0, ...) gives 0, so the first entry is chosen.
        Read(list(Math.Max(0, index - 1)).ID)
        Notify(varLayoutBrief, New ViewUpdateArgs(True, CrudActie.Read, "GotoPrev", ""))
    End Sub

    Public Sub GoToLast()
        Read(LayoutBriefLijstController.InstanceGet().FetchAll.LastOrDefault.ID)
        Notify(varLayoutBrief, New ViewUpdateArgs(True, CrudActie.Read, "GotoLast", ""))
    End Sub

    Public Sub CopyLayoutBrief()
        Dim NewLayoutBrief As Data.Models.LayoutBrief = Nothing

        ' The copy is read through its own short-lived unit of work, so clearing its IDs leaves
        ' the tracked original untouched. ID 0 makes Update treat it as new, which needs the Nieuw
        ' right.
        NewLayoutBrief = ReadLayoutBrief(varLayoutBrief.ID)
        NewLayoutBrief.ID = 0
        NewLayoutBrief.Naam = ""
        For Each LayoutBriefTaal As LayoutBriefTaal In NewLayoutBrief.LayoutBriefTalen
            LayoutBriefTaal.ID = 0
            LayoutBriefTaal.Taal = Nothing
        Next

        ' Assigned directly, without SetLayoutBrief, so the only notification sent is the Copy one
        ' below.
        varLayoutBrief = NewLayoutBrief

        Notify(Me.LayoutBrief, New ViewUpdateArgs(True, CrudActie.Read, "Copy", ""))
    End Sub

    Public Function GetForPrint(ByVal layoutId As Integer, ByVal taal As Integer) As LayoutBriefTaal
        ' Returns the row for this layout and language ID, or Nothing if there is none.
        Return _UnitOfWork.LayoutBriefTaal.FindAll().Where(Function(a) a.LayoutBriefID = layoutId AndAlso a.TaalID = taal).Select(Function(a) a).FirstOrDefault()
    End Function

    Public Sub Create()
        varLayoutBrief = New Data.Models.LayoutBrief
        Notify(varLayoutBrief, New ViewUpdateArgs(True, CrudActie.Create, "Create()", Nothing))
    End Sub

    Private Function FindOrCreateKortingJaar() As KortingJaar
        ' Uses the first year flagged VoorKortingen. If there is none, a year 0 is added, and it
        ' is saved only by the next Commit.
        Dim jaar As KortingJaar = _UnitOfWork.KortingJaar.FindAll.Where(Function(k) k.VoorKortingen = True).Select(Function(k) k).FirstOrDefault()

        If IsNothing(jaar) Then
            jaar = New KortingJaar
            jaar.Jaar = 0
            jaar.VoorKortingen = True
            _UnitOfWork.KortingJaar.Add(jaar)
        End If

        Return jaar
    End Function

    Public Function NeedsSave() As Boolean
        Return _UnitOfWork.NeedsSave()
    End Function

    Public Sub Read(ByVal id As Integer)
        ' The language rows are loaded together with the layout. An unknown ID yields Nothing,
        ' which SetLayoutBrief stores without notifying.
        SetLayoutBrief(_UnitOfWork.LayoutBrief.IncludeOptimized(Function(b) b.LayoutBriefTalen).FindAll.Where(Function(a) a.ID = id).Select(Function(a) a).FirstOrDefault())
    End Sub

    ''' <summary>
    ''' Opens and disposes its own unit of work, so the result is not tracked by _UnitOfWork.
    ''' </summary>
    Public Shared Function ReadLayoutBrief(ByVal id As Integer) As Data.Models.LayoutBrief
        Using UnitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)
            Return UnitOfWork.LayoutBrief.IncludeOptimized(Function(b) b.LayoutBriefTalen).FindAll.Where(Function(a) a.ID = id).Select(Function(a) a).FirstOrDefault()
        End Using
    End Function

    Public Sub SetLayoutBrief(ByVal LayoutBrief As Data.Models.LayoutBrief)
        varLayoutBrief = LayoutBrief
        If Not IsNothing(varLayoutBrief) Then
            Notify(varLayoutBrief, New ViewUpdateArgs(True, CrudActie.Read, "SetLayoutBrief()", LayoutBrief))
        End If
    End Sub

    Public Sub Update()
        ' An existing record needs the Wijzigen right and a new one the Nieuw right. Without it,
        ' an exception is thrown before anything is saved.
        If varLayoutBrief.ID <> 0 AndAlso Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Brieven en Mailings.Wijzigen") Then
            Throw New Exception("U heeft geen rechten om brieven aan te passen.")
        End If

        If varLayoutBrief.ID = 0 AndAlso Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Brieven en Mailings.Nieuw") Then
            Throw New Exception("U heeft geen rechten om brieven aan te maken.")
        End If

        _UnitOfWork.LayoutBrief.Update(varLayoutBrief)
        _UnitOfWork.Commit()
        Notify(varLayoutBrief, New ViewUpdateArgs(True, CrudActie.Update, "Update()", Nothing))
        ' The list controller gets a fresh copy, read by the ID the record has after the commit.
        LayoutBriefLijstController.InstanceGet.Notify(ReadLayoutBrief(LayoutBrief.ID), CrudActie.Update)
    End Sub

    Public Sub Delete()
        If Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Brieven en Mailings.Verwijderen") Then
            Throw New Exception("U heeft geen rechten om brieven te verwijderen.")
        End If

        _UnitOfWork.LayoutBrief.Delete(varLayoutBrief)
        _UnitOfWork.Commit()
        Notify(varLayoutBrief, New ViewUpdateArgs(True, CrudActie.Delete, "Delete()", Nothing))
        ' The list controller receives the same object that was just deleted.
        LayoutBriefLijstController.InstanceGet.Notify(Me.LayoutBrief, CrudActie.Delete)
    End Sub

    Public Sub WijzigMeesturenBijLayout(ByVal layout As String)
        If Not IsNothing(varLayoutBrief) Then
            varLayoutBrief.MeesturenBijLayoutIDs = layout
            Notify(varLayoutBrief, New ViewUpdateArgs(True, CrudActie.None, "WijzigMeesturenBijLayout()", layout))
        End If
    End Sub

    Public Sub WijzigType(ByVal selectedIndex As Integer)
        ' The selected index is stored as the type value as it is.
        varLayoutBrief.Type = selectedIndex
        Notify(varLayoutBrief, New ViewUpdateArgs(True, CrudActie.None, "WijzigType()", selectedIndex))
    End Sub

    Public Sub WijzigNaam(ByVal naam As String)
        varLayoutBrief.Naam = naam
        Notify(varLayoutBrief, New ViewUpdateArgs(True, CrudActie.None, "WijzigNaam()", naam))
    End Sub

    ''' <summary>
    ''' Finds the row for the language, or adds one through AddNew. So WijzigBrief(2, ...) followed
    ''' by WijzigOnderwerp(2, ...) edits the same row.
    ''' </summary>
    Private Function GetLayoutBriefLand(ByVal taal As Integer) As LayoutBriefTaal
        Dim layoutBriefTaal As LayoutBriefTaal = Nothing

        For Each Land As LayoutBriefTaal In varLayoutBrief.LayoutBriefTalen
            If Land.TaalID = taal Then
                layoutBriefTaal = Land
                Exit For
            End If
        Next

        If IsNothing(layoutBriefTaal) Then
            layoutBriefTaal = varLayoutBrief.LayoutBriefTalen.AddNew
            layoutBriefTaal.TaalID = taal
        End If

        Return layoutBriefTaal
    End Function

    Public Sub WijzigBrief(ByVal taal As Integer, ByVal brief As String)
        GetLayoutBriefLand(taal).Brief = brief
        ' These per-language edits pass False as the first argument, where the other edits pass
        ' True.
        Notify(varLayoutBrief, New ViewUpdateArgs(False, CrudActie.None, "WijzigBrief()", brief))
    End Sub

    Public Sub WijzigOnderwerp(ByVal taal As Integer, ByVal onderwerp As String)
        GetLayoutBriefLand(taal).Onderwerp = onderwerp
        Notify(varLayoutBrief, New ViewUpdateArgs(False, CrudActie.None, "WijzigBrief()", onderwerp))
    End Sub

    Public Sub WijzigTemplate(ByVal taal As Integer, ByVal template As String)
        GetLayoutBriefLand(taal).MailTemplate = template
        Notify(varLayoutBrief, New ViewUpdateArgs(False, CrudActie.None, "WijzigTemplate()", template))
    End Sub

    ''' <summary>
    ''' Holds the current record. It is Nothing until Create, Read, SetLayoutBrief or Copy assigns
    ''' it.
    ''' </summary>
    Private varLayoutBrief As Data.Models.LayoutBrief

    Public Overrides Function GetObservableObject() As Data.Models.LayoutBrief
        Return varLayoutBrief
    End Function

    Public Property LayoutBrief As Data.Models.LayoutBrief
        Get
            Return varLayoutBrief
        End Get
        Set(value As Data.Models.LayoutBrief)
            varLayoutBrief = value
        End Set
    End Property


#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The disposedValue flag makes a second call do nothing.
        If Not Me.disposedValue Then
            If disposing AndAlso Not IsNothing(_UnitOfWork) Then
                _UnitOfWork.Dispose()
                _UnitOfWork = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

#End Region

    Public Sub ChangeUseForOnlineAcceptanceTerms(ByVal checked As Boolean)
        ' Requires a current record, since varLayoutBrief is used without a Nothing check.
        varLayoutBrief.UseForOnlineAcceptanceTerms = checked
        Notify(varLayoutBrief, New ViewUpdateArgs(True, CrudActie.None, "ChangeUseForOnlineAcceptanceTerms()", checked))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.
        Dispose(True)
        ' No finalizer is needed after an explicit Dispose.
        GC.SuppressFinalize(Me)
    End Sub

End Class

End Namespace
