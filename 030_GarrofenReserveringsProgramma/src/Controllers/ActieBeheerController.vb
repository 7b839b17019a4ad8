' Edits a single promotion (Actie) record for a screen through an observer pattern. Reads go
' through a long-lived unit of work that eager-loads the related collections, and every Wijzig
' method changes one field of the current Actie and mostly calls Notify so observers can redraw.
' Create, Read, SetActie or CopyActie must run first, because almost every other method
' dereferences varActie and most also dereference its Kortingperiode1. Update and Delete check
' permissions and business rules, commit the unit of work, push the promotion to sales channels
' and also notify ActieLijstController so the list view stays in step.
Imports System.Data.Entity
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Unity
Imports Z.EntityFramework.Plus

Namespace Controllers
Public Class ActieBeheerController
    Inherits Observable(Of Actie, ViewUpdateArgs)
    Implements IDisposable

    ''' <summary>
    ''' One unit of work per controller, held until Dispose: Read loads through it so later edits
    ''' are tracked, Cancel discards its pending changes and Commit in Update or Delete saves them.
    ''' </summary>
    Private _UnitOfWork As UnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)

    ''' <summary>
    ''' The Actie being edited. It is Nothing after a Read that finds no row, and every Wijzig
    ''' method then fails on it.
    ''' </summary>
    Private varActie As Actie

    ''' <summary>
    ''' Resolved once from the root Unity container when the controller is built; Update uses it to
    ''' push saved promotions to the channels.
    ''' </summary>
    Private _updateChannels As Business.Interfaces.Helpers.IUpdateChannelsHelper = [Shared].Container.RootContainer.Resolve(Of Business.Interfaces.Helpers.IUpdateChannelsHelper)

    ''' <summary>
    ''' Observers get the current Actie, which may be Nothing.
    ''' </summary>
    Public Overrides Function GetObservableObject() As Actie
        Return varActie
    End Function

    Public Sub New()
    End Sub

    Public Property Actie As Actie
        Get
            Return varActie
        End Get
        Set(ByVal value As Actie)
            varActie = value
        End Set
    End Property

    ''' <summary>
    ''' Pending changes are dropped first, then the record is rebuilt: a never-saved Actie (ID 0)
    ''' gets a fresh default one, while a saved one is reloaded from the database by its ID.
    ''' </summary>
    Public Sub Cancel()
        _UnitOfWork.Cancel()
        If varActie.ID = 0 Then
            Create()
        Else
            Read(varActie.ID)
        End If
    End Sub

    Public Sub GoToFirst()
        ' Takes the first entry of a fresh FetchAll from the list controller and reloads it
        ' through this controller's unit of work, so the edited instance is tracked here.
        Read(ActieLijstController.InstanceGet.FetchAll.FirstOrDefault.ID)
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.Read, "GotoFirst", ""))
    End Sub

    Public Sub GoToNext()
        Dim lijst As List(Of Actie) = ActieLijstController.InstanceGet.GetObservableObject
        If lijst.Count = 0 Then Exit Sub

        ' FindIndex gives -1 when the current Actie is not in the list. The next index is then 0,
        ' so navigation restarts at the first entry.
        Dim ind As Integer = lijst.FindIndex(Function(a) a.ID = Actie.ID)
        ' Math.Min keeps the index in range. With 3 entries and the current one at index 2, Min(2,
        ' 3) = 2, so the last entry is simply reloaded.
        Read(lijst(Math.Min(lijst.Count - 1, ind + 1)).ID)
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.Read, "GotoNext", ""))
    End Sub

    Public Sub GoToPrev()
        Dim lijst As List(Of Actie) = ActieLijstController.InstanceGet.GetObservableObject
        If lijst.Count = 0 Then Exit Sub

        Dim ind As Integer = lijst.FindIndex(Function(a) a.ID = Actie.ID)
        ' Math.Max keeps the index at 0 or above: at index 0 Max(0, -1) = 0 reloads the first
        ' entry, and a missing current Actie (-1) gives Max(0, -2) = 0 as well.
        Read(lijst(Math.Max(0, ind - 1)).ID)
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.Read, "GotoPrev", ""))
    End Sub

    Public Sub GoToLast()
        Read(ActieLijstController.InstanceGet.FetchAll.LastOrDefault.ID)
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.Read, "GotoLast", ""))
    End Sub

    Public Sub CopyActie()
        Dim kopie As Actie = Nothing
        ' ReadActie loads the copy through its own unit of work, which is disposed before it
        ' returns, so the copy does not come from _UnitOfWork.
        kopie = ReadActie(varActie.ID)

        If kopie IsNot Nothing Then
            ' Resetting every ID to 0 makes the copy count as a new Actie. Update then checks the
            ' "Nieuw" permission for it and not "Wijzigen".
            kopie.ID = 0
            kopie.Naam = ""
            ' The discount period is not cleared; only its ID is reset, so the copy keeps the
            ' source's prices and dates.
            kopie.Kortingperiode1.ID = 0

            For Each ao In kopie.ActieOmschrijving
                ao.ID = 0
                ' Clearing the navigation back to the language and to the source Actie leaves only
                ' the key values on each child.
                ao.Taal = Nothing
                ao.Actie1 = Nothing
            Next

            For Each stf In kopie.ActieStaffel
                stf.ID = 0
                stf.Actie1 = Nothing
            Next

            For Each aa In kopie.ActieAccommodatie
                aa.ID = 0
                aa.Actie1 = Nothing
            Next

            For Each ap In kopie.ActiePrijzen
                ap.ID = 0
                ap.Actie = Nothing
            Next

            ' The copy replaces the current Actie but is not added to _UnitOfWork here. It is only
            ' stored when Update passes it to the repository.
            varActie = kopie
            Notify(Actie, New ViewUpdateArgs(True, CrudActie.Read, "Copy", ""))
        End If
    End Sub

    Public Sub Create()
        varActie = New Actie
        ' The period must exist before the date setters below, because WijzigAankomstVanaf and
        ' WijzigAankomstTotEnMet write into it.
        varActie.Kortingperiode1 = New Kortingperiode

        ' set default kortingjaar
        varActie.Kortingperiode1.KortingJaar = FindOrCreateKortingJaar.ID

        ' Default window: the promotion runs from today to today + 14 days, and arrival is allowed
        ' from today + 7 to today + 14. The arrival start is set before the arrival end so the
        ' later call decides the final end date.
        WijzigActieStart(Date.Now)
        WijzigActieEinde(Date.Now.AddDays(14))
        WijzigAankomstVanaf(Date.Now.AddDays(7))
        WijzigAankomstTotEnMet(Date.Now.AddDays(14))

        Notify(varActie, New ViewUpdateArgs(True, CrudActie.Create, "Create()"))
    End Sub

    ''' <summary>
    ''' Looks up the first KortingJaar flagged VoorKortingen. If none exists, it adds one with Jaar
    ''' 0 to the unit of work, where it is saved with the next Commit.
    ''' </summary>
    Private Function FindOrCreateKortingJaar() As KortingJaar
        Dim standaardJaar As KortingJaar =
        (From k In _UnitOfWork.KortingJaar.FindAll
         Where k.VoorKortingen = True
         Select k).FirstOrDefault
        If standaardJaar Is Nothing Then
            standaardJaar = New KortingJaar
            standaardJaar.Jaar = 0
            standaardJaar.VoorKortingen = True
            _UnitOfWork.KortingJaar.Add(standaardJaar)
        End If

        Return standaardJaar
    End Function

    Public Function NeedsSave() As Boolean
        Return _UnitOfWork.NeedsSave
    End Function

    Public Sub Read(ByVal id As Integer)
        ' IncludeOptimizedByPath from Z.EntityFramework.Plus eager-loads the accommodations,
        ' prices, descriptions with their language, the discount period and the tiers in one read,
        ' so the editors can use them without more queries.
        Dim gevonden As Actie = (From a In _UnitOfWork.Actie.IncludeOptimizedByPath("ActieAccommodatie").IncludeOptimizedByPath("ActiePrijzen").IncludeOptimizedByPath("ActieOmschrijving.Taal").IncludeOptimizedByPath("Kortingperiode1").IncludeOptimizedByPath("ActieStaffel")
                                 Where a.ID = id
                                 Select a).FirstOrDefault

        ' If no row matches the ID, this passes Nothing on and varActie is cleared.
        SetActie(gevonden)
    End Sub

    ''' <summary>
    ''' Same query as Read, but through a short-lived unit of work disposed before returning. Shared
    ''' callers can use it to get an instance apart from any controller's tracked one.
    ''' </summary>
    Public Shared Function ReadActie(ByVal id As Integer) As Actie
        Dim gevonden As Actie
        Using _UnitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)
            gevonden =
                (From a In _UnitOfWork.Actie.IncludeOptimizedByPath("ActieAccommodatie").IncludeOptimizedByPath("ActiePrijzen").IncludeOptimizedByPath("ActieOmschrijving.Taal").IncludeOptimizedByPath("Kortingperiode1").IncludeOptimizedByPath("ActieStaffel")
                 Where a.ID = id
                 Select a).FirstOrDefault
        End Using

        Return gevonden
    End Function

    Public Sub SetActie(ByVal actie As Actie)
        varActie = actie
        ' Only a non-null Actie is announced; clearing to Nothing happens without a notification.
        If varActie IsNot Nothing Then
            Notify(varActie, New ViewUpdateArgs(True, CrudActie.Read, "SetActie()", actie))
        End If
    End Sub

    Public Function MagVerwijderen() As Boolean
        ' True when no reservation line whose reservation has IsDeleted = Nothing still references
        ' this Actie's ID in ToegepasteActie.
        Return Not (From r In _UnitOfWork.ReserveringRegel.IncludeOptimizedByPath("Reservering1")
                    Where r.Reservering1.IsDeleted = Nothing AndAlso r.ToegepasteActie IsNot Nothing AndAlso r.ToegepasteActie.Value = varActie.ID).Any
    End Function

    Public Sub Delete()
        ' Usage is checked before permission, so a user without rights still gets the "in use"
        ' message for a promotion that is still referenced.
        If Not MagVerwijderen() Then
            Throw New Exception("Kan actie niet verwijderen omdat hij nog op reserveringen voorkomt.")
        End If

        If Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Acties.Verwijderen") Then
            Throw New Exception("U heeft geen rechten om acties te verwijderen.")
        End If

        _UnitOfWork.Actie.Delete(varActie)
        ' Delete commits right away, so any other pending edits in the same unit of work are saved
        ' with it.
        _UnitOfWork.Commit()
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.Delete, "Delete()"))
        ActieLijstController.InstanceGet.Notify(Actie, CrudActie.Delete)
    End Sub

    ''' <summary>
    ''' Toggles the link to one price. False removes an existing link, true adds one only when none
    ''' exists, so links never duplicate. No observers are notified.
    ''' </summary>
    Public Sub WijzigPrijs(ByVal prijs As Prijs, ByVal value As Boolean)
        For Each p As ActiePrijs In varActie.ActiePrijzen
            If p.PrijsId = prijs.ID AndAlso value = False Then
                _UnitOfWork.ActiePrijs.Remove(p)
                If varActie.ActiePrijzen.Contains(p) Then
                    varActie.ActiePrijzen.Remove(p)
                End If
                ' Leaving right after Remove ends the For Each before it moves on over the changed
                ' collection, which would throw.
                Exit Sub
            ElseIf p.PrijsId = prijs.ID AndAlso value = True Then
                Exit Sub
            End If
        Next

        If value Then
            ' AddNew appends a new ActiePrijs to the collection; only its PrijsId is set here.
            varActie.ActiePrijzen.AddNew.PrijsId = prijs.ID
        End If
    End Sub

    ''' <summary>
    ''' Same toggle as WijzigPrijs, for accommodation links. Exit Sub again follows the removal so
    ''' enumeration never continues over the changed collection.
    ''' </summary>
    Public Sub WijzigAccommodatie(accommodatie As Accommodatie, value As Boolean)
        For Each a As ActieAccommodatie In varActie.ActieAccommodatie
            If a.Accommodatie = accommodatie.ID AndAlso value = False Then
                _UnitOfWork.ActieAccommodatie.Remove(a)
                If varActie.ActieAccommodatie.Contains(a) Then
                    varActie.ActieAccommodatie.Remove(a)
                End If
                Exit Sub
            ElseIf a.Accommodatie = accommodatie.ID AndAlso value = True Then
                Exit Sub
            End If
        Next

        If value Then
            varActie.ActieAccommodatie.AddNew.Accommodatie = accommodatie.ID
        End If
    End Sub

    ''' <summary>
    ''' Optioneel, CouponCodeVereist and neither of the two ("Altijd") act as exclusive modes. Each
    ''' setter in this group turns off the other flag.
    ''' </summary>
    Public Sub WijzigOptioneel(checked As Boolean)
        varActie.Optioneel = checked
        varActie.CouponCodeVereist = False
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "WijzigOptioneel()", checked))
    End Sub

    Public Sub WijzigAltijd(checked As Boolean)
        varActie.Optioneel = False
        varActie.CouponCodeVereist = False
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "WijzigAltijd()", checked))
    End Sub

    Public Sub WijzigCouponCodeNodig(checked As Boolean)
        varActie.CouponCodeVereist = checked
        ' Turning off the coupon requirement also blanks the stored code, so no old code is kept.
        If Not checked Then
            varActie.CouponCode = String.Empty
        End If
        varActie.Optioneel = False
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "WijzigCouponCodeNodig()", checked))
    End Sub

    Public Sub WijzigCouponcode(code As String)
        varActie.CouponCode = code
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "WijzigCouponcode()", code))
    End Sub

    Public Sub WijzigNaam(naam As String)
        varActie.Naam = naam
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "WijzigNaam()", naam))
    End Sub

    ''' <summary>
    ''' Keeps at most one description per land: an existing entry is overwritten, otherwise a new
    ''' one is added for that land.
    ''' </summary>
    Public Sub WijzigOmschrijving(land As Integer, omschrijving As String)
        Dim actieomschrijving As ActieOmschrijving = Nothing
        For Each item As ActieOmschrijving In varActie.ActieOmschrijving
            If item.Land = land Then
                actieomschrijving = item
                Exit For
            End If
        Next

        If actieomschrijving Is Nothing Then
            actieomschrijving = varActie.ActieOmschrijving.AddNew
            actieomschrijving.Land = land
        End If

        actieomschrijving.Omschrijving = omschrijving

        Notify(varActie, New ViewUpdateArgs(False, CrudActie.None, "WijzigOmschrijving()", omschrijving))
    End Sub

    Public Sub WijzigActieStart(start As Date)
        ' Only the date part is stored; a value of 14:30 on some day becomes midnight of that day.
        varActie.ActieVanaf = start.Date
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "WijzigActieStart()", start))
    End Sub

    Public Sub WijzigActieEinde(einde As Date)
        varActie.ActieTotEnMet = einde.Date
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "WijzigActieEinde()", einde))
    End Sub

    Public Sub WijzigAankomstVanaf(start As Date)
        varActie.Kortingperiode1.Vanaf = start.Date
        ' The arrival end is pulled up to the new start when it lies before it. For example, an
        ' end on the 10th with a new start on the 12th moves the end to the 12th, using the full
        ' start value including its time.
        If varActie.Kortingperiode1.TotEnMet.Date < start.Date Then
            varActie.Kortingperiode1.TotEnMet = start
        End If
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "WijzigAankomstVanaf()", start))
    End Sub

    Public Sub WijzigAankomstTotEnMet(einde As Date)
        varActie.Kortingperiode1.TotEnMet = einde.Date
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "WijzigAankomstTotEnMet()", einde))
    End Sub

    Public Sub WijzigVastePrijs(vastePrijs As Boolean)
        ' Regelnummer holds the fixed-price flag. Fixed prices and a percentage are exclusive:
        ' choosing fixed prices zeroes the percentage.
        varActie.Kortingperiode1.Regelnummer = vastePrijs

        If vastePrijs = True Then
            varActie.Kortingperiode1.Percentage = 0
        Else
            ' Going back to percentage mode clears Waarde and every fixed amount. All are set to
            ' Nothing except Prijs2, which is set to 0.
            varActie.Waarde = 0
            varActie.Kortingperiode1.Dagprijs = Nothing
            varActie.Kortingperiode1.Kortweekendprijs = Nothing
            varActie.Kortingperiode1.Prijs1 = Nothing
            varActie.Kortingperiode1.Prijs2 = 0
            varActie.Kortingperiode1.Weekendprijs = Nothing
            varActie.Kortingperiode1.Weekprijs = Nothing
            varActie.Kortingperiode1.Midweekprijs = Nothing
            varActie.Kortingperiode1.PeriodePrijs = Nothing
        End If

        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "WijzigVastePrijs()", vastePrijs))
    End Sub

    Public Sub WijzigKortingPercentage(percentage As Decimal)
        varActie.Kortingperiode1.Percentage = percentage
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "WijzigKortingPercentage()", percentage))
    End Sub

    Public Sub WijzigKortingPerLangeMidweek(editValue As Decimal)
        varActie.Kortingperiode1.Prijs2 = editValue
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "WijzigKortingPerLangeMidweek()", editValue))
    End Sub

    Public Sub WijzigKortingPerKortWeekendZa(editValue As Decimal)
        varActie.Kortingperiode1.Prijs1 = editValue
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "WijzigKortingPerKortWeekendZa()", editValue))
    End Sub

    Public Sub WijzigKortingPerDag(bedrag As Decimal)
        varActie.Kortingperiode1.Dagprijs = bedrag
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "WijzigKortingPerDag()", bedrag))
    End Sub

    Public Sub WijzigWaarde(bedrag As Decimal)
        varActie.Waarde = bedrag
        ' Passes False as the first ViewUpdateArgs argument, like WijzigOmschrijving, unlike the
        ' other setters.
        Notify(varActie, New ViewUpdateArgs(False, CrudActie.None, "WijzigKortingPerDag()", bedrag))
    End Sub

    Public Sub WijzigSoort(soort As Soort)
        varActie.Soort = soort
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "WijzigSoort()", soort))
    End Sub

    Public Sub WijzigWaardeSoort(soort As WaardeSoort)
        varActie.WaardeSoort = soort
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "WijzigWaardeSoort()", soort))
    End Sub

    Public Sub WijzigKortingPerKortWeekend(bedrag As Decimal)
        varActie.Kortingperiode1.Kortweekendprijs = bedrag
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "WijzigKortingPerKortWeekend()", bedrag))
    End Sub

    Public Sub WijzigKortingPerKortWeekendZaterdag(bedrag As Decimal)
        ' Writes the same Prijs1 field as WijzigKortingPerKortWeekendZa.
        varActie.Kortingperiode1.Prijs1 = bedrag
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "WijzigKortingPerKortWeekend()", bedrag))
    End Sub

    Public Sub WijzigKortingPerMidweekLang(bedrag As Decimal)
        ' Writes the same Prijs2 field as WijzigKortingPerLangeMidweek.
        varActie.Kortingperiode1.Prijs2 = bedrag
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "WijzigKortingPerKortWeekend()", bedrag))
    End Sub

    Public Sub WijzigKortingPerWeekend(bedrag As Decimal)
        varActie.Kortingperiode1.Weekendprijs = bedrag
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "WijzigKortingPerWeekend()", bedrag))
    End Sub

    Public Sub WijzigKortingPerWeek(bedrag As Decimal)
        varActie.Kortingperiode1.Weekprijs = bedrag
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "WijzigKortingPerWeek()", bedrag))
    End Sub

    Public Sub WijzigKortingPerMidweek(bedrag As Decimal)
        varActie.Kortingperiode1.Midweekprijs = bedrag
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "WijzigKortingPerMidweek()", bedrag))
    End Sub

    Public Sub WijzigIsKorting(value As Boolean)
        ' IsKorting also sets MeenemenInBellVillaTor to the same value; WijzigMeenemenInberekening
        ' changes only that second flag.
        varActie.IsKorting = value
        varActie.MeenemenInBellVillaTor = value
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "WijzigIsKorting()", value))
    End Sub

    Public Sub WijzigKortingPerPeriode(bedrag As Decimal)
        varActie.Kortingperiode1.PeriodePrijs = bedrag
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "WijzigKortingPerPeriode()", bedrag))
    End Sub

    Public Sub WijzigMinAantalNachten(editValue As Integer?)
        varActie.MinAantalNachten = editValue
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "WijzigMinAantalNachten()", editValue))
    End Sub

    Public Sub WijzigMaxAantalNachten(editValue As Integer?)
        varActie.MaxAantalNachten = editValue
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "WijzigMaxAantalNachten()", editValue))
    End Sub

    Public Sub WijzigDagenVoorAankomst(editValue As Integer?)
        varActie.AantalNachtenVoorAankomst = editValue
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "WijzigDagenVoorAankomst()", editValue))
    End Sub

    Public Sub WijzigMinDagenVoorAankomst(editValue As Integer?)
        varActie.MinAantalNachtenVoorAankomst = editValue
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "WijzigMinDagenVoorAankomst()", editValue))
    End Sub

    Public Sub WijzigAlleenBinnenVerblijfsperiode(alleenbinnenPeriode As Boolean)
        varActie.AlleenOverVerblijfPeriode = alleenbinnenPeriode
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "WijzigAlleenBinnenVerblijfsperiode()", alleenbinnenPeriode))
    End Sub

    Public Sub WijzigMeenemenInberekening(meenemenInberekening As Boolean)
        varActie.MeenemenInBellVillaTor = meenemenInberekening
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "WijzigMagCombineren()", meenemenInberekening))
    End Sub

    Public Sub WijzigMagCombineren(magCombineren As Boolean)
        varActie.MagCombineren = magCombineren
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "WijzigMagCombineren()", magCombineren))
    End Sub

    Public Sub AddStaffelKorting(aantal As Integer, staffelSoort As ActieStaffelSoort, kortingAantal As Decimal, staffelkortingSoort As StaffelKortingSoort)
        Dim ast As New ActieStaffel
        ' The back-reference is set before the tier is added, so the new ActieStaffel points to
        ' its Actie as well as sitting in its collection.
        ast.Actie1 = varActie
        ast.Aantal = aantal
        ast.ActieStaffelSoort = staffelSoort
        ast.AantalKorting = kortingAantal
        ast.KortingSoort = staffelkortingSoort
        varActie.ActieStaffel.Add(ast)
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "AddStaffelKorting()", ast))
    End Sub

    Public Sub RemoveStaffelKorting(index As Integer)
        ' Index is the tier's position in ActieStaffel; a position outside the collection throws.
        Dim ast = varActie.ActieStaffel(index)
        ast.Actie1 = Nothing
        ' Both the navigation and the foreign key are cleared before the tier is removed from the
        ' collection and from the unit of work.
        ast.Actie = 0
        varActie.ActieStaffel.Remove(ast)
        _UnitOfWork.ActieStaffel.Remove(ast)
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "RemoveStaffelKorting()", index))
    End Sub

    Public Sub WijzigCumulatief(checked As Boolean)
        varActie.StaffelCumulatief = checked
        Notify(varActie, New ViewUpdateArgs(True, CrudActie.None, "WijzigCumulatief()", checked))
    End Sub


#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Disposes the unit of work only once. After that _UnitOfWork is Nothing, so any method
        ' that reads, saves or cancels fails afterwards.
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

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    ''' <summary>
    ''' This setter and the three below only change the entity and notify no observers.
    ''' </summary>
    Public Sub WijzigAankomstDagen(aankomstdagen As DagenVanDeWeek)
        varActie.Actiefdagen = aankomstdagen
    End Sub

    Public Sub WijzigSendToBooking(checked As Boolean)
        varActie.SendToBooking = checked
    End Sub

    Public Sub WijzigBookingPromotionId(promotionId As String)
        varActie.BookingPromotionId = promotionId
    End Sub

    Public Sub WijzigSendToAirbnb(checked As Boolean)
        varActie.SendToAirbnb = checked
    End Sub

    Public Sub Update()
        ' set guid so the repositioried can distinguish locally inserted objects
        varActie.GUID = Guid.NewGuid

        ' Permission depends on whether the Actie is already stored: ID 0 needs "Nieuw", any other
        ' ID needs "Wijzigen".
        If varActie.ID <> 0 AndAlso Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Acties.Wijzigen") Then
            Throw New Exception("U heeft geen rechten om acties aan te passen.")
        End If

        If varActie.ID = 0 AndAlso Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Acties.Nieuw") Then
            Throw New Exception("U heeft geen rechten om acties aan te maken.")
        End If

        ' The promotion kinds MeerEnVoordeel, NachtenAanbieding and OverigeAanbiedingen cannot be
        ' marked IsKorting; saving them that way throws before anything is written.
        If varActie.Soort = Soort.MeerEnVoordeel OrElse varActie.Soort = Soort.NachtenAanbieding OrElse varActie.Soort = Soort.OverigeAanbiedingen Then
            If varActie.IsKorting Then
                Throw New Exception("Kortingen zijn alleen mogelijk in combinatie met 'Altijd' of 'Staffel'")
            End If
        End If

        ' A Staffel Actie that is not a discount cannot hold tiers of kind PerDag, PerWeek or
        ' PerWeekend.
        If varActie.Soort = Soort.Staffel AndAlso Not varActie.IsKorting Then
            If varActie.ActieStaffel.Any(Function(s) s.KortingSoort = StaffelKortingSoort.PerDag OrElse s.KortingSoort = StaffelKortingSoort.PerWeek OrElse s.KortingSoort = StaffelKortingSoort.PerWeekend) Then
                Throw New Exception("Een staffel als actie kan niet worden gebruikt met 'per persoon' kortingen.")
            End If
        End If

        _UnitOfWork.Actie.Update(varActie)
        _UnitOfWork.Commit()

        ' push updates to channels
        Dim channels As New List(Of Channel)()
        ' Each channel is added only when it applies: the platform channel by a park setting, and
        ' the two external channels by an active licence module plus the Actie's own send flag.
        If OnlineInstellingenBeheerController.InstanceGet.Park.GarrofenPlatformClient Then channels.Add(Channel.GarrofenPlatform)
        If LicentiecodeController.IsModuleActive(Business.Interfaces.GarrofenModule.Airbnb) AndAlso varActie.SendToAirbnb Then channels.Add(Channel.Airbnb)
        If LicentiecodeController.IsModuleActive(Business.Interfaces.GarrofenModule.BookingCom) AndAlso varActie.SendToBooking Then channels.Add(Channel.BookingCom)
        ' The channels list only decides whether the push runs at all. RunSync blocks until
        ' UpdateAction has finished, so the notifications below come after the push.
        If channels.Any Then AsyncHelpers.RunSync(Function() _updateChannels.UpdateAction(New Channel() {Channel.GarrofenPlatform}, Actie.ID)) ' we sturen altijd ALLE channels synchroon bij en passen de periode aan

        Notify(varActie, New ViewUpdateArgs(True, CrudActie.Update, "Update()"))
        ' The list controller gets a freshly read instance from its own unit of work, read after
        ' Commit, and not the instance this controller keeps editing.
        ActieLijstController.InstanceGet.Notify(ReadActie(Actie.ID), CrudActie.Update)
    End Sub

End Class
End Namespace
