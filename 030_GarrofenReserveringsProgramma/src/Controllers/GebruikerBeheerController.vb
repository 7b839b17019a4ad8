' Manages one editable user record and its rights, and also holds the logged-in user shared across
' the program. Instance methods load or change the user through a unit of work kept for the
' controller's lifetime. Each change is pushed to observers through Notify, and record navigation
' uses the user list held by GebruikerLijstController. The shared members SetLogin and NeedsLogin
' set the current user. ActieToegestaan and ActieToegestaanV2 then check that user's rights, one
' for each rights model chosen by IsV2. Dispose releases the unit of work, so the instance is
' unusable afterwards.
Imports System.Data.Entity
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Models.Interfaces
Imports Garrofen.Shared

Namespace Controllers
    Public Class GebruikerBeheerController
        Inherits Observable(Of Gebruiker, ViewUpdateArgs)
        Implements IDisposable

        ''' <summary>
        ''' Created in the constructor and disposed in Dispose, this unit of work tracks every edit
        ''' until Commit or Cancel; ReadGebruiker and the shared login methods use their own
        ''' short-lived units instead.
        ''' </summary>
        Private _UnitOfWork As UnitOfWork

        ''' <summary>
        ''' The user being edited; every Wijzig method changes it in place and every Notify passes
        ''' it to observers.
        ''' </summary>
        Private varGebruiker As Gebruiker

        ''' <summary>
        ''' Untracked copies of the rights of the user named in SourceRights, filled by SetGebruiker
        ''' with ID, owner key and owner reference cleared; when the current user has no source set,
        ''' the list keeps its previous contents.
        ''' </summary>
        Public SourceRights As New List(Of Recht)

        ''' <summary>
        ''' Shared by all instances; set by SetLogin and NeedsLogin and read through CurrentUser.
        ''' </summary>
        Private Shared _currentUser As Gebruiker

        Public Overrides Function GetObservableObject() As Gebruiker
            Return varGebruiker
        End Function


#Region " Business methods "
        ''' <summary>
        ''' Before anyone has logged in, or after NeedsLogin cleared the field, this lazily creates
        ''' a blank user whose new rights default to allowed.
        ''' </summary>
        Public Shared ReadOnly Property CurrentUser As Gebruiker
            Get
                If _currentUser Is Nothing Then
                    _currentUser = New Gebruiker With {.NieuweRechtenStandaardAan = True}
                End If

                Return _currentUser
            End Get
        End Property

        Public Property Gebruiker As Gebruiker
            Get
                Return varGebruiker
            End Get
            Set(value As Gebruiker)
                varGebruiker = value
            End Set
        End Property

        ''' <summary>
        ''' Pending changes are thrown away first; a user never saved (ID 0) is then replaced by a
        ''' new blank user, while a saved one is read again from the database.
        ''' </summary>
        Public Sub Cancel()
            _UnitOfWork.Cancel()
            If varGebruiker.ID = 0 Then
                Create()
            Else
                Read(varGebruiker.ID)
            End If
        End Sub

        Public Sub GoToFirst()
            ' Uses FetchAll for the first and last record, while GoToNext and GoToPrev step
            ' through the list controller's observed list.
            Read(GebruikerLijstController.InstanceGet.FetchAll.FirstOrDefault.ID)
            Notify(varGebruiker, New ViewUpdateArgs(True, CrudActie.Read, "GotoFirst", ""))
        End Sub

        Public Sub GoToNext()
            Dim lijst As List(Of Gebruiker) = GebruikerLijstController.InstanceGet.GetObservableObject
            If lijst.Count = 0 Then
                Return
            End If
            ' FindIndex gives -1 when the current user is not in the list, so the next step lands
            ' on index 0; with three users and the current one at index 2, Math.Min(2, 3) keeps it
            ' on the last entry.
            Dim huidigeIndex As Integer = lijst.FindIndex(Function(a) a.ID = Gebruiker.ID)

            Read(lijst(Math.Min(lijst.Count - 1, huidigeIndex + 1)).ID)
            Notify(varGebruiker, New ViewUpdateArgs(True, CrudActie.Read, "GotoNext", ""))
        End Sub

        Public Sub GoToPrev()
            Dim lijst As List(Of Gebruiker) = GebruikerLijstController.InstanceGet.GetObservableObject
            If lijst.Count = 0 Then
                Return
            End If
            Dim huidigeIndex As Integer = lijst.FindIndex(Function(a) a.ID = Gebruiker.ID)

            ' At index 0, Math.Max(0, -1) stays on the first entry; a user not in the list (-1)
            ' also goes to index 0.
            Read(lijst(Math.Max(0, huidigeIndex - 1)).ID)
            Notify(varGebruiker, New ViewUpdateArgs(True, CrudActie.Read, "GotoPrev", ""))
        End Sub

        Public Sub GoToLast()
            Read(GebruikerLijstController.InstanceGet.FetchAll.LastOrDefault.ID)
            Notify(varGebruiker, New ViewUpdateArgs(True, CrudActie.Read, "GotoLast", ""))
        End Sub

        ''' <summary>
        ''' New users start on the V2 rights model and are not saved until Update.
        ''' </summary>
        Public Sub Create()
            varGebruiker = New Gebruiker
            varGebruiker.IsV2 = True
            Notify(varGebruiker, New ViewUpdateArgs(True, CrudActie.Create, "Create()", Nothing))
        End Sub


        ''' <summary>
        ''' The copy is loaded by ReadGebruiker's separate unit of work rather than from
        ''' _UnitOfWork, so the tracked original is left unchanged. Its ID, name and password are
        ''' cleared, and each right gets ID 0 and is re-pointed at the copy. The notification
        ''' reports a Read action named "Copy".
        ''' </summary>
        Public Sub Copy()
            Dim Copy As Gebruiker = Nothing

            Copy = ReadGebruiker(varGebruiker.ID)
            Copy.ID = 0
            Copy.Naam = ""
            Copy.Wachtwoord = ""
            For Each Recht In Copy.Recht
                Recht.ID = 0
                Recht.Gebruiker = 0
                Recht.Gebruiker1 = Copy
            Next
            varGebruiker = Copy

            Notify(varGebruiker, New ViewUpdateArgs(True, CrudActie.Read, NameOf(Copy), ""))
        End Sub

        Public Function NeedsSave() As Boolean
            Return _UnitOfWork.NeedsSave
        End Function

        ''' <summary>
        ''' Queries through the controller's own unit of work with the Recht collection included;
        ''' gives Nothing when no user has this ID.
        ''' </summary>
        Private Function GetById(id As Integer) As Gebruiker
            Dim res = (From g In _UnitOfWork.Gebruiker.IncludeOptimizedByPath("Recht") Where g.ID = id Select g).FirstOrDefault
            Return res
        End Function

        ''' <summary>
        ''' Loaded by a separate unit of work that is disposed before the result is returned.
        ''' </summary>
        Private Function ReadGebruiker(id As Integer) As Gebruiker
            Dim res As Gebruiker
            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                res = (From g In uow.Gebruiker.IncludeOptimizedByPath("Recht") Where g.ID = id Select g).FirstOrDefault
            End Using
            Return res
        End Function

        Public Sub Read(id As Integer)
            SetGebruiker(GetById(id))
        End Sub

        ''' <summary>
        ''' Passing Nothing still clears varGebruiker but sends no notification and leaves
        ''' SourceRights unchanged. The source user's rights are read AsNoTracking and then stripped
        ''' of ID and owner, so they can be shown without becoming attached to that user.
        ''' </summary>
        Public Sub SetGebruiker(Gebruiker As Gebruiker)
            varGebruiker = Gebruiker
#Disable Warning BC42126
            If varGebruiker IsNot Nothing Then
                If varGebruiker.SourceRights.HasValue Then
                    SourceRights = _UnitOfWork.Recht.FindWhere(Function(r) r.Gebruiker = varGebruiker.SourceRights.Value).AsNoTracking.ToList
                    For Each Recht In SourceRights
                        Recht.ID = 0
                        Recht.Gebruiker = 0
                        Recht.Gebruiker1 = Nothing
                    Next
                End If
                Notify(varGebruiker, New ViewUpdateArgs(True, CrudActie.Read, "SetGebruiker()", Gebruiker))
            End If
#Enable Warning BC42126
        End Sub


        ''' <summary>
        ''' Unique-name check for users already saved, ignoring deleted users and the user itself.
        ''' </summary>
        Public Sub Update()
            If varGebruiker.ID > 0 Then
                If _UnitOfWork.Gebruiker.FindAll.Any(Function(g) g.Naam = Gebruiker.Naam AndAlso g.ID <> Gebruiker.ID AndAlso g.IsDeleted Is Nothing) Then
                    Throw New Exception(String.Format(My.Resources.ControllerStrings.ErIsAlEenGebruikerMetDeNaamX0, varGebruiker.Naam))
                End If
            End If

            ' The account name is checked for new users too; for a new user (ID 0) every active
            ' user with the same account name counts as a clash.
            If varGebruiker.GarrofenAccountName <> "" Then
                If _UnitOfWork.Gebruiker.FindAll.Any(Function(g) g.GarrofenAccountName = Gebruiker.GarrofenAccountName AndAlso g.ID <> Gebruiker.ID AndAlso g.IsDeleted Is Nothing) Then
                    Throw New Exception(String.Format(My.Resources.ControllerStrings.ErIsAlEenGebruikerMetDeNaamX0, varGebruiker.GarrofenAccountName))
                End If
            End If

            ' A user who takes rights from another user keeps no Recht rows of its own.
            If varGebruiker.SourceRights.HasValue Then
                varGebruiker.Recht.Clear()
            End If
            _UnitOfWork.Gebruiker.Update(varGebruiker)
            _UnitOfWork.Commit()
            ' Observers are told first, then the list controller gets a freshly queried copy, and
            ' finally the user is reread so varGebruiker reflects the saved state.
            Notify(varGebruiker, New ViewUpdateArgs(True, CrudActie.Update, "Update()", Nothing))
            GebruikerLijstController.InstanceGet.Notify(GetById(Gebruiker.ID), CrudActie.Update)
            Read(varGebruiker.ID)
        End Sub

        ''' <summary>
        ''' The protection is by name only: a user called "Beheerder" cannot be deleted.
        ''' </summary>
        Public Sub Delete()
            If varGebruiker.Naam = "Beheerder" Then
                Throw New Exception(My.Resources.ControllerStrings.BeheerderMagNietVerwijderdWorden)
            End If

            _UnitOfWork.Gebruiker.Delete(varGebruiker)
            _UnitOfWork.Commit()
            Notify(varGebruiker, New ViewUpdateArgs(True, CrudActie.Delete, "Delete()", Nothing))
            GebruikerLijstController.InstanceGet.Notify(Gebruiker, CrudActie.Delete)
        End Sub

        ''' <summary>
        ''' Only V2 users are restricted here; others always pass and are checked by ActieToegestaan
        ''' instead. An empty path is allowed. Otherwise there must be a right with exactly this
        ''' path whose Toegestaan is True; a missing right, or one whose value is Nothing, denies.
        ''' </summary>
        Public Shared Function ActieToegestaanV2(pad As String) As Boolean
            If Not CurrentUser.IsV2 Then
                Return True
            End If

            If pad.IsNullOrEmptyOrWhiteSpace Then
                Return True
            End If

            Return CurrentUser.Recht.Where(Function(r) r.Pad = pad AndAlso r.Toegestaan.HasValue AndAlso r.Toegestaan.Value).Any()

        End Function

        ''' <summary>
        ''' Rights are sorted by path length and every matching one overwrites the result, so the
        ''' longest match wins. For pad "A.B.C" with rights "A" = False and "A.B" = True, "A" sets
        ''' False and then "A.B" sets True. A matching right whose Toegestaan is Nothing resets to
        ''' the user's default, and with no match the default stands.
        ''' </summary>
        Public Shared Function ActieToegestaan(pad As String) As Boolean
            If CurrentUser.IsV2 Then
                Return True
            End If
            Dim toegestaan = CurrentUser.NieuweRechtenStandaardAan
            For Each r In CurrentUser.Recht.OrderBy(Function(x) x.Pad.Length)
                If (pad.Contains(".") AndAlso pad.Substring(0, pad.LastIndexOf(".")).Contains(r.Pad)) OrElse pad.Contains(r.Pad) Then
                    toegestaan = r.Toegestaan.GetValueOrDefault(CurrentUser.NieuweRechtenStandaardAan)
                End If
            Next
            Return toegestaan
        End Function

        ''' <summary>
        ''' The entered password is encrypted and compared with the stored encrypted value; deleted
        ''' users are excluded. The current user is set before LastLogin is saved. A failed save is
        ''' swallowed in release builds and rethrown in debug builds only when Cancel is chosen, and
        ''' the login still returns True.
        ''' </summary>
        Public Shared Function SetLogin(Naam As String, Wachtwoord As String) As Boolean
            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Dim tempGebruiker As Gebruiker
                Dim gewijzigdWachtwoord = Cryptography.Encrypt(Wachtwoord)
                tempGebruiker = (From g In uow.Gebruiker.IncludeOptimizedByPath("Recht") Where g.Naam = Naam AndAlso g.Wachtwoord = gewijzigdWachtwoord AndAlso g.IsDeleted Is Nothing).FirstOrDefault

                If tempGebruiker Is Nothing Then
                    Return False
                End If
                _currentUser = tempGebruiker

                tempGebruiker.LastLogin = Date.UtcNow
                Try
                    uow.Gebruiker.Update(tempGebruiker)
                    uow.Commit(True)
                Catch ex As Exception
#If DEBUG Then
                    If System.Windows.Forms.MessageBox.Show("Gebruiker kon niet geüpdatet worden. " & ex.Message, "ERROR", System.Windows.Forms.MessageBoxButtons.OKCancel) = System.Windows.Forms.DialogResult.Cancel Then
                        Throw
                    End If
#End If
                End Try
                Return True
            End Using
        End Function

        ''' <summary>
        ''' Returns True only when a login dialog is needed. Checks run in a fixed order: no
        ''' connection string, then a Windows-authenticated non-V2 user, then the service account
        ''' name, then the previously logged-in user. Each match sets the current user, saves
        ''' LastLogin and returns False.
        ''' </summary>
        Public Shared Function NeedsLogin() As Boolean
            If String.IsNullOrWhiteSpace(DatabaseController.ConnectionStringEF) Then Return False
            Dim tempGebruiker As Gebruiker
            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                ' The Windows name is the last segment of the profile folder, e.g. C:\Users\demo
                ' gives "demo", and is compared case-insensitively.
                Dim windwowsUserName As String = IO.Path.GetFileNameWithoutExtension(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile))
                tempGebruiker = (From g In uow.Gebruiker.IncludeOptimizedByPath("Recht") Where g.WindowsAuthenticatie = True AndAlso g.IsV2 = False AndAlso g.IsDeleted Is Nothing AndAlso g.WindowsNaam.Equals(windwowsUserName, StringComparison.OrdinalIgnoreCase) Select g).FirstOrDefault
                If tempGebruiker IsNot Nothing Then
                    _currentUser = tempGebruiker
                    tempGebruiker.LastLogin = Date.UtcNow
                    Try
                        uow.Gebruiker.Update(tempGebruiker)
                        uow.Commit(True)
                    Catch ex As Exception
#If DEBUG Then
                        If System.Windows.Forms.MessageBox.Show("Gebruiker kon niet geüpdatet worden. " & ex.Message, "ERROR", System.Windows.Forms.MessageBoxButtons.OKCancel) = System.Windows.Forms.DialogResult.Cancel Then
                            Throw
                        End If
#End If
                    End Try
                    Return False
                End If
                If Not String.IsNullOrWhiteSpace(GarrofenServices.LoginName) Then
                    Dim garrofenNaam As String = GarrofenServices.LoginName
                    ' Every login name with this suffix is mapped to one shared account name
                    ' before lookup.
                    If GarrofenServices.LoginName.EndsWith("@helpdesk.example") Then
                        garrofenNaam = "support@helpdesk.example"
                    End If
                    tempGebruiker = (From g In uow.Gebruiker.IncludeOptimizedByPath("Recht") Where g.GarrofenAccountName = garrofenNaam AndAlso g.IsDeleted Is Nothing Select g).FirstOrDefault
                    If tempGebruiker IsNot Nothing Then
                        tempGebruiker.LastLogin = Date.UtcNow
                        Try
                            uow.Gebruiker.Update(tempGebruiker)
                            uow.Commit(True)
                        Catch ex As Exception
#If DEBUG Then
                            If System.Windows.Forms.MessageBox.Show("Gebruiker kon niet geüpdatet worden. " & ex.Message, "ERROR", System.Windows.Forms.MessageBoxButtons.OKCancel) = System.Windows.Forms.DialogResult.Cancel Then
                                Throw
                            End If
#End If
                        End Try

                        ' After LastLogin is committed, the Recht collection of a user with a
                        ' rights source is swapped for untracked copies of the source user's
                        ' rights, so permission checks use those.
                        If tempGebruiker.SourceRights.HasValue Then
                            tempGebruiker.Recht = uow.Recht.FindWhere(Function(r) r.Gebruiker = tempGebruiker.SourceRights.Value).AsNoTracking.ToList
                        End If
                        _currentUser = tempGebruiker
                        Return False
                    End If
                End If

                If _currentUser IsNot Nothing Then
                    ' Re-validates the earlier current user by name and stored encrypted password,
                    ' so a renamed, deleted or V2 user no longer passes.
                    tempGebruiker = (From g In uow.Gebruiker.IncludeOptimizedByPath("Recht") Where g.Naam = _currentUser.Naam AndAlso g.Wachtwoord = _currentUser.Wachtwoord AndAlso g.IsV2 = False AndAlso g.IsDeleted Is Nothing Select g).FirstOrDefault
                    If tempGebruiker IsNot Nothing Then
                        _currentUser = tempGebruiker
                        tempGebruiker.LastLogin = Date.UtcNow
                        Try
                            uow.Gebruiker.Update(tempGebruiker)
                            uow.Commit(True)
                        Catch ex As Exception
#If DEBUG Then
                            If System.Windows.Forms.MessageBox.Show("Gebruiker kon niet geüpdatet worden. " & ex.Message, "ERROR", System.Windows.Forms.MessageBoxButtons.OKCancel) = System.Windows.Forms.DialogResult.Cancel Then
                                Throw
                            End If
#End If
                        End Try
                        Return False
                    End If
                End If

                ' Every path that reaches here leaves tempGebruiker as Nothing, so any earlier
                ' current user is cleared.
                _currentUser = tempGebruiker

                Dim wachtwoord = Cryptography.Encrypt("")

                ' A login is required only when a non-V2 Beheerder has a password that is not
                ' Nothing, not empty and not the encryption of an empty string.
                Return uow.Gebruiker.FindAll.Any(Function(g) g.Naam = "Beheerder" AndAlso g.Wachtwoord IsNot Nothing AndAlso g.Wachtwoord <> "" AndAlso g.Wachtwoord <> wachtwoord AndAlso g.IsV2 = False)
            End Using
        End Function

        ''' <summary>
        ''' These field edits only change the tracked entity and notify observers; nothing reaches
        ''' the database until Update.
        ''' </summary>
        Public Sub WijzigLoginNaam(editValue As String)
            varGebruiker.WindowsNaam = editValue
            Notify(varGebruiker, New ViewUpdateArgs(False, CrudActie.None, "WijzigLoginNaam()", editValue))
        End Sub

        Public Sub WijzigNaam(naam As String)
            varGebruiker.Naam = naam
            Notify(varGebruiker, New ViewUpdateArgs(False, CrudActie.None, "WijzigNaam()", naam))
        End Sub

        Public Sub WijzigGarrofenUsername(naam As String)
            varGebruiker.GarrofenAccountName = naam
            Notify(varGebruiker, New ViewUpdateArgs(False, CrudActie.None, "WijzigGarrofenUsername()", naam))
        End Sub

        ''' <summary>
        ''' Only the encrypted value is stored, and observers receive a mask instead of the entered
        ''' text.
        ''' </summary>
        Public Sub WijzigWachtwoord(wachtwoord As String)
            varGebruiker.Wachtwoord = Cryptography.Encrypt(wachtwoord)
            Notify(varGebruiker, New ViewUpdateArgs(False, CrudActie.None, "WijzigWachtwoord()", "****"))
        End Sub

        Public Sub WijzigRechtenStandaardAan(standaardAan As Boolean)
            varGebruiker.NieuweRechtenStandaardAan = standaardAan
            Notify(varGebruiker, New ViewUpdateArgs(True, CrudActie.None, "WijzigRechtenStandaardAan()", standaardAan))
        End Sub

        ''' <summary>
        ''' Switching rights model removes all of the user's rights: it walks from last to first,
        ''' clears each back reference, deletes the right, and then empties the collection.
        ''' </summary>
        Public Sub WijzigRechtenV2(checked As Boolean)
            varGebruiker.IsV2 = checked
            For i = varGebruiker.Recht.Count - 1 To 0 Step -1
                varGebruiker.Recht(i).Gebruiker1 = Nothing

                _UnitOfWork.Recht.Delete(varGebruiker.Recht(i))
            Next
            varGebruiker.Recht.Clear()

            Notify(varGebruiker, New ViewUpdateArgs(True, CrudActie.None, "WijzigRechtenV2()", checked))
        End Sub

        ''' <summary>
        ''' Nothing removes the rights source. Own rights are deleted, and SetGebruiker reloads
        ''' SourceRights and notifies, so observers receive two notifications for one change.
        ''' </summary>
        Public Sub WijzigRechtenOvernemenVan(Value As Integer?)
            varGebruiker.SourceRights = Value

            For i = varGebruiker.Recht.Count - 1 To 0 Step -1
                Dim Recht As Recht = varGebruiker.Recht(i)
                Recht.Gebruiker1 = Nothing
                Recht.Gebruiker = 0
                _UnitOfWork.Recht.Delete(Recht)
            Next

            SetGebruiker(varGebruiker)

            Notify(varGebruiker, New ViewUpdateArgs(True, CrudActie.Read, "WijzigRechtenOvernemenVan()", Value))
        End Sub

        Public Sub WijzigWindowsAuthenticatie(windowsAuthenticatie As Boolean)
            varGebruiker.WindowsAuthenticatie = windowsAuthenticatie
            Notify(varGebruiker, New ViewUpdateArgs(False, CrudActie.None, "WijzigWindowsAuthenticatie()", windowsAuthenticatie))
        End Sub

        ''' <summary>
        ''' Updates the right with this path or adds one. A Nothing value leaves an existing right
        ''' unchanged, but it still counts as found. NewEdit and Limited rights for reservations and
        ''' accommodations exclude each other.
        ''' </summary>
        Public Sub WijzigRecht(mvrPad As String, value As Boolean?)
            Dim nieuweRecht = True

            Dim meterAddMoeten = False
            Dim slaapplaatsenAddMoeten = False
            ' A Nothing value makes this condition False, so only True triggers the clean-up
            ' below.
            If mvrPad = "_Reservations_NewEdit" AndAlso value Then
                meterAddMoeten = True
            End If
            If mvrPad = "_Accommodations_NewEdit" AndAlso value Then
                slaapplaatsenAddMoeten = True
            End If

            For Each recht In varGebruiker.Recht
                If mvrPad = recht.Pad Then
                    If value.HasValue Then
                        recht.Toegestaan = value
                    End If
                    nieuweRecht = False
                End If
                ' Selecting a Limited path switches off the matching NewEdit right whatever value
                ' is passed.
                If mvrPad = "_Accommodations_Limited" AndAlso recht.Pad = ("_Accommodations_NewEdit") Then
                    recht.Toegestaan = False
                End If
                If mvrPad = "_Reservations_Limited" AndAlso recht.Pad = ("_Reservations_NewEdit") Then
                    recht.Toegestaan = False
                End If

                ' Granting NewEdit switches off every right whose path contains the matching
                ' Limited name.
                If slaapplaatsenAddMoeten Then
                    If recht.Pad.Contains("_Accommodations_Limited") Then
                        recht.Toegestaan = False
                    End If
                End If
                If meterAddMoeten Then
                    If recht.Pad.Contains("_Reservations_Limited") Then
                        recht.Toegestaan = False
                    End If
                End If
            Next

            ' A new right takes the value as given, which may be Nothing.
            If nieuweRecht Then
                Dim Recht = varGebruiker.Recht.AddNew
                Recht.Pad = mvrPad
                Recht.Toegestaan = value
            End If

            Notify(varGebruiker, New ViewUpdateArgs(True, CrudActie.Read, "WijzigRecht()", mvrPad))
        End Sub

#End Region ' Business methods

#Region " Constructors "

        ''' <summary>
        ''' Each controller opens its own unit of work on the EF connection string.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            _UnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
        End Sub

#End Region ' Constructors

#Region " Dispose "

        Private disposedValue As Boolean ' Om overbodige aanroepen te detecteren

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            ' Managed cleanup runs only on the first call with disposing True; the flag is set on
            ' every call.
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

        ' Deze code is doorgevoerd om het juiste patroon voor de disposable te implementeren.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Wijzig deze code niet. Geef de opruimcode op in de bovenstaande Dispose(ByVal disposing As Boolean).
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

#End Region ' Dispose

        ''' <summary>
        ''' True when no user, deleted ones included, names this user as its rights source.
        ''' </summary>
        Public Function NoChildren() As Boolean
            Return Not _UnitOfWork.Gebruiker.FindAll.Any(Function(g) g.SourceRights IsNot Nothing AndAlso g.SourceRights.Value = Me.varGebruiker.ID)
        End Function


    End Class
End Namespace
