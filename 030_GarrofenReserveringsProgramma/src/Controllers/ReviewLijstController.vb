' Keeps one shared instance that loads non-deleted reviews once into a name-sorted BindingList
' cache and answers lookups from it. Notify(item, action) either patches that cache in place or
' clears it so the next FetchAll reloads from the database. In both cases observers then receive a
' new list built from the cache. GetReviewIds skips the cache and queries the database directly.
' varLock guards both instance creation and the cache load.
Imports Garrofen.Data
Imports System.ComponentModel
Imports System.Data.Entity
Imports Garrofen.Data.Models.Mutable

Namespace Controllers
	Public Class ReviewLijstController
		Inherits Observable(Of List(Of Review), ViewUpdateArgs)


#Region "Static Fields and Constructor"


		''' <summary>
		''' Holds the one shared instance, created lazily by InstanceGet.
		''' </summary>
		Private Shared varController As ReviewLijstController
		Private Shared varLock As New Object
		''' <summary>
		''' Nothing means not yet loaded. FetchAll fills it, and Notify patches or clears it.
		''' </summary>
		Private Shared varCache As BindingList(Of Review)


		Private Sub New()

		End Sub


#End Region


		Public Shared Function InstanceGet() As ReviewLijstController
			' The lock stops two threads from each creating an instance on first use.
			SyncLock varLock
				If varController Is Nothing Then
					varController = New ReviewLijstController
				End If
			End SyncLock
			Return varController
		End Function

		Public Function GetById(ByVal id As Integer) As Review
			' Loads the cache on first use and returns Nothing when no review has the id.
			Return FetchAll.Where(Function(mvrItem) mvrItem.ID = id).FirstOrDefault
		End Function

		Public Shared Function GetReviewIds() As Integer()
			Using db As New UnitOfWork(DatabaseController.ConnectionStringEF)
				' A review counts as deleted when IsDeleted holds a value, so only rows where it
				' is Nothing are returned.
				Return db.Review.FindAll().Where(Function(a) a.IsDeleted Is Nothing).Select(Function(a) a.ID).ToArray()
			End Using
		End Function

		Public Function FetchAllExcept(ByVal id As Long) As List(Of Review)
			Return FetchAll.Where(Function(mvrItem) mvrItem.ID <> id).ToList
		End Function

		Public Function FetchAll() As BindingList(Of Review)
			' This unlocked fast path skips locking once the cache exists. The second check inside
			' the lock stops two threads from both loading it.
			If Not varCache Is Nothing Then
				Return varCache
			End If

			SyncLock varLock
				If varCache Is Nothing Then
					Using db As New UnitOfWork(DatabaseController.ConnectionStringEF)
						' AsNoTracking keeps the loaded entities detached from the context, which
						' is disposed when the Using block ends.
						Dim lst = db.Review.AsNoTracking.Where(Function(a) a.IsDeleted.HasValue = False).OrderBy(Function(a) a.Name).Select(Function(a) a).ToList
						varCache = New BindingList(Of Review)(lst)
					End Using
				End If
			End SyncLock

			Return varCache
		End Function

		Public Overrides Function GetObservableObject() As List(Of Review)
			' ToList returns a new List holding the same Review objects, so observers do not hold
			' the BindingList itself.
			Return FetchAll.ToList
		End Function

		Public Overloads Sub Notify()
			Notify(Me.GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, "Notify()", ""))
		End Sub

		Public Overloads Sub Notify(ByVal item As Review, ByVal action As CrudActie)
			'Invalidate the cache  
			If item Is Nothing AndAlso action = CrudActie.None Then
				' The Notify call at the end of this method immediately reloads the cleared cache
				' through GetObservableObject.
				varCache = Nothing
			Else
				Dim found As Boolean = False
				' On an ID match, Update replaces the entry, Delete removes it, and any other
				' action leaves it unchanged.
				For ctr = 0 To varCache.Count - 1
					If varCache.Item(ctr).ID = item.ID Then
						If action = CrudActie.Update Then
							varCache.Item(ctr) = item
						ElseIf action = CrudActie.Delete Then
							varCache.RemoveAt(ctr)
						End If

						found = True
						Exit For
					End If
				Next

				' A new review is appended at the end rather than at its name-sorted position.
				If Not found AndAlso action <> CrudActie.Delete Then varCache.Add(item)
			End If

			Notify(Me.GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, "Lijst Reviews bijgewerkt", ""))
		End Sub

	End Class
End Namespace
