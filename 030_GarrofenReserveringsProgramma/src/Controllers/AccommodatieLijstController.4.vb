' Keeps the controller's in-memory accommodation lists in step with changes and gives observers
' the full list. The shared Fill helpers attach related rows to accommodations already loaded,
' using one grouped query per helper rather than one per accommodation. Notify(item, action) edits
' varCache or varCacheObjects in place and then, unless notifications are off, sends observers the
' list from GetObservableObject.
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports ServiceStack

Namespace Controllers
Partial Public Class AccommodatieLijstController
  Inherits Observable(Of List(Of Accommodatie), ViewUpdateArgs)

#Region " Load gerelateerde entities "
  ''' <summary>
  ''' Every accommodation ends with a non-null list: for IDs 1 and 2 with rows only for 1,
  ''' accommodation 2 gets an empty list.
  ''' </summary>
  Shared Sub FillKenmerken(accommodaties As List(Of Accommodatie), unitOfWork As UnitOfWork)

    Dim accommodatieIDs = accommodaties.Select(Function(a) a.ID)

    ' Rows are read untracked and grouped into a dictionary keyed by accommodation ID for the
    ' lookup in the loop below.
    Dim list = (From a In unitOfWork.AccommodatieKenmerk.AsNoTracking
                Where accommodatieIDs.Contains(a.AccommodatieID)).GroupBy(Function(k) k.AccommodatieID).ToDictionary(Function(k) k.Key)

    For Each accommodatie In accommodaties
      accommodatie.AccommodatieKenmerk = If(list.GetValueOrDefault(accommodatie.ID)?.ToList(),
                                            New List(Of AccommodatieKenmerk))
    Next

  End Sub

  Shared Sub FillChannelSettings(accommodaties As List(Of Accommodatie), unitOfWork As UnitOfWork)

    Dim accommodatieIDs = accommodaties.Select(Function(a) a.ID)

    Dim list = (From a In unitOfWork.AccommodatieChannelSetting.AsNoTracking
      Where accommodatieIDs.Contains(a.AccommodatieID)).GroupBy(Function(k) k.AccommodatieID).ToDictionary(Function(k) k.Key)

    For Each accommodatie In accommodaties
      accommodatie.AccommodatieChannelSettings =
        If(list.GetValueOrDefault(accommodatie.ID)?.ToList(),
           New List(Of AccommodatieChannelSetting))
    Next

  End Sub

  Shared Sub FillLand(accommodaties As List(Of Accommodatie), unitOfWork As UnitOfWork)

    Dim accommodatieIDs = accommodaties.Select(Function(a) a.ID)

    ' Here the link column is named Accommodatie, not AccommodatieID as in the two helpers above.
    Dim list = (From a In unitOfWork.AccommodatieLand.AsNoTracking
      Where accommodatieIDs.Contains(a.Accommodatie)).GroupBy(Function(k) k.Accommodatie).ToDictionary(Function(k) k.Key)

    For Each accommodatie In accommodaties
      accommodatie.AccommodatieLand =
        If(list.GetValueOrDefault(accommodatie.ID)?.ToList(),
           New List(Of AccommodatieLand))
    Next

  End Sub
#End Region

#Region " Memory caching "

#Region " IObservable "
  Public Overrides Function GetObservableObject() As System.Collections.Generic.List(Of Accommodatie)
    Return Me.FetchAll.ToList
  End Function

  Public Overloads Sub Notify()
    Notify(GetObservableObject(), New ViewUpdateArgs(False, CrudActie.None, "Notify()", ""))
  End Sub

  Public Overrides Property DisableNotify As Boolean
    Get
      Return MyBase.DisableNotify
    End Get
    Set(value As Boolean)
      MyBase.DisableNotify = value

      ' The binding list's own change events follow the flag, so bulk edits raise neither kind of
      ' notification.
      varCache.RaiseListChangedEvents = Not value
    End Set
  End Property

#End Region

#Region " Cache bijwerken "
  Public Overloads Sub Notify(item As Accommodatie, action As CrudActie)

    If item Is Nothing Then
      ' Passing Nothing drops both caches entirely instead of editing one item.
      varCache = Nothing
      varCacheObjects = Nothing
    Else
      ' Items go to one of two caches according to IsObject, and only that cache is searched; one
      ' not loaded yet (objects, until a screen lists them) is loaded first, change included.
      If Not item.IsObject Then
        Dim found = False
        ' The bound comes from FetchAll, so the cache is loaded before varCache is indexed; only
        ' the first entry with a matching ID is changed.
        For ctr As Integer = 0 To FetchAll().Count - 1

          If varCache(ctr).ID = item.ID Then
            If action = CrudActie.Update Then
              varCache.Item(ctr) = item
            ElseIf action = CrudActie.Delete Then
              varCache.RemoveAt(ctr)
            End If

            found = True

            Exit For
          End If
        Next

        ' Any action other than Delete adds an unknown ID, and a Delete of an unknown ID changes
        ' nothing. For example, an Update of ID 7 on cache IDs 3 and 5 leaves 3, 5 and 7.
        If found = False AndAlso action <> CrudActie.Delete Then
          varCache.Add(item)
        End If
      Else
        Dim found = False
        For ctr As Integer = 0 To FetchAllOjects().Count - 1

          If varCacheObjects(ctr).ID = item.ID Then
            If action = CrudActie.Update Then
              varCacheObjects.Item(ctr) = item
            ElseIf action = CrudActie.Delete Then
              varCacheObjects.RemoveAt(ctr)
            End If

            found = True

            Exit For
          End If
        Next

        If found = False AndAlso action <> CrudActie.Delete Then
          varCacheObjects.Add(item)
        End If
      End If
    End If

    If DisableNotify = False Then
      ' Observers always get CrudActie.None and the whole list, not the changed item or its
      ' action.
      Notify(GetObservableObject(), New ViewUpdateArgs(False, CrudActie.None, "Lijst accommodaties bijgewerkt", ""))
    End If
  End Sub
#End Region

#End Region

End Class
End Namespace
