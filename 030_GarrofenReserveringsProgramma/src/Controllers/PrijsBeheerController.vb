' Edits one price (Prijs) together with its price variants per object and weekday, and turns them
' into stored booking-table rows. SetPrijs or Read loads a price and its non-deleted Boekingstabel
' rows, and builds the _accommodaties dictionary keyed "id,weekday" from those rows. The Wijzig
' methods then change varPrijs or that dictionary and notify observers through the inherited
' Notify. Update checks rights and fields, expands every period, dictionary entry and matching
' date into rows, merges them with the loaded rows (keeping manually adjusted ones unless told
' otherwise) and commits through this instance's UnitOfWork. A price must be created or loaded
' before Wijzig or Update calls, and _prijsType picks which variant field the dictionary edits
' touch.
Imports System.Data.Entity
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Dto
Imports Garrofen.Shared
Imports Garrofen.Models
Imports Garrofen.Models.Interfaces
Imports ServiceStack
Imports ServiceStack.Caching
Imports Unity
Imports Z.EntityFramework.Plus


Namespace Controllers
''' <summary>
''' The Observable base lets views follow the current Prijs, and most Wijzig methods end in Notify
''' so those views can redraw. IDisposable is implemented so the UnitOfWork owned by this instance
''' is released.
''' </summary>
Public Class PrijsBeheerController
    Inherits Observable(Of Prijs, ViewUpdateArgs)
    Implements IDisposable

    ''' <summary>
    ''' The price being edited. SetPrijs, Create and Copy replace it, and the Wijzig methods change
    ''' it in place. It is Nothing after Read of an ID that does not exist.
    ''' </summary>
    Private varPrijs As Prijs
    ''' <summary>
    ''' Stored booking rows of the current price, loaded by SetPrijs without change tracking. Update
    ''' merges the newly calculated rows against this list, and Delete removes these rows.
    ''' </summary>
    Private _boekTabel As List(Of Boekingstabel)
    ''' <summary>
    ''' Edited variants per accommodation (or arrangement) and weekday. The key is "id,weekday",
    ''' where weekday is the integer DayOfWeek with Sunday as 0, so accommodation 12 on Saturday is
    ''' "12,6". Update builds one row from an entry for each matching date.
    ''' </summary>
    Private _accommodaties As Dictionary(Of String, PrijsVarianten)

    ''' <summary>
    ''' Each controller creates its own UnitOfWork on the EF connection string. Copy replaces it and
    ''' Dispose releases it. The nested controller in CopyMinStaysToPrijzen therefore does not share
    ''' this instance's tracked entities.
    ''' </summary>
    Private _UnitOfWork As UnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)

    ''' <summary>
    ''' Recalculates the availability of one accommodation over a period, through the registered
    ''' IPriceController.
    ''' </summary>
    Public Shared Sub BeschikbaarheidBijwerken(accommodatieId As Integer, vanaf As Date, totEnMet As Date)
        ' Resolved from the Unity root container on each call and disposed by Using, so no loaded
        ' price or controller instance is needed.
        Using priceController = Container.RootContainer.Resolve(Of IPriceController)()
            priceController.UpdateAvailability(accommodatieId, vanaf, totEnMet)
        End Using
    End Sub

    ''' <summary>
    ''' Observers receive the current price, which is Nothing after a Read that found nothing.
    ''' </summary>
    Public Overrides Function GetObservableObject() As Prijs
        Return varPrijs
    End Function

    ''' <summary>
    ''' Selects which PrijsVarianten field the dictionary edits write. WijzigAccommodatie,
    ''' WijzigAccommodatiePrijs(Decimal?), WijzigPrijs and the two bulk setters all switch on it. It
    ''' starts as Standaard.
    ''' </summary>
    Private _prijsType As PrijsType = PrijsType.Standaard
    ''' <summary>
    ''' Has the same effect as the PrijsType property setter. No notification is raised when the
    ''' edited variant is switched.
    ''' </summary>
    Public Sub ChangePriceType(ByVal prijsType As PrijsType)
        _prijsType = prijsType
    End Sub

    ''' <summary>
    ''' True when any loaded row carries HandmatigAangepast. Update(False) leaves such rows as they
    ''' are, while Update(True) overwrites them with recalculated values.
    ''' </summary>
    Public Function BevatHandmatigeWijzigingen() As Boolean
        Return _boekTabel.Where(Function(b) b.HandmatigAangepast).Any()
    End Function

    ''' <summary>
    ''' Reports, across all prices, future booking rows where two rows share accommodation, date and
    ''' night count. Unlike the other checks it ignores the loaded price and queries the database
    ''' directly.
    ''' </summary>
    Public Function PrijzenOverlappen() As List(Of String)

        ' Takes rows dated from now that pass the IsDeleted filter and groups them by
        ' AantalNachten, Datum and AccommodatieID. A group with two or more rows is a clash and is
        ' reduced to its lowest and highest PrijsID. With three clashing prices 3, 7 and 9, only 3
        ' and 9 are named.
        Dim datumGroups = _UnitOfWork.Boekingstabel.AsNoTracking.
            Where(Function(b) b.Datum >= DateTime.Now AndAlso b.IsDeleted = Nothing).
            GroupBy(Function(b) New With {b.AantalNachten, b.Datum, b.AccommodatieID}).
            Where(Function(g) g.Count > 1).
            Select(Function(b) New With {.FirstId = b.Min(Function(r) r.PrijsID), .SecondId = b.Max(Function(r) r.PrijsID), b.Key.Datum}).ToList

        ' Both ends of every clash are collected so that one query loads the names of all involved
        ' prices.
        Dim idsAanwezigInListVanDeDubbelen = datumGroups.Select(Function(d) d.FirstId).ToList
        idsAanwezigInListVanDeDubbelen.AddRange(datumGroups.Select(Function(d) d.SecondId).ToList)

        ' Contains is translated into an IN list in the generated SQL, and AsNoTracking keeps
        ' these read-only rows out of change tracking.
        Dim prijzen = (From p In _UnitOfWork.Prijs.AsNoTracking
                       Where idsAanwezigInListVanDeDubbelen.Contains(p.ID)).ToList

        Dim resultaat As New List(Of String)
        For Each datumGroup In datumGroups

            ' When both rows of a group belong to the same price, FirstId and SecondId are equal
            ' and the message names that price twice.
            Dim prijs = prijzen.Where(Function(p) p.ID = datumGroup.FirstId).FirstOrDefault
            Dim prijs2 = prijzen.Where(Function(p) p.ID = datumGroup.SecondId).FirstOrDefault
            ' The message reads "<name> en <name> overlappen met een dubbele prijs op <date>",
            ' with the date in the current culture's default DateTime format.
            resultaat.Add(String.Format("{0} en {1} overlappen met een dubbele prijs op {2}", prijs.Naam, prijs2.Naam,
                                        datumGroup.Datum))
        Next

        ' The same pair on the same date is produced once for each accommodation or night count
        ' that clashes, and Distinct keeps one message of each.
        Return resultaat.Distinct.ToList
    End Function

    ''' <summary>
    ''' Lists, per reservation group, the dates on which the loaded price does not give every online
    ''' accommodation of that group the same price and night count. It reads _boekTabel, so the
    ''' price must have been loaded with isreadonly False.
    ''' </summary>
    Public Function PrijzenBinnenGroepVerkeerd() As List(Of String)

        ' Only non-deleted accommodations marked OnlineBeschikbaar count as group members, and
        ' each is reduced to its ID and group ID.
        Dim accToGroup = _UnitOfWork.Accommodatie.FindWhere(Function(a) a.IsDeleted = Nothing AndAlso a.OnlineBeschikbaar).AsNoTracking.
            Select(Function(a) New With {a.ID, a.ReserveringGroepID}).ToList

        Dim groupIds = accToGroup.Select(Function(a) a.ReserveringGroepID).Distinct.ToList
        ' All groups are loaded into a dictionary by ID, only to look up the names used in the
        ' messages.
        Dim groups = _UnitOfWork.ReserveringGroep.FindAll.
            Select(Function(g) New With {g.ID, g.Naam}).ToDictionary(Function(d) d.ID)

        Dim resultaat As New List(Of String)
        For Each groupId In groupIds

            ' groupAccs.Count is the number of rows that each date|price|nights key needs before
            ' the group counts as uniform.
            Dim groupAccs = accToGroup.Where(Function(a) a.ReserveringGroepID = groupId).Select(Function(a) a.ID).ToList
            ' Rows are grouped by "dd-MM-yyyy|price|nights", and a key with fewer rows than group
            ' members means some member has another price or no row at all. Example: three
            ' members, two at 80 and one at 95 on one day, give keys with counts 2 and 1. Both are
            ' below 3, so that day is reported twice.
            Dim boekingen = _boekTabel.Where(Function(b) groupAccs.Contains(b.AccommodatieID.GetValueOrDefault)).ToList.
                GroupBy(Function(c) String.Format("{0:dd-MM-yyyy}|{1}|{2}", c.Datum, c.PrijsWaarde, c.AantalNachten)).
                Where(Function(g) g.Count < groupAccs.Count).
                Select(Function(g) g.Key).ToList

            If boekingen.Any Then
                For Each boekingDatum In boekingen
                    ' The text before the first "|" is the date, so each message reads "<group
                    ' name> - dd-MM-yyyy". The list is not deduplicated, which gives the double
                    ' report in the example above.
                    resultaat.Add(String.Format("{0} - {1}", groups.Item(groupId).Naam, boekingDatum.Substring(0, boekingDatum.IndexOf("|"))))
                Next
            End If
        Next

        Return resultaat
    End Function

    ''' <summary>
    ''' Returns True as soon as an object present in _accommodaties lacks a nonzero Standaard for an
    ''' active weekday that actually occurs in one of the price's periods. Objects with no entries
    ''' at all are not checked.
    ''' </summary>
    Public Function NietAllePrijzenGevuld() As Boolean
        ' The ids come from the keys, so an object that has entries for only some weekdays is
        ' still checked for the other weekdays.
        Dim accids = Accommodaties.Select(Function(a) GetIdFromKey(a.Key)).Distinct.ToArray
        For Each periode In varPrijs.PrijsPeriode
            ' Tot is treated as exclusive here by passing the day before it, just as Update's date
            ' loop stops before Tot.
            Dim allDays = New DateRange(periode.Vanaf, periode.Tot.AddDays(-1)).GetAllDays.[Select](Function(d) d.DayOfWeek).Distinct
            For Each accid As Integer In accids
                ' Walks every DagenVanDeWeek member. Only members that are set in Actiefdagen and
                ' match one of the Case branches are tested; the others fall through.
                For Each dag As DagenVanDeWeek In [Enum].GetValues(GetType(DagenVanDeWeek))
                    If (varPrijs.Actiefdagen And dag) = dag Then
                        Select Case dag
                            Case DagenVanDeWeek.Maandag
                                If allDays.Contains(DayOfWeek.Monday) Then
                                    ' A missing key, a Nothing Standaard and a zero Standaard all
                                    ' count as unfilled, because GetValueOrDefault turns Nothing
                                    ' into 0. The six cases below repeat this test for their own
                                    ' weekday.
                                    If Not Accommodaties.Any(Function(a) GetIdFromKey(a.Key) = accid AndAlso GetDayOfWeekFromKey(a.Key) = DayOfWeek.Monday AndAlso a.Value.Standaard.GetValueOrDefault <> 0) Then
                                        Return True
                                    End If
                                End If
                            Case DagenVanDeWeek.Dinsdag
                                If allDays.Contains(DayOfWeek.Tuesday) Then
                                    If Not Accommodaties.Any(Function(a) GetIdFromKey(a.Key) = accid AndAlso GetDayOfWeekFromKey(a.Key) = DayOfWeek.Tuesday AndAlso a.Value.Standaard.GetValueOrDefault <> 0) Then
                                        Return True
                                    End If
                                End If
                            Case DagenVanDeWeek.Woensdag
                                If allDays.Contains(DayOfWeek.Wednesday) Then
                                    If Not Accommodaties.Any(Function(a) GetIdFromKey(a.Key) = accid AndAlso GetDayOfWeekFromKey(a.Key) = DayOfWeek.Wednesday AndAlso a.Value.Standaard.GetValueOrDefault <> 0) Then
                                        Return True
                                    End If
                                End If
                            Case DagenVanDeWeek.Donderdag
                                If allDays.Contains(DayOfWeek.Thursday) Then
                                    If Not Accommodaties.Any(Function(a) GetIdFromKey(a.Key) = accid AndAlso GetDayOfWeekFromKey(a.Key) = DayOfWeek.Thursday AndAlso a.Value.Standaard.GetValueOrDefault <> 0) Then
                                        Return True
                                    End If
                                End If
                            Case DagenVanDeWeek.Vrijdag
                                If allDays.Contains(DayOfWeek.Friday) Then
                                    If Not Accommodaties.Any(Function(a) GetIdFromKey(a.Key) = accid AndAlso GetDayOfWeekFromKey(a.Key) = DayOfWeek.Friday AndAlso a.Value.Standaard.GetValueOrDefault <> 0) Then
                                        Return True
                                    End If
                                End If
                            Case DagenVanDeWeek.Zaterdag
                                If allDays.Contains(DayOfWeek.Saturday) Then
                                    If Not Accommodaties.Any(Function(a) GetIdFromKey(a.Key) = accid AndAlso GetDayOfWeekFromKey(a.Key) = DayOfWeek.Saturday AndAlso a.Value.Standaard.GetValueOrDefault <> 0) Then
                                        Return True
                                    End If
                                End If
                            Case DagenVanDeWeek.Zondag
                                If allDays.Contains(DayOfWeek.Sunday) Then
                                    If Not Accommodaties.Any(Function(a) GetIdFromKey(a.Key) = accid AndAlso GetDayOfWeekFromKey(a.Key) = DayOfWeek.Sunday AndAlso a.Value.Standaard.GetValueOrDefault <> 0) Then
                                        Return True
                                    End If
                                End If
                        End Select
                    End If
                Next
            Next
        Next
        ' Reached when every active, occurring weekday of every listed object has a price, and
        ' also when _accommodaties or PrijsPeriode is empty.
        Return False
    End Function

    ''' <summary>
    ''' Gives plain access to varPrijs. Unlike SetPrijs, setting it does not reload the booking rows
    ''' or the dictionary.
    ''' </summary>
    Public Property Prijs() As Prijs
        Get
            Return varPrijs
        End Get
        Set(ByVal value As Prijs)
            varPrijs = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the list itself, not a copy, so changes made through it apply to the rows that
    ''' Update merges.
    ''' </summary>
    Public ReadOnly Property BoekTabel() As List(Of Boekingstabel)
        Get
            Return _boekTabel
        End Get
    End Property

    ''' <summary>
    ''' Replacing the dictionary is allowed, but every key must keep the "id,weekday" form because
    ''' GetIdFromKey and GetDayOfWeekFromKey parse it.
    ''' </summary>
    Public Property Accommodaties() As Dictionary(Of String, PrijsVarianten)
        Get
            Return _accommodaties
        End Get
        Set(ByVal value As Dictionary(Of String, PrijsVarianten))
            _accommodaties = value
        End Set
    End Property

    Public Property PrijsType() As PrijsType
        Get
            Return _prijsType
        End Get
        Set(ByVal value As PrijsType)
            _prijsType = value
        End Set
    End Property

    ''' <summary>
    ''' Copies the seven per-weekday minimum stays of the loaded price onto each listed price. Each
    ''' is saved with Update(False), which keeps that price's manually adjusted booking rows.
    ''' </summary>
    Public Sub CopyMinStaysToPrijzen(ByVal prijzen As List(Of Integer))
        ' A separate controller with its own UnitOfWork reads and saves each target, so this
        ' controller's price and tracked state stay as they are.
        Using prijsController As New PrijsBeheerController
            For Each prijsId In prijzen
                ' Read replaces the nested controller's price on each pass. An ID that is not
                ' found leaves that price Nothing, and the next Wijzig call then throws.
                prijsController.Read(prijsId)
                prijsController.WijzigMinAantalNachtenMa(varPrijs.MinAantalNachtenMa)
                prijsController.WijzigMinAantalNachtenDi(varPrijs.MinAantalNachtenDi)
                prijsController.WijzigMinAantalNachtenWo(varPrijs.MinAantalNachtenWo)
                prijsController.WijzigMinAantalNachtenDo(varPrijs.MinAantalNachtenDo)
                prijsController.WijzigMinAantalNachtenVr(varPrijs.MinAantalNachtenVr)
                prijsController.WijzigMinAantalNachtenZa(varPrijs.MinAantalNachtenZa)
                prijsController.WijzigMinAantalNachtenZo(varPrijs.MinAantalNachtenZo)
                ' Update checks rights and periods and commits for each price. An exception
                ' therefore stops the loop, and the prices before it are already saved.
                prijsController.Update(False)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Turns the loaded price into an unsaved duplicate: a fresh Prijs with ID 0 that has copied
    ''' descriptions, periods, weekday prices and stay limits, plus the same object entries. Saving
    ''' it later goes through Update's new-price path.
    ''' </summary>
    Public Sub Copy()

        ' Net nieuwe instantie gemaakt.
        _UnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)

        Dim prijs As New Prijs()
        ' The name starts empty. Fields not assigned below, for example UseDepartureDays,
        ' NoDiscounts and IsArrangementPrice, keep the values a new Prijs starts with. Vanaf and
        ' Tot are recomputed by Update from the periods.
        prijs.Naam = ""
        prijs.Aankomstdagen = varPrijs.Aankomstdagen
        prijs.Vertrekdagen = varPrijs.Vertrekdagen
        prijs.Actiefdagen = varPrijs.Actiefdagen
        prijs.AankomstTijd = varPrijs.AankomstTijd
        prijs.AantalNachten = varPrijs.AantalNachten
        prijs.IsUurPrijs = varPrijs.IsUurPrijs
        prijs.MinimumAantalNachten = varPrijs.MinimumAantalNachten
        prijs.PrijsOmschrijving = New List(Of PrijsOmschrijving)
        ' The descriptions and periods are fresh objects without IDs, so the original price's
        ' children are not moved to the copy.
        For Each prijsOmschrijving In varPrijs.PrijsOmschrijving
            prijs.PrijsOmschrijving.Add(New PrijsOmschrijving() With {.Omschrijving = prijsOmschrijving.Omschrijving,
                .TaalID = prijsOmschrijving.TaalID})
        Next

        For Each periode In varPrijs.PrijsPeriode
            prijs.PrijsPeriode.Add(New PrijsPeriode() With {.Vanaf = periode.Vanaf,
                .Tot = periode.Tot})
        Next
        prijs.PrijsMa = varPrijs.PrijsMa
        prijs.PrijsDi = varPrijs.PrijsDi
        prijs.PrijsWo = varPrijs.PrijsWo
        prijs.PrijsDo = varPrijs.PrijsDo
        prijs.PrijsVr = varPrijs.PrijsVr
        prijs.PrijsZa = varPrijs.PrijsZa
        prijs.PrijsZo = varPrijs.PrijsZo
        prijs.MinAantalNachtenMa = varPrijs.MinAantalNachtenMa
        prijs.MinAantalNachtenDi = varPrijs.MinAantalNachtenDi
        prijs.MinAantalNachtenWo = varPrijs.MinAantalNachtenWo
        prijs.MinAantalNachtenDo = varPrijs.MinAantalNachtenDo
        prijs.MinAantalNachtenVr = varPrijs.MinAantalNachtenVr
        prijs.MinAantalNachtenZa = varPrijs.MinAantalNachtenZa
        prijs.MinAantalNachtenZo = varPrijs.MinAantalNachtenZo
        prijs.MaxStayMa = varPrijs.MaxStayMa
        prijs.MaxStayDi = varPrijs.MaxStayDi
        prijs.MaxStayWo = varPrijs.MaxStayWo
        prijs.MaxStayDo = varPrijs.MaxStayDo
        prijs.MaxStayVr = varPrijs.MaxStayVr
        prijs.MaxStayZa = varPrijs.MaxStayZa
        prijs.MaxStayZo = varPrijs.MaxStayZo
        ' From here on varPrijs is the copy, and this controller no longer refers to the old price
        ' object.
        varPrijs = prijs
        ' No booking rows belong to the copy yet. Every row that Update generates carries the new
        ' PrijsID, so none matches an old row and all of them are inserted.
        _boekTabel = New List(Of Boekingstabel)()

        ' The entries are copied first because the loop below adds entries to the recreated
        ' _accommodaties.
        Dim oudeAccomodaties = New Dictionary(Of String, PrijsVarianten)()
        For Each a In _accommodaties
            oudeAccomodaties.Add(a.Key, a.Value)
        Next

        _accommodaties = New Dictionary(Of String, PrijsVarianten)()

        ' Acc koppelingen opnieuw opbouwen.
        For Each kvp In oudeAccomodaties
            ' Each key is missing from the new dictionary, so WijzigAccommodatiePrijs first adds a
            ' default entry through WijzigAccommodatie and then stores the old PrijsVarianten
            ' instance over it. Each entry therefore raises two notifications.
            WijzigAccommodatiePrijs(GetIdFromKey(kvp.Key), kvp.Value, GetDayOfWeekFromKey(kvp.Key))
        Next

        ' Observers get a Create action, so they treat the copy as a new, unsaved price.
        Notify(varPrijs, New ViewUpdateArgs(True, CrudActie.Create, "Create()", Nothing))
    End Sub

    ''' <summary>
    ''' The key "12,6" gives 12. CInt throws when that part is not numeric.
    ''' </summary>
    Private Function GetIdFromKey(key As String) As Integer
        Return CInt(key.Split(","c)(0))
    End Function

    ''' <summary>
    ''' The key "12,6" gives 6, which is DayOfWeek.Saturday. A key without a comma throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private Function GetDayOfWeekFromKey(key As String) As DayOfWeek
        Return CType(CInt(key.Split(","c)(1)), DayOfWeek)
    End Function

    ''' <summary>
    ''' Calls Cancel on the UnitOfWork and then restores the screen. An unsaved price (ID 0) becomes
    ''' a blank new one, and a stored price is read again, which also reloads its booking rows and
    ''' dictionary.
    ''' </summary>
    Public Sub Cancel()
        _UnitOfWork.Cancel()
        If varPrijs.ID = 0 Then
            Create()
        Else
            Read(varPrijs.ID)
        End If
    End Sub

    ''' <summary>
    ''' Takes the first price from PrijsLijstController's FetchAll and reads it. When that price is
    ''' found, Read already notifies through SetPrijs, so observers get a second notification tagged
    ''' GotoFirst.
    ''' </summary>
    Public Sub GoToFirst()
        Read(PrijsLijstController.InstanceGet.FetchAll.FirstOrDefault.ID)
        Notify(varPrijs, New ViewUpdateArgs(True, CrudActie.Read, "GotoFirst", ""))
    End Sub

    ''' <summary>
    ''' Moves by position in the list controller's current observable list, not by ID order.
    ''' </summary>
    Public Sub GoToNext()
        Dim prijzen = PrijsLijstController.InstanceGet.GetObservableObject
        If prijzen.Count <> 0 Then
            ' FindIndex gives -1 when the current price is not in the list, so the next step lands
            ' on index 0.
            Dim indexOfItem = prijzen.FindIndex(Function(a) a.ID = Me.Prijs.ID)
            ' Math.Min keeps the index on the last item. With 5 prices and the current one at
            ' index 4, Min(4, 5) reads index 4 again.
            Read(prijzen.Item(Math.Min(prijzen.Count - 1, indexOfItem + 1)).ID)
            Notify(varPrijs, New ViewUpdateArgs(True, CrudActie.Read, "GotoNext", ""))
        End If
    End Sub

    Public Sub GoToPrev()
        Dim prijzen = PrijsLijstController.InstanceGet.GetObservableObject
        If prijzen.Count <> 0 Then
            Dim indexOfItem = prijzen.FindIndex(Function(a) a.ID = Me.Prijs.ID)
            ' Math.Max(0, index - 1) stops at the first item, and an index of -1 also becomes 0.
            Read(prijzen.Item(Math.Max(0, indexOfItem - 1)).ID)
            Notify(varPrijs, New ViewUpdateArgs(True, CrudActie.Read, "GotoPrev", ""))
        End If
    End Sub

    ''' <summary>
    ''' Mirrors GoToFirst, using the last price returned by FetchAll.
    ''' </summary>
    Public Sub GoToLast()
        Read(PrijsLijstController.InstanceGet.FetchAll.LastOrDefault.ID)
        Notify(varPrijs, New ViewUpdateArgs(True, CrudActie.Read, "GotoLast", ""))
    End Sub

    ''' <summary>
    ''' Starts a blank, unsaved price with empty booking rows and an empty dictionary. ID 0 makes
    ''' Update check the Nieuw right and take the insert path.
    ''' </summary>
    Public Sub Create()
        varPrijs = New Prijs()
        _boekTabel = New List(Of Boekingstabel)()
        _accommodaties = New Dictionary(Of String, PrijsVarianten)()
        ' UseDepartureDays starts True, which matches the non-Nothing Vertrekdagen set next.
        varPrijs.UseDepartureDays = True
        ' 127 sets all seven bits 1, 2, 4, 8, 16, 32 and 64, which Update maps to Monday through
        ' Sunday. Every day is therefore an arrival, departure and active day.
        varPrijs.Vertrekdagen = 127
        varPrijs.Aankomstdagen = 127
        varPrijs.Actiefdagen = 127
        Notify(varPrijs, New ViewUpdateArgs(True, CrudActie.Create, "Create()", Nothing))
    End Sub

    ''' <summary>
    ''' Delegates to the UnitOfWork's own change state.
    ''' </summary>
    Public Function NeedsSave() As Boolean
        Return _UnitOfWork.NeedsSave
    End Function

    ''' <summary>
    ''' IncludeOptimizedByPath from Z.EntityFramework.Plus loads the descriptions and periods
    ''' together with the price. The ID filter runs in SQL, and FirstOrDefault runs on the loaded
    ''' result, returning Nothing when the ID is absent.
    ''' </summary>
    Private Function GetByID(ByVal id As Integer) As Prijs
        Return _UnitOfWork.Prijs.IncludeOptimizedByPath("PrijsOmschrijving").IncludeOptimizedByPath("PrijsPeriode").
            Where(Function(g) g.ID = id).
            AsEnumerable.FirstOrDefault
    End Function

    ''' <summary>
    ''' Leest een item aan de hand van een id.
    ''' </summary>
    Public Sub Read(ByVal id As Integer)
        ' Always loads booking rows (isreadonly False). A missing ID sets the price to Nothing
        ' without sending a notification.
        SetPrijs(GetByID(id), False)
    End Sub


    ''' <summary>
    ''' Makes the current row prices the new baseline. SetPrijs shows OriginalBasePrice as
    ''' Standaard, so afterwards the dictionary shows the prices as they are now, manual ones
    ''' included.
    ''' </summary>
    Public Sub SetCurrentPricesAsDefault()
        ' Example: a row with OriginalBasePrice 100 and a manually set PrijsWaarde of 120 gets
        ' OriginalBasePrice 120.
        For Each bt In _boekTabel
            bt.OriginalBasePrice = bt.PrijsWaarde
        Next

        ' The rows came from an AsNoTracking query, so they are handed to UpdateAll explicitly.
        _UnitOfWork.Boekingstabel.UpdateAll(_boekTabel)
        ' Reading again rebuilds _accommodaties from the updated baseline.
        Read(Me.Prijs.ID)

        Notify(varPrijs, New ViewUpdateArgs(True, CrudActie.None, "Create()", Nothing))
    End Sub

    ''' <summary>
    ''' Zet een opgegeven prijs bijbehoren boekingstabel.
    ''' </summary>
    Public Sub SetPrijs(Prijs As Prijs, ByVal isreadonly As Boolean)

        ' From this point observers and all other methods see the new price, even when it is
        ' Nothing.
        varPrijs = Prijs
        ' The dictionary is always cleared. When the price is Nothing, the old _boekTabel stays in
        ' place and no notification is sent.
        Me._accommodaties = New Dictionary(Of String, PrijsVarianten)

        If (varPrijs Is Nothing = False) Then

            ' isreadonly True skips the database, which leaves the dictionary empty because it is
            ' built only from rows.
            If isreadonly = False Then
                ' Only non-deleted rows of this price are loaded, without tracking. Update later
                ' compares against them using the date|id|PrijsID key.
                _boekTabel = _UnitOfWork.Boekingstabel.AsNoTracking.Where(Function(b) b.PrijsID = Prijs.ID AndAlso b.IsDeleted = Nothing).ToList
            Else
                _boekTabel = New List(Of Boekingstabel)()
            End If

            Dim query As IOrderedEnumerable(Of Boekingstabel)

            ' Arrangement prices key their entries by ArrangementID and other prices by
            ' AccommodatieID. Rows without that ID are ignored.
            If (Prijs.IsArrangementPrice) Then
                ' OrderBy is stable and puts HandmatigAangepast False before True. For each key
                ' the first row taken is therefore an unadjusted one whenever such a row exists.
                query = _boekTabel.Where(Function(a) a.ArrangementID.HasValue).Select(Function(a) a).OrderBy(Function(b) b.HandmatigAangepast)
                For Each bt As Boekingstabel In query
                    ' Key example: ArrangementID 4 on a Monday gives "4,1".
                    Dim key As String = bt.ArrangementID.GetValueOrDefault.ToString + "," + CInt(bt.Datum.DayOfWeek).ToString
                    ' Only the first row per id and weekday sets the variants, so rows on other
                    ' dates with the same weekday are ignored.
                    If (_accommodaties.ContainsKey(key) = False) Then

                        ' Standaard falls back to PrijsWaarde when OriginalBasePrice is 0. A row
                        ' with OriginalBasePrice 0 and PrijsWaarde 85 shows 85, and one with 100
                        ' and 120 shows 100.
                        _accommodaties.Add(key, New PrijsVarianten With {.SingeStay = bt.SingleStay,
                                                                        .Standaard = If(bt.OriginalBasePrice = 0, bt.PrijsWaarde, bt.OriginalBasePrice),
                                                                        .TripleStay = bt.TripleStay,
                                                                        .QuadStay = bt.QuadStay,
                                                                        .ExtraPerson = bt.ExtraPerson,
                                                                        .Baby = bt.ExtraBaby,
                                                                        .Child = bt.ExtraChild,
                                                                        .Senior = bt.ExtraSenior})
                    End If
                Next
            Else
                ' Same build as above for accommodation prices, keyed on AccommodatieID, for
                ' example "12,6" for accommodation 12 on Saturday.
                query = _boekTabel.Where(Function(a) a.AccommodatieID.HasValue).Select(Function(a) a).OrderBy(Function(b) b.HandmatigAangepast)
                For Each bt As Boekingstabel In query
                    Dim key As String = bt.AccommodatieID.GetValueOrDefault.ToString + "," + CInt(bt.Datum.DayOfWeek).ToString
                    If (_accommodaties.ContainsKey(key) = False) Then

                        _accommodaties.Add(key, New PrijsVarianten With {.SingeStay = bt.SingleStay,
                                                                        .Standaard = If(bt.OriginalBasePrice = 0, bt.PrijsWaarde, bt.OriginalBasePrice),
                                                                        .TripleStay = bt.TripleStay,
                                                                        .QuadStay = bt.QuadStay,
                                                                        .ExtraPerson = bt.ExtraPerson,
                                                                        .Baby = bt.ExtraBaby,
                                                                        .Child = bt.ExtraChild,
                                                                        .Senior = bt.ExtraSenior})
                    End If
                Next
            End If
            ' The Read action carries the price as its extra argument.
            Notify(varPrijs, New ViewUpdateArgs(True, CrudActie.Read, "SetPrijs()", Prijs))
        End If
    End Sub

    ''' <summary>
    ''' Match key between stored and newly generated rows: the short date in the current culture,
    ''' then the arrangement or accommodation ID depending on the price kind, then PrijsID. Two rows
    ''' for the same object, date and price collide regardless of their night count.
    ''' </summary>
    Private Function BoekingsTabelToString(b As Boekingstabel) As String
        Return b.Datum.ToString("d") & "|" & If(varPrijs.IsArrangementPrice, b.ArrangementID.ToString, b.AccommodatieID.ToString) & "|" & b.PrijsID.ToString
    End Function

    ''' <summary>
    ''' Saves the loaded price and regenerates its booking rows. The steps run in this order:
    ''' rights, period and field checks, period bookkeeping, building new rows per period, entry and
    ''' date, merging with _boekTabel, deleting, inserting and updating rows, commit, reload and
    ''' notifications. handmatigeWijzigingenOngedaanMaken True also resets manually adjusted rows.
    ''' </summary>
    Public Sub Update(handmatigeWijzigingenOngedaanMaken As Boolean)
        ' A stored price (ID not Nothing) needs the Wijzigen right and a new one needs the Nieuw
        ' right. Both checks run before anything is changed.
        If (varPrijs.ID <> Nothing AndAlso GebruikerBeheerController.ActieToegestaan("Stamgegevens.Prijzen.Wijzigen") = False) Then
            Throw New Exception("U heeft geen rechten om prijzen aan te passen.")
        End If

        If (varPrijs.ID = Nothing AndAlso GebruikerBeheerController.ActieToegestaan("Stamgegevens.Prijzen.Nieuw") = False) Then
            Throw New Exception("U heeft geen rechten om prijzen aan te maken.")
        End If

        ' Checks every pair of periods for overlap on half-open ranges: two periods overlap when
        ' one starts before the other's Tot and ends after its Vanaf. A period whose Tot equals
        ' the next period's Vanaf is accepted, because Tot is exclusive, as in the date loop
        ' below.
        If varPrijs.PrijsPeriode.Where(Function(e1) varPrijs.PrijsPeriode.Where(Function(e2) e1 IsNot e2 AndAlso
                                                           e1.Vanaf < e2.Tot AndAlso
                                                           e1.Tot > e2.Vanaf).Any).Any Then
            Throw New Exception("De prijs bevat overlappende periode's, dit is niet toegestaan.")
        End If

        ' This check comes before the Min and Max below, which throw on an empty sequence.
        If varPrijs.PrijsPeriode.Any = False Then
            Throw New Exception("Geen periode's ingevoerd.")
        End If

        ' ----- Controles uitvoeren
        If Prijs.AantalNachten <= 0 Then
            Throw New Exception(My.Resources.ControllerStrings.AantalNachtenUrenMoetMinimaal1Zijn)
        End If
        If Prijs.Aankomstdagen = 0 Then
            Throw New Exception(My.Resources.ControllerStrings.GeenAankomstdagenGeselecteerd)
        End If
        ' Aankomstdagen 0 means no bit is set. A Nothing Vertrekdagen compares as Nothing, which
        ' If treats as False, so a price without departure days passes the check on this line.
        If Prijs.Vertrekdagen = 0 Then
            Throw New Exception("Geen vertrekdagen geselecteerd")
        End If
        ' ----- /Controles uitvoeren


        For Each btw As PrijsPeriode In varPrijs.PrijsPeriode
            ' Each period is tied to the price. For a new price the ID is still 0 at this point.
            btw.PrijsID = varPrijs.ID
            btw.Prijs = varPrijs
        Next

        ' dev-74 datumveranderingen toepassen
        varPrijs.Vanaf = varPrijs.PrijsPeriode.Min(Function(p As PrijsPeriode) p.Vanaf)
        ' The price's own Vanaf and Tot run from the earliest period start to the latest period
        ' end, gaps included.
        varPrijs.Tot = varPrijs.PrijsPeriode.Max(Function(p As PrijsPeriode) p.Tot)

        ' bestaande prijsperiode verwijderen
        If Prijs.ID = 0 Then
            ' A new price is stored and committed first, because the rows built below copy
            ' varPrijs.ID into PrijsID and into their match key.
            _UnitOfWork.Prijs.Update(varPrijs)
            _UnitOfWork.Commit()
        Else
            ' Periods that have an ID are the ones still kept in the editor, and new periods (ID
            ' Nothing) are left out of the comparison list. Stored periods of this price that are
            ' missing from that set are detached and deleted.
            Dim bestaandePeriodeIds = varPrijs.PrijsPeriode.Where(Function(j) j.ID <> Nothing).Select(Function(j) j.ID)
            Dim prijsPeriodeIds = _UnitOfWork.PrijsPeriode.FindAll.Where(Function(j) j.PrijsID = varPrijs.ID And
                                      Not bestaandePeriodeIds.Contains(j.ID)).ToList
            For Each prijsPeriode In prijsPeriodeIds
                prijsPeriode.PrijsID = Nothing
                prijsPeriode.Prijs = Nothing
                _UnitOfWork.PrijsPeriode.Remove(prijsPeriode)
            Next
        End If


        ' nieuweBoekingen holds the freshly calculated rows. verouderdeBoekingen later collects
        ' the stored rows that no calculated row matches.
        Dim nieuweBoekingen = New List(Of Boekingstabel)()
        Dim verouderdeBoekingen = New List(Of Boekingstabel)()


        ' Resolved from the Unity container and disposed in the Finally below, also when the loop
        ' throws.
        Dim priceController As IPriceController = Container.RootContainer.Resolve(Of IPriceController)()

        Try
            ' There is one ID per dictionary entry, so ids repeat once per weekday, and the price
            ' controller receives all of them.
            Dim accIds = Me.Accommodaties.Select(Function(a) GetIdFromKey(a.Key)).ToArray()
            For Each periode In Prijs.PrijsPeriode
                ' Booked periods are requested up to AantalNachten + 1 days past Tot, so stays
                ' that start late in the period still see their bookings. Example: Tot on day 10
                ' and 7 nights request bookings up to day 18.
                Dim boekingsPeriodes = priceController.GetBookedPeriodsNormal(periode.Vanaf, periode.Tot.AddDays(Prijs.AantalNachten + 1), accIds)
                ' Each entry is one object on one weekday, so a 14-day period produces two rows
                ' per entry, one for each occurrence of its weekday.
                For Each accomodatie In Accommodaties
                    ' Looked up for every entry. For arrangement prices only the arrangement
                    ' lookup decides whether the entry is used; for other prices the accommodation
                    ' lookup decides. Entries whose object no longer exists produce no rows, so
                    ' their stored rows are deleted further down.
                    Dim accModel = AccommodatieLijstController.InstanceGet.GetById(GetIdFromKey(accomodatie.Key), Nothing)
                    If varPrijs.IsArrangementPrice = True Then
                        Dim arrModel = ArrangementLijstController.InstanceGet.GetById(GetIdFromKey(accomodatie.Key), Nothing)
                        If arrModel Is Nothing Then
                            Continue For
                        End If
                    Else
                        If accModel Is Nothing Then
                            Continue For
                        End If
                    End If

                    ' Days run from Vanaf up to but not including Tot, compared by date only.
                    Dim datum = periode.Vanaf.Date
                    While datum < periode.Tot.Date
                        ' Days of other weekdays are stepped over, so only this entry's weekday
                        ' produces rows.
                        If GetDayOfWeekFromKey(accomodatie.Key) <> datum.DayOfWeek Then
                            datum = datum.AddDays(1)
                            Continue While
                        End If
                        ' Each DagenVanDeWeek flag is paired with its DayOfWeek. A weekday whose
                        ' flag is cleared in Actiefdagen yields no row, even when a dictionary
                        ' entry exists for it.
                        Dim actiefdagen = CType(Me.varPrijs.Actiefdagen, DagenVanDeWeek)
                        If (actiefdagen And DagenVanDeWeek.Maandag) = DagenVanDeWeek.Maandag AndAlso datum.DayOfWeek = DayOfWeek.Monday OrElse
                           (actiefdagen And DagenVanDeWeek.Dinsdag) = DagenVanDeWeek.Dinsdag AndAlso datum.DayOfWeek = DayOfWeek.Tuesday OrElse
                           (actiefdagen And DagenVanDeWeek.Woensdag) = DagenVanDeWeek.Woensdag AndAlso datum.DayOfWeek = DayOfWeek.Wednesday OrElse
                           (actiefdagen And DagenVanDeWeek.Donderdag) = DagenVanDeWeek.Donderdag AndAlso datum.DayOfWeek = DayOfWeek.Thursday OrElse
                           (actiefdagen And DagenVanDeWeek.Vrijdag) = DagenVanDeWeek.Vrijdag AndAlso datum.DayOfWeek = DayOfWeek.Friday OrElse
                           (actiefdagen And DagenVanDeWeek.Zaterdag) = DagenVanDeWeek.Zaterdag AndAlso datum.DayOfWeek = DayOfWeek.Saturday OrElse
                           (actiefdagen And DagenVanDeWeek.Zondag) = DagenVanDeWeek.Zondag AndAlso datum.DayOfWeek = DayOfWeek.Sunday Then
                            Dim einddatum = datum

                            If Me.Prijs.AantalNachten <= 0 Then
                                ' NextDay
                                datum = datum.AddDays(1)
                                Continue While
                            End If

                            ' Hour prices always span one day and other prices span AantalNachten
                            ' days. Example: 7 nights starting on a Saturday end on the next
                            ' Saturday.
                            einddatum = datum.AddDays(If(Me.Prijs.IsUurPrijs, 1, Me.Prijs.AantalNachten))
                            ' Insert
                            Dim boekingstabelItem As New Boekingstabel()
                            boekingstabelItem.PrijsID = varPrijs.ID
                            boekingstabelItem.NoDiscounts = varPrijs.NoDiscounts
                            boekingstabelItem.BeschikbareUren = 0
                            boekingstabelItem.AantalNachten = If(Me.Prijs.IsUurPrijs, 1, Me.Prijs.AantalNachten)
                            If varPrijs.IsArrangementPrice = True Then
                                boekingstabelItem.ArrangementID = GetIdFromKey(accomodatie.Key)
                            Else
                                boekingstabelItem.AccommodatieID = GetIdFromKey(accomodatie.Key)
                            End If
                            ' Availability is only calculated for accommodation prices.
                            ' Arrangement rows are always marked available.
                            If (varPrijs.IsArrangementPrice = False) Then
                                boekingstabelItem.IsPrijsPerPersoon = accModel.PrijsPerPersoon
                                ' The row is unavailable when a booked period of the same object
                                ' overlaps the stay on half-open dates: arrival before einddatum
                                ' and datum before departure. A booking that departs on this row's
                                ' date does not block it.
                                boekingstabelItem.Beschikbaar = Not boekingsPeriodes.Any(Function(b) b.ObjectId = GetIdFromKey(accomodatie.Key) AndAlso b.Arrival.Date < einddatum AndAlso datum < b.Departure.Date)
                            Else
                                boekingstabelItem.Beschikbaar = True
                            End If

                            boekingstabelItem.Datum = datum
                            boekingstabelItem.EindDatum = einddatum
                            boekingstabelItem.HandmatigAangepast = False

                            boekingstabelItem.SingleStay = accomodatie.Value.SingeStay
                            boekingstabelItem.TripleStay = accomodatie.Value.TripleStay
                            boekingstabelItem.QuadStay = accomodatie.Value.QuadStay
                            boekingstabelItem.ExtraPerson = accomodatie.Value.ExtraPerson
                            boekingstabelItem.ExtraChild = accomodatie.Value.Child
                            boekingstabelItem.ExtraBaby = accomodatie.Value.Baby
                            boekingstabelItem.ExtraSenior = accomodatie.Value.Senior
                            ' For each weekday the row takes that day's minimum and maximum stay,
                            ' its arrival and departure flags, and its price. The cases differ
                            ' only in the day suffix and the bit.
                            Select Case datum.DayOfWeek
                                Case DayOfWeek.Monday
                                    boekingstabelItem.MinimumAantalNachten = Me.varPrijs.MinAantalNachtenMa
                                    boekingstabelItem.MaxStay = Me.varPrijs.MaxStayMa
                                    ' In this code, bits 1, 2, 4, 8, 16, 32 and 64 of
                                    ' Aankomstdagen stand for Monday through Sunday.
                                    boekingstabelItem.IsAankomstDag = (varPrijs.Aankomstdagen And 1) = 1
                                    ' When Vertrekdagen is Nothing (departure days switched off),
                                    ' IsVertrekDag is stored as Nothing instead of False.
                                    boekingstabelItem.IsVertrekDag = If(varPrijs.Vertrekdagen IsNot Nothing, (varPrijs.Vertrekdagen And 1) = 1, CType(Nothing, Boolean?))
                                    ' The entry's Standaard wins when it has a value; otherwise
                                    ' the price's own weekday price is used, or 0 if that is
                                    ' missing too. Example: Standaard Nothing and PrijsMa 95 give
                                    ' 95, but Standaard 0 gives 0, not 95.
                                    boekingstabelItem.PrijsWaarde = accomodatie.Value.Standaard.GetValueOrDefault(Me.varPrijs.PrijsMa.GetValueOrDefault)
                                Case DayOfWeek.Tuesday
                                    boekingstabelItem.MinimumAantalNachten = Me.varPrijs.MinAantalNachtenDi
                                    boekingstabelItem.MaxStay = Me.varPrijs.MaxStayDi
                                    boekingstabelItem.IsAankomstDag = (varPrijs.Aankomstdagen And 2) = 2
                                    boekingstabelItem.IsVertrekDag = If(varPrijs.Vertrekdagen IsNot Nothing, (varPrijs.Vertrekdagen And 2) = 2, CType(Nothing, Boolean?))
                                    boekingstabelItem.PrijsWaarde = accomodatie.Value.Standaard.GetValueOrDefault(Me.varPrijs.PrijsDi.GetValueOrDefault)
                                Case DayOfWeek.Wednesday
                                    boekingstabelItem.MinimumAantalNachten = Me.varPrijs.MinAantalNachtenWo
                                    boekingstabelItem.MaxStay = Me.varPrijs.MaxStayWo
                                    boekingstabelItem.IsAankomstDag = (varPrijs.Aankomstdagen And 4) = 4
                                    boekingstabelItem.IsVertrekDag = If(varPrijs.Vertrekdagen IsNot Nothing, (varPrijs.Vertrekdagen And 4) = 4, CType(Nothing, Boolean?))
                                    boekingstabelItem.PrijsWaarde = accomodatie.Value.Standaard.GetValueOrDefault(Me.varPrijs.PrijsWo.GetValueOrDefault)
                                Case DayOfWeek.Thursday
                                    boekingstabelItem.MinimumAantalNachten = Me.varPrijs.MinAantalNachtenDo
                                    boekingstabelItem.MaxStay = Me.varPrijs.MaxStayDo
                                    boekingstabelItem.IsAankomstDag = (varPrijs.Aankomstdagen And 8) = 8
                                    boekingstabelItem.IsVertrekDag = If(varPrijs.Vertrekdagen IsNot Nothing, (varPrijs.Vertrekdagen And 8) = 8, CType(Nothing, Boolean?))
                                    boekingstabelItem.PrijsWaarde = accomodatie.Value.Standaard.GetValueOrDefault(Me.varPrijs.PrijsDo.GetValueOrDefault)
                                Case DayOfWeek.Friday
                                    boekingstabelItem.MinimumAantalNachten = Me.varPrijs.MinAantalNachtenVr
                                    boekingstabelItem.MaxStay = Me.varPrijs.MaxStayVr
                                    boekingstabelItem.IsAankomstDag = (varPrijs.Aankomstdagen And 16) = 16
                                    boekingstabelItem.IsVertrekDag = If(varPrijs.Vertrekdagen IsNot Nothing, (varPrijs.Vertrekdagen And 16) = 16, CType(Nothing, Boolean?))
                                    boekingstabelItem.PrijsWaarde = accomodatie.Value.Standaard.GetValueOrDefault(Me.varPrijs.PrijsVr.GetValueOrDefault)
                                Case DayOfWeek.Saturday
                                    boekingstabelItem.MinimumAantalNachten = Me.varPrijs.MinAantalNachtenZa
                                    boekingstabelItem.MaxStay = Me.varPrijs.MaxStayZa
                                    boekingstabelItem.IsAankomstDag = (varPrijs.Aankomstdagen And 32) = 32
                                    boekingstabelItem.IsVertrekDag = If(varPrijs.Vertrekdagen IsNot Nothing, (varPrijs.Vertrekdagen And 32) = 32, CType(Nothing, Boolean?))
                                    boekingstabelItem.PrijsWaarde = accomodatie.Value.Standaard.GetValueOrDefault(Me.varPrijs.PrijsZa.GetValueOrDefault)
                                Case DayOfWeek.Sunday
                                    boekingstabelItem.MinimumAantalNachten = Me.varPrijs.MinAantalNachtenZo
                                    boekingstabelItem.MaxStay = Me.varPrijs.MaxStayZo
                                    boekingstabelItem.IsAankomstDag = (varPrijs.Aankomstdagen And 64) = 64
                                    boekingstabelItem.IsVertrekDag = If(varPrijs.Vertrekdagen IsNot Nothing, (varPrijs.Vertrekdagen And 64) = 64, CType(Nothing, Boolean?))
                                    boekingstabelItem.PrijsWaarde = accomodatie.Value.Standaard.GetValueOrDefault(Me.varPrijs.PrijsZo.GetValueOrDefault)
                            End Select
                            ' New rows start with OriginalBasePrice equal to PrijsWaarde, which
                            ' SetPrijs reads back as the Standaard variant.
                            boekingstabelItem.OriginalBasePrice = boekingstabelItem.PrijsWaarde
                            boekingstabelItem.Uitgeschakeld = False
                            nieuweBoekingen.Add(boekingstabelItem)
                        End If
                        datum = datum.AddDays(1)
                    End While
                Next
            Next
        Finally
            If Not priceController Is Nothing Then priceController.Dispose()
        End Try

        ' No row at all means no period contains an active weekday that has an entry. For a new
        ' price, the price itself has already been committed above.
        If nieuweBoekingen.Count = 0 Then
            Throw New Exception("Geen correcte periode gekozen voor deze prijs, controleer de datums en actieve dagen.")
        End If

        Dim updateItems As New List(Of Boekingstabel)
        ' Enumerates the list object that _boekTabel refers to at this moment. If the Catch below
        ' replaces _boekTabel with a deduplicated list, this still yields the full original list,
        ' so the dropped duplicates end up deleted as outdated rows.
        Dim databaseItems = _boekTabel.Select(Function(b) b)
        Dim databaseHash As Dictionary(Of String, Boekingstabel)

        Try
            ' ToDictionary throws when two stored rows share the same date|id|PrijsID key.
            databaseHash = _boekTabel.ToDictionary(Function(b) BoekingsTabelToString(b))
        Catch exp As Exception
            ' The Distinct overload that takes a comparison lambda keeps one row per key, and the
            ' dictionary is then built again.
            _boekTabel = _boekTabel.Distinct(Function(a, b) BoekingsTabelToString(a) = BoekingsTabelToString(b)).ToList
            databaseHash = _boekTabel.ToDictionary(Function(b) BoekingsTabelToString(b))
        End Try

        ' Each calculated row either replaces a stored row with the same key or is kept as a new
        ' insert.
        For Each nieuweBoeking As Boekingstabel In nieuweBoekingen
            Dim boekingstabelItem As Boekingstabel

            If databaseHash.ContainsKey(BoekingsTabelToString(nieuweBoeking)) Then
                boekingstabelItem = databaseHash(BoekingsTabelToString(nieuweBoeking))
            Else
                boekingstabelItem = Nothing
            End If

            ' No stored match, so the calculated row itself is used. It has no ID yet and is
            ' inserted below; the assignments here copy it onto itself.
            If boekingstabelItem Is Nothing Then
                boekingstabelItem = nieuweBoeking
                boekingstabelItem.HandmatigAangepast = False
                boekingstabelItem.Uitgeschakeld = False

                boekingstabelItem.MinimumAantalNachten = nieuweBoeking.MinimumAantalNachten
                boekingstabelItem.MaxStay = nieuweBoeking.MaxStay
                boekingstabelItem.IsPrijsPerPersoon = nieuweBoeking.IsPrijsPerPersoon
                boekingstabelItem.PrijsWaarde = nieuweBoeking.PrijsWaarde
                boekingstabelItem.OriginalBasePrice = nieuweBoeking.OriginalBasePrice
                boekingstabelItem.AantalNachten = nieuweBoeking.AantalNachten
                boekingstabelItem.Beschikbaar = nieuweBoeking.Beschikbaar
                boekingstabelItem.EindDatum = nieuweBoeking.EindDatum
                boekingstabelItem.IsAankomstDag = nieuweBoeking.IsAankomstDag
                boekingstabelItem.IsVertrekDag = nieuweBoeking.IsVertrekDag
                boekingstabelItem.SingleStay = nieuweBoeking.SingleStay
                boekingstabelItem.TripleStay = nieuweBoeking.TripleStay
                boekingstabelItem.QuadStay = nieuweBoeking.QuadStay
                boekingstabelItem.ExtraPerson = nieuweBoeking.ExtraPerson
                boekingstabelItem.ExtraChild = nieuweBoeking.ExtraChild
                boekingstabelItem.ExtraBaby = nieuweBoeking.ExtraBaby
                boekingstabelItem.NoDiscounts = nieuweBoeking.NoDiscounts
                boekingstabelItem.ExtraSenior = nieuweBoeking.ExtraSenior
            ElseIf boekingstabelItem.HandmatigAangepast = False Or handmatigeWijzigingenOngedaanMaken = True Then
                ' Reached for a stored row that was not manually adjusted, or when a reset was
                ' requested: it keeps its ID and takes all calculated values. A manually adjusted
                ' row without a reset keeps its values but is still added below, so it is not
                ' deleted.
                boekingstabelItem.HandmatigAangepast = False
                boekingstabelItem.Uitgeschakeld = False
                boekingstabelItem.MinimumAantalNachten = nieuweBoeking.MinimumAantalNachten
                boekingstabelItem.MaxStay = nieuweBoeking.MaxStay
                boekingstabelItem.IsPrijsPerPersoon = nieuweBoeking.IsPrijsPerPersoon
                boekingstabelItem.PrijsWaarde = nieuweBoeking.PrijsWaarde
                boekingstabelItem.OriginalBasePrice = nieuweBoeking.OriginalBasePrice
                boekingstabelItem.AantalNachten = nieuweBoeking.AantalNachten
                boekingstabelItem.Beschikbaar = nieuweBoeking.Beschikbaar
                boekingstabelItem.EindDatum = nieuweBoeking.EindDatum
                boekingstabelItem.IsAankomstDag = nieuweBoeking.IsAankomstDag
                boekingstabelItem.IsVertrekDag = nieuweBoeking.IsVertrekDag
                boekingstabelItem.SingleStay = nieuweBoeking.SingleStay
                boekingstabelItem.TripleStay = nieuweBoeking.TripleStay
                boekingstabelItem.QuadStay = nieuweBoeking.QuadStay
                boekingstabelItem.ExtraPerson = nieuweBoeking.ExtraPerson
                boekingstabelItem.ExtraChild = nieuweBoeking.ExtraChild
                boekingstabelItem.ExtraBaby = nieuweBoeking.ExtraBaby
                boekingstabelItem.NoDiscounts = nieuweBoeking.NoDiscounts
                boekingstabelItem.ExtraSenior = nieuweBoeking.ExtraSenior
            End If

            ' Every calculated row ends up in updateItems, which therefore also carries unchanged
            ' manual rows.
            updateItems.Add(boekingstabelItem)
        Next

        'Verzamel de ids van de items waarvan het id al gevuld is
        Dim bestaandeIds = updateItems.Where(Function(b) b.ID <> Nothing).Select(Function(b) b.ID).ToList
        ' Stored rows whose ID is not among the kept ones are outdated and are deleted. Examples
        ' are dates now outside the periods, a weekday made inactive, or an entry removed from
        ' _accommodaties.
        verouderdeBoekingen.AddRange(databaseItems.Where(Function(b) Not bestaandeIds.Contains(b.ID)).ToList)
        _UnitOfWork.Boekingstabel.DeleteAll(verouderdeBoekingen)

        ' Rows without an ID are the new ones. They are taken out of updateItems and inserted
        ' separately.
        Dim deleteItems = updateItems.Where(Function(b) b.ID = Nothing).ToList
        For Each add In deleteItems
            ' Only the inserted rows get a UTC modification stamp here.
            add.DatumtijdLaatstGewijzigd = DateTime.UtcNow
            updateItems.Remove(add)
        Next

        _UnitOfWork.Boekingstabel.InsertAll(deleteItems)

        ' The remaining stored rows are linked to the price entity before UpdateAll.
        For Each bt In updateItems
            bt.Prijs = varPrijs
        Next


        _UnitOfWork.Boekingstabel.UpdateAll(updateItems)


        'VPWEB-1015

        For Each p In varPrijs.PrijsPeriode
            ' Every period, new or existing, is passed to Update before the price itself, and
            ' Commit is then called once.
            _UnitOfWork.PrijsPeriode.Update(p)
        Next

        _UnitOfWork.Prijs.Update(varPrijs)
        _UnitOfWork.Commit()


        ' The reload replaces varPrijs, _boekTabel and _accommodaties with the stored state, so
        ' the IDs of inserted rows and periods become visible.
        Read(varPrijs.ID)
        Notify(varPrijs, New ViewUpdateArgs(True, CrudActie.Update, "Update()", Nothing))

        ' DisableNotify lets callers suppress the list-wide notifications, and the price list
        ' receives the price freshly read by GetByID. The ServiceStack cache client is flushed
        ' whatever DisableNotify is.
        If DisableNotify = False Then
            ' Iedereen laten weten dat er een update van de prijzen is, zodat nieuwe prijs ook zeker in de lijst staat.
            PrijsLijstController.InstanceGet().Notify(GetByID(Me.Prijs.ID), CrudActie.Update)

            ' En accomodaties ook ajb. Zodat de prijscheck icoontjes ook bijgewerkt worden.
            AccommodatieLijstController.InstanceGet.Notify(Nothing, CrudActie.None)
        End If

        ' en cache flushen zodat alle data echt up to date is.
        Container.RootContainer.Resolve(Of ICacheClient).FlushAll()

    End Sub

    ''' <summary>
    ''' The seven max-stay setters only change varPrijs and notify. New values reach the booking
    ''' rows on the next Update, except for manually adjusted rows when no reset is requested.
    ''' </summary>
    Public Sub WijzigMaxAantalNachtenMa(nachten As Integer)
        varPrijs.MaxStayMa = nachten
        Notify(varPrijs, New ViewUpdateArgs(False, CrudActie.None, "WijzigMinAantalNachtenMa", nachten))
    End Sub

    Public Sub WijzigMaxAantalNachtenDi(nachten As Integer)
        varPrijs.MaxStayDi = nachten
        Notify(varPrijs, New ViewUpdateArgs(False, CrudActie.None, "WijzigMinAantalNachtenDi", nachten))
    End Sub

    Public Sub WijzigMaxAantalNachtenWo(nachten As Integer)
        varPrijs.MaxStayWo = nachten
        Notify(varPrijs, New ViewUpdateArgs(False, CrudActie.None, "WijzigMinAantalNachtenWo", nachten))
    End Sub

    Public Sub WijzigMaxAantalNachtenDo(nachten As Integer)
        varPrijs.MaxStayDo = nachten
        Notify(varPrijs, New ViewUpdateArgs(False, CrudActie.None, "WijzigMinAantalNachtenDo", nachten))
    End Sub

    Public Sub WijzigMaxAantalNachtenVr(nachten As Integer)
        varPrijs.MaxStayVr = nachten
        Notify(varPrijs, New ViewUpdateArgs(False, CrudActie.None, "WijzigMinAantalNachtenVr", nachten))
    End Sub

    Public Sub WijzigMaxAantalNachtenZa(nachten As Integer)
        varPrijs.MaxStayZa = nachten
        Notify(varPrijs, New ViewUpdateArgs(False, CrudActie.None, "WijzigMinAantalNachtenZa", nachten))
    End Sub

    Public Sub WijzigMaxAantalNachtenZo(nachten As Integer)
        varPrijs.MaxStayZo = nachten
        Notify(varPrijs, New ViewUpdateArgs(False, CrudActie.None, "WijzigMinAantalNachtenZo", nachten))
    End Sub

    ''' <summary>
    ''' Switching departure days off clears Vertrekdagen to Nothing, so Update stores IsVertrekDag
    ''' as Nothing and its Vertrekdagen = 0 check does not fire. Switching them on leaves
    ''' Vertrekdagen Nothing until WijzigVertrekDagen sets it.
    ''' </summary>
    Public Sub WijzigUseDepartureDays(useDepartures As Boolean)
        varPrijs.UseDepartureDays = useDepartures
        If (useDepartures = False) Then
            varPrijs.Vertrekdagen = Nothing
        End If
        Notify(varPrijs, New ViewUpdateArgs(False, CrudActie.None, "WijzigUseDepartureDays", useDepartures))
    End Sub

    ''' <summary>
    ''' Copied to every booking row on the next Update.
    ''' </summary>
    Public Sub WijzigNoDiscounts(nodiscounts As Boolean)
        varPrijs.NoDiscounts = nodiscounts
        Notify(varPrijs, New ViewUpdateArgs(False, CrudActie.None, "WijzigNoDiscounts", nodiscounts))
    End Sub

    ''' <summary>
    ''' Sets the minimum stay for one weekday. WijzigMinAantalNachten overwrites all seven at once,
    ''' and CopyMinStaysToPrijzen copies these seven values to other prices.
    ''' </summary>
    Public Sub WijzigMinAantalNachtenMa(nachten As Integer)
        varPrijs.MinAantalNachtenMa = nachten
        Notify(varPrijs, New ViewUpdateArgs(False, CrudActie.None, "WijzigMinAantalNachtenMa", nachten))
    End Sub

    Public Sub WijzigMinAantalNachtenDi(nachten As Integer)
        varPrijs.MinAantalNachtenDi = nachten
        Notify(varPrijs, New ViewUpdateArgs(False, CrudActie.None, "WijzigMinAantalNachtenDi", nachten))
    End Sub

    Public Sub WijzigMinAantalNachtenWo(nachten As Integer)
        varPrijs.MinAantalNachtenWo = nachten
        Notify(varPrijs, New ViewUpdateArgs(False, CrudActie.None, "WijzigMinAantalNachtenWo", nachten))
    End Sub

    Public Sub WijzigMinAantalNachtenDo(nachten As Integer)
        varPrijs.MinAantalNachtenDo = nachten
        Notify(varPrijs, New ViewUpdateArgs(False, CrudActie.None, "WijzigMinAantalNachtenDo", nachten))
    End Sub

    Public Sub WijzigMinAantalNachtenVr(nachten As Integer)
        varPrijs.MinAantalNachtenVr = nachten
        Notify(varPrijs, New ViewUpdateArgs(False, CrudActie.None, "WijzigMinAantalNachtenVr", nachten))
    End Sub

    Public Sub WijzigMinAantalNachtenZa(nachten As Integer)
        varPrijs.MinAantalNachtenZa = nachten
        Notify(varPrijs, New ViewUpdateArgs(False, CrudActie.None, "WijzigMinAantalNachtenZa", nachten))
    End Sub

    Public Sub WijzigMinAantalNachtenZo(nachten As Integer)
        varPrijs.MinAantalNachtenZo = nachten
        Notify(varPrijs, New ViewUpdateArgs(False, CrudActie.None, "WijzigMinAantalNachtenZo", nachten))
    End Sub

    ''' <summary>
    ''' Changes the stay length of all rows generated by the next Update. Rows are matched by date,
    ''' id and PrijsID only, so existing rows are updated in place with the new length unless they
    ''' are manually adjusted.
    ''' </summary>
    Public Sub WijzigAantalNachten(editValue As Integer)
        varPrijs.AantalNachten = editValue
        Notify(varPrijs, New ViewUpdateArgs(False, CrudActie.None, "WijzigAantalNachten", editValue))
    End Sub

    ''' <summary>
    ''' Replaces the whole variant set of one object on one weekday. A missing key is first created
    ''' by WijzigAccommodatie, so the entry exists before the assignment.
    ''' </summary>
    Public Sub WijzigAccommodatiePrijs(mvrAccommodatie As Integer, prijs As PrijsVarianten, dayofWeek As DayOfWeek)
        Dim key As String = mvrAccommodatie.ToString + "," + CInt(dayofWeek).ToString
        If _accommodaties.ContainsKey(key) = False Then
            WijzigAccommodatie(mvrAccommodatie, True, dayofWeek)
        End If
        _accommodaties.Item(key) = prijs

        Notify(varPrijs, New ViewUpdateArgs(False, CrudActie.None, "WijzigAccommodatiePrijs", prijs))
    End Sub

    ''' <summary>
    ''' Sets only the variant field selected by _prijsType. Example: with PrijsType TripleStay, (12,
    ''' 110, Saturday) sets TripleStay of "12,6" to 110 and leaves Standaard alone.
    ''' </summary>
    Public Sub WijzigAccommodatiePrijs(mvrAccommodatie As Integer, prijs As Decimal?, dayofWeek As DayOfWeek)
        Dim key As String = mvrAccommodatie.ToString + "," + CInt(dayofWeek).ToString
        If _accommodaties.ContainsKey(key) = False Then
            WijzigAccommodatie(mvrAccommodatie, True, dayofWeek)
        End If
        Dim pv = _accommodaties.Item(key)
        Select Case _prijsType
            Case PrijsType.Singlestay
                pv.SingeStay = prijs
            Case PrijsType.Standaard
                pv.Standaard = prijs
            Case PrijsType.TripleStay
                pv.TripleStay = prijs
            Case PrijsType.QuadStay
                pv.QuadStay = prijs
            Case PrijsType.ExtraPerson
                pv.ExtraPerson = prijs
            Case PrijsType.Baby
                pv.Baby = prijs
            Case PrijsType.Child
                pv.Child = prijs
            Case PrijsType.Senior
                pv.Senior = prijs
        End Select
        _accommodaties.Item(key) = pv

        Notify(varPrijs, New ViewUpdateArgs(False, CrudActie.None, "WijzigAccommodatiePrijs", prijs))
    End Sub

    ''' <summary>
    ''' Enables or disables one object on one weekday. Disabling removes the key (a missing key is
    ''' ignored), so Update stops producing rows for it and deletes its stored rows. Enabling adds
    ''' an entry only when none exists yet.
    ''' </summary>
    Public Sub WijzigAccommodatie(mvrAccommodatie As Integer, enabled As Boolean, dayofWeek As DayOfWeek)
        Dim key As String = mvrAccommodatie.ToString + "," + CInt(dayofWeek).ToString
        Dim da As Decimal?
        If enabled = False Then
            _accommodaties.Remove(key)
        Else
            If _accommodaties.ContainsKey(key) = False Then
                ' Berekenen van prijsvariant.
                Select Case dayofWeek
                    Case DayOfWeek.Monday
                        da = varPrijs.PrijsMa
                    Case DayOfWeek.Sunday
                        da = varPrijs.PrijsZo
                    Case DayOfWeek.Tuesday
                        da = varPrijs.PrijsDi
                    Case DayOfWeek.Wednesday
                        da = varPrijs.PrijsWo
                    Case DayOfWeek.Thursday
                        da = varPrijs.PrijsDo
                    Case DayOfWeek.Friday
                        da = varPrijs.PrijsVr
                    Case DayOfWeek.Saturday
                        da = varPrijs.PrijsZa
                End Select
                ' The new entry gets the price's weekday price only in the field of the current
                ' _prijsType. Example: PrijsType Standaard and PrijsZa 95 make "12,6" start with
                ' Standaard 95 and every other variant Nothing.
                Dim pv As New PrijsVarianten()
                Select Case _prijsType
                    Case PrijsType.Singlestay
                        pv.SingeStay = da
                    Case PrijsType.Standaard
                        pv.Standaard = da
                    Case PrijsType.TripleStay
                        pv.TripleStay = da
                    Case PrijsType.QuadStay
                        pv.QuadStay = da
                    Case PrijsType.ExtraPerson
                        pv.ExtraPerson = da
                    Case PrijsType.Baby
                        pv.Baby = da
                    Case PrijsType.Child
                        pv.Child = da
                    Case PrijsType.Senior
                        pv.Senior = da
                End Select
                _accommodaties.Add(key, pv)
            End If
        End If

        Notify(varPrijs, New ViewUpdateArgs(False, CrudActie.None, "WijzigAccommodatie", enabled))
    End Sub

    Public Sub WijzigAankomstTijd(time As DateTime?)
        varPrijs.AankomstTijd = time
        Notify(varPrijs, New ViewUpdateArgs(False, CrudActie.None, "WijzigAankomstTijd", time))
    End Sub

    ''' <summary>
    ''' Decides whether Update and SetPrijs treat key ids as arrangement or accommodation IDs.
    ''' Existing _accommodaties keys are not converted.
    ''' </summary>
    Public Sub WijzigIsArrangementPrice(arrangementPrice As Boolean)
        varPrijs.IsArrangementPrice = arrangementPrice
        Notify(varPrijs, New ViewUpdateArgs(False, CrudActie.None, "WijzigIsArrangementPrice", arrangementPrice))
    End Sub

    ''' <summary>
    ''' Sets the general minimum and all seven weekday minimums to the same value, overwriting any
    ''' per-day minimums set before.
    ''' </summary>
    Public Sub WijzigMinAantalNachten(editValue As Integer)
        varPrijs.MinimumAantalNachten = editValue

        varPrijs.MinAantalNachtenMa = editValue
        varPrijs.MinAantalNachtenDi = editValue
        varPrijs.MinAantalNachtenWo = editValue
        varPrijs.MinAantalNachtenDo = editValue
        varPrijs.MinAantalNachtenVr = editValue
        varPrijs.MinAantalNachtenZa = editValue
        varPrijs.MinAantalNachtenZo = editValue

        Notify(varPrijs, New ViewUpdateArgs(False, CrudActie.None, "WijzigMinAantalNachten", editValue))
    End Sub


    Public Sub WijzigNaam(text As String)
        varPrijs.Naam = text
        Notify(varPrijs, New ViewUpdateArgs(False, CrudActie.None, "WijzigNaam", text))
    End Sub

    ''' <summary>
    ''' Updates the description for one language and creates it through AddNew when the price has
    ''' none for that TaalID yet. If several descriptions share the TaalID, the first one found is
    ''' changed.
    ''' </summary>
    Public Sub WijzigOmschrijving(taalId As Integer, omschrijving As String)
        Dim prijsOmschrijving As PrijsOmschrijving = Nothing
        For Each prul In varPrijs.PrijsOmschrijving
            If prul.TaalID = taalId Then
                prijsOmschrijving = prul
                Exit For
            End If
        Next
        If prijsOmschrijving Is Nothing Then
            prijsOmschrijving = varPrijs.PrijsOmschrijving.AddNew
            prijsOmschrijving.TaalID = taalId
        End If
        prijsOmschrijving.Omschrijving = omschrijving
        Notify(varPrijs, New ViewUpdateArgs(False, CrudActie.None, "WijzigOmschrijving()", omschrijving))
    End Sub

    ''' <summary>
    ''' Sets one variant to a fixed amount in every weekday entry of the listed objects, and an
    ''' aanpassing of Nothing clears it. Standaard has no case, so nothing changes when PrijsType is
    ''' Standaard. No notification is raised.
    ''' </summary>
    Public Sub PrijzenInstellen(aanpassing As Decimal?, inAccommodaties As List(Of Integer))
        For Each v In _accommodaties
            Dim accid As Integer = GetIdFromKey(v.Key)
            If inAccommodaties.Contains(accid) = True Then
                Select Case _prijsType
                    Case PrijsType.Singlestay
                        v.Value.SingeStay = aanpassing
                    Case PrijsType.TripleStay
                        v.Value.TripleStay = aanpassing
                    Case PrijsType.QuadStay
                        v.Value.QuadStay = aanpassing
                    Case PrijsType.ExtraPerson
                        v.Value.ExtraPerson = aanpassing
                    Case PrijsType.Baby
                        v.Value.Baby = aanpassing
                    Case PrijsType.Child
                        v.Value.Child = aanpassing
                    Case PrijsType.Senior
                        v.Value.Senior = aanpassing
                End Select
            End If
        Next
    End Sub


    ''' <summary>
    ''' Sets the current variant to Standaard plus a fixed amount in every weekday entry of the
    ''' listed objects. Example: Standaard 100 and aanpassing 15 give 115, and a Nothing Standaard
    ''' gives Nothing. Standaard itself is never changed here, and nothing is notified.
    ''' </summary>
    Public Sub PrijzenOvernemenStandaardGebruik(aanpassing As Decimal, inAccommodaties As List(Of Integer))
        For Each v In _accommodaties
            Dim accid As Integer = GetIdFromKey(v.Key)
            If inAccommodaties.Contains(accid) = True Then
                Select Case _prijsType
                    Case PrijsType.Singlestay
                        v.Value.SingeStay = v.Value.Standaard + aanpassing
                    Case PrijsType.TripleStay
                        v.Value.TripleStay = v.Value.Standaard + aanpassing
                    Case PrijsType.QuadStay
                        v.Value.QuadStay = v.Value.Standaard + aanpassing
                    Case PrijsType.ExtraPerson
                        v.Value.ExtraPerson = v.Value.Standaard + aanpassing
                    Case PrijsType.Baby
                        v.Value.Baby = v.Value.Standaard + aanpassing
                    Case PrijsType.Child
                        v.Value.Child = v.Value.Standaard + aanpassing
                    Case PrijsType.Senior
                        v.Value.Senior = v.Value.Standaard + aanpassing

                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' The seven WijzigPrijs day methods pass the weekday, the old weekday price and a setter to
    ''' WijzigPrijs. An accIds of Nothing means all objects.
    ''' </summary>
    Public Sub WijzigPrijsMa(editValue As Decimal?, accommodatieprijzenWijzigen As Boolean, accIds As List(Of Integer))
        WijzigPrijs(editValue, accommodatieprijzenWijzigen, DayOfWeek.Monday, varPrijs.PrijsMa, Sub() varPrijs.PrijsMa = editValue, accIds)
    End Sub

    ''' <summary>
    ''' Changes one weekday price of the price. When accommodatieprijzenWijzigen is True it also
    ''' carries the change into _accommodaties for the current _prijsType: entries still equal to
    ''' the old price, zero or empty follow the new value, differing ones keep theirs, and objects
    ''' priced on other weekdays get an entry for this day.
    ''' </summary>
    Private Sub WijzigPrijs(editValue As Decimal?, accommodatieprijzenWijzigen As Boolean, dayOfWeek As DayOfWeek, currentPrice As Decimal?, action As System.Action, accIds As List(Of Integer))
        ' Code hieronder gefactored zodat huidigeprijsnaarvoren behouden blijft bij daar zonder prijs.

        If accommodatieprijzenWijzigen = True Then
            ' Keys for this weekday, for example every key ending in ",6" for Saturday.
            Dim verwijdereOudeAccommodaties = _accommodaties.Keys.Where(Function(a) GetDayOfWeekFromKey(a) = dayOfWeek).ToList
            ' Every object that has an entry on any weekday.
            Dim accAanwezigInPrijs = _accommodaties.Keys.Select(Function(a) GetIdFromKey(a)).Distinct.ToList
            ' Objects that already have this weekday. They are taken before the accIds filter, so
            ' the addition loop below never adds them again.
            Dim verwijderdeAccommodaties = verwijdereOudeAccommodaties.Select(Function(a) GetIdFromKey(a)).Distinct.ToList
            ' accIds limits both the updates and the additions to those objects. Nothing affects
            ' all of them.
            If accIds IsNot Nothing Then
                verwijdereOudeAccommodaties = verwijdereOudeAccommodaties.Where(Function(k) accIds.Contains(GetIdFromKey(k))).ToList
            End If

            For Each oudeAccommodatie In verwijdereOudeAccommodaties
                ' An entry keeps its own value only when its current-type value is nonzero,
                ' differs from the old weekday price and editValue is not Nothing. Example: with
                ' old PrijsZa 90 and new 95, entries at 90 or empty become 95 and one at 110 stays
                ' 110. If the old price was Nothing, every nonzero value counts as different, and
                ' an editValue of Nothing clears all entries.
                Select Case _prijsType
                    Case PrijsType.Standaard
                        ' Alleen aanpassen als huidig waarde niet leeg is en als waarde niet gelijk is aan vroegere prijs.
                        If _accommodaties.Item(oudeAccommodatie).Standaard.GetValueOrDefault <> 0 AndAlso (_accommodaties.Item(oudeAccommodatie).Standaard.GetValueOrDefault = currentPrice).GetValueOrDefault = False AndAlso editValue Is Nothing = False AndAlso _accommodaties.Item(oudeAccommodatie) Is Nothing = False Then
                            Continue For
                        End If
                    Case PrijsType.Singlestay
                        ' Alleen aanpassen als huidig waarde niet leeg is en als waarde niet gelijk is aan vroegere prijs.
                        If _accommodaties.Item(oudeAccommodatie).SingeStay.GetValueOrDefault <> 0 AndAlso (_accommodaties.Item(oudeAccommodatie).SingeStay.GetValueOrDefault = currentPrice).GetValueOrDefault = False AndAlso editValue Is Nothing = False AndAlso _accommodaties.Item(oudeAccommodatie) Is Nothing = False Then
                            Continue For
                        End If
                    Case PrijsType.TripleStay
                        ' Alleen aanpassen als huidig waarde niet leeg is en als waarde niet gelijk is aan vroegere prijs.
                        If _accommodaties.Item(oudeAccommodatie).TripleStay.GetValueOrDefault <> 0 AndAlso (_accommodaties.Item(oudeAccommodatie).TripleStay.GetValueOrDefault = currentPrice).GetValueOrDefault = False AndAlso editValue Is Nothing = False AndAlso _accommodaties.Item(oudeAccommodatie) Is Nothing = False Then
                            Continue For
                        End If
                    Case PrijsType.QuadStay
                        ' Alleen aanpassen als huidig waarde niet leeg is en als waarde niet gelijk is aan vroegere prijs.
                        If _accommodaties.Item(oudeAccommodatie).QuadStay.GetValueOrDefault <> 0 AndAlso (_accommodaties.Item(oudeAccommodatie).QuadStay.GetValueOrDefault = currentPrice).GetValueOrDefault = False AndAlso editValue Is Nothing = False AndAlso _accommodaties.Item(oudeAccommodatie) Is Nothing = False Then
                            Continue For
                        End If
                    Case PrijsType.ExtraPerson
                        ' Alleen aanpassen als huidig waarde niet leeg is en als waarde niet gelijk is aan vroegere prijs.
                        If _accommodaties.Item(oudeAccommodatie).ExtraPerson.GetValueOrDefault <> 0 AndAlso (_accommodaties.Item(oudeAccommodatie).ExtraPerson.GetValueOrDefault = currentPrice).GetValueOrDefault = False AndAlso editValue Is Nothing = False AndAlso _accommodaties.Item(oudeAccommodatie) Is Nothing = False Then
                            Continue For
                        End If
                    Case PrijsType.Baby
                        ' Alleen aanpassen als huidig waarde niet leeg is en als waarde niet gelijk is aan vroegere prijs.
                        If _accommodaties.Item(oudeAccommodatie).Baby.GetValueOrDefault <> 0 AndAlso (_accommodaties.Item(oudeAccommodatie).Baby.GetValueOrDefault = currentPrice).GetValueOrDefault = False AndAlso editValue Is Nothing = False AndAlso _accommodaties.Item(oudeAccommodatie) Is Nothing = False Then
                            Continue For
                        End If
                    Case PrijsType.Child
                        ' Alleen aanpassen als huidig waarde niet leeg is en als waarde niet gelijk is aan vroegere prijs.
                        If _accommodaties.Item(oudeAccommodatie).Child.GetValueOrDefault <> 0 AndAlso (_accommodaties.Item(oudeAccommodatie).Child.GetValueOrDefault = currentPrice).GetValueOrDefault = False AndAlso editValue Is Nothing = False AndAlso _accommodaties.Item(oudeAccommodatie) Is Nothing = False Then
                            Continue For
                        End If
                    Case PrijsType.Senior
                        ' Alleen aanpassen als huidig waarde niet leeg is en als waarde niet gelijk is aan vroegere prijs.
                        If _accommodaties.Item(oudeAccommodatie).Senior.GetValueOrDefault <> 0 AndAlso (_accommodaties.Item(oudeAccommodatie).Senior.GetValueOrDefault = currentPrice).GetValueOrDefault = False AndAlso editValue Is Nothing = False AndAlso _accommodaties.Item(oudeAccommodatie) Is Nothing = False Then
                            Continue For
                        End If
                End Select
                ' niet verwijderen zodat de combinaties behouden blijven.
                ' daarom nu editvalue eraan geven
                Select Case _prijsType
                    Case PrijsType.Standaard
                        _accommodaties.Item(oudeAccommodatie).Standaard = editValue
                    Case PrijsType.Singlestay
                        _accommodaties.Item(oudeAccommodatie).SingeStay = editValue
                    Case PrijsType.TripleStay
                        _accommodaties.Item(oudeAccommodatie).TripleStay = editValue
                    Case PrijsType.QuadStay
                        _accommodaties.Item(oudeAccommodatie).QuadStay = editValue
                    Case PrijsType.ExtraPerson
                        _accommodaties.Item(oudeAccommodatie).ExtraPerson = editValue
                    Case PrijsType.Baby
                        _accommodaties.Item(oudeAccommodatie).Baby = editValue
                    Case PrijsType.Child
                        _accommodaties.Item(oudeAccommodatie).Child = editValue
                    Case PrijsType.Senior
                        _accommodaties.Item(oudeAccommodatie).Senior = editValue
                End Select
            Next

            ' Objects priced on other weekdays but not on this one get a new entry that holds only
            ' editValue in the current variant. With editValue Nothing the entry is still added,
            ' empty.
            For Each nieuweAccommodatie In accAanwezigInPrijs.Where(Function(j) verwijderdeAccommodaties.Contains(j) = False)
                If (accIds Is Nothing OrElse accIds.Contains(nieuweAccommodatie)) Then
                    Dim prijsVarianten As New PrijsVarianten()
                    Select Case _prijsType
                        Case PrijsType.Standaard
                            prijsVarianten.Standaard = editValue
                        Case PrijsType.Singlestay
                            prijsVarianten.SingeStay = editValue
                        Case PrijsType.TripleStay
                            prijsVarianten.TripleStay = editValue
                        Case PrijsType.QuadStay
                            prijsVarianten.QuadStay = editValue
                        Case PrijsType.ExtraPerson
                            prijsVarianten.ExtraPerson = editValue
                        Case PrijsType.Baby
                            prijsVarianten.Baby = editValue
                        Case PrijsType.Child
                            prijsVarianten.Child = editValue
                        Case PrijsType.Senior
                            prijsVarianten.Senior = editValue
                    End Select
                    ' The key follows the usual id,weekday form, so object 20 on Saturday gives
                    ' "20,6".
                    _accommodaties.Add(nieuweAccommodatie.ToString + "," + CInt(dayOfWeek).ToString, prijsVarianten)
                End If
            Next
        End If
        ' The price's own weekday field is set last. currentPrice was captured by value before the
        ' call, so the comparisons above used the old price.
        action.Invoke()
        Notify(varPrijs, New ViewUpdateArgs(False, CrudActie.None, "WijzigPrijs", editValue))
    End Sub

    Public Sub WijzigPrijsDi(editValue As Decimal?, accommodatieprijzenWijzigen As Boolean, accIds As List(Of Integer))
        WijzigPrijs(editValue, accommodatieprijzenWijzigen, DayOfWeek.Tuesday, varPrijs.PrijsDi, Sub() varPrijs.PrijsDi = editValue, accIds)
    End Sub

    Public Sub WijzigPrijsWo(editValue As Decimal?, accommodatieprijzenWijzigen As Boolean, accIds As List(Of Integer))
        WijzigPrijs(editValue, accommodatieprijzenWijzigen, DayOfWeek.Wednesday, varPrijs.PrijsWo, Sub() varPrijs.PrijsWo = editValue, accIds)
    End Sub

    Public Sub WijzigPrijsDo(editValue As Decimal?, accommodatieprijzenWijzigen As Boolean, accIds As List(Of Integer))
        WijzigPrijs(editValue, accommodatieprijzenWijzigen, DayOfWeek.Thursday, varPrijs.PrijsDo, Sub() varPrijs.PrijsDo = editValue, accIds)
    End Sub

    Public Sub WijzigPrijsVr(editValue As Decimal?, accommodatieprijzenWijzigen As Boolean, accIds As List(Of Integer))
        WijzigPrijs(editValue, accommodatieprijzenWijzigen, DayOfWeek.Friday, varPrijs.PrijsVr, Sub() varPrijs.PrijsVr = editValue, accIds)
    End Sub

    Public Sub WijzigPrijsZa(editValue As Decimal?, accommodatieprijzenWijzigen As Boolean, accIds As List(Of Integer))
        WijzigPrijs(editValue, accommodatieprijzenWijzigen, DayOfWeek.Saturday, varPrijs.PrijsZa, Sub() varPrijs.PrijsZa = editValue, accIds)
    End Sub

    Public Sub WijzigPrijsZo(editValue As Decimal?, accommodatieprijzenWijzigen As Boolean, accIds As List(Of Integer))
        WijzigPrijs(editValue, accommodatieprijzenWijzigen, DayOfWeek.Sunday, varPrijs.PrijsZo, Sub() varPrijs.PrijsZo = editValue, accIds)
    End Sub

    ''' <summary>
    ''' The arrival and departure masks are stored without a notification. Their bits become row
    ''' flags on the next Update.
    ''' </summary>
    Public Sub WijzigAankomstDagen(aankomstdagen As DagenVanDeWeek)
        varPrijs.Aankomstdagen = aankomstdagen
    End Sub

    Public Sub WijzigVertrekDagen(vertrekdagen As DagenVanDeWeek)
        varPrijs.Vertrekdagen = vertrekdagen
    End Sub

    ''' <summary>
    ''' Sets the active-day mask and clears every inactive weekday: WijzigPrijs with Nothing empties
    ''' the current variant for that day in every entry and sets the price's weekday price to
    ''' Nothing. Example: unticking Sunday sets PrijsZo to Nothing. Only the variant selected by
    ''' _prijsType is cleared, and rows for inactive days are not generated by the next Update
    ''' anyway.
    ''' </summary>
    Public Sub WijzigActiefDagen(aankomstdagen As DagenVanDeWeek)
        varPrijs.Actiefdagen = aankomstdagen
        If (aankomstdagen And DagenVanDeWeek.Maandag) <> DagenVanDeWeek.Maandag Then
            WijzigPrijsMa(Nothing, True, Nothing)
        End If
        If (aankomstdagen And DagenVanDeWeek.Dinsdag) <> DagenVanDeWeek.Dinsdag Then
            WijzigPrijsDi(Nothing, True, Nothing)
        End If
        If (aankomstdagen And DagenVanDeWeek.Woensdag) <> DagenVanDeWeek.Woensdag Then
            WijzigPrijsWo(Nothing, True, Nothing)
        End If
        If (aankomstdagen And DagenVanDeWeek.Donderdag) <> DagenVanDeWeek.Donderdag Then
            WijzigPrijsDo(Nothing, True, Nothing)
        End If
        If (aankomstdagen And DagenVanDeWeek.Vrijdag) <> DagenVanDeWeek.Vrijdag Then
            WijzigPrijsVr(Nothing, True, Nothing)
        End If
        If (aankomstdagen And DagenVanDeWeek.Zaterdag) <> DagenVanDeWeek.Zaterdag Then
            WijzigPrijsZa(Nothing, True, Nothing)
        End If
        If (aankomstdagen And DagenVanDeWeek.Zondag) <> DagenVanDeWeek.Zondag Then
            WijzigPrijsZo(Nothing, True, Nothing)
        End If

        ' Each cleared day has already notified, and this final notification carries the new mask.
        Notify(varPrijs, New ViewUpdateArgs(True, CrudActie.None, "WijzigActiefDagen", aankomstdagen))
    End Sub

    ''' <summary>
    ''' Deletes the loaded price together with all its booking rows, after the Verwijderen rights
    ''' check.
    ''' </summary>
    Public Sub Delete()
        If GebruikerBeheerController.ActieToegestaan("Stamgegevens.Prijzen.Verwijderen") = False Then
            Throw New Exception("U heeft geen rechten om prijzen te verwijderen.")
        End If

        ' we hebben alleen de id in het prijs object, daarom moeten we het eerst lezen.
        Read(varPrijs.ID)
        ' Read has just reloaded the rows from the database, so _boekTabel holds every stored
        ' non-deleted row of this price when DeleteAll runs.
        _UnitOfWork.Prijs.Delete(varPrijs)

        _UnitOfWork.Boekingstabel.DeleteAll(_boekTabel)
        _UnitOfWork.Commit()
        Notify(varPrijs, New ViewUpdateArgs(True, CrudActie.Delete, "Delete()", Nothing))
        ' The price list is told about the removal, using the price object as it was read.
        PrijsLijstController.InstanceGet.Notify(Me.Prijs, CrudActie.Delete)
    End Sub

    ''' <summary>
    ''' Set after the first Dispose, so the UnitOfWork is disposed only once.
    ''' </summary>
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                _UnitOfWork.Dispose()
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
    End Sub
#End Region

End Class

End Namespace
