' Supplies the list of owner customers through one shared observable instance. Callers get that
' instance from InstanceGet. Its FetchAll first checks the owners module licence and then passes
' the owner customer type to the shared FetchAll. Notify fetches the list again and pushes it to
' registered observers. Each query opens and disposes its own unit of work and projects customer
' records into new KlantViewModel objects.
Imports Garrofen.Business.Interfaces

Namespace Controllers
    Public Class EigenaarLijstController
        Inherits Observable(Of List(Of KlantViewModel), ViewUpdateArgs)

        ''' <summary>
        ''' Lazily created single instance, guarded by varLock.
        ''' </summary>
        Private Shared varController As EigenaarLijstController
        Private Shared varLock As New Object

        Private Sub New()
        End Sub

        Public Shared Function InstanceGet() As EigenaarLijstController
            ' Locking the check and creation means that concurrent first calls still construct
            ' only one controller.
            SyncLock varLock
                If varController Is Nothing Then
                    varController = New EigenaarLijstController
                End If
            End SyncLock

            Return varController
        End Function

        Public Shared Function FetchAll(ByVal type As Data.Models.KlantType) As List(Of KlantViewModel)

            Using db As New Data.UnitOfWork(DatabaseController.ConnectionStringEF)
                ' ToList runs the query before End Using disposes db. Bedrijfsnaam is not set by
                ' this projection, so it stays Nothing.
                Return (From k In db.Klant.FindAll
                        Where k.IsDeleted = Nothing And k.KlantType = type
                        Select New KlantViewModel() With {.ID = k.ID, .Code = k.Code, .Contactpersoon = k.Contactpersoon, .Adres = k.Adres, .Email = k.Email, .Woonplaats = k.Woonplaats, .Taal = k.Taal, .IBAN = k.IBAN, .BIC = k.BIC}).ToList
            End Using
        End Function

        Public Function FetchAll() As List(Of KlantViewModel)
            ' Without the licensed module, this returns an empty list rather than Nothing, so
            ' callers can still iterate it.
            If Not LicentiecodeController.IsModuleActive(GarrofenModule.Eigenaren) Then
                Return New List(Of KlantViewModel)
            End If

            Return FetchAll(Data.Models.KlantType.Eigenaar)
        End Function

        Public Overrides Function GetObservableObject() As List(Of KlantViewModel)
            Return FetchAll()
        End Function

        ''' <summary>
        ''' Triggert een update van alle aangemelde kijkers
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Sub Notify()
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, "Notify()", ""))
        End Sub
    End Class

    Public Class KlantViewModel
        Public Property ID As Integer
        Public Property Contactpersoon As String
        Public Property Adres As String
        Public Property Email As String
        Public Property Woonplaats As String
        Public Property Code As String
        Public Property Taal As Integer
        Public Property IBAN As String
        Public Property BIC As String
        Public Property Bedrijfsnaam As String

        Public Overrides Function ToString() As String
            ' For example, Code "E01" with an empty Contactpersoon gives "E01, ".
            Return String.Format("{0}, {1}", Code, Contactpersoon)
        End Function
    End Class
End Namespace
