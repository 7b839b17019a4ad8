' Lets callers list, edit, delete and reorder saved analyses through one unit of work, which is
' opened on the EF connection string when the controller is constructed. FillAnalyses reads
' analyses, optionally of one type, into a cached list of lightweight AnalyseItem rows.
' GetAnalyses and GetFavorites filter only that cache, so FillAnalyses must run first, and again
' after any change, for them to show fresh data. The write methods look each record up again by
' ID, change it and commit straight away. Favorite order lives in SortOrderFavorite, and disposing
' the controller disposes the unit of work.
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Business.Interfaces

Namespace Controllers

    Public Class AnalyseItem
        ''' <summary>
        ''' Shared layout array that the name-based AddToFavorites gives to analyses it creates, and
        ''' also compares against when it looks for an existing one.
        ''' </summary>
        Public Shared BASELAYOUT As Byte() = System.Text.Encoding.ASCII.GetBytes("BASISLAYOUT")

        Public Property ID As Integer
        Public Property Naam As String
        Public Property Omschrijving As String

        Public Property Type As Integer
        Public Property IsFavorite As Boolean
        Public Property SortOrderFavorite As Integer

        ''' <summary>
        ''' Returns Naam, so anything that shows the item as text shows its name.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Naam
        End Function
    End Class

    Public Class AnalyseBeheerController
        Implements IDisposable

        Private _UnitOfWork As UnitOfWork

        ''' <summary>
        ''' Holds Nothing until FillAnalyses runs, so the cache-reading methods depend on that call
        ''' coming first.
        ''' </summary>
        Private _analyseItems As List(Of AnalyseItem)


        Public Sub New()
            _UnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
        End Sub

        ''' <summary>
        ''' Replaces the whole cache. If a type is passed, only analyses of that type are cached, so
        ''' GetAnalyses for any other type then returns an empty list.
        ''' </summary>
        Public Sub FillAnalyses(Optional type As AnalyseType? = Nothing)
            Dim query = _UnitOfWork.Analyse.FindAll()

            If type.HasValue Then
                query = query.Where(Function(a) a.Type = type)
            End If

            _analyseItems = query _
                .Select(Function(a) New AnalyseItem With {
                    .ID = a.ID,
                    .Naam = a.Naam,
                    .Omschrijving = a.Omschrijving,
                    .Type = a.Type,
                    .IsFavorite = a.IsFavorite,
                    .SortOrderFavorite = a.SortOrderFavorite
                }).
                ToList()
        End Sub
        Public Function GetAnalyses(type As AnalyseType) As List(Of AnalyseItem)
            Return _analyseItems _
                    .Where(Function(a) a.Type = type) _
                    .Select(Function(a) a) _
                    .ToList()
        End Function
        ''' <summary>
        ''' Sorted ascending by SortOrderFavorite. The items returned are the cached instances
        ''' themselves. The move methods rely on this, because AnalyseItem does not override Equals
        ''' and IndexOf therefore compares references.
        ''' </summary>
        Public Function GetFavorites() As List(Of AnalyseItem)
            Return _analyseItems _
                    .Where(Function(a) a.IsFavorite) _
                    .Select(Function(a) a) _
                    .OrderBy(Function(a) a.SortOrderFavorite) _
                    .ToList()
        End Function
        Public Function GetAnalyse(id As Integer) As Data.Models.Analyse
            Return _UnitOfWork.Analyse.FindById(id)
        End Function
        Public Sub SaveAnalyse(analyse As Data.Models.Analyse)
            _UnitOfWork.Analyse.Update(analyse)
            _UnitOfWork.Commit()
        End Sub
        ''' <summary>
        ''' Reloads the record by ID and clears only the flag. Its SortOrderFavorite keeps its old
        ''' value.
        ''' </summary>
        Public Sub RemoveFavorite(tag As AnalyseItem)
            Dim analyse As Data.Models.Analyse = _UnitOfWork.Analyse.FindWhere(Function(a) a.ID = tag.ID).FirstOrDefault()
            analyse.IsFavorite = False
            _UnitOfWork.Analyse.Update(analyse)
            _UnitOfWork.Commit()
        End Sub
        Public Sub MoveFavoriteUp(tag As AnalyseItem)
            Dim favorites = GetFavorites()
            Dim index = favorites.IndexOf(tag)

            ' Index 0 is already first, so nothing changes. Otherwise the stored orders are
            ' swapped: with orders 4 for the item above and 9 for this item, this item gets 4 and
            ' the other gets 9.
            If index <> 0 Then
                Dim tag2 = favorites(index - 1)

                Dim analyse1 = _UnitOfWork.Analyse.FindWhere(Function(a) a.ID = tag.ID).FirstOrDefault()
                Dim analyse2 = _UnitOfWork.Analyse.FindWhere(Function(a) a.ID = tag2.ID).FirstOrDefault()

                Dim sortOrder = analyse1.SortOrderFavorite
                analyse1.SortOrderFavorite = analyse2.SortOrderFavorite
                analyse2.SortOrderFavorite = sortOrder

                _UnitOfWork.Analyse.Update(analyse1)
                _UnitOfWork.Analyse.Update(analyse2)
                _UnitOfWork.Commit()
            End If
        End Sub
        Public Sub MoveFavoriteDown(tag As AnalyseItem)
            Dim favorites = GetFavorites()
            Dim index = favorites.IndexOf(tag)

            ' The last favorite cannot move down. Otherwise its order is swapped with the next
            ' item's order, mirroring MoveFavoriteUp.
            If index <> favorites.Count - 1 Then
                Dim tag2 = favorites(index + 1)

                Dim analyse1 = _UnitOfWork.Analyse.FindWhere(Function(a) a.ID = tag.ID).FirstOrDefault()
                Dim analyse2 = _UnitOfWork.Analyse.FindWhere(Function(a) a.ID = tag2.ID).FirstOrDefault()

                Dim sortOrder = analyse1.SortOrderFavorite
                analyse1.SortOrderFavorite = analyse2.SortOrderFavorite
                analyse2.SortOrderFavorite = sortOrder

                _UnitOfWork.Analyse.Update(analyse1)
                _UnitOfWork.Analyse.Update(analyse2)
                _UnitOfWork.Commit()
            End If
        End Sub
        Public Sub AddToFavorites(tag As AnalyseItem)
            If tag IsNot Nothing Then
                Dim analyse = _UnitOfWork.Analyse.FindWhere(Function(a) a.ID = tag.ID).FirstOrDefault()

                analyse.IsFavorite = True
                ' Using the ID as the order places this favorite after favorites with lower
                ' orders, e.g. ID 12 sorts after a favorite with order 7.
                analyse.SortOrderFavorite = analyse.ID

                _UnitOfWork.Analyse.Update(analyse)
                _UnitOfWork.Commit()
            End If
        End Sub
        Public Sub AddToFavorites(tag As AnalyseType, name As String)
            ' If an analysis of this type with the base layout already exists, it is reused and
            ' renamed instead of a second one being added.
            Dim analyse = _UnitOfWork.Analyse.FindWhere(Function(a) a.Type = tag AndAlso
                                                                     a.Layout Is AnalyseItem.BASELAYOUT).FirstOrDefault()

            If analyse Is Nothing Then
                ' A new record's order is one above the highest cached ID: cached IDs 3, 7 and 5
                ' give 8. Last throws when the cache is empty.
                analyse = New Data.Models.Analyse() With {
                    .Type = tag,
                    .IsFavorite = True,
                    .Naam = name,
                    .Layout = AnalyseItem.BASELAYOUT,
                    .SortOrderFavorite = _analyseItems.OrderBy(Function(a) a.ID).Last().ID + 1
                }

                _UnitOfWork.Analyse.Add(analyse)
            Else
                analyse.IsFavorite = True
                analyse.Naam = name
                analyse.SortOrderFavorite = analyse.ID
                _UnitOfWork.Analyse.Update(analyse)
            End If

            _UnitOfWork.Commit()
        End Sub
        Public Function DeleteAnalyse(analyse As Data.Models.Analyse) As Boolean
            ' An ID of 0 returns False without touching the store. Any other ID is deleted and
            ' committed, and the method returns True.
            If analyse.ID = 0 Then
                Return False
            End If

            _UnitOfWork.Analyse.Delete(analyse)
            _UnitOfWork.Commit()

            Return True
        End Function


#Region "IDisposable Support"
        Private disposedValue As Boolean

        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                    If _UnitOfWork IsNot Nothing Then
                        _UnitOfWork.Dispose()
                        _UnitOfWork = Nothing
                    End If
                End If
            End If

            ' Set on every call, so a later Dispose skips releasing the unit of work again.
            disposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

    End Class

End Namespace
