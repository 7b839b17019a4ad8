' Keeps one ReserveringLayout open for editing, together with its per-language
' ReserveringLayoutTaal entries, and notifies observers after each change. Reads, edits and
' commits go through one unit of work held for the controller's lifetime, so edits made by the
' Wijzig methods stay pending until Update commits them or Cancel discards them. Update and Delete
' check user rights before committing, then notify both this controller's observers and
' ReserveringLayoutLijstController. Navigation takes positions from that list controller's items
' and reloads the chosen layout by ID.
Imports System.IO
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models

Namespace Controllers
Public Class ReserveringLayoutBeheerController
    Inherits Observable(Of ReserveringLayout, ViewUpdateArgs)
    Implements IDisposable
    ''' <summary>
    ''' Held until Dispose, whether it was created by the parameterless constructor or passed in.
    ''' </summary>
    Private _UnitOfWork As IUnitOfWork
    ''' <summary>
    ''' Nothing until Read, Create, CopyReserveringLayout or SetReserveringLayout assigns it; most
    ''' Wijzig methods use it without a null check.
    ''' </summary>
    Private varReserveringLayout As ReserveringLayout


    Public Overrides Function GetObservableObject() As ReserveringLayout
        Return varReserveringLayout
    End Function

    ''' <summary>
    ''' Returns the entry for this layout and language with its parent layout included, or Nothing
    ''' when no entry matches.
    ''' </summary>
    Public Function GetForPrint(layoutId As Integer, taal As Integer) As ReserveringLayoutTaal
        Return _UnitOfWork.ReserveringLayoutTaal.IncludeOptimizedByPath("ReserveringLayout").Where(Function(a) a.ReserveringLayoutID = layoutId AndAlso a.TaalID = taal).Select(Function(a) a).FirstOrDefault
    End Function

    ''' <summary>
    ''' The join with FindAll adds a condition on the layout's IsDeleted value; among the remaining
    ''' matches the layout whose Naam sorts first wins, e.g. layouts "B" and "A" of the same type in
    ''' language 1 give the entry of "A".
    ''' </summary>
    Public Function GetForPrint(layoutType As LayoutType, taal As Integer) As ReserveringLayoutTaal
        Return (From a In _UnitOfWork.ReserveringLayoutTaal.IncludeOptimizedByPath("ReserveringLayout")
                Join l In _UnitOfWork.ReserveringLayout.FindAll() On a.ReserveringLayoutID Equals l.ID
                Where a.ReserveringLayout.LayoutType = layoutType AndAlso a.TaalID = taal AndAlso l.IsDeleted = Nothing
                Order By a.ReserveringLayout.Naam Select a).FirstOrDefault

    End Function

    Public Property ReserveringLayout() As ReserveringLayout
        Get
            Return varReserveringLayout
        End Get
        Set(ByVal value As ReserveringLayout)
            varReserveringLayout = value
        End Set
    End Property

    ''' <summary>
    ''' Discards pending changes first; an unsaved layout (ID 0) is then replaced by a fresh empty
    ''' one, while a saved one is reloaded from the database.
    ''' </summary>
    Public Sub Cancel()
        _UnitOfWork.Cancel()
        If varReserveringLayout.ID = 0 Then
            Create()
        Else
            Read(varReserveringLayout.ID)
        End If
    End Sub


    Public Sub GoToFirst()
        ' Read already notifies through SetReserveringLayout, so observers receive a second
        ' notification tagged "GotoFirst".
        Read(ReserveringLayoutLijstController.InstanceGet.FetchAll.FirstOrDefault.ID)
        Notify(varReserveringLayout, New ViewUpdateArgs(True, CrudActie.Read, "GotoFirst"))
    End Sub

    Public Sub GoToNext()
        Dim lijst = ReserveringLayoutLijstController.InstanceGet.GetObservableObject

        If lijst.Count = 0 Then Exit Sub
        ' FindIndex gives -1 when the current layout is not in the list, which sends GoToNext to
        ' index 0; at the end it stays put, e.g. 5 items and index 4 give Min(4, 5) = 4.
        Dim currentIndex As Integer = lijst.FindIndex(Function(a) a.ID = ReserveringLayout.ID)
        Read(lijst.Item(Math.Min(lijst.Count - 1, currentIndex + 1)).ID)
        Notify(varReserveringLayout, New ViewUpdateArgs(True, CrudActie.Read, "GotoNext"))
    End Sub

    Public Sub GoToPrev()
        Dim lijst = ReserveringLayoutLijstController.InstanceGet.GetObservableObject
        If lijst.Count = 0 Then Exit Sub
        ' Clamped at the start: index 0 gives Max(0, -1) = 0, and an unlisted layout (-1) also
        ' lands on index 0.
        Dim currentIndex As Integer = lijst.FindIndex(Function(a) a.ID = ReserveringLayout.ID)
        Read(lijst.Item(Math.Max(0, currentIndex - 1)).ID)
        Notify(varReserveringLayout, New ViewUpdateArgs(True, CrudActie.Read, "GotoPrev"))
    End Sub

    Public Sub GoToLast()
        Read(ReserveringLayoutLijstController.InstanceGet.FetchAll.LastOrDefault.ID)
        Notify(varReserveringLayout, New ViewUpdateArgs(True, CrudActie.Read, "GotoLast"))
    End Sub


    ''' <summary>
    ''' Loads through the shared reader's own short-lived unit of work, so the copy is not the
    ''' tracked instance being edited.
    ''' </summary>
    Public Sub CopyReserveringLayout()
        Dim layout As ReserveringLayout = Nothing
        layout = ReadReserveringLayout(varReserveringLayout.ID)
        ' With ID 0 the copy counts as new: Cancel then creates an empty layout, and Update checks
        ' the create right instead of the change right.
        layout.ID = 0
        layout.Naam = ""
        For Each taal As ReserveringLayoutTaal In layout.ReserveringLayoutTaals
            ' Each language entry keeps its TaalID and content but loses its ID and its Taal and
            ' parent references.
            taal.ID = 0
            taal.Taal = Nothing
            taal.ReserveringLayout = Nothing
        Next

        varReserveringLayout = layout
        Notify(ReserveringLayout, New ViewUpdateArgs(True, CrudActie.Read, "Copy"))
    End Sub

    ''' <summary>
    ''' A layout with ID 0, so Update treats it as a new one.
    ''' </summary>
    Public Sub Create()
        varReserveringLayout = New ReserveringLayout()
        Notify(varReserveringLayout, New ViewUpdateArgs(True, CrudActie.Create, "Create()", Nothing))
    End Sub

    ''' <summary>
    ''' Returns the first KortingJaar flagged VoorKortingen; when there is none, a new one with Jaar
    ''' 0 is added to the unit of work and is stored only on the next Commit.
    ''' </summary>
    Private Function FindOrCreateKortingJaar() As KortingJaar
        Dim jaar = _UnitOfWork.KortingJaar.FindAll.Where(Function(k) k.VoorKortingen = True).Select(Function(k) k).FirstOrDefault
        If jaar Is Nothing Then
            jaar = New KortingJaar()
            jaar.Jaar = 0
            jaar.VoorKortingen = True
            _UnitOfWork.KortingJaar.Add(jaar)
        End If
        Return jaar
    End Function


    Public Function NeedsSave() As Boolean
        Return _UnitOfWork.NeedsSave
    End Function


    Public Sub Read(ByVal id As Integer)
        ' Loads through the controller's own unit of work with language entries included, so later
        ' edits are tracked; an unknown id yields Nothing, which SetReserveringLayout stores
        ' without notifying.
        Dim rl = _UnitOfWork.ReserveringLayout.IncludeOptimized(Of ICollection(Of ReserveringLayoutTaal))(Function(r) r.ReserveringLayoutTaals).Where(Function(a) a.ID = id).Select(Function(a) a).FirstOrDefault
        SetReserveringLayout(rl)
    End Sub


    ''' <summary>
    ''' Uses its own unit of work, disposed before returning; the language entries are included in
    ''' the query because the result is used after that.
    ''' </summary>
    Public Shared Function ReadReserveringLayout(ByVal id As Integer) As ReserveringLayout
        Dim returnValue As ReserveringLayout
        Using _UnitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)
            returnValue = _UnitOfWork.ReserveringLayout.IncludeOptimized(Of ICollection(Of ReserveringLayoutTaal))(Function(r) r.ReserveringLayoutTaals).Where(Function(a) a.ID = id).Select(Function(a) a).FirstOrDefault
        End Using
        Return returnValue
    End Function

    Public Sub SetReserveringLayout(ReserveringLayout As ReserveringLayout)
        varReserveringLayout = ReserveringLayout
        If varReserveringLayout IsNot Nothing Then
            Notify(varReserveringLayout, New ViewUpdateArgs(True, CrudActie.Read, "SetReserveringLayout()", ReserveringLayout))
        End If
    End Sub

    Public Sub Update()
        ' An existing layout (ID not 0) needs the change right and a new one the create right; a
        ' failed check throws before anything is committed.
        If varReserveringLayout.ID <> 0 AndAlso Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Opmaak documenten.Wijzigen") Then
            Throw New Exception("U heeft geen rechten om documenten aan te passen.")
        End If

        If varReserveringLayout.ID = 0 AndAlso Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Opmaak documenten.Nieuw") Then
            Throw New Exception("U heeft geen rechten om documenten aan te maken.")
        End If

        _UnitOfWork.ReserveringLayout.Update(varReserveringLayout)
        _UnitOfWork.Commit()
        ' When DisableNotify is set, both notifications are skipped; the list controller gets a
        ' freshly read copy holding the committed values, not the edited instance.
        If Not DisableNotify Then
            Notify(varReserveringLayout, New ViewUpdateArgs(True, CrudActie.Update, "Update()", Nothing))
            ReserveringLayoutLijstController.InstanceGet.Notify(ReadReserveringLayout(ReserveringLayout.ID), CrudActie.Update)
        End If
    End Sub

    Public Sub Delete()
        If Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Opmaak documenten.Verwijderen") Then
            Throw New Exception("U heeft geen rechten om documenten te verwijderen.")
        End If
        ' Requires the delete right; the list controller then receives the in-memory instance that
        ' was just deleted.
        _UnitOfWork.ReserveringLayout.Delete(varReserveringLayout)
        _UnitOfWork.Commit()
        Notify(varReserveringLayout, New ViewUpdateArgs(True, CrudActie.Delete, "Delete()", Nothing))
        ReserveringLayoutLijstController.InstanceGet.Notify(ReserveringLayout, CrudActie.Delete)
    End Sub


    ''' <summary>
    ''' ToArray copies the whole stream regardless of its position; Nothing clears the stored XML.
    ''' </summary>
    Public Sub WijzigLayoutXml(taalID As Integer, memoryStream As MemoryStream)
        Dim m = GetLayoutForTaal(taalID)
        If memoryStream Is Nothing Then
            m.RapportXml = Nothing
        Else
            m.RapportXml = memoryStream.ToArray
        End If
        ' Uses the same "WijzigLayout()" tag as WijzigLayout, so observers cannot tell the two
        ' apart by tag.
        Notify(varReserveringLayout, New ViewUpdateArgs(False, CrudActie.None, "WijzigLayout()", taalID))
    End Sub

    Public Sub WijzigLayout(taalID As Integer, memoryStream As MemoryStream)
        Dim m = GetLayoutForTaal(taalID)
        If memoryStream Is Nothing Then
            m.Rapport = Nothing
        Else
            m.Rapport = memoryStream.ToArray
        End If
        Notify(varReserveringLayout, New ViewUpdateArgs(False, CrudActie.None, "WijzigLayout()", taalID))
    End Sub

    Public Sub WijzigNaam(naam As String)
        varReserveringLayout.Naam = naam
        Notify(varReserveringLayout, New ViewUpdateArgs(True, CrudActie.None, "WijzigNaam()", naam))
    End Sub

    Public Sub WijzigCancellationReasons(reasons As String)
        ' Unlike the other setters, this one does nothing when no layout is loaded.
        If varReserveringLayout IsNot Nothing Then
            varReserveringLayout.CancellationReasons = reasons
            Notify(varReserveringLayout, New ViewUpdateArgs(True, CrudActie.None, "WijzigCancellationReasons()", reasons))
        End If
    End Sub

    Public Sub WijzigGeenBijlage(geenBijlage As Boolean)
        varReserveringLayout.NoAttachment = geenBijlage
        Notify(varReserveringLayout, New ViewUpdateArgs(True, CrudActie.None, "WijzigGeenBijlage()", geenBijlage))
    End Sub

    Public Sub WijzigType(type As LayoutType)
        varReserveringLayout.LayoutType = type
        Notify(varReserveringLayout, New ViewUpdateArgs(True, CrudActie.None, "WijzigType()", type))
    End Sub

    Public Sub WijzigEmailText(taal As Integer, text As String)
        Dim m = GetLayoutForTaal(taal)
        ' Notifies only on a real change, whereas subject and template always notify.
        If m.EmailTekst <> text Then
            m.EmailTekst = text
            Notify(varReserveringLayout, New ViewUpdateArgs(False, CrudActie.None, "WijzigEmailText()", text))
        End If

    End Sub
    Public Sub WijzigEmailOnderwerp(taal As Integer, onderwerp As String)
        Dim m = GetLayoutForTaal(taal)
        m.EmailOnderwerp = onderwerp
        Notify(varReserveringLayout, New ViewUpdateArgs(False, CrudActie.None, "WijzigEmailOnderwerp()", onderwerp))
    End Sub

    Public Sub WijzigTemplate(taal As Integer, template As String)
        Dim m = GetLayoutForTaal(taal)
        m.MailTemplate = template
        Notify(varReserveringLayout, New ViewUpdateArgs(False, CrudActie.None, "WijzigTemplate()", template))

    End Sub

    ''' <summary>
    ''' Linear search in which the first entry with this TaalID wins; when none exists, AddNew
    ''' appends one, so editing a new language creates its entry, e.g. a layout with languages 1 and
    ''' 2 gains a third entry on WijzigEmailOnderwerp(3, ...).
    ''' </summary>
    Private Function GetLayoutForTaal(taal As Integer) As ReserveringLayoutTaal
        Dim m As ReserveringLayoutTaal = Nothing
        For Each vl In varReserveringLayout.ReserveringLayoutTaals
            If vl.TaalID = taal Then
                m = vl
                Exit For
            End If
        Next

        If m Is Nothing Then
            m = varReserveringLayout.ReserveringLayoutTaals.AddNew()
            m.TaalID = taal
        End If
        Return m
    End Function

    ''' <summary>
    ''' Opens its own unit of work on the Entity Framework connection string.
    ''' </summary>
    Public Sub New()
        _UnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
    End Sub

    ''' <summary>
    ''' The given unit of work is still disposed when this controller is disposed.
    ''' </summary>
    Public Sub New(unitOfWork As IUnitOfWork)
        _UnitOfWork = unitOfWork
    End Sub

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Disposes the unit of work once and clears the field, so repeated Dispose calls do
        ' nothing more.
        If Not Me.disposedValue Then
            If disposing Then
                If _UnitOfWork IsNot Nothing Then
                    _UnitOfWork.Dispose()
                    _UnitOfWork = Nothing
                End If
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#Region " IDisposable Support "
    Private disposedValue As Boolean ' To detect redundant calls
#End Region
End Class

End Namespace
