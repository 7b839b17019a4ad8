' Read-only queries over Kenmerk records and their per-language KenmerkOmschrijving rows, exposed
' through one lazily created instance. Every method opens its own unit of work and turns the
' results into a list or array before disposing it. The FetchAll overloads use the
' Z.EntityFramework.Plus IncludeOptimizedByPath to load descriptions and their Taal along with
' each Kenmerk, which FetchById does not request. The FetchGroups overloads return distinct group
' names, taken either from Kenmerk itself or from the descriptions in one language.
Imports Garrofen.Data.Models
Imports Z.EntityFramework.Plus

Namespace Controllers
    Public Class KenmerkenLijstController
        Inherits Observable(Of List(Of Kenmerk), ViewUpdateArgs)

        ''' <summary>
        ''' Single instance, created on first InstanceGet under varLock.
        ''' </summary>
        Private Shared varController As KenmerkenLijstController
        Private Shared varLock As New Object

        Private Sub New()
        End Sub

        Public Shared Function InstanceGet() As KenmerkenLijstController
            SyncLock varLock
                If varController Is Nothing Then
                    varController = New KenmerkenLijstController
                End If
            End SyncLock

            Return varController
        End Function

        Public Function FetchAll() As List(Of Kenmerk)
            Using db As New Data.UnitOfWork(DatabaseController.ConnectionStringEF)
                ' The path loads each Kenmerk's descriptions and each description's Taal in the
                ' same fetch.
                Return (From k In db.Kenmerk.IncludeOptimizedByPath("KenmerkOmschrijving.Taal")
                        Select k).ToList
            End Using

        End Function

        Public Function FetchAll(ByVal isObject As Boolean, ByVal isPark As Boolean) As List(Of Kenmerk)
            Using db As New Data.UnitOfWork(DatabaseController.ConnectionStringEF)
                ' Both flags must match. For example, isObject True and isPark False returns
                ' object characteristics that are not park features.
                Return (From k In db.Kenmerk.IncludeOptimizedByPath("KenmerkOmschrijving.Taal")
                        Where k.IsObject = isObject And k.IsParkFeature = isPark
                        Select k).ToList
            End Using
        End Function

        Public Function FetchGroups(ByVal isObject As Boolean) As List(Of String)
            Using db As New Data.UnitOfWork(DatabaseController.ConnectionStringEF)
                ' Rows without a group are skipped, and Distinct collapses repeated group names
                ' into one entry.
                Return (From k In db.Kenmerk.FindAll
                        Where k.Groep IsNot Nothing And k.IsObject = isObject
                        Select k.Groep).Distinct.ToList
            End Using
        End Function

        Public Function FetchGroups(ByVal taal As Integer, ByVal isObject As Boolean) As List(Of String)
            Using db As New Data.UnitOfWork(DatabaseController.ConnectionStringEF)
                ' Starts from descriptions, so the groups are language-specific. It keeps rows
                ' whose Land equals taal and whose parent Kenmerk1 matches isObject.
                Return (From k In db.KenmerkOmschrijving.IncludeOptimizedByPath("Kenmerk1")
                        Where k.Groep IsNot Nothing And k.Land = taal And k.Kenmerk1.IsObject = isObject
                        Select k.Groep).Distinct.ToList
            End Using
        End Function

        Public Function FetchById(ByVal id As Integer) As Kenmerk
            Using db As New Data.UnitOfWork(DatabaseController.ConnectionStringEF)
                Return db.Kenmerk.FindById(id)
            End Using
        End Function

        Public Overrides Function GetObservableObject() As List(Of Kenmerk)
            Return Nothing
        End Function

        ''' <summary>
        ''' Returns every Kenmerk ID, whatever its object or park flags.
        ''' </summary>
        Public Shared Function GetKenmerkIds() As Integer()
            Using db As New Data.UnitOfWork(DatabaseController.ConnectionStringEF)
                Return (From k In db.Kenmerk.FindAll
                        Select k.ID).ToArray
            End Using
        End Function
    End Class
End Namespace
