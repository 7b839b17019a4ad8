' Keeps one shared, lazily loaded cache of layout letters that are not marked deleted, each with
' its per-language mail templates, and pushes the list to observers whenever it changes. Callers
' get the single instance through InstanceGet. FetchAll fills the shared cache once under a lock,
' and GetById and GetObservableObject read through it. Notify applies an insert, update or delete
' to the cache before broadcasting a fresh copy. The cache is static, so Reset drops only the
' instance and leaves the loaded list in place.
Imports System.ComponentModel
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers.Interfaces

Namespace Controllers
    Public Class LayoutBriefLijstController
        Inherits Observable(Of List(Of LayoutBrief), ViewUpdateArgs)


        ''' <summary>
        ''' Shared by every caller; Reset sets it to Nothing and the next InstanceGet builds a new
        ''' one.
        ''' </summary>
        Private Shared varController As LayoutBriefLijstController
        Private Shared varCache As BindingList(Of LayoutBrief)
        ''' <summary>
        ''' Guards both instance creation and the first cache load.
        ''' </summary>
        Private Shared varLock As New Object

#Region " get, reset "

        Private Sub New()
            MyBase.New()
        End Sub

        Public Shared Sub Reset()
            varController = Nothing
        End Sub

        Public Shared Function InstanceGet() As LayoutBriefLijstController
            SyncLock varLock
                If varController Is Nothing Then
                    varController = New LayoutBriefLijstController
                End If
            End SyncLock
            Return varController
        End Function

#End Region

#Region "dML"

        ''' <summary>
        ''' Reads through the cache, so the first call loads all letters; returns Nothing when no
        ''' cached letter has that ID.
        ''' </summary>
        Public Function GetById(ByVal id As Integer) As LayoutBrief
            Return FetchAll.Where(Function(a) a.ID = id).FirstOrDefault
        End Function

        Public Function FetchAll() As BindingList(Of LayoutBrief)

            ' Double-checked: the outer test avoids locking once loaded, and the inner test stops
            ' a second thread that waited on the lock from loading again.
            If varCache Is Nothing Then
                SyncLock varLock
                    If varCache Is Nothing Then
                        Using varUnitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)

                            Dim qry = varUnitOfWork.LayoutBrief.AsNoTracking.
                                Where(Function(a) a.IsDeleted Is Nothing).
                                Select(Function(a) a).
                                ToList

                            ' All language rows are read in one query and matched to letters in
                            ' memory, rather than running one query per letter.
                            Dim upd = varUnitOfWork.LayoutBriefTaal.AsNoTracking.
                                Select(Function(a) New With {.LayoutBriefID = a.LayoutBriefID, .MailTemplate = a.MailTemplate}).
                                ToList

                            For Each brief In qry
                                ' The rebuilt language objects carry only LayoutBriefID and
                                ' MailTemplate.
                                Dim taal = upd.Where(Function(a) a.LayoutBriefID = brief.ID).Select(Function(a) New LayoutBriefTaal With {.LayoutBriefID = a.LayoutBriefID, .MailTemplate = a.MailTemplate}).ToList
                                brief.LayoutBriefTalen = taal
                            Next
                            varCache = New BindingList(Of LayoutBrief)(qry)
                        End Using
                    End If
                End SyncLock
            End If
            Return varCache
        End Function

        Public Overloads Sub Notify(ByVal item As LayoutBrief, ByVal action As CrudActie)
            ' A null item with None drops the cache, so the next FetchAll reloads from the
            ' database.
            If item Is Nothing AndAlso action = CrudActie.None Then
                varCache = Nothing
            Else
                Dim itemFound As Boolean = False
                For i As Integer = 0 To varCache.Count - 1
                    If varCache(i).ID = item.ID Then
                        If action = CrudActie.Update Then
                            varCache(i) = item
                        ElseIf action = CrudActie.Delete Then
                            varCache.RemoveAt(i)
                        End If
                        itemFound = True
                        Exit For
                    End If
                Next
                ' An ID missing from the cache is added for any action except Delete, so an Update
                ' for absent ID 7 appends it, while a Delete for an absent ID changes nothing.
                If (Not itemFound AndAlso action <> CrudActie.Delete) Then
                    varCache.Add(item)
                End If
            End If
            ' After the cache is dropped, GetObservableObject goes through FetchAll, so observers
            ' receive freshly reloaded data.
            Notify(GetObservableObject(), New ViewUpdateArgs(False, CrudActie.None, "Lijst accommodaties bijgewerkt", ""))
        End Sub


#End Region


        Public Overrides Function GetObservableObject() As List(Of LayoutBrief)
            Return FetchAll.ToList
        End Function

        Public Overloads Sub Notify()
            Notify(GetObservableObject(), New ViewUpdateArgs(False, CrudActie.None, "Notify()", ""))
        End Sub

        ''' <summary>
        ''' Skips the cache and queries the database on every call.
        ''' </summary>
        Public Shared Function GetLayoutBriefIds() As Integer()
            Using varUnitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Dim qry = varUnitOfWork.LayoutBrief.FindAll.
                    Where(Function(a) a.IsDeleted Is Nothing).
                    Select(Function(a) a.ID).ToArray

                Return qry

            End Using
        End Function

    End Class
End Namespace
