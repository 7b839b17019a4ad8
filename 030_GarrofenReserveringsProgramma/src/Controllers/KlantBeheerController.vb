' Keeps one customer or owner record (Klant) in memory as the working model of an edit screen. It
' loads that record through a UnitOfWork and saves or deletes it through an ICustomerController
' resolved from the Unity root container. The Read overloads, the Goto methods, Create and Copy
' replace the current record, either through SetKlant or by direct assignment, then raise
' ModelChanged and push the record to observers through the inherited Notify. The Wijzig methods
' change one field of that record and notify with the new value. Update and Delete check user
' rights per KlantType, call the customer controller, rebuild the UnitOfWork through Reinitialize
' and inform the customer and owner list controllers.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Dto
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Models
Imports Garrofen.Shared
Imports System.Linq.Expressions
Imports Unity
Imports Z.EntityFramework.Plus

Namespace Controllers
''' <summary>
''' Observers receive the current Klant plus ViewUpdateArgs, and GetObservableObject returns the
''' same record that the Klant property exposes.
''' </summary>
Public Class KlantBeheerController
    Inherits Observable(Of Klant, ViewUpdateArgs)
    Implements IDisposable

    ''' <summary>
    ''' Replaced by a new instance on every Reinitialize, so entities read before an Update, Delete
    ''' or Cancel belong to a context that has been disposed.
    ''' </summary>
    Dim _UnitOfWork As UnitOfWork

    ''' <summary>
    ''' The record being edited; it can be Nothing after a Read that finds no match, and most
    ''' members dereference it without a check.
    ''' </summary>
    Private varKlant As Klant

    ''' <summary>
    ''' Resolved again from the root container on every Reinitialize and used for create, save,
    ''' delete and single fetches.
    ''' </summary>
    Private customerController As ICustomerController

    ''' <summary>
    ''' Raised with a Nothing sender and empty args whenever varKlant is replaced, separately from
    ''' the observer Notify calls.
    ''' </summary>
    Public Event ModelChanged As EventHandler


    Protected Overridable Sub OnModelChanged()
        RaiseEvent ModelChanged(Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Delegates to the current UnitOfWork, so after Reinitialize it reflects only changes made
    ''' since the last save, delete or cancel.
    ''' </summary>
    Public Function NeedsSave() As Boolean
        Return _UnitOfWork.NeedsSave
    End Function


    Public Sub New()
        Me.Reinitialize()
    End Sub

    ''' <summary>
    ''' Disposes the previous UnitOfWork before creating a fresh one, so tracked but unsaved changes
    ''' are dropped and the next query reads current database state.
    ''' </summary>
    Private Sub Reinitialize()
        If _UnitOfWork IsNot Nothing Then
            _UnitOfWork.Dispose()
            _UnitOfWork = Nothing
        End If
        _UnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
        customerController = Container.RootContainer.Resolve(Of ICustomerController)()
    End Sub

    Public ReadOnly Property Klant As Klant
        Get
            Return varKlant
        End Get
    End Property

    ''' <summary>
    ''' The customer controller builds the new record, and it is not read from the database. The
    ''' first ViewUpdateArgs argument is True here, as in SetKlant and the Goto methods, while the
    ''' field setters pass False.
    ''' </summary>
    Public Sub Create(type As KlantType)
        varKlant = customerController.CreateCustomer(type)
        OnModelChanged()
        Notify(varKlant, New ViewUpdateArgs(True, CrudActie.None, "Create()", ""))
    End Sub

    ''' <summary>
    ''' Derives a free code from the code of the non-deleted klant with the highest ID. For example,
    ''' if that code is "41" and the incremented value already exists, IncrementString is applied
    ''' again until KlantNummerExists reports no clash. An empty table yields "1".
    ''' </summary>
    Private Function GetNextKlantnummer() As String
        Dim klanten = _UnitOfWork.Klant.FindAll()
        Dim lastKlantNummer = (From k In klanten
                               Where k.IsDeleted Is Nothing
                               Order By k.ID Descending
                               Select k.Code).FirstOrDefault()
        ' No non-deleted klant exists, or the newest one has a Nothing code.
        If lastKlantNummer Is Nothing Then
            Return "1"
        End If

        ' Whether the increment is numeric or textual is decided by StringUtils.IncrementString,
        ' not here.
        lastKlantNummer = StringUtils.IncrementString(lastKlantNummer)
        If KlantNummerExists(lastKlantNummer) Then
            While KlantNummerExists(lastKlantNummer)
                lastKlantNummer = StringUtils.IncrementString(lastKlantNummer)
            End While
            Return lastKlantNummer
        End If
        Return lastKlantNummer
    End Function

    ''' <summary>
    ''' Looks up a klant whose contact person, address, place and email all match case-insensitively
    ''' and which is not soft-deleted. The first match becomes current and the method returns True;
    ''' otherwise varKlant stays unchanged and it returns False.
    ''' </summary>
    Public Function Read(contactpersoon As String,
                         adres As String,
                         woonplaats As String,
                         email As String) As Boolean

        ' FindAll is filtered with String.Equals on each field, so a Nothing value in any of the
        ' four columns of a row would throw rather than just fail to match.
        Dim klantenLijst = (_UnitOfWork.Klant.FindAll().Where(Function(k) k.Contactpersoon.Equals(contactpersoon, StringComparison.OrdinalIgnoreCase) And
                                                                      k.Adres.Equals(adres, StringComparison.OrdinalIgnoreCase) And
                                                                      k.Woonplaats.Equals(woonplaats, StringComparison.OrdinalIgnoreCase) And
                                                                      k.Email.Equals(email, StringComparison.OrdinalIgnoreCase) And
                                                                      k.IsDeleted Is Nothing)).ToList

        Dim gevondenKlant As Klant = If(klantenLijst.Count = 0, Nothing, klantenLijst(0))
        If gevondenKlant Is Nothing Then
            Return False
        End If

        SetKlant(gevondenKlant)
        Return gevondenKlant IsNot Nothing

    End Function

    ''' <summary>
    ''' Uses a short-lived customer controller that is disposed after the fetch, so the returned
    ''' entity is not tracked by this instance's UnitOfWork. One-argument calls elsewhere in this
    ''' class resolve to this overload.
    ''' </summary>
    Public Shared Function FetchByID(id As Integer) As Klant
        Using customerController = Container.RootContainer.Resolve(Of ICustomerController)()
            Return customerController.FetchByID(id)
        End Using
    End Function

    ''' <summary>
    ''' Queries through the caller's unit of work and eagerly loads the Land1 and Taal1 navigations
    ''' with IncludeOptimizedByPath. Returns Nothing when no row has that ID.
    ''' </summary>
    Public Shared Function FetchByID(id As Long, unitOfWork As IUnitOfWork) As Klant
        Dim key = (From k In unitOfWork.Klant.IncludeOptimizedByPath("Land1").IncludeOptimizedByPath("Taal1")
                      Where k.ID = id
                      Select k).FirstOrDefault
        Return key
    End Function

    ''' <summary>
    ''' Loads through this instance's UnitOfWork, with Land1 and Taal1 included, and passes the
    ''' result to SetKlant even when it is Nothing.
    ''' </summary>
    Public Sub Read(id As Long)
        Dim key = (From k In _UnitOfWork.Klant.IncludeOptimizedByPath("Land1").IncludeOptimizedByPath("Taal1")
                      Where k.ID = id
                      Select k).FirstOrDefault
        SetKlant(key)
    End Sub

    ''' <summary>
    ''' Unlike the other lookups, this one applies no IsDeleted filter, so a soft-deleted klant with
    ''' the code is also found.
    ''' </summary>
    Public Function Read(code As String) As Boolean
        ' Trims surrounding spaces before the exact, database-side comparison, and a Nothing code
        ' stays Nothing.
        code = code?.Trim

        Dim gevondenKlant = (From k In _UnitOfWork.Klant.IncludeOptimizedByPath("Land1").IncludeOptimizedByPath("Taal1")
                     Where k.Code = code
                     Select k).FirstOrDefault
        ' Called even when nothing is found, which sets the current record to Nothing and notifies
        ' observers of that.
        SetKlant(gevondenKlant)
        Return gevondenKlant IsNot Nothing
    End Function

    ''' <summary>
    ''' Central point for replacing the current record from outside or after a read. It raises
    ''' ModelChanged and a Read-type notification that carries the klant itself as payload.
    ''' </summary>
    Public Sub SetKlant(klant As Klant)
        varKlant = klant
        OnModelChanged()
        Notify(varKlant, New ViewUpdateArgs(True, CrudActie.Read, "setklant()", klant))
    End Sub

    ''' <summary>
    ''' Checks for duplicate codes case-insensitively among non-deleted klanten other than the
    ''' current one, so the record being edited never clashes with itself. It requires varKlant to
    ''' be set.
    ''' </summary>
    Private Function KlantNummerExists(nummer As String) As Boolean
        Dim exists = (From k In _UnitOfWork.Klant.FindAll()
                          Where k.IsDeleted Is Nothing And k.ID <> varKlant.ID And k.Code.Equals(nummer, StringComparison.OrdinalIgnoreCase)).Any
        Return exists
    End Function

    Private Sub ControleerKlantnummer(nummer As String)
        If KlantNummerExists(nummer) Then
            Throw New KlantnummerExistsException("")
        End If
    End Sub

    ''' <summary>
    ''' Saves the current record and returns it. ID 0 counts as new and needs the Nieuw right, and
    ''' any other ID needs Wijzigen. KlantType 0 uses the Klanten rights and any other type uses the
    ''' Eigenaren rights. Each check throws with a user-facing message before anything is written.
    ''' </summary>
    Public Function Update(Optional fromImport As Boolean = False) As Klant
        If varKlant.KlantType = 0 Then
            If varKlant.ID <> 0 AndAlso Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Klanten.Wijzigen") Then
                Throw New Exception("U heeft geen rechten om klanten aan te passen.")
            End If
            If varKlant.ID = 0 AndAlso Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Klanten.Nieuw") Then
                Throw New Exception("U heeft geen rechten om klanten aan te maken.")
            End If
        Else
            If varKlant.ID <> 0 AndAlso Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Eigenaren.Wijzigen") Then
                Throw New Exception("U heeft geen rechten om eigenaren aan te passen.")
            End If
            If varKlant.ID = 0 AndAlso Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Eigenaren.Nieuw") Then
                Throw New Exception("U heeft geen rechten om eigenaren aan te maken.")
            End If
        End If

        ' The customer controller persists the record, and the ID of the returned entity is used
        ' to reload it.
        Dim ret = customerController.UpdateCustomer(varKlant)
        ' Imports skip the reload, the ModelChanged event, the context reset and the notification,
        ' so varKlant keeps the object that was passed in.
        If Not fromImport Then
            varKlant = FetchByID(ret.ID)
            OnModelChanged()
            ' Runs after the reload so that the next queries and NeedsSave start from a clean
            ' context.
            Reinitialize()
            Notify(varKlant, New ViewUpdateArgs(True, CrudActie.None, "Update()", Klant))
        End If

        ' Attaches the non-deleted accommodations that have this klant as Eigenaar, read without
        ' tracking, then refreshes the customer list. The owner list is refreshed only for
        ' KlantType 1.
        If Not DisableNotify Then
            Dim _Werknemers = _UnitOfWork.Accommodatie.AsNoTracking.Where(Function(a) Me.varKlant.ID = a.Eigenaar.Value AndAlso a.IsDeleted Is Nothing).ToList
            Me.varKlant.Accommodatie = _Werknemers.ToList

            KlantLijstController.InstanceGet.Notify(varKlant, CrudActie.Update)
            If varKlant.KlantType = 1 Then
                EigenaarLijstController.InstanceGet.Notify
            End If
        End If
        ' Discards anything the context may still be tracking after the queries above.
        _UnitOfWork.Cancel()

        Return varKlant
    End Function

    ''' <summary>
    ''' Copies one attachment to each listed klant in a separate UnitOfWork. Each new row gets the
    ''' original's Bestand, Datum and Naam with BusinessType Klanten. The commit runs inside the
    ''' loop, so copies made before a failure remain saved, and an empty list adds nothing.
    ''' </summary>
    Public Sub CopyBijlagen(selectedKlanten As List(Of Integer), selectedBijlage As Bijlage)
        Using uow = New UnitOfWork(DatabaseController.ConnectionStringEF)
            Dim origineleBijlage = uow.Bijlage.AsNoTracking.FirstOrDefault(Function(b) b.ID = selectedBijlage.ID)
            For Each klantID As Integer In selectedKlanten
                Dim nieuweBijlage = New Bijlage
                nieuweBijlage.Bestand = origineleBijlage.Bestand
                nieuweBijlage.BusinessId = klantID
                nieuweBijlage.BusinessType = BusinessType.Klanten
                nieuweBijlage.Datum = origineleBijlage.Datum
                nieuweBijlage.Naam = origineleBijlage.Naam
                uow.Bijlage.Add(nieuweBijlage)
                uow.Commit()
            Next
        End Using
    End Sub

    ''' <summary>
    ''' True when no non-deleted reservation refers to the current klant, either as KlantID or as
    ''' FactuurKlantID.
    ''' </summary>
    Public Function MagVerwijderenReservering() As Boolean
        Return (_UnitOfWork.Reservering.FindWhere(Function (r) r.IsDeleted Is Nothing AndAlso (r.KlantID = Me.varKlant.ID OrElse (r.FactuurKlantID IsNot Nothing AndAlso r.FactuurKlantID.Value = Me.varKlant.ID))).Any = False)
    End Function


    ''' <summary>
    ''' True when no non-deleted accommodation has the current klant as Eigenaar.
    ''' </summary>
    Public Function MagVerwijderenAccommodatie() As Boolean
        Return (_UnitOfWork.Accommodatie.FindWhere(Function(r) (r.IsDeleted Is Nothing) AndAlso (r.Eigenaar IsNot Nothing AndAlso r.Eigenaar.Value = Me.varKlant.ID)).Any = False)
    End Function


    ''' <summary>
    ''' Checks the Verwijderen right for the klant's type, then refuses deletion while reservations
    ''' or owned accommodations exist, unless skipCheck is True. After deleting, it resets the
    ''' context and refreshes both list controllers. varKlant still holds the deleted record.
    ''' </summary>
    Public Sub Delete(Optional skipCheck As Boolean = False)
        If varKlant.KlantType = 0 Then
            If Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Klanten.Verwijderen") Then
                Throw New Exception("U heeft geen rechten om klanten te verwijderen.")
            End If
        Else
            If Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Eigenaren.Verwijderen") Then
                Throw New Exception("U heeft geen rechten om eigenaren te verwijderen.")
            End If
        End If

        If Not skipCheck Then
            If Not MagVerwijderenReservering() Then
                Throw New Exception("Klant heeft reserveringen en mag niet verwijderd worden.")
            End If
            If Not MagVerwijderenAccommodatie() Then
                Throw New Exception("Eigenaar heeft accommodaties en mag niet verwijderd worden.")
            End If
        End If

        customerController.DeleteCustomer(varKlant)
        Reinitialize()
        KlantLijstController.InstanceGet.Notify(varKlant, CrudActie.Delete)
        EigenaarLijstController.InstanceGet.Notify
    End Sub

    ''' <summary>
    ''' Drops pending changes and rebuilds the context. An unsaved record (ID 0) is replaced by a
    ''' fresh one of the same type, where a Nothing type becomes 0. A saved record is reloaded from
    ''' the database.
    ''' </summary>
    Public Sub Cancel()
        _UnitOfWork.Cancel()
        Reinitialize()
        If varKlant.ID = 0 Then
            Create(CType(varKlant.KlantType.GetValueOrDefault, KlantType))
        Else
            Read(varKlant.ID)
        End If
    End Sub

    ''' <summary>
    ''' Moves to the lowest ID among non-deleted klanten of the same KlantType as the current
    ''' record, so customers and owners are browsed separately. It requires a current record.
    ''' </summary>
    Public Sub GotoFirst()
        Dim id = Aggregate k In _UnitOfWork.Klant.FindAll()
                     Where k.IsDeleted Is Nothing AndAlso
                         k.KlantType IsNot Nothing AndAlso
                         Me.Klant.KlantType IsNot Nothing AndAlso
                         k.KlantType.Value = Me.Klant.KlantType.Value
                     Into Min(k.ID)
        Read(id)
        Notify(varKlant, New ViewUpdateArgs(True, CrudActie.Read, "GotoFirst", ""))
    End Sub

    ''' <summary>
    ''' Sorting by ID descending and keeping only smaller IDs of the same type makes the first row
    ''' the direct predecessor. For example, with current ID 10 and same-type IDs 3, 7 and 12, it
    ''' picks 7. With no predecessor, FirstOrDefault gives 0, the record stays and observers are
    ''' still notified.
    ''' </summary>
    Public Sub GotoPrev()
        Dim listClientsOrdered = _UnitOfWork.Klant.FindAll().OrderByDescending(Function(k) k.ID).ThenByDescending(Function(k) Math.Abs(k.ID - Me.Klant.ID))
        Dim id = (From k In listClientsOrdered
                  Where k.ID < Me.Klant.ID AndAlso k.IsDeleted Is Nothing AndAlso k.KlantType IsNot Nothing AndAlso Me.Klant.KlantType IsNot Nothing AndAlso k.KlantType.Value = Me.Klant.KlantType.Value
                  Select klantId = k.ID).FirstOrDefault
        If id > 0 Then
            Read(id)
        End If
        Notify(varKlant, New ViewUpdateArgs(True, CrudActie.Read, "GotoPrev", ""))
    End Sub

    ''' <summary>
    ''' Mirror image of GotoPrev, sorting ascending and keeping larger IDs. With the IDs 3, 7 and 12
    ''' and current ID 10 it picks 12, and with current ID 12 it keeps the current record.
    ''' </summary>
    Public Sub GotoNext()
        Dim listClientsOrdered = _UnitOfWork.Klant.FindAll().OrderBy(Function(k) k.ID).ThenBy(Function(k) Math.Abs(k.ID - Me.Klant.ID))
        Dim id = (From k In listClientsOrdered
                  Where k.ID > Me.Klant.ID AndAlso k.IsDeleted Is Nothing AndAlso k.KlantType IsNot Nothing AndAlso Me.Klant.KlantType IsNot Nothing AndAlso k.KlantType.Value = Me.Klant.KlantType.Value
                  Select klantId = k.ID).FirstOrDefault
        If id > 0 Then
            Read(id)
        End If
        Notify(varKlant, New ViewUpdateArgs(True, CrudActie.Read, "GotoNext", ""))
    End Sub

    ''' <summary>
    ''' Moves to the highest ID among non-deleted klanten of the current type, the counterpart of
    ''' GotoFirst.
    ''' </summary>
    Public Sub GotoLast()
        Dim id = Aggregate k In _UnitOfWork.Klant.FindAll()
                 Where k.IsDeleted Is Nothing AndAlso
                     k.KlantType IsNot Nothing AndAlso
                     Me.Klant.KlantType IsNot Nothing AndAlso
                     k.KlantType.Value = Me.Klant.KlantType.Value
                 Into Max(k.ID)
        Read(id)
        Notify(varKlant, New ViewUpdateArgs(True, CrudActie.Read, "GotoLast", ""))
    End Sub

    ''' <summary>
    ''' Turns a freshly fetched copy of the current klant into a new, unsaved record with a newly
    ''' generated code. Only ModelChanged is raised, and observers are not notified. Always returns
    ''' Nothing instead of a task.
    ''' </summary>
    Public Function Copy() As Task
        Dim klantNoTracking = FetchByID(varKlant.ID)
        ' Clearing the related collections and the Land1 and Taal1 navigations keeps a later save
        ' from carrying over reservations, accommodations or the loaded lookup entities.
        klantNoTracking.Reservering.Clear()
        klantNoTracking.Accommodatie.Clear()
        klantNoTracking.Taal1 = Nothing
        klantNoTracking.Land1 = Nothing
        ' ID 0 makes Update treat the copy as new, with the Nieuw rights check. It also means
        ' KlantNummerExists excludes no existing row when GetNextKlantnummer runs next.
        klantNoTracking.ID = 0
        varKlant = klantNoTracking
        varKlant.Code = GetNextKlantnummer()
        OnModelChanged()
        Return Nothing
    End Function

#Region " Views "

    ''' <summary>
    ''' Each Wijzig method below sets one property on the current record and notifies with False as
    ''' the first ViewUpdateArgs argument, the method name and the new value. Nothing is saved until
    ''' Update is called.
    ''' </summary>
    Public Sub WijzigAchternaam(text As String)
        varKlant.Achternaam = text
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigAchternaam()", text))
    End Sub


    Public Sub WijzigBedrijfsnaam(text As String)
        varKlant.Bedrijfsnaam = text
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigBedrijfsnaam()", text))
    End Sub

    Public Sub WijzigStraat(text As String)
        varKlant.Straat = text
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigStraat()", text))
    End Sub

    Public Sub WijzigHuisnummer(text As String)
        varKlant.Huisnummer = text
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigHuisnummer()", text))
    End Sub
    Public Sub WijzigMailGevalideerd(gevalideerd As Boolean)
        varKlant.EmailVerified = gevalideerd
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigMailGevalideerd()", gevalideerd))
    End Sub
    ''' <summary>
    ''' Maps the flag to KlantType 1 for an owner and 0 for a customer, the two cases that Update
    ''' and Delete branch on.
    ''' </summary>
    Public Sub WijzigKlantType(isEigenaar As Boolean)
        varKlant.KlantType = If(isEigenaar, 1, 0)
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigKlantType()", isEigenaar))
    End Sub

    Public Sub WijzigPersoonsgegevensTonen(tonen As Boolean)
        varKlant.NeedsPersonalData = tonen
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigPersoonsgegevensTonen()", tonen))
    End Sub

    Public Sub WijzigOmzetTonen(omzetTonen As Boolean)
        varKlant.OmzetEigenaarTonen = omzetTonen
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigOmzetTonen()", omzetTonen))
    End Sub

    Public Sub WijzigHuisnummerToevoeging(text As String)
        varKlant.HuisnummerToevoeging = text
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigHuisnummerToevoeging()", text))
    End Sub

    Public Sub WijzigAanhef(text As String)
        varKlant.Aanhef = text
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigAanhef()", text))
    End Sub

    Public Sub WijzigAlert(text As String)
        varKlant.Alert = text
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigAlert()", text))
    End Sub

    Public Sub WijzigVrijveld1(text As String)
        varKlant.Vrijveld1 = text
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigVrijveld1()", text))
    End Sub

    Public Sub WijzigVrijveld2(text As String)
        varKlant.Vrijveld2 = text
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigVrijveld2()", text))
    End Sub

    Public Sub WijzigVrijveld3(text As String)
        varKlant.Vrijveld3 = text
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigVrijveld3()", text))
    End Sub

    Public Sub WijzigVrijveld4(text As String)
        varKlant.Vrijveld4 = text
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigVrijveld4()", text))
    End Sub

    Public Sub WijzigVrijveld5(text As String)
        varKlant.Vrijveld5 = text
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigVrijveld5()", text))
    End Sub

    Public Sub WijzigTussenvoegsel(text As String)
        varKlant.Tussenvoegsel = text
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigTussenvoegsel()", text))
    End Sub

    Public Sub WijzigVoornaam(text As String)
        varKlant.Voornaam = text
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigVoornaam()", text))
    End Sub

    Public Sub WijzigBIC(text As String)
        varKlant.BIC = text
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigBIC()", text))
    End Sub

    Public Sub WijzigIBAN(text As String)
        varKlant.IBAN = text
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigIBAN()", text))
    End Sub

    Public Sub WijzigKlantnummer(nummer As String)
        varKlant.Code = nummer
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigKlantnummer()", nummer))
    End Sub

    Public Sub WijzigContactpersoon(contactpersoon As String)
        varKlant.Contactpersoon = contactpersoon
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigContactpersoon()", contactpersoon))
    End Sub

    Public Sub WijzigAdres(adres As String)
        varKlant.Adres = adres
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigAdres()", adres))
    End Sub

    Public Sub WijzigAdres2(adres As String)
        varKlant.Adres2 = adres
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigAdres2()", adres))
    End Sub

    Public Sub WijzigMailen(mailen As Boolean)
        varKlant.Mailen = mailen
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigMailen()", mailen))
    End Sub

    Public Sub WijzigPostcode(postcode As String)
        varKlant.Postcode = postcode
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigPostcode()", postcode))
    End Sub

    Public Sub WijzigAantalDagenEigenGebruik(dagenEigenGebruik As Integer?)
        varKlant.AantalDagenEigengebruik = dagenEigenGebruik
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigAantalDagenEigenGebruik()", dagenEigenGebruik))
    End Sub

    Public Sub WijzigKortingEigenGebruik(kortingEigenGebruik As Decimal?)
        varKlant.KortingEigengebruik = kortingEigenGebruik
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigKortingEigenGebruik()", kortingEigenGebruik))
    End Sub

    Public Sub WijzigProvicie(provisie As Decimal)
        varKlant.Provisie = provisie
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigProvicie()", provisie))
    End Sub

    ''' <summary>
    ''' Stores the entered text in Wachtwoord and the Cryptography.Encrypt result in Password. The
    ''' notification payload is an empty string, so the password text is not passed to observers.
    ''' </summary>
    Public Sub WijzigWachtwoord(wachtwoord As String)
        varKlant.Wachtwoord = wachtwoord
        varKlant.Password = Cryptography.Encrypt(wachtwoord, Nothing)
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigWachtwoord()", ""))
    End Sub

    Public Sub WijzigWoonPlaats(plaats As String)
        varKlant.Woonplaats = plaats
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigWoonPlaats()", plaats))
    End Sub

    ''' <summary>
    ''' The only field setter that notifies with True as the first ViewUpdateArgs argument.
    ''' </summary>
    Public Sub WijzigLand(land As Integer)
        varKlant.Land = land
        Notify(varKlant, New ViewUpdateArgs(True, CrudActie.None, "WijzigLand()", land))
    End Sub

    Public Sub WijzigTaal(land As Integer)
        varKlant.Taal = land
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigTaal()", land))
    End Sub

    Public Sub WijzigNaamrekeninghouder(naam As String)
        varKlant.NaamRekeninghouder = naam
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigNaamrekeninghouder()", naam))
    End Sub

    Public Sub WijzigRekeningnummer(nummer As String)
        varKlant.Bankrekeningnummer = nummer
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigRekeningnummer()", nummer))
    End Sub

    Public Sub WijzigBtwNummer(nummer As String)
        varKlant.Btwnr = nummer
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigBtwNummer()", nummer))
    End Sub

    Public Sub WijzigTelefoonnummer(nummer As String)
        varKlant.TelefoonThuis = nummer
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigTelefoonnummer()", nummer))
    End Sub

    Public Sub WijzigMobielnummer(nummer As String)
        varKlant.TelefoonMobiel = nummer
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigMobielnummer()", nummer))
    End Sub

    Public Sub WijzigFaxnummer(nummer As String)
        varKlant.Fax = nummer
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigFaxnummer()", nummer))
    End Sub

    ''' <summary>
    ''' The stored value is trimmed, but observers receive the text as entered.
    ''' </summary>
    Public Sub WijzigEmail(email As String)
        varKlant.Email = email?.Trim
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigEmail()", email))
    End Sub

    Public Sub WijzigEmail2(email As String)
        varKlant.Email2 = email?.Trim
        Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigEmail2()", email))
    End Sub

    ''' <summary>
    ''' The only setter that tolerates a missing current record, ignoring the call when varKlant is
    ''' Nothing.
    ''' </summary>
    Public Sub WijzigMemo(memo As String)
        If varKlant IsNot Nothing Then
            varKlant.Memo = memo
            Notify(varKlant, New ViewUpdateArgs(False, CrudActie.None, "WijzigMemo()", memo))
        End If
    End Sub

#End Region

    Public Overrides Function GetObservableObject() As Klant
        Return varKlant
    End Function

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ''' <summary>
    ''' On the disposing path it releases the current UnitOfWork and customer controller once, and
    ''' disposedValue makes repeated calls do nothing.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                If _UnitOfWork IsNot Nothing Then
                    _UnitOfWork.Dispose()
                End If
                If customerController IsNot Nothing Then
                    customerController.Dispose()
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
#End Region
End Class
End Namespace
