' Edits one extra-cost record (ExtraKosten) at a time for observers of this controller. The record
' sits in a field, is loaded with its accommodation links, prices and per-country texts through a
' UnitOfWork that lives as long as the controller, and each Wijzig method changes one property and
' then calls Notify so the view can refresh. The navigation methods step through the list that
' KostenLijstController returns. Update and Delete check user rights, commit through the unit of
' work, then clear the list controller's cache and notify it. Cancel discards pending changes and
' reloads or recreates the record, and the shared GetKosten and FetchAll open their own
' short-lived unit of work instead of the controller's.
Imports System.Net.Http
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Common.Exceptions
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Models
Imports Garrofen.Models.Interfaces
Imports Garrofen.Shared
Imports System.Data.SqlClient
Imports Garrofen.ReserveringsProgramma.Helpers
Imports Unity
Imports Z.EntityFramework.Plus

Namespace Controllers
    Public Class KostenBeheerController
        Inherits Observable(Of ExtraKosten, ViewUpdateArgs)
        Implements IDisposable

        ''' <summary>
        ''' The record being edited. Every Wijzig method writes into it and passes it to Notify, so
        ''' Create, Read, SetKosten or Copy must have set it first; only WijzigMemo checks it for
        ''' Nothing.
        ''' </summary>
        Private varExtrakosten As ExtraKosten
        ''' <summary>
        ''' Kept open for the controller's lifetime so that entities loaded by Read stay with the
        ''' unit of work that later commits or cancels their edits; Dispose releases it.
        ''' </summary>
        Private _UnitOfWork As UnitOfWork
        ''' <summary>
        ''' Resolved once in the constructor and used only by Update to push a saved cost to the
        ''' platform channel.
        ''' </summary>
        Private _updateChannels As IUpdateChannelsHelper

        ''' <summary>
        ''' The root container must already be able to resolve IUpdateChannelsHelper, or
        ''' construction fails.
        ''' </summary>
        Public Sub New()
            _UnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
            _updateChannels = Garrofen.Shared.Container.RootContainer.Resolve(Of IUpdateChannelsHelper)()
        End Sub

        Public ReadOnly Property Kosten As ExtraKosten
            Get
                Return varExtrakosten
            End Get
        End Property

        ''' <summary>
        ''' Delegates to the unit of work, so it reflects pending changes on entities loaded through
        ''' this controller.
        ''' </summary>
        Public Function NeedsSave() As Boolean
            Return _UnitOfWork.NeedsSave()
        End Function

        ''' <summary>
        ''' Expects the list to hold at least one item; unlike GotoPrev and GotoNext, it does not
        ''' check the count. Read already notifies through SetKosten with CrudActie.None, and this
        ''' second notification carries CrudActie.Read and the navigation name.
        ''' </summary>
        Public Sub GotoFirst()
            Me.Read(KostenLijstController.InstanceGet.FetchAll.FirstOrDefault.ID)
            Me.Notify(varExtrakosten, New ViewUpdateArgs(True, CrudActie.Read, "GotoFirst", ""))
        End Sub

        Public Sub GotoPrev()
            Dim list = KostenLijstController.InstanceGet.FetchAll()

            ' With an empty list nothing is read and the current record stays unchanged.
            If list.Count <> 0 Then
                ' FindIndex gives -1 when the current record is not in the list, for example a new
                ' record with ID 0; Max(0, -2) then selects the first item. At index 3 it reads
                ' index 2, and at index 0 it stays on index 0.
                Dim currentIndex = list.FindIndex(Function(a) a.ID = Me.Kosten.ID)
                Me.Read(list(Math.Max(0, currentIndex - 1)).ID)
                Me.Notify(varExtrakosten, New ViewUpdateArgs(True, CrudActie.Read, "GotoPrev", ""))
            End If
        End Sub

        Public Sub GotoNext()
            Dim list = KostenLijstController.InstanceGet.FetchAll()

            If list.Count <> 0 Then
                ' Clamped to the last index. With Count 5 and the current record at index 4,
                ' Min(4, 5) keeps index 4. A record not found (-1) gives index 0, the first item.
                Dim currentIndex = list.FindIndex(Function(a) a.ID = Me.Kosten.ID)
                Me.Read(list(Math.Min(list.Count - 1, currentIndex + 1)).ID)
                Me.Notify(varExtrakosten, New ViewUpdateArgs(True, CrudActie.Read, "GotoNext", ""))
            End If
        End Sub

        Public Sub GotoLast()
            Me.Read(KostenLijstController.InstanceGet.FetchAll.LastOrDefault.ID)
            Me.Notify(varExtrakosten, New ViewUpdateArgs(True, CrudActie.Read, "GotoLast", ""))
        End Sub

        ''' <summary>
        ''' Fetches the current record again through GetKosten, which uses its own unit of work
        ''' rather than the controller's. It then resets the keys of the record and of all its child
        ''' rows to 0 and clears their links back to the source, so Update treats the copy as new
        ''' and applies the rights check for new costs.
        ''' </summary>
        Public Sub Copy()
            Dim neweK As New ExtraKosten
            neweK = GetKosten(varExtrakosten.ID)
            If neweK IsNot Nothing Then
                neweK.ID = 0
                ' Code is emptied, so Update refuses to save the copy until a new code has been
                ' entered.
                neweK.Code = ""
                For Each kl As ExtraKostenLand In neweK.ExtraKostenLand
                    kl.ID = 0
                    kl.ExtraKosten = 0
                    kl.ExtraKosten1 = Nothing
                    ' Per-country rows also lose their Taal reference; only their Land number and
                    ' texts are carried over.
                    kl.Taal = Nothing
                Next
                For Each ep As ExtraKostenPrijs In neweK.ExtraKostenPrijs
                    ep.ID = 0
                    ep.ExtraKosten = 0
                    ep.ExtraKosten1 = Nothing
                Next
                For Each ak As AccommodatieKosten In neweK.AccommodatieKosten
                    ak.ID = 0
                    ak.ExtraKosten = 0
                    ak.ExtraKosten1 = Nothing
                Next
                ' The copy only becomes the current record here; nothing is saved until Update.
                varExtrakosten = neweK
                Me.Notify(varExtrakosten, New ViewUpdateArgs(True, CrudActie.Read, "Copy", ""))
            End If
        End Sub

        ''' <summary>
        ''' A fresh record has ID 0, which Update and Cancel treat as "new". Its VAT rate defaults
        ''' to the accommodations rate in the settings.
        ''' </summary>
        Public Sub Create()
            varExtrakosten = New ExtraKosten
            varExtrakosten.BtwPercentage = InstellingenBeheerController.InstanceGet.GetObservableObject.BtwPercentageAccommodaties
            Me.Notify(varExtrakosten, New ViewUpdateArgs(True, CrudActie.Create, "Create()", ""))
        End Sub

        ''' <summary>
        ''' Eager-loads the three child collections through the controller's own unit of work, so
        ''' later edits and Commit work on these entities. When no row matches, FirstOrDefault
        ''' yields Nothing and that becomes the current record.
        ''' </summary>
        Public Sub Read(id As Long)
            Dim extrakosten =
                        _UnitOfWork.ExtraKosten.IncludeOptimizedByPath("AccommodatieKosten").
                            IncludeOptimizedByPath("ExtraKostenPrijs").IncludeOptimizedByPath("ExtraKostenLand").
                            Where(Function(k) k.ID = id).
                            Select(Function(k) k).
                            FirstOrDefault
            Me.SetKosten(extrakosten)
        End Sub

        ''' <summary>
        ''' Same query as Read, but the unit of work is disposed when the Using block ends, so the
        ''' result is not tied to any controller's unit of work.
        ''' </summary>
        Public Shared Function GetKosten(id As Long) As ExtraKosten
            Using _UnitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Return _UnitOfWork.ExtraKosten.IncludeOptimizedByPath("AccommodatieKosten").
                    IncludeOptimizedByPath("ExtraKostenPrijs").IncludeOptimizedByPath("ExtraKostenLand").
                    Where(Function(k) k.ID = id).
                    Select(Function(k) k).
                    FirstOrDefault
            End Using
        End Function

        ''' <summary>
        ''' Replaces the current record without touching the unit of work and passes the record
        ''' itself as the notification payload.
        ''' </summary>
        Public Sub SetKosten(extraKosten As ExtraKosten)
            varExtrakosten = extraKosten
            Me.Notify(varExtrakosten, New ViewUpdateArgs(True, CrudActie.None, "SetKosten()", extraKosten))
        End Sub

        ''' <summary>
        ''' Steps run in a fixed order: code required, then the rights check (existing versus new by
        ''' ID), then timestamp and Guid, pruning of removed prices, save and commit, clearing the
        ''' list cache, an optional channel push, and last the notifications.
        ''' </summary>
        Public Sub Update()
            ' The code check runs before the rights check, so a missing code is reported even to
            ' users without rights.
            If DateExtensions.IsNullOrEmptyOrWhiteSpace(varExtrakosten.Code) Then Throw New CodeNotSetException(My.Resources.ControllerStrings.CodeIsVerplicht)
            If varExtrakosten.ID <> 0 Then
                If Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Kosten.Wijzigen") Then
                    Throw New Exception("U heeft geen rechten om kosten aan te passen.")
                End If
            Else
                If Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Kosten.Nieuw") Then
                    Throw New Exception("U heeft geen rechten om kosten aan te maken.")
                End If
            End If
            Try

                ' New DateTime(ticks) holds the same instant as Now, but with
                ' DateTimeKind.Unspecified.
                Dim numberOfTicks As Long = DateTime.Now.Ticks
                varExtrakosten.DatumtijdLaatstGewijzigd = New DateTime(numberOfTicks)
                ' A new Guid is assigned on every save, including saves of existing records.
                varExtrakosten.Guid = Guid.NewGuid
                ' Price rows removed from the collection (see DeletePrijs) are deleted from the
                ' database only here. Example: the database holds prices 10, 11 and 12, and the
                ' user removed 11, so prijsIds is {10, 12} and row 11 is removed. New prices with
                ' ID 0 are not touched. New records skip this step.
                If varExtrakosten.ID > 0 Then
                    Dim prijsIds = From j In varExtrakosten.ExtraKostenPrijs Select j.ID
                    _UnitOfWork.ExtraKostenPrijs.RemoveRange(_UnitOfWork.ExtraKostenPrijs.FindAll().Where(Function(j) j.ExtraKosten = Me.varExtrakosten.ID And Not prijsIds.Contains(j.ID)))
                End If
                _UnitOfWork.ExtraKosten.Update(varExtrakosten)
                _UnitOfWork.Commit()
                ' Clearing the cache makes the navigation methods see the saved record on their
                ' next FetchAll.
                KostenLijstController.InstanceGet.ClearCache()

                ' The push runs only when the park setting enables the platform client. RunSync
                ' blocks until the async update finishes, and a failure there propagates out of
                ' Update after the commit but before the notifications.
                If OnlineInstellingenBeheerController.InstanceGet.Park.GarrofenPlatformClient Then
                    AsyncHelpers.RunSync(Async Function()
                                             Await _updateChannels.UpdateCost({Channel.GarrofenPlatform}, Me.varExtrakosten.ID)
                                         End Function)

                End If

            Catch
                ' Rethrows unchanged, so both notifications below run only after the commit (and
                ' any push) succeeded.
                Throw
            End Try
            Me.Notify(varExtrakosten, New ViewUpdateArgs(True, CrudActie.Update, "Update()", varExtrakosten))
            KostenLijstController.InstanceGet.Notify()
        End Sub

        ''' <summary>
        ''' Returns False as soon as any reservation line refers to this cost while its
        ''' reservation's IsDeleted equals Nothing. Otherwise it returns True only when no
        ''' arrangement cost links this cost to an arrangement whose IsDeleted equals Nothing.
        ''' </summary>
        Public Function MagVerwijderen() As Boolean
            Dim reserveringREgels = _UnitOfWork.ReserveringRegel.IncludeOptimizedByPath("Reservering1")
            If Not reserveringREgels.Any(Function(r) r.Reservering1.IsDeleted = Nothing AndAlso r.Extrakosten IsNot Nothing AndAlso r.Extrakosten.Value = Me.varExtrakosten.ID) Then
                Dim arrangement = _UnitOfWork.ArrangementKosten.IncludeOptimized(Of Arrangement)(Function(a) a.Arrangement1)
                Return Not arrangement.Any(Function(r) r.ExtraKosten = Me.varExtrakosten.ID AndAlso r.Arrangement1.IsDeleted = Nothing)
            End If
            Return False
        End Function

        ''' <summary>
        ''' The usage check runs before the rights check. Notifications and cache clearing happen
        ''' only after a successful commit.
        ''' </summary>
        Public Sub Delete()
            If Not MagVerwijderen() Then Throw New Exception(My.Resources.ControllerStrings.KanKostenNietVerwijderenOmdatDezeNogOpRese)
            If Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Kosten.Verwijderen") Then
                Throw New Exception("U heeft geen rechten om kosten te verwijderen.")
            End If
            Try
                _UnitOfWork.ExtraKosten.Delete(varExtrakosten)
                _UnitOfWork.Commit()
                Me.Notify(varExtrakosten, New ViewUpdateArgs(True, CrudActie.Delete, "Delete()", ""))
                KostenLijstController.InstanceGet.ClearCache()
                KostenLijstController.InstanceGet.Notify()
            Catch ex As SqlException
                Throw New KostenUsedException
            End Try
        End Sub

        ''' <summary>
        ''' Discards pending changes in the unit of work first, then either starts a fresh record
        ''' (unsaved, ID 0) or rereads the saved one, so observers are notified either way.
        ''' </summary>
        Public Sub Cancel()
            _UnitOfWork.Cancel()
            If varExtrakosten.ID = 0 Then
                Me.Create()
            Else
                Me.Read(varExtrakosten.ID)
            End If
        End Sub

        ''' <summary>
        ''' Distinct Group values of costs whose IsDeleted equals Nothing. A cost without a group
        ''' contributes Nothing to the list.
        ''' </summary>
        Public Function GetGroups() As List(Of String)
            Return _UnitOfWork.ExtraKosten.FindWhere(Function(k) k.IsDeleted = Nothing).Select(Function(k) k.Group).Distinct.ToList
        End Function

        ''' <summary>
        ''' Each Wijzig method only changes the in-memory record and notifies; nothing reaches the
        ''' database until Update. Most pass False and the default action, while
        ''' WijzigAankomstVanaf, WijzigCanSpecifyDate, WijzigAankomstTotEnMet and
        ''' WijzigExcludeFromInvoice pass True.
        ''' </summary>
        Public Sub WijzigInbegrepenBijHuur(selectedItem As InbegrepenBijHuur)
            varExtrakosten.IngebrepenBijHuur = selectedItem
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigInbegrepenBijHuur()", selectedItem))
        End Sub

        Public Sub WijzigKortingEigenaren(korting As Decimal)
            varExtrakosten.KortingEigenaren = korting
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigKortingEigenaren()", korting))
        End Sub

        Public Sub WijzigChannelCode(channelCode As String)
            varExtrakosten.ChannelId = channelCode
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigChannelCode()", channelCode))
        End Sub

        Public Sub WijzigVolgensAnnuleringsPercentage(checked As Boolean)
            varExtrakosten.CancelConformPercentage = checked
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigVolgensAnnuleringsPercentage()", checked))
        End Sub

        Public Sub WijzigVoorraad(vooraad As Decimal?)
            varExtrakosten.Voorraad = vooraad
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigVoorraad()", vooraad))
        End Sub

        Public Sub WijzigTouroperatorProvisieBerekenen(berekenen As Boolean)
            varExtrakosten.KostenTouroperatorBerekenen = berekenen
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigTouroperatorProvisieBerekenen()", berekenen))
        End Sub

        Public Sub WijzigCalculateFullperiod(checked As Boolean)
            varExtrakosten.AlwaysCalculateForFullStay = checked
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigCalculateFullperiod()", checked))
        End Sub

        Public Sub WijzigMaxAantal(x As Integer?)
            varExtrakosten.MaxAantal = x
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigMaxAantal()", x))
        End Sub

        Public Sub WijzigXDays(x As Integer?)
            varExtrakosten.Xdagen = x
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigXDays()", x))
        End Sub

        ''' <summary>
        ''' A new price line starts today and defaults to the record's current price including VAT.
        ''' </summary>
        Public Sub AddNewPrijs()
            Dim newprijs = varExtrakosten.ExtraKostenPrijs.AddNew
            newprijs.VanafDatum = Now.Date
            newprijs.Prijs = Me.varExtrakosten.PrijsInclusiefBtw
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "AddNewPrijs()", varExtrakosten))
        End Sub

        Public Sub WijzigKeyplanType(type As Integer)
            varExtrakosten.KostenSoortTD = type
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigKeyplanType()", type))
        End Sub

        Public Sub WijzigGroep(text As String)
            varExtrakosten.Group = text
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigGroep()", text))
        End Sub

        Public Sub WijzigProvisieBerekenen(checked As Boolean)
            varExtrakosten.ProvisieBerekenen = checked
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigProvisieBerekenen()", checked))
        End Sub

        ''' <summary>
        ''' Removes the line only from the collection; Update deletes the matching database row. The
        ''' index must be valid for ExtraKostenPrijs.
        ''' </summary>
        Public Sub DeletePrijs(index As Integer)
            varExtrakosten.ExtraKostenPrijs.RemoveAt(index)
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "DeletePrijs()", index))
        End Sub

        Public Sub WijzigAantalGratis(aantal As Integer?)
            varExtrakosten.NumberOfFreeItems = aantal
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigAantalGratis()", aantal))
        End Sub

        Public Sub WijzigAantalCorrectie(aantal As Integer?)
            varExtrakosten.AantalCorrectie = aantal
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigAantalCorrectie()", aantal))
        End Sub

        Public Sub WijzigAfbeelding(afbeelding As Byte())
            varExtrakosten.Afbeelding = afbeelding
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigAfbeelding()", afbeelding))
        End Sub

        Public Sub WijzigRegelnummer(regelnummer As Integer)
            varExtrakosten.Regelnummer = regelnummer
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigRegelnummer()", regelnummer))
        End Sub

        Public Sub WijzigBerekenenOverInclusief(checked As Boolean)
            varExtrakosten.BerekenenOverInclusief = checked
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigBerekenenOverInclusief()", checked))
        End Sub

        ''' <summary>
        ''' The index addresses ExtraKostenPrijs in its current order and must be in range.
        ''' </summary>
        Public Sub WijzigExtraprijsVanaf(index As Integer, datum As Date)
            varExtrakosten.ExtraKostenPrijs(index).VanafDatum = datum
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigExtraprijsVanaf()", datum))
        End Sub

        Public Sub WijzigExtraprijs(index As Integer, prijs As Decimal)
            varExtrakosten.ExtraKostenPrijs(index).Prijs = prijs
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "wijzigextraprijs()", prijs))
        End Sub

        Public Sub WijzigCode(code As String)
            varExtrakosten.Code = code
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigCode()", code))
        End Sub

        ''' <summary>
        ''' Maximum and minimum price entry exclude each other. Switching one on switches the other
        ''' off, while switching one off leaves the other as it is.
        ''' </summary>
        Public Sub wijzigMaxPrijsIngave(maxPrijs As Boolean)
            varExtrakosten.MaxPrijs = maxPrijs
            If maxPrijs Then varExtrakosten.MinPrijs = False
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "wijzigMaxPrijsIngave()", maxPrijs))
        End Sub

        Public Sub wijzigMinPrijsIngave(minPrijs As Boolean)
            varExtrakosten.MinPrijs = minPrijs
            If minPrijs Then varExtrakosten.MaxPrijs = False
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "wijzigMaxPrijsIngave()", minPrijs))
        End Sub

        Public Sub WijzigGrootboekrekening(grootboek As Integer?)
            varExtrakosten.Grootboekrekening = grootboek
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigGrootboekrekening()", grootboek))
        End Sub

        ''' <summary>
        ''' Finds the per-country row for this land, or adds one if none exists, so these methods
        ''' never create a second row for the same land. WijzigChannelcodes and WijzigBeschrijving
        ''' follow the same pattern.
        ''' </summary>
        Public Sub WijzigOmschrijving(land As Integer, omschrijving As String)
            Dim extraLand As ExtraKostenLand = Nothing
            For Each el In varExtrakosten.ExtraKostenLand
                If el.Land = land Then
                    extraLand = el
                    Exit For
                End If
            Next
            If extraLand Is Nothing Then
                extraLand = varExtrakosten.ExtraKostenLand.AddNew
                extraLand.Land = land
            End If
            extraLand.Omschrijving = omschrijving
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigOmschrijving()", omschrijving))
        End Sub

        ''' <summary>
        ''' Shares its row lookup with WijzigOmschrijving, so a code and a description for the same
        ''' land end up on one row.
        ''' </summary>
        Public Sub WijzigChannelcodes(land As Integer, channelcodes As String)
            Dim extraLand As ExtraKostenLand = Nothing
            For Each el In varExtrakosten.ExtraKostenLand
                If el.Land = land Then
                    extraLand = el
                    Exit For
                End If
            Next
            If extraLand Is Nothing Then
                extraLand = varExtrakosten.ExtraKostenLand.AddNew
                extraLand.Land = land
            End If
            extraLand.ChannelManagerCode = channelcodes
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigChannelcodes()", channelcodes))
        End Sub

        Public Sub WijzigBeschrijving(land As Integer, beschrijving As String)
            Dim extraLand As ExtraKostenLand = Nothing
            For Each el In varExtrakosten.ExtraKostenLand
                If el.Land = land Then
                    extraLand = el
                    Exit For
                End If
            Next
            If extraLand Is Nothing Then
                extraLand = varExtrakosten.ExtraKostenLand.AddNew
                extraLand.Land = land
            End If
            extraLand.Beschrijving = beschrijving
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigBeschrijving()", beschrijving))
        End Sub

        Public Sub WijzigEenheid(eenheid As String)
            varExtrakosten.Eenheid = eenheid
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigEenheid()", eenheid))
        End Sub

        Public Sub WijzigBijHuurTellen(value As Boolean)
            varExtrakosten.InHuurVoorPercentage = value
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigBijHuurTellen()", value))
        End Sub

        ''' <summary>
        ''' Turning owner revenue off also turns commission calculation off. Turning it on leaves
        ''' commission unchanged.
        ''' </summary>
        Public Sub wijzigOmzetEigenaar(value As Boolean)
            varExtrakosten.OmzetVoorEigenaar = value
            If value = False Then varExtrakosten.ProvisieBerekenen = False
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "wijzigOmzetEigenaar()", value))
        End Sub

        Public Sub WijzigOnlineTeBoeken(value As Boolean)
            varExtrakosten.OnlineTeBoeken = value
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigOnlineTeBoeken()", value))
        End Sub

        Public Sub WijzigSpecificatiecode(text As String)
            varExtrakosten.SpecificatieCode = text
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigSpecificatiecode()", text))
        End Sub

        Public Sub WijzigTeruggaveBijAnnuleren(value As Boolean)
            varExtrakosten.TeruggaveBijAnnuleren = value
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigTeruggaveBijAnnuleren()", value))
        End Sub

        Public Sub wijzigPrijsMaximum(prijs As Decimal)
            varExtrakosten.PrijsInclusiefBtwMax = prijs
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "wijzigPrijsMaximum()", prijs))
        End Sub

        Public Sub wijzigPrijsMaxSoort(soort As PrijsSoort)
            varExtrakosten.MaxSoort = soort
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "wijzigPrijsMaxSoort()", soort))
        End Sub

        Public Sub wijzigPrijsMinimum(prijs As Decimal)
            varExtrakosten.PrijsInclusiefBtwMin = prijs
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "wijzigPrijsMinimum()", prijs))
        End Sub

        Public Sub wijzigPrijsMinSoort(soort As PrijsSoort)
            varExtrakosten.MinSoort = soort
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "wijzigPrijsMinSoort()", soort))
        End Sub

        Public Sub WijzigPrijsInclusief(prijs As Decimal)
            varExtrakosten.PrijsInclusiefBtw = prijs
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigPrijsInclusief()", prijs))
        End Sub

        Public Sub WijzigAltijdToevoegen(altijdToevoegen As Boolean)
            varExtrakosten.AltijdToevoegen = altijdToevoegen
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigAltijdToevoegen()", altijdToevoegen))
        End Sub

        ''' <summary>
        ''' Notifies with True and CrudActie.Read, unlike most Wijzig methods.
        ''' </summary>
        Public Sub WijzigAankomstVanaf(datum As Date?)
            varExtrakosten.AankomstVanaf = datum
            Notify(varExtrakosten, New ViewUpdateArgs(True, CrudActie.Read, "WijzigAankomstVanaf", datum))
        End Sub

        Public Sub WijzigUitgeschakeld(uitgeschakeld As Boolean)
            varExtrakosten.Disabled = uitgeschakeld
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigUitgeschakeld", uitgeschakeld))
        End Sub

        Public Sub WijzigIsOptionalForOwner(isOptional As Boolean)
            varExtrakosten.IsOptionalForOwner = isOptional
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigIsOptionalForOwner", isOptional))
        End Sub

        Public Sub WijzigPerXDaysFirstDay(perxdays As Integer?)
            varExtrakosten.XdagenFirstDay = perxdays
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigPerXDaysFirstDay", perxdays))
        End Sub

        Public Sub WijzigCostApplicableTo(cost As CostApplicableTo)
            varExtrakosten.CostApplicableTo = cost
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigCostApplicableTo", cost))
        End Sub

        Public Sub WijzigExcludeFromInvoice(excludeFromInvoice As Boolean)
            varExtrakosten.ExcludeFromInvoice = excludeFromInvoice
            Notify(varExtrakosten, New ViewUpdateArgs(True,, "WijzigExcludeFromInvoice", excludeFromInvoice))
        End Sub

        Public Sub WijzigCostCondition(condition As String)
            varExtrakosten.CostCondition = condition
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigCostCondition", condition))
        End Sub

        Public Sub WijzigPerXDaysSecondDay(perxdays As Integer?)
            varExtrakosten.XdagenSecondDay = perxdays
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigPerXDaysSecondDay", perxdays))
        End Sub

        Public Sub WijzigLeeftijdGroepen(leeftijdgroepen As LeeftijdGroep)
            varExtrakosten.Leeftijdgroepen = leeftijdgroepen
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigUitgeschakeld", leeftijdgroepen))
        End Sub

        Public Sub WijzigPayOnArrival(payOnArrival As Boolean)
            varExtrakosten.PayOnArrival = payOnArrival
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigUitgeschakeld", payOnArrival))
        End Sub

        Public Sub WijzigCanSpecifyDate(canSpecifyDate As Boolean)
            varExtrakosten.CanSpecifyDate = canSpecifyDate
            Notify(varExtrakosten, New ViewUpdateArgs(True, CrudActie.Read, "WijzigCanSpecifyDate", canSpecifyDate))
        End Sub
        Public Sub WijzigAankomstTotEnMet(datum As Date?)
            varExtrakosten.AankomstTotEnMet = datum
            Notify(varExtrakosten, New ViewUpdateArgs(True, CrudActie.Read, "WijzigAankomstTotEnMet", datum))
        End Sub

        Public Sub WijzigKortingOvernemen(kortingOvernemen As Boolean)
            varExtrakosten.KortingOvernemen = kortingOvernemen
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigKortingOvernemen()", kortingOvernemen))
        End Sub

        Public Sub WijzigPrijssoort(prijsSoort As PrijsSoort)
            varExtrakosten.PrijsSoort = prijsSoort
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigPrijssoort()", prijsSoort))
        End Sub

        Public Sub WijzigBtwPercentageID(percentageID As Integer)
            varExtrakosten.BtwPercentage = percentageID
            Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigBtwPercentageID()", percentageID))
        End Sub

        ''' <summary>
        ''' The only Wijzig method that tolerates a missing record: it then does nothing and sends
        ''' no notification.
        ''' </summary>
        Public Sub WijzigMemo(memo As String)
            If varExtrakosten IsNot Nothing Then
                varExtrakosten.Memo = memo
                Me.Notify(varExtrakosten, New ViewUpdateArgs(False,, "WijzigMemo()", memo))
            End If
        End Sub

        ''' <summary>
        ''' Adds or removes the link between this cost and one accommodation, without notifying. A
        ''' link exists and value is False: remove it. A link exists and value is True: keep the
        ''' single link. No link and value is True: add one. No link and value is False: no change.
        ''' </summary>
        Public Sub WijzigAccommodatie(accommodatie As Accommodatie, value As Boolean)
            For Each kosten As AccommodatieKosten In varExtrakosten.AccommodatieKosten
                If kosten.Accommodatie = accommodatie.ID AndAlso Not value Then
                    ' The row is removed both from the repository and from the record's
                    ' collection. Leaving at once avoids continuing the For Each over a collection
                    ' that was just changed.
                    _UnitOfWork.AccommodatieKosten.Remove(kosten)
                    If varExtrakosten.AccommodatieKosten.Contains(kosten) Then varExtrakosten.AccommodatieKosten.Remove(kosten)
                    Exit Sub
                ElseIf kosten.Accommodatie = accommodatie.ID Then
                    If value Then Exit Sub
                End If
            Next
            If value Then
                varExtrakosten.AccommodatieKosten.AddNew.Accommodatie = accommodatie.ID
            End If
        End Sub

        ''' <summary>
        ''' Supplies the current record to the Observable base; this is Nothing until a record has
        ''' been set.
        ''' </summary>
        Public Overrides Function GetObservableObject() As ExtraKosten
            Return varExtrakosten
        End Function

        ''' <summary>
        ''' ToList runs the query before the Using block disposes the unit of work; a deferred query
        ''' would run against a disposed one.
        ''' </summary>
        Public Function FetchAll() As List(Of ExtraKosten)
            Using _UnitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Return _UnitOfWork.ExtraKosten.
                        FindAll().
                        Select(Function(ek) ek).
                        ToList
            End Using
        End Function


        ''' <summary>
        ''' Set after the first Dispose so that later calls do nothing.
        ''' </summary>
        Private disposedValue As Boolean

        ''' <summary>
        ''' The unit of work is released only on an explicit Dispose (disposing True). The field is
        ''' cleared afterwards, so later use of the controller fails instead of using a disposed
        ''' unit of work.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not disposedValue Then
                If disposing Then
                    If _UnitOfWork IsNot Nothing Then
                        _UnitOfWork.Dispose()
                        _UnitOfWork = Nothing
                    End If

                End If
            End If
            disposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in 'Dispose(disposing As Boolean)' method
            Dispose(disposing:=True)
            GC.SuppressFinalize(Me)
        End Sub
    End Class
End Namespace
