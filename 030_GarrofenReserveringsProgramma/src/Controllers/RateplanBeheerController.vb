' Edits one rateplan at a time for a management screen and reports every change to its observers
' through the Observable base. Create, Read, CopyRateplan and the Goto methods choose which entity
' is held in Rateplan, and the Wijzig methods change that entity in memory. Changes build up in
' one long-lived unit of work until Update commits them, Cancel discards them or Delete removes
' the whole record. Reads and edits must go through that same unit of work so its change tracking
' covers them, and Rateplan must be set before any Wijzig method is called.
Imports System.Data.Entity
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Shared
Imports Unity
Imports Z.EntityFramework.Plus
Namespace Controllers
''' <summary>
''' Observers get the current entity with a ViewUpdateArgs that names the action, together with the
''' changed value where there is one. GetObservableObject also returns Rateplan, so the calls that
''' pass it send the same object as the ones that pass Rateplan directly.
''' </summary>
Public Class RateplanBeheerController : Inherits Observable(Of Data.Models.Rateplan, ViewUpdateArgs) : Implements IDisposable

    ''' <summary>
    ''' Holds the entity under edit. Every Wijzig method dereferences it without a check, so it must
    ''' not be Nothing when they run.
    ''' </summary>
    Public Property Rateplan As Data.Models.Rateplan
    ''' <summary>
    ''' Stays open for the controller's whole lifetime, so edits made across many calls are tracked
    ''' together until Commit or Cancel. Dispose releases it and sets it to Nothing.
    ''' </summary>
    Private _UnitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)
    ''' <summary>
    ''' Resolved in the constructor and used only by Update to push a saved rateplan to a channel.
    ''' </summary>
    Private ReadOnly _updateChannels As IUpdateChannelsHelper
    Public Sub Create()
        ' The new entity starts valid from today through the same day one year later and is
        ' offered on the own website. It has ID 0 until Update saves it, which makes NeedsSave
        ' return True.
        Rateplan = New Data.Models.Rateplan With {.Vanaf = Date.Now.Date, .TotenMet = Date.Now.Date.AddYears(1), .BeschikbaarEigenwebsite = True}
        Notify(Rateplan, New ViewUpdateArgs(True, CrudActie.Create, "Create", ""))
    End Sub
    Public Sub GotoFirst()
        ' Reads through Read, so the first list entry is loaded with its child collections into
        ' this controller's unit of work.
        Read(RateplanLijstController.InstanceGet.FetchAll.FirstOrDefault.ID)
        Notify(Rateplan, New ViewUpdateArgs(True, CrudActie.Read, "GotoFirst", ""))
    End Sub
    Public Sub GotoPrev()
        Dim lijst = RateplanLijstController.InstanceGet.FetchAll
        If lijst.Count = 0 Then Exit Sub
        ' FindIndex returns -1 when the current rateplan is not in the list, and Math.Max then
        ' clamps the target to 0, the first entry. On the first entry, index 0 gives Max(0, -1) =
        ' 0, so the view stays where it is.
        Dim index = lijst.ToList.FindIndex(Function(a) a.ID = Rateplan.ID)
        Read(lijst(Math.Max(0, index - 1)).ID)
        Notify(Rateplan, New ViewUpdateArgs(True, CrudActie.Read, "GotoPrev", ""))
    End Sub
    Public Sub GotoNext()
        Dim lijst = RateplanLijstController.InstanceGet.FetchAll
        If lijst.Count = 0 Then Exit Sub
        Dim index = lijst.ToList.FindIndex(Function(a) a.ID = Rateplan.ID)
        ' Clamped at the last position: with three entries and the current one at index 2, Min(2,
        ' 3) = 2 keeps the last entry. An unknown current rateplan gives index -1 and moves to
        ' entry 0.
        Read(lijst(Math.Min(lijst.Count - 1, index + 1)).ID)
        Notify(Rateplan, New ViewUpdateArgs(True, CrudActie.Read, "GotoNext", ""))
    End Sub
    Public Sub GotoLast()
        Read(RateplanLijstController.InstanceGet.FetchAll.LastOrDefault.ID)
        Notify(Rateplan, New ViewUpdateArgs(True, CrudActie.Read, "GotoLast", ""))
    End Sub
    Public Sub WijzigOmschrijving(land As Integer, omschrijving As String)
        Dim RateplanLand As RateplanLand = Nothing
        ' Finds the text row for this language ID, or creates one when none exists, so each
        ' language keeps a single row.
        For Each item In Rateplan.RateplanLand
            If item.TaalID = land Then
                RateplanLand = item
                Exit For
            End If
        Next
        If RateplanLand Is Nothing Then
            RateplanLand = Rateplan.RateplanLand.AddNew()
            RateplanLand.TaalID = land
        End If

        RateplanLand.Omschrijving = omschrijving
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "WijzigOmschrijving()", omschrijving))
    End Sub

    ''' <summary>
    ''' This method and the two after it set the day-of-week masks without notifying observers.
    ''' </summary>
    Public Sub WijzigAankomstDagen(aankomstdagen As DagenVanDeWeek)
        Rateplan.Aankomstdagen = aankomstdagen
    End Sub

    Public Sub WijzigVertrekDagen(vertrekdagen As DagenVanDeWeek)
        Rateplan.Vertrekdagen = vertrekdagen
    End Sub

    Public Sub WijzigActiefDagen(aankomstdagen As DagenVanDeWeek)
        Rateplan.Actiefdagen = aankomstdagen
    End Sub

    ''' <summary>
    ''' This method and the Min/Max methods after it each set one weekday's nullable stay limit and
    ''' pass the new value to observers.
    ''' </summary>
    Public Sub WijzigMinAantalNachtenMa(nachten As Integer?)

        Rateplan.MinStayMa = nachten
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "WijzigMinAantalNachtenMa", nachten))
    End Sub

    Public Sub WijzigMinAantalNachtenDi(nachten As Integer?)

        Rateplan.MinStayDi = nachten
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "WijzigMinAantalNachtenDi", nachten))
    End Sub

    Public Sub WijzigMinAantalNachtenWo(nachten As Integer?)

        Rateplan.MinStayWo = nachten
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "WijzigMinAantalNachtenWo", nachten))
    End Sub
    Public Sub AddKosten()
        Rateplan.Costs.AddNew()
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "AddKosten", Rateplan.Naam))
    End Sub
    Public Sub WijzigKostenCode(index As Integer, value As Integer)
        ' Adds at most one blank cost row, so index may be no more than one past the last row. For
        ' example, with two rows and index 2 a third row is added and then filled.
        If Rateplan.Costs.Count <= index Then Rateplan.Costs.AddNew()
        Rateplan.Costs(index).CostID = value
        Notify(Rateplan, New ViewUpdateArgs(True, CrudActie.None, "WijzigKostenCode", value))
    End Sub
    Public Sub RemoveKosten(kosten As Data.Models.RateplanCosts)

        If kosten Is Nothing Then Exit Sub
        ' Clears the row's navigation property, rateplan key and cost code before taking it out of
        ' the collection, so it no longer points at this rateplan.
        kosten.Rateplan = Nothing
        kosten.RatePlanID = 0
        kosten.CostID = 0

        Rateplan.Costs.Remove(kosten)
        Notify(Rateplan, New ViewUpdateArgs(True, CrudActie.None, "RemoveKosten", kosten))
    End Sub
    Public Sub WijzigMinAantalNachtenDo(nachten As Integer?)

        Rateplan.MinStayDo = nachten
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "WijzigMinAantalNachtenDo", nachten))
    End Sub

    Public Sub WijzigMinAantalNachtenVr(nachten As Integer?)

        Rateplan.MinStayVr = nachten
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "WijzigMinAantalNachtenVr", nachten))
    End Sub

    Public Sub WijzigMinAantalNachtenZa(nachten As Integer?)

        Rateplan.MinStayZa = nachten
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "WijzigMinAantalNachtenZa", nachten))
    End Sub
    Public Sub WijzigMinAantalNachtenZo(nachten As Integer?)

        Rateplan.MinStayZo = nachten
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "WijzigMinAantalNachtenZo", nachten))
    End Sub
    Public Sub WijzigMaxAantalNachtenMa(nachten As Integer?)

        Rateplan.MaxStayMa = nachten
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "WijzigMinAantalNachtenMa", nachten))
    End Sub

    Public Sub WijzigMaxAantalNachtenDi(nachten As Integer?)

        Rateplan.MaxStayDi = nachten
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "WijzigMinAantalNachtenDi", nachten))
    End Sub

    Public Sub WijzigMaxAantalNachtenWo(nachten As Integer?)

        Rateplan.MaxStayWo = nachten
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "WijzigMinAantalNachtenWo", nachten))
    End Sub

    Public Sub WijzigMaxAantalNachtenDo(nachten As Integer?)

        Rateplan.MaxStayDo = nachten
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "WijzigMinAantalNachtenDo", nachten))
    End Sub
    Public Sub WijzigMaxAantalNachtenVr(nachten As Integer?)

        Rateplan.MaxStayVr = nachten
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "WijzigMinAantalNachtenVr", nachten))
    End Sub

    Public Sub WijzigMaxAantalNachtenZa(nachten As Integer?)

        Rateplan.MaxStayZa = nachten
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "WijzigMinAantalNachtenZa", nachten))
    End Sub

    Public Sub WijzigMaxAantalNachtenZo(nachten As Integer?)

        Rateplan.MaxStayZo = nachten
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "WijzigMinAantalNachtenZo", nachten))
    End Sub

    Public Sub WijzigOnlineOmschrijving(land As Integer, beschrijving As String)

        Dim RateplanLand As RateplanLand = Nothing
        For Each item In Rateplan.RateplanLand
            If item.TaalID = land Then
                RateplanLand = item
                Exit For
            End If
        Next
        If RateplanLand Is Nothing Then
            RateplanLand = Rateplan.RateplanLand.AddNew()
            RateplanLand.TaalID = land
        End If
        RateplanLand.Beschrijving = beschrijving
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "WijzigBeschrijving()", beschrijving))
    End Sub
    Public Function NeedsSave() As Boolean
        ' True when the unit of work holds pending changes or when the entity has never been
        ' saved, which means ID is still 0.
        Return _UnitOfWork.NeedsSave OrElse Rateplan.ID = 0
    End Function
    Public Sub Read(id As Integer)

        ' Loads the rateplan together with its prices, texts, closures, channel settings,
        ' accommodations and costs through the shared unit of work, so later edits to any of them
        ' are tracked for Commit.
        Dim Rateplan = (From a In _UnitOfWork.Rateplan.IncludeOptimized(Function(r) r.Prices).IncludeOptimized(Function(r) r.RateplanLand) _
        .IncludeOptimized(Function(r) r.RateplanClosed) _
        .IncludeOptimized(Function(r) r.RateplanChannelSettings) _
        .IncludeOptimized(Function(r) r.RateplanAccommodation) _
        .IncludeOptimized(Function(r) r.Costs) Where a.ID = id Select a).FirstOrDefault

        ' If no row has this ID, Rateplan becomes Nothing and SetRateplan sends no notification.
        SetRateplan(Rateplan)
    End Sub
    Public Sub WijzigAfbeelding(afbeelding As Byte())
        Rateplan.Afbeelding = afbeelding
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "WijzigAfbeelding()", afbeelding))
    End Sub
    Public Shared Function GetRateplan(id As Integer) As Data.Models.Rateplan
        ' Uses its own short-lived unit of work, which is disposed on return. No child collections
        ' are included, and the result is not tracked by this controller's unit of work.
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            Dim x = From a In uow.Rateplan.FindAll Where a.ID = id Select a

            Return x.FirstOrDefault
        End Using
    End Function
    Public Sub WijzigPrijs(prijs As Prijs, v As Boolean)

        ' When v is True, a price link is added only if none exists yet for this price, which
        ' prevents duplicates. When v is False, every link to this price is handed to the unit of
        ' work for deletion.
        If v = True Then

            If Rateplan.Prices.Any(Function(r) r.PriceID = prijs.ID) = False Then
                Dim nPrijs = New Data.Models.RateplanPrice With {.PriceID = prijs.ID, .Rateplan = Me.Rateplan, .RatePlanID = Rateplan.ID}
                Rateplan.Prices.Add(nPrijs)
                ' Registers the new link with the unit of work so it is stored with the next
                ' Commit.
                _UnitOfWork.RateplanPrice.Update(nPrijs)
            End If
        Else
            ' Walks from the end so that any entry dropped from Prices during the loop does not
            ' shift the entries still to be visited.
            For i = Rateplan.Prices.Count - 1 To 0 Step -1
                If Rateplan.Prices(i).PriceID = prijs.ID Then
                    _UnitOfWork.RateplanPrice.Delete(Rateplan.Prices(i))
                End If
            Next
        End If


        Notify(Rateplan, New ViewUpdateArgs(True, CrudActie.None, "WijzigPrijs", v))
    End Sub

    Public Sub WijzigNaam(text As String)
        Rateplan.Naam = text
        Notify(Rateplan, New ViewUpdateArgs(True, CrudActie.None, "WijzigNaam", text))
    End Sub
    Public Sub WijzigRatecode(code As String)
        Rateplan.ChannelManagerCode = code
        Notify(Rateplan, New ViewUpdateArgs(True, CrudActie.None, "WijzigRatecode", code))
    End Sub
    Public Sub WijzigVanaf(vanaf As Date)
        Rateplan.Vanaf = vanaf
        Notify(Rateplan, New ViewUpdateArgs(True, CrudActie.None, "WijzigVanaf", vanaf))
    End Sub
    Public Sub WijzigToeslag(toeslag As Decimal)
        Rateplan.Toeslag = toeslag
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "WijzigToeslag", toeslag))
    End Sub
    Public Sub WijzigToeslagIsPercentage(isPercentage As Boolean)
        Rateplan.IsPercentage = isPercentage
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "WijzigToeslagIsPercentage", isPercentage))
    End Sub
    Public Sub WijzigBeschikbaarEigenWebsite(beschikbaar As Boolean)
        Rateplan.BeschikbaarEigenwebsite = beschikbaar
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "WijzigBeschikbaarEigenWebsite", beschikbaar))
    End Sub
    Public Sub wijzigAanbetalingspercentage(value As Decimal?)

        Rateplan.Aanbetalingspercentage = value
        ' This and the other down-payment and payment setters pass GetObservableObject, which
        ' returns the same Rateplan entity.
        Notify(Me.GetObservableObject, New ViewUpdateArgs(True, CrudActie.None, "Wijzigaanbetalingspercentage()", value))
    End Sub
    Public Sub wijzigAanbetalingsperiode(value As Integer?)

        Rateplan.Aanbetalingsperiode = value
        Notify(Me.GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, "wijzigAanbetalingsperiode()", value))
    End Sub

    Public Sub wijzigAanbetalingVoorNa(value As InstellingenBeheerController.VoorNa)

        Rateplan.AanbetalingsVoorNa = value
        Notify(Me.GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, "Wijzigaanbetalingspercentage()", value))
    End Sub
    Public Sub wijzigAanbetalingDatumsoort(value As InstellingenBeheerController.DatumSoort)

        Rateplan.AanbetalingsDatumsoort = value
        Notify(Me.GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, "Wijzigaanbetalingspercentage()", value))
    End Sub
    Public Sub wijzigBetalingsperiode(value As Integer?)

        Rateplan.Betaalperiode = value
        Notify(Me.GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, "wijzigAanbetalingsperiode()", value))
    End Sub

    Public Sub wijzigBetalingVoorNa(value As InstellingenBeheerController.VoorNa)

        Rateplan.BetaalVoorNa = value
        Notify(Me.GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, "Wijzigaanbetalingspercentage()", value))
    End Sub

    Public Sub WijzigCanCombine(canCombine As Boolean)

        Rateplan.CanCombine = canCombine
        Notify(Me.GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, "WijzigCanCombine()", canCombine))
    End Sub


    Public Sub wijzigBetalingDatumsoort(value As InstellingenBeheerController.DatumSoort)

        Rateplan.BetaalDatumsoort = value
        Notify(Me.GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, "Wijzigaanbetalingspercentage()", value))
    End Sub
    Public Sub WijzigTotEnMet(totEnMet As Date)
        Rateplan.TotenMet = totEnMet
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "WijzigTotEnMet", totEnMet))
    End Sub
    Public Sub WijzigSingleUse(singlestay As Decimal?)

        Rateplan.ToeslagSingle = singlestay
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "WijzigTotEnMet", singlestay))
    End Sub
    Public Sub WijzigTripleUse(Triplestay As Decimal?)

        Rateplan.ToeslagTriple = Triplestay
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "WijzigTotEnMet", Triplestay))
    End Sub
    Public Sub WijzigQuadUse(Quadstay As Decimal?)

        Rateplan.ToeslagQuad = Quadstay
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "WijzigTotEnMet", Quadstay))
    End Sub
    Public Sub WijzigPerson(Personstay As Decimal?)

        Rateplan.ToeslagExtraPerson = Personstay
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "WijzigTotEnMet", Personstay))
    End Sub
    Public Sub WijzigChild(Childstay As Decimal?)

        Rateplan.ToeslagExtraChild = Childstay
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "WijzigTotEnMet", Childstay))
    End Sub

    Public Sub WijzigAccommodatie(accommodatieId As Integer, value As Boolean)

        ' Leaves the method right after a removal, so the loop never continues over a changed
        ' collection. A match while value is True also leaves early, because the accommodation is
        ' already linked. This method does not notify observers.
        For Each ra In Rateplan.RateplanAccommodation
            If ra.AccommodationID = accommodatieId AndAlso value = False Then
                _UnitOfWork.RateplanAccommodation.Remove(ra)
                If Rateplan.RateplanAccommodation.Contains(ra) Then
                    Rateplan.RateplanAccommodation.Remove(ra)
                End If
                Exit Sub
            ElseIf ra.AccommodationID = accommodatieId Then
                If value Then Exit Sub

            End If
        Next
        ' Reached only when no link for this accommodation was found. A new link is added only
        ' when value is True, so unchecking an accommodation that was never linked does nothing.
        If value Then
            Rateplan.RateplanAccommodation.AddNew().AccommodationID = accommodatieId
        End If

    End Sub

    Public Sub WijzigOnlineBeschikbaar(checked As Boolean)
        Rateplan.OnlineAvailable = checked
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "WijzigOnlineBeschikbaar", checked))
    End Sub

    Public Sub WijzigNachtenVooraf(value As Integer)
        Rateplan.MinBookNightsBefore = value
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "WijzigNachtenVooraf", value))
    End Sub
    Public Sub WijzigPolicyType(policyType As PolicyType)

        Rateplan.PolicyType = policyType
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "WijzigPolicyType", policyType))

    End Sub

    Public Sub WijzigMealType(mealType As MealType)
        Rateplan.MealType = mealType
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "WijzigMealType", mealType))
    End Sub

    Public Sub WijzigSenior(Seniorstay As Decimal?)
        Rateplan.ToeslagExtraSenior = Seniorstay
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "WijzigTotEnMet", Seniorstay))
    End Sub

    Public Sub WijzigBookingComRateCode(editValue As String)
        ' Writes into the Booking.com settings row, which is created first if this rateplan does
        ' not have one yet.
        GetBookingComChannelSettings.ChannelRateCode = editValue
        Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.None, "WijzigBookingComRateCode", editValue))
    End Sub

    Private Function GetBookingComChannelSettings() As RateplanChannelSetting
        ' Returns the existing Booking.com settings row, or adds a new one to the collection so
        ' the change is saved with the rateplan.
        Dim x = (From pcs In Rateplan.RateplanChannelSettings Where pcs.ChannelType = Channel.BookingCom).FirstOrDefault
        If x Is Nothing Then
            x = New RateplanChannelSetting With {.ChannelType = Channel.BookingCom}
            Rateplan.RateplanChannelSettings.Add(x)
        End If

        Return x
    End Function

    Public Sub SetRateplan(Rateplan As Data.Models.Rateplan)

        Me.Rateplan = Rateplan
        ' Observers are notified only for a rateplan that is present and already stored with ID
        ' above 0. Passing Nothing or a new entity still replaces Rateplan, but without a
        ' notification.
        If Rateplan Is Nothing = False AndAlso Rateplan.ID > 0 Then

            Notify(Rateplan, New ViewUpdateArgs(False, CrudActie.Read, "SetRateplan", Rateplan.Naam))
        End If

    End Sub

    Public Sub Cancel()
        ' Discards all pending changes first. A new entity is then replaced by fresh defaults, and
        ' a stored one is reloaded from the database.
        _UnitOfWork.Cancel()
        If Rateplan.ID = 0 Then
            Create()
        Else
            Read(Rateplan.ID)
        End If

    End Sub

    Public Sub Delete()
        ' Checks the delete right before anything changes. Without it an exception is thrown and
        ' nothing is deleted.
        If GebruikerBeheerController.ActieToegestaan("Stamgegevens.Rateplan.Verwijderen") = False Then
            Throw New Exception("U heeft geen rechten om Rateplannen te verwijderen.")
        End If

        _UnitOfWork.Rateplan.Delete(Rateplan)
        _UnitOfWork.Commit()
        ' Observers get Nothing because the entity no longer exists. The list controller is then
        ' told separately so it can drop the entry.
        Notify(Nothing, New ViewUpdateArgs(True, CrudActie.Delete, "Delete", ""))
        RateplanLijstController.InstanceGet.Notify(Rateplan, CrudActie.Delete)

    End Sub


    Public Overrides Function GetObservableObject() As Data.Models.Rateplan
        Return Rateplan
    End Function

    Public Sub CopyRateplan()

        ' Loads the source rateplan with its prices, texts, closures and channel settings through
        ' a separate unit of work. Accommodations and costs are not included.
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            Dim Rateplan = (From a In uow.Rateplan.IncludeOptimized(Function(r) r.Prices).IncludeOptimized(Function(r) r.RateplanLand) _
       .IncludeOptimized(Function(r) r.RateplanClosed) _
       .IncludeOptimized(Function(r) r.RateplanChannelSettings) _
       Where a.ID = Me.Rateplan.ID Select a).FirstOrDefault
            ' Clearing the name and setting ID to 0 makes the loaded entity count as new, so
            ' NeedsSave returns True and Update checks the right to create rateplans.
            Rateplan.Naam = ""
            Rateplan.ID = 0
            Dim id = Me.Rateplan.ID
            Me.Rateplan = Rateplan


        End Using
        Notify(Rateplan, New ViewUpdateArgs(True, CrudActie.Update, "CopyRateplan()", ""))
    End Sub
    Public Sub New()

        ' Pulls the channel helper from the Unity root container, so that container must be set up
        ' before this controller is constructed.
        _updateChannels = Container.RootContainer.Resolve(Of IUpdateChannelsHelper)


    End Sub

    Private disposedValue As Boolean

    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Standard dispose pattern: the unit of work is released only once, and only when Dispose
        ' is called explicitly.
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


    Public Sub Dispose() Implements IDisposable.Dispose

        Dispose(True)

        GC.SuppressFinalize(Me)
    End Sub

    Public Sub Update()

        ' An Integer condition is True for any non-zero ID. A stored rateplan therefore needs the
        ' right to change rateplans, and a new one with ID 0 needs the right to create them.
        If Rateplan.ID Then
            If GebruikerBeheerController.ActieToegestaan("Stamgegevens.Rateplan.Wijzigen") = False Then
                Throw New Exception("U heeft geen rechten om Rateplannen aan te passen.")
            End If

        Else
            If GebruikerBeheerController.ActieToegestaan("Stamgegevens.Rateplan.Nieuw") = False Then
                Throw New Exception("U heeft geen rechten om Rateplannen aan te maken.")
            End If

        End If
        Try

            ' Commits the rateplan together with every change tracked since the last Read, Commit
            ' or Cancel.
            _UnitOfWork.Rateplan.Update(Rateplan)
            _UnitOfWork.Commit()
            ' When the park is a platform client, the saved rateplan is pushed to that one channel
            ' synchronously before the method goes on.
            If OnlineInstellingenBeheerController.InstanceGet.Park.GarrofenPlatformClient Then _
                AsyncHelpers.RunSync(Function() _updateChannels.UpdateRateplan({Channel.GarrofenPlatform}, Rateplan.ID))
            ' Reloads the entity so Rateplan and its child collections reflect what was just
            ' stored, including the ID of a newly created row.
            Read(Rateplan.ID)
        Catch ex As Exception
            ' Rethrowing skips the notifications below, so observers and the list hear about an
            ' update only after a successful commit.
            Throw
        End Try
        Notify(Rateplan, New ViewUpdateArgs(True, CrudActie.Update, "Update", Rateplan.Naam))
        RateplanLijstController.InstanceGet.Notify(Rateplan, CrudActie.Update)

    End Sub
End Class
End Namespace
