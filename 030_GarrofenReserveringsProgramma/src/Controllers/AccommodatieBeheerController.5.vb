' Edits the accommodation held in Accommomodatie and, after each change, calls Notify with that
' accommodation and a ViewUpdateArgs carrying the action name and new value. Single-field setters,
' discount-period edits and feature and cost list edits all work on that one in-memory object,
' while removals of costs, settlement lines and discount periods go through _UnitOfWork.
' CopyAccommodatie replaces the held object with a copy whose keys are reset, and
' CopyPrijzenNaarNieuwJaar duplicates one year's prices into another year. The Copy* methods move
' data between accommodations in one of two modes. They either pull from a single source into the
' current accommodation, or, given a list of targets, open a fresh controller for each target,
' read it, pull from the current ID and update it.
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.My.Resources
Imports Garrofen.Shared

Namespace Controllers
    Partial Public Class AccommodatieBeheerController
        Inherits Observable(Of Accommodatie, ViewUpdateArgs)
        Implements IDisposable


#Region "Private Members"

#End Region

        ''' <summary>
        ''' Sets Adres on the held accommodation and notifies with False and CrudActie.None, and the
        ''' call is ignored when no accommodation is loaded. WijzigPostcode, WijzigPlaats,
        ''' WijzigKleur and WijzigPrijsPerPersoon use the same guard and pattern, and they notify
        ''' even when the new value equals the old one.
        ''' </summary>
        Public Sub WijzigAdres(adres As String)
            If (Accommomodatie IsNot Nothing) Then
                Accommomodatie.Adres = adres
                Me.Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigAdres", adres))
            End If
        End Sub

        Public Sub WijzigPostcode(postcode As String)
            If (Accommomodatie IsNot Nothing) Then
                Accommomodatie.Postcode = postcode
                Me.Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigPostcode", postcode))
            End If
        End Sub

        Public Sub WijzigPlaats(plaats As String)
            If (Accommomodatie IsNot Nothing) Then
                Accommomodatie.Plaats = plaats
                Me.Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigPlaats", plaats))
            End If
        End Sub

        Public Sub WijzigMemo(memo As String)
            If (Accommomodatie IsNot Nothing) Then
                ' Unlike the other setters, Notify only runs when the memo actually differs, so
                ' assigning the same text twice produces a single notification.
                If (Accommomodatie.Memo <> memo) Then
                    Accommomodatie.Memo = memo
                    Me.Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigMemo", memo))
                End If
            End If
        End Sub

        ''' <summary>
        ''' kleur is nullable, and Nothing is passed through unchanged to KleurInPlanbord and to the
        ''' notification.
        ''' </summary>
        Public Sub WijzigKleur(kleur As Integer?)
            If (Accommomodatie IsNot Nothing) Then
                Me.Accommomodatie.KleurInPlanbord = kleur
                Me.Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigKleur", kleur))
            End If
        End Sub

        Public Sub WijzigPrijsPerPersoon(prijsPerPersoon As Boolean)
            If (Accommomodatie IsNot Nothing) Then
                Me.Accommomodatie.PrijsPerPersoon = prijsPerPersoon
                ' The flag is set to True every time this method runs, even if prijsPerPersoon
                ' equals the current value. It is shared class state and is never reset here.
                Me._PrijzenPerPersoonChanged = True
                Me.Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigPrijsPerPersoon", prijsPerPersoon))
            End If
        End Sub


        ''' <summary>
        ''' Adds a discount period to the year given by periode.Jaar. If FindByJaar finds no such
        ''' year, AddJaar creates it first. Any period whose dates overlap an existing one in that
        ''' year is rejected. Unlike the simple setters above, this method does not check
        ''' Accommomodatie for Nothing.
        ''' </summary>
        Public Sub AddKortingperiode(periode As KortingPeriodeArgs)
            Dim kj = Accommomodatie.KortingJaar.FindByJaar(periode.Jaar)
            If (kj Is Nothing) Then
                ' The lookup is repeated after AddJaar so that kj refers to the year entry just
                ' created.
                AddJaar(periode.Jaar)
                kj = Accommomodatie.KortingJaar.FindByJaar(periode.Jaar)
            End If
            For Each k In kj.Kortingperiode
                ' Two ranges overlap when each starts on or before the other's end. Comparing
                ' .Date ignores the time of day and makes both ends inclusive. Example: an
                ' existing 1–10 July and a new 10–15 July give 10 July <= 10 July and 1 July <= 15
                ' July, so the method throws. A new 11–15 July fails the first test and is
                ' accepted.
                If (periode.Vanaf.Date <= k.TotEnMet.Date) Then
                    If (k.Vanaf.Date <= periode.TotEnMet.Date) Then
                        Throw New Exception(ControllerStrings.PeriodesMogenNietOverlappen)
                    End If
                End If
            Next
            ' The overlap loop finishes before AddNew runs, so a rejected period leaves no
            ' half-filled entry in the collection.
            Dim k1 = kj.Kortingperiode.AddNew
            k1.Vanaf = periode.Vanaf
            k1.TotEnMet = periode.TotEnMet
            k1.Percentage = periode.Korting
            k1.Dagprijs = periode.Dagprijs
            k1.Kortweekendprijs = periode.KortWeekendprijs
            k1.Prijs1 = periode.Prijs1
            k1.Prijs2 = periode.Prijs2
            k1.Weekendprijs = periode.Weekendprijs
            k1.Midweekprijs = periode.Midweekprijs
            k1.Weekprijs = periode.Weekprijs
            k1.PeriodePrijs = periode.Periodeprijs
            k1.Aankomstdagen = periode.Aankomstdagen
            k1.BoekbaarPerioden = CInt(periode.BoekbaarPerioden)
            k1.Minimumnachten = periode.MinimumAantalNachten
            k1.NietInbegrepen = periode.NietInbegrepen
            ' Regelnummer is the zero-based position of the new entry. With two periods already
            ' present, Count is 3 after AddNew, so the new period gets 2. The regelnummer
            ' overloads of WijzigKortingPeriode and VerwijderKortingPeriode index the collection
            ' with this value.
            k1.Regelnummer = kj.Kortingperiode.Count - 1
            ' Period changes pass True, and adding also passes CrudActie.Update, whereas the plain
            ' field setters above pass False.
            Me.Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.Update, "AddKortingperiode", periode))

        End Sub

        ''' <summary>
        ''' Overwrites every field of an existing period except Regelnummer with the values in
        ''' periode. The year comes from periode.Jaar and p is located by IndexOf inside that year,
        ''' so p must already belong to that year's collection. Unlike AddKortingperiode, no overlap
        ''' check is made here.
        ''' </summary>
        Public Sub WijzigKortingPeriode(p As Kortingperiode, periode As KortingPeriodeArgs)
            Dim kj = Accommomodatie.KortingJaar.FindByJaar(periode.Jaar)
            Dim p1 = kj.Kortingperiode.Item(kj.Kortingperiode.IndexOf(p))
            p1.Vanaf = periode.Vanaf
            p1.TotEnMet = periode.TotEnMet
            p1.Percentage = periode.Korting
            p1.Dagprijs = periode.Dagprijs
            p1.Kortweekendprijs = periode.KortWeekendprijs
            p1.Prijs1 = periode.Prijs1
            p1.Prijs2 = periode.Prijs2
            p1.Weekendprijs = periode.Weekendprijs
            p1.Midweekprijs = periode.Midweekprijs
            p1.Weekprijs = periode.Weekprijs
            p1.PeriodePrijs = periode.Periodeprijs
            p1.Aankomstdagen = periode.Aankomstdagen
            p1.BoekbaarPerioden = CInt(periode.BoekbaarPerioden)
            p1.Minimumnachten = periode.MinimumAantalNachten
            p1.NietInbegrepen = periode.NietInbegrepen
            Me.Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "WijzigKortingPeriode", periode))
        End Sub

        ''' <summary>
        ''' Performs the same update as the overload above, but addresses the period by its position
        ''' in the year's collection. That position is the Regelnummer assigned by AddKortingperiode
        ''' and rewritten by VerwijderKortingPeriode.
        ''' </summary>
        Public Sub WijzigKortingPeriode(regelnummer As Integer, periode As KortingPeriodeArgs)
            Dim kj = Accommomodatie.KortingJaar.FindByJaar(periode.Jaar)
            Dim p1 = kj.Kortingperiode.Item(regelnummer)
            p1.Vanaf = periode.Vanaf
            p1.TotEnMet = periode.TotEnMet
            p1.Percentage = periode.Korting
            p1.Dagprijs = periode.Dagprijs
            p1.Kortweekendprijs = periode.KortWeekendprijs
            p1.Prijs1 = periode.Prijs1
            p1.Prijs2 = periode.Prijs2
            p1.Weekendprijs = periode.Weekendprijs
            p1.Midweekprijs = periode.Midweekprijs
            p1.Weekprijs = periode.Weekprijs
            p1.PeriodePrijs = periode.Periodeprijs
            p1.Aankomstdagen = periode.Aankomstdagen
            p1.BoekbaarPerioden = CInt(periode.BoekbaarPerioden)
            p1.Minimumnachten = periode.MinimumAantalNachten
            p1.NietInbegrepen = periode.NietInbegrepen
            Me.Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "WijzigKortingPeriode", periode))
        End Sub

        ''' <summary>
        ''' Removes the period at position regelnummer of the given year through _UnitOfWork. It
        ''' then rewrites Regelnummer for every entry from that position to the end of
        ''' kj.Kortingperiode, so each one equals the index it is read at.
        ''' </summary>
        Public Sub VerwijderKortingPeriode(jaar As Integer, regelnummer As Integer)
            Dim kj = Accommomodatie.KortingJaar.FindByJaar(jaar)
            _UnitOfWork.Kortingperiode.Remove(kj.Kortingperiode.Item(regelnummer))
            For i = regelnummer To kj.Kortingperiode.Count - 1
                kj.Kortingperiode.Item(i).Regelnummer = i
            Next
            ' The notification carries the year rather than the removed period.
            Me.Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "VerwijderKortingPeriode", jaar))
        End Sub


        ''' <summary>
        ''' Appends an empty feature row through AddNew, and the notification carries only the
        ''' accommodation name.
        ''' </summary>
        Public Sub AddNewKenmerk()
            Me.Accommomodatie.AccommodatieKenmerk.AddNew()
            Me.Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "AddNewKenmerk", Me.Accommomodatie.Naam))
        End Sub


        ''' <summary>
        ''' Removal goes through _UnitOfWork rather than the accommodation's own collection. A
        ''' Nothing regel is ignored without notification, and RemoveKosten behaves the same way for
        ''' costs.
        ''' </summary>
        Public Sub RemoveEindAfrekeningRegel(regel As AccommodatieEigenaarRegel)
            If regel IsNot Nothing Then
                _UnitOfWork.AccommodatieEigenaarRegel.Remove(regel)
                Me.Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "RemoveEindAfrekeningRegel", regel))
            End If
        End Sub

        Public Sub RemoveKosten(kosten As AccommodatieKosten)
            If kosten IsNot Nothing Then
                _UnitOfWork.AccommodatieKosten.Remove(kosten)
                Me.Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "RemoveKosten", kosten))
            End If
        End Sub


        ''' <summary>
        ''' Appends an empty cost row and notifies with the accommodation name, the same way
        ''' AddNewKenmerk does.
        ''' </summary>
        Public Sub AddKosten()
            Me.Accommomodatie.AccommodatieKosten.AddNew()
            Me.Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "AddNewKenmerk", Me.Accommomodatie.Naam))
        End Sub

        ''' <summary>
        ''' Adds an existing feature object. kenmerk must not be Nothing, because its Waarde is read
        ''' for the notification.
        ''' </summary>
        Public Sub AddKenmerk(kenmerk As AccommodatieKenmerk)
            Me.Accommomodatie.AccommodatieKenmerk.Add(kenmerk)
            Me.Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "AddKenmerk", kenmerk.Waarde))
        End Sub
        ''' <summary>
        ''' index is a position in AccommodatieKenmerk, so callers must pass a value from 0 to Count
        ''' - 1.
        ''' </summary>
        Public Sub WijzigWaarde(index As Integer, waarde As String)
            Me.Accommomodatie.AccommodatieKenmerk.Item(index).Waarde = waarde
            Me.Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigWaarde", waarde))
        End Sub
        ''' <summary>
        ''' Removes the feature by position directly from the accommodation's collection, unlike the
        ''' cost and settlement removals that go through _UnitOfWork. It notifies with True and an
        ''' empty value.
        ''' </summary>
        Public Sub VerwijderKenmerk(index As Integer)
            Me.Accommomodatie.AccommodatieKenmerk.RemoveAt(index)
            Me.Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "VerwijderKenmerk", ""))
        End Sub

        ''' <summary>
        ''' Returns whatever Accommomodatie currently holds, so after CopyAccommodatie the
        ''' observable object is the copy.
        ''' </summary>
        Public Overrides Function GetObservableObject() As Accommodatie
            Return Me.Accommomodatie
        End Function

        ''' <summary>
        ''' Turns the controller into an editor for a copy of the current accommodation. It first
        ''' enforces the licence limit and then loads the accommodation again by ID. Next it clears
        ''' the name, ID and group, and strips IDs and parent links from the pictures, features,
        ''' costs and language rows. Discount years are emptied and the price and booking tables
        ''' start blank, so no prices carry over.
        ''' </summary>
        Public Sub CopyAccommodatie()
            ' Copying is refused once the number of accommodations reaches the licensed amount.
            ' With a limit of 5 and 5 existing accommodations, 5 >= 5 throws, while 4 existing
            ' still allow one more copy.
            If AccommodatieLijstController.InstanceGet.FetchAll.Count >= LicentiecodeController.GetInstance.AantalAccommodaties Then
                Throw New MaxAantalAccommodatiesOverschreden
            End If
            ' All resets happen on the object returned by GetAccommodatie. Accommomodatie itself
            ' is only replaced at the end.
            Dim a As Accommodatie = GetAccommodatie(Accommomodatie.ID)
            a.Naam = ""
            a.ID = 0
            a.ReserveringGroep = Nothing
            For Each afb As AccommodatieAfbeelding In a.AccommodatieAfbeelding
                afb.ID = 0
                afb.Accommodatie = 0
                afb.Accommodatie1 = Nothing
            Next
            Dim k As AccommodatieKenmerk
            For Each k In a.AccommodatieKenmerk
                k.ID = 0
                k.AccommodatieID = 0
                k.Accommodatie = Nothing
                ' The feature definition is looked up again by KenmerkID through _UnitOfWork. Each
                ' copied feature therefore keeps its definition while its own ID and accommodation
                ' link are cleared.
                k.Kenmerk = _UnitOfWork.Kenmerk.FindById(k.KenmerkID)
            Next
            For Each kost As AccommodatieKosten In a.AccommodatieKosten
                kost.ID = 0
                kost.Accommodatie = 0
                kost.Accommodatie1 = Nothing
                kost.ExtraKosten1 = Nothing
            Next
            For Each l As AccommodatieLand In a.AccommodatieLand
                l.ID = 0
                l.Accommodatie = 0
                l.Accommodatie1 = Nothing
            Next
            a.KortingJaar.Clear()
            Me._Prijzen = New List(Of Prijs)
            Me._boekingTabel = New List(Of Boekingstabel)
            Dim accommodatieID As Integer = Accommomodatie.ID
            ' From this point the controller holds the copy, and every later edit through this
            ' controller applies to it.
            Me.Accommomodatie = a
            Me.Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.Update, "CopyAccommodatie()", ""))

        End Sub

        ''' <summary>
        ''' Copies each KortingJaar whose Jaar equals jaar into a new year entry for naarJaar. The
        ''' new entry gets the five year-level prices and all of the source's discount periods, each
        ''' moved to the same month and day in naarJaar. No check is made whether naarJaar already
        ''' has a year entry.
        ''' </summary>
        Public Sub CopyPrijzenNaarNieuwJaar(jaar As Integer, naarJaar As Integer)

            ' VB evaluates the For bounds once, so year entries appended by AddNew inside the loop
            ' lie outside the range and are not copied again.
            For i = Accommomodatie.KortingJaar.Count - 1 To 0 Step -1
                If Accommomodatie.KortingJaar.Item(i).Jaar = jaar Then
                    Dim k = Accommomodatie.KortingJaar.AddNew
                    k.Dagprijs = Accommomodatie.KortingJaar.Item(i).Dagprijs
                    k.Jaar = naarJaar
                    k.Kortweekendprijs = Accommomodatie.KortingJaar.Item(i).Kortweekendprijs
                    k.Midweekprijs = Accommomodatie.KortingJaar.Item(i).Midweekprijs
                    k.Weekendprijs = Accommomodatie.KortingJaar.Item(i).Weekendprijs
                    k.Weekprijs = Accommomodatie.KortingJaar.Item(i).Weekprijs
                    For Each kp In Accommomodatie.KortingJaar.Item(i).Kortingperiode
                        Dim p = k.Kortingperiode.AddNew
                        p.Dagprijs = kp.Dagprijs
                        p.Midweekprijs = kp.Midweekprijs
                        p.Kortweekendprijs = kp.Kortweekendprijs
                        p.Prijs1 = kp.Prijs1
                        p.Prijs2 = kp.Prijs2
                        p.Weekendprijs = kp.Weekendprijs
                        p.Weekprijs = kp.Weekprijs
                        p.PeriodePrijs = kp.PeriodePrijs
                        p.Percentage = kp.Percentage
                        ' Days are clamped to the target month's length. For example, 29 February
                        ' copied from 2024 into 2025 becomes 28 February, because
                        ' DaysInMonth(2025, 2) is 28, while other days keep their number.
                        Dim vanafDag As Integer = Math.Min(kp.Vanaf.Day, DateTime.DaysInMonth(naarJaar, kp.Vanaf.Month))
                        Dim totEnMetDag As Integer = Math.Min(kp.TotEnMet.Day, DateTime.DaysInMonth(naarJaar, kp.TotEnMet.Month))
                        p.Vanaf = New DateTime(naarJaar, kp.Vanaf.Month, vanafDag)
                        p.TotEnMet = New DateTime(naarJaar, kp.TotEnMet.Month, totEnMetDag)
                        p.BoekbaarPerioden = kp.BoekbaarPerioden
                        p.Aankomstdagen = kp.Aankomstdagen
                        p.Minimumnachten = kp.Minimumnachten
                        p.NietInbegrepen = kp.NietInbegrepen
                    Next
                End If
            Next
            Me.Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.Update, "CopyPrijzenNaarNieuwJaar()", ""))
        End Sub

        ''' <summary>
        ''' Sends a copy request to the method for copySoort. vanAccommodatie True means the current
        ''' accommodation receives data from accommodaties(0), and False means it sends its data to
        ''' every ID in the list. CopySoort values without a Case do nothing.
        ''' </summary>
        Public Sub CopyFromAccommodatie(vanAccommodatie As Boolean, copySoort As CopySoort, accommodaties As List(Of Integer), alleJaren As Boolean)
            Select Case copySoort
                Case CopySoort.Prijzen
                    ' Prices can only be pushed from this accommodation to others, so a request to
                    ' pull them throws.
                    If vanAccommodatie Then
                        Throw New Exception(ControllerStrings.HetIsNietMogelijkPrijzenVanEenAndereAccomm)
                    Else
                        Me.CopyPrijzenFromAccommodatieNew(vanAccommodatie, accommodaties)
                    End If
                Case CopySoort.ExtraKosten
                    Me.CopyExtraKosten(vanAccommodatie, accommodaties)
                Case CopySoort.Kenmerken
                    Me.CopyKenmerken(vanAccommodatie, accommodaties)
                Case CopySoort.Foto
                    Me.CopyFotos(vanAccommodatie, accommodaties)
                Case CopySoort.Omschrijvingen
                    Me.CopyOmschrijvingen(vanAccommodatie, accommodaties)
                Case CopySoort.OmschrijvingenZonderNaam
                    Me.CopyOmschrijvingenZonderNaam(vanAccommodatie, accommodaties)
                Case CopySoort.Instellingen
                    Me.CopyInstellingen(vanAccommodatie, accommodaties)
                Case CopySoort.Adres
                    Me.CopyAdres(vanAccommodatie, accommodaties)
                Case CopySoort.Blokkering
                    Me.CopyBlokkering(vanAccommodatie, accommodaties)
                Case CopySoort.VrijeVelden
                    Me.CopyVrijeVelden(vanAccommodatie, accommodaties)
            End Select
        End Sub

        ''' <summary>
        ''' In pull mode, every current picture is passed to RemoveAfbeelding. The source's picture
        ''' objects then get ID 0, are pointed at this accommodation and are added. In push mode,
        ''' each target ID gets its own controller, which reads the target, pulls from this
        ''' accommodation's ID and calls Update, and Using disposes it before the next ID.
        ''' CopyBlokkering follows the same steps for blockings.
        ''' </summary>
        Public Sub CopyFotos(vanAccommodatie As Boolean, accommodaties As List(Of Integer))
            If vanAccommodatie Then
                ' Only the first ID serves as the source, and an empty list throws
                ' ArgumentOutOfRangeException from List.Item.
                Dim a As Accommodatie = GetAccommodatie(accommodaties.Item(0))
                ' Counting down keeps the remaining indices valid when RemoveAfbeelding takes the
                ' item out of this collection.
                For i = Accommomodatie.AccommodatieAfbeelding.Count - 1 To 0 Step -1
                    RemoveAfbeelding(Accommomodatie.AccommodatieAfbeelding.Item(i))
                Next
                For Each aa As AccommodatieAfbeelding In a.AccommodatieAfbeelding
                    aa.ID = 0
                    aa.Accommodatie = Accommomodatie.ID
                    aa.Accommodatie1 = Nothing
                    Accommomodatie.AccommodatieAfbeelding.Add(aa)
                Next
            Else
                For Each i As Integer In accommodaties
                    Using aew As New AccommodatieBeheerController
                        aew.Read(i)
                        ' The nested call runs in pull mode with this accommodation as its source,
                        ' so the push path reuses the pull code for each target.
                        aew.CopyFotos(vanAccommodatie:=True, accommodaties:=New List(Of Integer)(New Integer() {Me.Accommomodatie.ID}))
                        aew.Update()
                    End Using
                Next
            End If
            Me.Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.Update, "CopyPrijzenFromAccommodatie()", ""))
        End Sub

        Public Sub CopyBlokkering(vanAccommodatie As Boolean, accommodaties As List(Of Integer))
            If vanAccommodatie Then
                Dim a As Accommodatie = GetAccommodatie(accommodaties.Item(0))
                For i = Accommomodatie.AccommodatieBlokkering.Count - 1 To 0 Step -1
                    Me.RemoveBlokkering(Accommomodatie.AccommodatieBlokkering.Item(i))
                Next
                For Each aa As AccommodatieBlokkering In a.AccommodatieBlokkering
                    aa.ID = 0
                    aa.Accommodatie = Accommomodatie.ID
                    aa.Accommodatie1 = Nothing
                    Accommomodatie.AccommodatieBlokkering.Add(aa)
                Next
            Else
                For Each i As Integer In accommodaties
                    Using aew As New AccommodatieBeheerController
                        aew.Read(i)
                        aew.CopyBlokkering(vanAccommodatie:=True, accommodaties:=New List(Of Integer)(New Integer() {Me.Accommomodatie.ID}))
                        aew.Update()
                    End Using
                Next
            End If
            Me.Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.Update, "CopyBlokkering()", ""))
        End Sub

        ''' <summary>
        ''' Copies the six address and location fields one by one. Pull mode calls no Update on the
        ''' current accommodation, while push mode calls Update on each target controller.
        ''' </summary>
        Public Sub CopyAdres(vanAccommodatie As Boolean, accommodaties As List(Of Integer))
            If vanAccommodatie Then
                Dim a As Accommodatie = GetAccommodatie(accommodaties.Item(0))
                Accommomodatie.Adres = a.Adres
                Accommomodatie.Postcode = a.Postcode
                Accommomodatie.Plaats = a.Plaats
                Accommomodatie.UrlWebsite = a.UrlWebsite
                Accommomodatie.GeoCode = a.GeoCode
                Accommomodatie.Locatie = a.Locatie
            Else
                For Each i As Integer In accommodaties
                    Using aew As New AccommodatieBeheerController
                        aew.Read(i)
                        aew.CopyAdres(vanAccommodatie:=True, accommodaties:=New List(Of Integer)(New Integer() {Me.Accommomodatie.ID}))
                        aew.Update()
                    End Using
                Next
            End If
            Me.Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.Update, "CopyPrijzenFromAccommodatie()", ""))
        End Sub

        ''' <summary>
        ''' Copies the five fields VrijVeld1 to VrijVeld5, using the same pull and push modes.
        ''' </summary>
        Public Sub CopyVrijeVelden(vanAccommodatie As Boolean, accommodaties As List(Of Integer))
            If vanAccommodatie Then
                Dim a As Accommodatie = GetAccommodatie(accommodaties.Item(0))
                Accommomodatie.VrijVeld1 = a.VrijVeld1
                Accommomodatie.VrijVeld2 = a.VrijVeld2
                Accommomodatie.VrijVeld3 = a.VrijVeld3
                Accommomodatie.VrijVeld4 = a.VrijVeld4
                Accommomodatie.VrijVeld5 = a.VrijVeld5
            Else
                For Each i As Integer In accommodaties
                    Using aew As New AccommodatieBeheerController
                        aew.Read(i)
                        aew.CopyVrijeVelden(vanAccommodatie:=True, accommodaties:=New List(Of Integer)(New Integer() {Me.Accommomodatie.ID}))
                        aew.Update()
                    End Using
                Next
            End If
            Me.Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.Update, "CopyPrijzenFromAccommodatie()", ""))
        End Sub

        ''' <summary>
        ''' Copies exactly the nine fields assigned below from the source, and all other fields of
        ''' the receiving accommodation keep their values.
        ''' </summary>
        Public Sub CopyInstellingen(vanAccommodatie As Boolean, accommodaties As List(Of Integer))
            If vanAccommodatie Then
                Dim a As Accommodatie = GetAccommodatie(accommodaties.Item(0))
                Accommomodatie.AanbetalingsBedrag = a.AanbetalingsBedrag
                Accommomodatie.AanbetalingsPercentage = a.AanbetalingsPercentage
                Accommomodatie.Aankomsttijd = a.Aankomsttijd
                Accommomodatie.Grootboekrekening = a.Grootboekrekening
                Accommomodatie.KleurInPlanbord = a.KleurInPlanbord
                Accommomodatie.Vertrektijd = a.Vertrektijd
                Accommomodatie.BtwTarief = a.BtwTarief
                Accommomodatie.OmzetEigenaarTonen = a.OmzetEigenaarTonen
                Accommomodatie.AfrekenenUitPoule = a.AfrekenenUitPoule
            Else
                For Each i As Integer In accommodaties
                    Using aew As New AccommodatieBeheerController
                        aew.Read(i)
                        aew.CopyInstellingen(vanAccommodatie:=True, accommodaties:=New List(Of Integer)(New Integer() {Me.Accommomodatie.ID}))
                        aew.Update()
                    End Using
                Next
            End If
            Me.Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.Update, "CopyPrijzenFromAccommodatie()", ""))
        End Sub

        ''' <summary>
        ''' Copies texts language by language through the Wijzig* methods, keyed by each source
        ''' row's Land. Languages that have no row in the source are not touched.
        ''' </summary>
        Public Sub CopyOmschrijvingen(vanAccommodatie As Boolean, accommodaties As List(Of Integer))
            If vanAccommodatie Then
                Dim a As Accommodatie = GetAccommodatie(accommodaties.Item(0))
                For Each l In a.AccommodatieLand
                    Me.WijzigOmschrijving(l.Land, l.Omschrijving)
                    Me.WijzigOnlineOmschrijving(l.Land, l.OnlineOmschrijving)
                    Me.WijzigOnlineOmschrijvingKort(l.Land, l.KorteOmschrijving)
                    Me.WijzigOnlineOmschrijving1(l.Land, l.Omschrijving1)
                    Me.WijzigOnlineOmschrijving2(l.Land, l.Omschrijving2)
                    Me.WijzigOnlineOmschrijving3(l.Land, l.Omschrijving3)
                    Me.WijzigOnlineTitel1(l.Land, l.Titel1)
                    Me.WijzigOnlineTitel2(l.Land, l.Titel2)
                    Me.WijzigOnlineTitel3(l.Land, l.Titel3)
                Next
            Else
                For Each i As Integer In accommodaties
                    Using aew As New AccommodatieBeheerController
                        aew.Read(i)
                        aew.CopyOmschrijvingen(vanAccommodatie:=True, accommodaties:=New List(Of Integer)(New Integer() {Me.Accommomodatie.ID}))
                        aew.Update()
                    End Using
                Next
            End If
            Me.Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.Update, "CopyPrijzenFromAccommodatie()", ""))
        End Sub

        ''' <summary>
        ''' Identical to CopyOmschrijvingen, except that Omschrijving, which that method sets
        ''' through WijzigOmschrijving, is not copied.
        ''' </summary>
        Public Sub CopyOmschrijvingenZonderNaam(vanAccommodatie As Boolean, accommodaties As List(Of Integer))
            If vanAccommodatie Then
                Dim a As Accommodatie = GetAccommodatie(accommodaties.Item(0))
                For Each l In a.AccommodatieLand
                    Me.WijzigOnlineOmschrijving(l.Land, l.OnlineOmschrijving)
                    Me.WijzigOnlineOmschrijvingKort(l.Land, l.KorteOmschrijving)
                    Me.WijzigOnlineOmschrijving1(l.Land, l.Omschrijving1)
                    Me.WijzigOnlineOmschrijving2(l.Land, l.Omschrijving2)
                    Me.WijzigOnlineOmschrijving3(l.Land, l.Omschrijving3)
                    Me.WijzigOnlineTitel1(l.Land, l.Titel1)
                    Me.WijzigOnlineTitel2(l.Land, l.Titel2)
                    Me.WijzigOnlineTitel3(l.Land, l.Titel3)
                Next
            Else
                For Each i As Integer In accommodaties
                    Using aew As New AccommodatieBeheerController
                        aew.Read(i)
                        aew.CopyOmschrijvingenZonderNaam(vanAccommodatie:=True, accommodaties:=New List(Of Integer)(New Integer() {Me.Accommomodatie.ID}))
                        aew.Update()
                    End Using
                Next
            End If
            Me.Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.Update, "CopyPrijzenFromAccommodatie()", ""))
        End Sub

    End Class
End Namespace
