Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Models.Enums
Imports System.ComponentModel
Imports System.Net.Http
Imports System.Data.SqlClient
Imports DevExpress.Utils.Text
Imports MimeKit.Tnef
Imports Garrofen.Models
Imports System.Text.RegularExpressions
Imports Z.EntityFramework.Plus

Namespace Controllers
Partial Public Class AccommodatieLijstController
    Inherits Observable(Of List(Of Accommodatie), ViewUpdateArgs)

#Region "Private Constructors & Fields"

    Private Shared varController As AccommodatieLijstController
    Private Shared varCacheObjects As BindingList(Of Accommodatie)
    Private Shared varCache As BindingList(Of Accommodatie)
    Private Shared varLock As New Object
#End Region

#Region "Properties"

#End Region

#Region "Constructors"

    Private Sub New()
    End Sub

    Public Shared Function InstanceGet() As AccommodatieLijstController
        ' The lock makes concurrent first calls create a single instance.
        SyncLock varLock
            If varController Is Nothing Then
                varController = New AccommodatieLijstController
            End If
        End SyncLock
        Return varController
    End Function

#End Region

#Region "Methods"

    ''' <summary>
    ''' Returns a list of all available accommodaties with the given cubilis id.
    ''' </summary>
    ''' <param name="id"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetByCubilisId(id As String) As List(Of Accommodatie)
        Return FetchAll().Where(Function(a) a.CubilisId = id).ToList
    End Function

    ''' <summary>
    ''' Returns a list of all available accommodaties with the given external webhotelier id.
    ''' </summary>
    ''' <param name="id"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetByWebhotelierCode(id As String) As List(Of Accommodatie)
        Return FetchAll().Where(Function(a) a.WebhotelierCode = id).ToList
    End Function

    Public Function GetByNaam(naam As String) As Accommodatie
        ' More than one exact name match raises an exception instead of falling through to the
        ' digit match.
        Dim accommodatie As Accommodatie = FetchAll().Where(Function(a) a.Naam = naam).SingleOrDefault
        If accommodatie Is Nothing Then
            'voor webhotelier, werkt niet goed op contractniveau hogere codes. tweede match:
            naam = Regex.Replace(naam, "[^\d]", "")
            naam = RemoveLeadingZeroes(naam)
            ' Only digits remain, so the pattern has no wildcards. Two or more matches count as
            ' ambiguous and give Nothing.
            Dim matches = FetchAll().Where(Function(a) a.Naam Like naam).ToList
            If matches.Count > 1 Then
                Return Nothing
            Else
                Return matches.FirstOrDefault
            End If
        End If
        Return accommodatie
    End Function

    Function RemoveLeadingZeroes(str As String) As String
        Dim newStr As String = str
        ' All zeros strip to "", e.g. "000" becomes "". Left on an empty string returns "", so the
        ' loop stops there.
        Do While Left(newStr, 1) = "0" And newStr <> ""
            newStr = Right(newStr, Len(newStr) - 1)
        Loop
        RemoveLeadingZeroes = newStr
    End Function


    Public Function GetByTorCode(torCode As String) As List(Of Accommodatie)
        ' Compares as text, so "007" does not match "7".
        Return FetchAll().Where(Function(a) a.TorCode = torCode).ToList
    End Function

    ''' <summary>
    ''' Get an Accommodatie from the data source by ID. When no unit of work is passed, a new object will be returned.
    ''' The properties will be loaded from the cached database version. 
    ''' </summary>
    ''' <param name="id"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetById(id As Integer, Optional unitOfWork As IUnitOfWork = Nothing) As Accommodatie
        If unitOfWork Is Nothing Then
            Dim a = FetchAll().Where(Function(acco) acco.ID = id).FirstOrDefault
            ' Falls back to the object-type cache when the id is not in the main list.
            If a Is Nothing Then
                Return GetObjectById(id)
            End If
            Return a
        Else
            ' First throws when the id does not exist, whereas the cache path returns Nothing.
            Return unitOfWork.Accommodatie.IncludeOptimizedByPath("AccommodatieLand").IncludeOptimizedByPath("AccommodatieKenmerk").IncludeOptimizedByPath("Klant").Where(Function(a) a.ID = id).First
        End If
    End Function

    Public Function GetObjectById(id As Integer) As Accommodatie
        Dim a = FetchAllOjects().Where(Function(acco) acco.ID = id).FirstOrDefault
        Return a
    End Function

    ''' <summary>
    ''' returns all accommodations with the given owner ID
    ''' </summary>
    ''' <param name="ownerId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetFromOwner(ownerId As Integer) As List(Of Accommodatie)
        Return FetchAll.Where(Function(a) a.Eigenaar.HasValue AndAlso a.Eigenaar.Value = ownerId).ToList
    End Function

    Public Shared Function GetAccommodatieIds() As Integer()
        Using unitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)
            ' Reads the database directly and skips soft-deleted rows.
            Return unitOfWork.Accommodatie.FindAll.Where(Function(a) a.IsDeleted Is Nothing).Select(Function(a) a.ID).ToArray
        End Using
    End Function

    Public Function GetAccommodatiesWithReservationGroup(reservationGroup As Long) As List(Of Accommodatie)
        ' Accommodations without a reservation group never match a value.
        Return FetchAll.Where(Function(a) a.ReserveringGroepID.HasValue AndAlso a.ReserveringGroepID.Value = reservationGroup).OrderBy(Function(mvrItem) mvrItem.Naam).ToList
    End Function
    Public Function GetAccommodatiesWithoutReservationGroup() As List(Of Accommodatie)
        Return FetchAll.Where(Function(mvrItem) Not mvrItem.ReserveringGroepID().HasValue).OrderBy(Function(mvrItem) mvrItem.Naam).ToList
    End Function
    Public Function GetObjectsWithoutReservationGroup() As List(Of Accommodatie)
        Return FetchAllOjects.Where(Function(mvrItem) Not mvrItem.ReserveringGroepID().HasValue).OrderBy(Function(mvrItem) mvrItem.Naam).ToList
    End Function

    Public Function GetAccommodatiesWithDifferentGuid(accommodatieGuids() As Guid) As List(Of Accommodatie)
        ' With no guids given, a fresh random Guid stands in, so no row is excluded and every
        ' non-deleted accommodation is returned.
        If accommodatieGuids Is Nothing OrElse accommodatieGuids.Length = 0 Then
            accommodatieGuids = {Guid.NewGuid}
        End If
        ' The column is a nullable Guid, so the list holds Guid? values to match it inside
        ' Contains.
        Dim guids As New List(Of Guid?)
        For Each g In accommodatieGuids
            guids.Add(g)
        Next
        Using unitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)
            ' Rows without a Guid are kept explicitly, because in SQL a NOT IN test on a null
            ' value is never true. ToList runs inside Using, so the query finishes before the
            ' context is disposed.
            Return unitOfWork.Accommodatie.FindAll.IncludeOptimizedByPath("AccommodatieAfbeelding").IncludeOptimizedByPath("AccommodatieKenmerk.Kenmerk").IncludeOptimizedByPath("AccommodatieLand.Taal").IncludeOptimizedByPath("AccommodatieKosten.ExtraKosten1").IncludeOptimizedByPath("KortingJaar.Kortingperiode").Where(Function(a) a.IsDeleted Is Nothing And (Not guids.Contains(a.Guid) Or a.Guid Is Nothing)).OrderBy(Function(a) a.Naam).Select(Function(a) a).ToList
        End Using
    End Function

    Public Function FetchAllExcept(id As Long) As List(Of Accommodatie)
        Return FetchAll.Where(Function(a) a.ID <> id).ToList
    End Function

    Public Function FetchWithGroep() As List(Of Accommodatie)
        Return FetchAll.ToList
    End Function

    Public Function FetchAllOjects() As BindingList(Of Accommodatie)
        ' The outer check skips the lock once the cache is filled. The inner check stops a second
        ' waiting thread from loading it again.
        If varCacheObjects Is Nothing Then
            SyncLock varLock
                If varCacheObjects Is Nothing Then
                    'de caching strategie. 
                    'Als de bindingList al bestaat, wordt de datacache opgehaald bij het aanroepen van de functie FetchAll
                    'Dit heeft het voordeel dat de lijst met items niet elke keer opnieuw vanuit de database hoeft worden opgehaald,
                    'dit kan namelijk een zware belasting voor de database server betekenen
                    'wanneer de datacache opnieuw moet worden opgehaald, moet de varCache objectvariable op Nothing worden gezet, 
                    'waardoor FetchAll opnieuw de lijst met onderliggende items vernieuwd.
                    'om die reden is de varCahe variable private
                    Using unitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)
                        ' Holds only non-deleted, object-type accommodations. The same list is
                        ' shared by every caller until it is reset to Nothing.
                        Dim data = unitOfWork.Accommodatie.IncludeOptimizedByPath("AccommodatieLand").IncludeOptimizedByPath("AccommodatieKenmerk").Where(Function(a) a.IsDeleted Is Nothing And a.IsObject = True).OrderBy(Function(a) a.Naam).Select(Function(a) a).ToList
                        varCacheObjects = New BindingList(Of Accommodatie)(data)
                    End Using
                End If
            End SyncLock
        End If
        Return varCacheObjects
    End Function

#End Region
End Class
End Namespace
