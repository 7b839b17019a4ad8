' Provides shared query helpers for customer (Klant) records: listing active customers, finding
' likely duplicates, selecting customers involved in invoices or cancellations since the last
' export, and lookups by code or ID. Each helper opens its own unit of work on the Entity
' Framework connection string. The Fill helpers attach accommodations, countries and languages to
' an already loaded list through a unit of work the caller supplies. MergeKlanten folds duplicates
' into the lowest-ID customer and commits once. The class is also a lazily created singleton
' observable.
Imports System.Data.Entity
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Z.EntityFramework.Plus

Namespace Controllers

  Public Class KlantLijstController
    Inherits Observable(Of List(Of Klant), ViewUpdateArgs)

#Region " Singleton "

    ''' <summary>
    ''' Single shared instance, created on the first InstanceGet call.
    ''' </summary>
    Private Shared varController As KlantLijstController

    ''' <summary>
    ''' Guards creation so that concurrent first calls cannot build two instances.
    ''' </summary>
    Private Shared varLock As New Object

    ''' <summary>
    ''' Private, so the only way to get an instance is InstanceGet.
    ''' </summary>
    Private Sub New()

    End Sub

    ''' <summary>
    ''' Deze Class functie is bedoeld om een reference te returnen van deze object
    ''' </summary>
    Public Shared Function InstanceGet() As KlantLijstController

      SyncLock varLock

        If varController Is Nothing Then

          varController = New KlantLijstController

        End If

      End SyncLock

      Return (varController)

    End Function

#End Region

    ''' <summary>
    ''' A candidate matches if it shares the e-mail, or the address plus postcode, or the contact
    ''' person plus home phone, compared trimmed and case-insensitively. Because the rules form an
    ''' ElseIf chain, each candidate is added at most once.
    ''' </summary>
    Public Shared Function GetPossibleDuplicates(klant As Klant) As List(Of Klant)

      Using unitOfWork As New Garrofen.Data.UnitOfWork(DatabaseController.ConnectionStringEF)

        ' The query is deferred and is enumerated by the loop below while the unit of work is
        ' still open.
        Dim kandtj = unitOfWork.Klant.FindAll.Where(Function(k) k.IsDeleted = Nothing)

        Dim duplicates = New List(Of Klant)

        ' Nothing as input gives an empty list without running the query.
        If klant Is Nothing Then Return duplicates

        For Each v In kandtj

          ' The customer itself is skipped so that it never reports itself as a duplicate.
          If klant.ID <> v.ID Then

            ' An empty e-mail on the candidate never matches, so blank e-mails do not group
            ' unrelated customers.
            If Not String.IsNullOrWhiteSpace(v.Email) AndAlso String.Compare(v.Email.Trim, klant.Email?.Trim, True) = 0 Then

              duplicates.Add(v)

            ElseIf Not String.IsNullOrWhiteSpace(v.Adres) AndAlso _
                    Not String.IsNullOrWhiteSpace(v.Postcode) AndAlso _
                    String.Compare(v.Adres.Trim, klant.Adres?.Trim, True) = 0 AndAlso _
                    String.Compare(v.Postcode?.Replace(" ", "").Trim, klant.Postcode?.Replace(" ", "").Trim, True) = 0 Then

              ' Spaces are stripped from postcodes before comparing, so "1234 AB" matches
              ' "1234AB". The address itself is only trimmed.
              duplicates.Add(v)

            ElseIf Not String.IsNullOrWhiteSpace(v.Contactpersoon) AndAlso _
                    Not String.IsNullOrWhiteSpace(v.TelefoonThuis) AndAlso _
                    String.Compare(v.Contactpersoon.Trim, klant.Contactpersoon?.Trim, True) = 0 AndAlso _
                    String.Compare(v.TelefoonThuis.Trim, klant.TelefoonThuis?.Trim, True) = 0 Then

              duplicates.Add(v)

            End If

          End If

        Next

        Return duplicates

      End Using

    End Function

    Public Shared Function GetKlantenCodes() As String()

      Using unitOfWork As New Garrofen.Data.UnitOfWork(DatabaseController.ConnectionStringEF)

        ' ToArray runs the query before the unit of work is disposed.
        Return unitOfWork.Klant.FindAll.Where(Function(k) k.IsDeleted = Nothing).Select(Function(k) k.Code).ToArray

      End Using

    End Function
    Public Shared Function GetKlantenIds() As Integer()

      Using unitOfWork As New Garrofen.Data.UnitOfWork(DatabaseController.ConnectionStringEF)

        Return unitOfWork.Klant.FindAll.Where(Function(k) k.IsDeleted = Nothing).Select(Function(k) k.ID).ToArray

      End Using

    End Function
    Public Shared Function KlantenToExport() As List(Of Klant)

      Dim klantIDs As New List(Of Integer)

      Dim InstOBJ = InstellingenBeheerController.InstanceGet.GetObservableObject

      ' An export date or blocking date that is not set falls back to 1 January 1900.
      klantIDs = ReserveringLijstController.AlleFacturenEnAnnuleringen(InstOBJ.LaatsteExport.GetValueOrDefault(New Date(1900, 1, 1)), InstOBJ.BlokkerenTotEnMet.GetValueOrDefault(New Date(1900, 1, 1))).Select(Function(r) r.KlantID).Distinct.ToList

      ' Invoice customers are appended, so an ID can appear more than once. Contains in the query
      ' below makes repeats harmless.
      klantIDs.AddRange(ReserveringLijstController.AlleFacturenEnAnnuleringen(InstOBJ.LaatsteExport.GetValueOrDefault(New Date(1900, 1, 1)), InstOBJ.BlokkerenTotEnMet.GetValueOrDefault(New Date(1900, 1, 1))).Where(Function(r) r.FactuurKlantID.HasValue).Select(Function(r) r.FactuurKlantID.Value).ToList)

      Dim EigenRelaties As List(Of Klant)

      Using unitOfWork As New Garrofen.Data.UnitOfWork(DatabaseController.ConnectionStringEF)

        ' Land1 is loaded eagerly because the returned customers are used after the unit of work
        ' is disposed.
        Dim kandtj = unitOfWork.Klant.FindAll.Include(Function(k) k.Land1)

        EigenRelaties = kandtj.Where(Function(a) klantIDs.Contains(a.ID)).ToList

      End Using
      Return EigenRelaties


    End Function
    Public Shared Function GetByCode(code As String) As Klant
      Using unitOfWork As New Garrofen.Data.UnitOfWork(DatabaseController.ConnectionStringEF)

        ' Returns the first non-deleted customer with this code, or Nothing.
        Dim kandtj = unitOfWork.Klant.FindAll.Where(Function(k) k.IsDeleted = Nothing And k.Code = code).Select(Function(k) k).FirstOrDefault()

        Return kandtj

      End Using
    End Function
    Public Shared Function GetById(id As Integer) As Klant

      Using unitOfWork As New Garrofen.Data.UnitOfWork(DatabaseController.ConnectionStringEF)

        ' Taal1 and Land1 are loaded with Z.EntityFramework.Plus path includes. Unlike the other
        ' lookups, there is no IsDeleted filter here.
        Dim kandtj = unitOfWork.Klant.IncludeOptimizedByPath("Taal1").IncludeOptimizedByPath("Land1").FirstOrDefault(Function(x) x.ID = id)


        Return kandtj

      End Using
    End Function
    Public Shared Sub FillAccommodaties(klanten As List(Of Klant), unitOfWork As IUnitOfWork)

      ' All owned, non-deleted accommodations are fetched once, with only Naam, ID and Eigenaar.
      Dim AccItems = unitOfWork.Accommodatie.AsNoTracking.Where(Function(a) a.Eigenaar <> Nothing AndAlso a.IsDeleted = Nothing).Select(Function(a) New With {a.Naam, a.ID, a.Eigenaar}).ToList

      For Each k In klanten

        ' Each customer gets new detached Accommodatie objects, so every property other than those
        ' three keeps its default.
        k.Accommodatie = AccItems.Where(Function(a) a.Eigenaar.Value = k.ID).Select(Function(a) New Accommodatie With {.Naam = a.Naam, .ID = a.ID, .Eigenaar = a.Eigenaar}).ToList

      Next

    End Sub

    Public Shared Sub FillLand(klanten As List(Of Klant), unitOfWork As IUnitOfWork)

      Dim klantIDs = klanten.Select(Function(k) k.Land).Distinct

      ' One query covers all distinct country IDs. A customer whose Land matches no row gets
      ' Nothing.
      Dim lj = unitOfWork.Land.IncludeOptimizedByPath("LandOmschrijving").Where(Function(a) klantIDs.Contains(a.ID)).ToList

      For Each k In klanten

        k.Land1 = lj.Where(Function(a) a.ID = k.Land).FirstOrDefault

      Next

    End Sub

    Public Shared Sub FillTaal(klanten As List(Of Klant), unitOfWork As IUnitOfWork)

      Dim klantIDs = klanten.Select(Function(k) k.Taal).Distinct

      ' Same approach as FillLand, read without change tracking.
      Dim tj = unitOfWork.Taal.AsNoTracking.Where(Function(a) klantIDs.Contains(a.ID)).ToList

      For Each k In klanten

        k.Taal1 = tj.Where(Function(a) a.ID = k.Taal).FirstOrDefault

      Next

    End Sub

#Region " Observer "

    Public Overrides Property DisableNotify() As Boolean
      Get
        Return MyBase.DisableNotify
      End Get
      Set(ByVal value As Boolean)
        MyBase.DisableNotify = value
      End Set
    End Property

    ''' <summary>
    ''' The item and action are ignored. Subscribers get a generic list-updated message unless
    ''' DisableNotify is set.
    ''' </summary>
    Public Overloads Sub Notify(item As Klant, action As CrudActie)

      If DisableNotify = False Then

        Notify(Me.GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, "Lijst klanten bijgewerkt", ""))

      End If

    End Sub

    ''' <summary>
    ''' A new empty list every time, so notifications carry no customer data.
    ''' </summary>
    Public Overrides Function GetObservableObject() As List(Of Klant)

      Return New List(Of Klant)

    End Function

    Public Overloads Sub Notify()

      Notify(Me.GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, "Notify()", ""))

    End Sub

#End Region

    ''' <summary>
    ''' The list is sorted in place and its lowest ID is kept. For IDs 7, 3, 9 it keeps 3 and
    ''' processes 9, then 7. The list must not be empty.
    ''' </summary>
    Public Shared Function MergeKlanten(klanten As List(Of Klant)) As List(Of MergeAction)

      Dim mas = New List(Of MergeAction)

      klanten.Sort(Function(a, b) a.ID.CompareTo(b.ID))

      Dim klant = klanten(0)

      Using unitOfWork As New Garrofen.Data.UnitOfWork(DatabaseController.ConnectionStringEF)

        For i = klanten.Count - 1 To 1 Step -1

          Dim dubbeleKlant = klanten(i)

          ' Finds reservations that point to the duplicate as either the customer or the invoice
          ' customer.
          For Each res In unitOfWork.Reservering.FindWhere(Function(r) r.KlantID = dubbeleKlant.ID OrElse r.FactuurKlantID.Value = dubbeleKlant.ID)

            If res.KlantID = dubbeleKlant.ID Then

              res.KlantID = klant.ID

            End If

            ' If FactuurKlantID is Nothing, the nullable comparison yields Nothing, which If
            ' treats as False.
            If res.FactuurKlantID = dubbeleKlant.ID Then

              res.FactuurKlantID = klant.ID

            End If

            ' Only invoiced reservations produce an action telling the user to change the customer
            ' code on the invoice.
            If res.Factuurnummer IsNot Nothing Then

              mas.Add(String.Format(My.Resources.ControllerStrings.WijzigDeRelatiecodeVanFactuurX0NaarRelatie, res.Factuurnummer.Value, klant.Code))

            End If

            unitOfWork.Reservering.Update(res)
            ReserveringLijstController.InstanceGet.Notify()

          Next

          mas.Add(String.Format(My.Resources.ControllerStrings.VerwijderKlantX0X1, klanten(i).Code, klanten(i).Contactpersoon))

          ' The duplicate is deleted only after its reservations have been repointed, within the
          ' same unit of work.
          unitOfWork.Klant.Delete(klanten(i))

        Next

        ' A single commit saves all repointing and deletions together.
        unitOfWork.Commit()

      End Using

      Return mas

    End Function

  End Class

End Namespace
