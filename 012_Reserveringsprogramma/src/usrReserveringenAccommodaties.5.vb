' Builds the planning board's right-click menu each time it opens. Built-in scheduler items are
' hidden except new, open and go-to-today, and the user's permissions decide whether those show.
' On an appointment menu it adds entries to delete, move, swap, copy, flag, colour, check in or
' out and CAT, each gated by a permission or a licensed module. Move, swap and copy targets come
' from the scheduler's resources, grouped into submenus sorted by group sort number and then ID.
' Layout and ordering entries are added to any menu, and blocking and drag-drop entries are added
' by permission. Option Compare Text makes every string comparison here case-insensitive,
' including the group-name matching.
Option Compare Text

Imports System.Printing
Imports DevExpress.Data.Filtering
Imports DevExpress.Printing.Displayer
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraScheduler
Imports DevExpress.XtraScheduler.Native
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes
Imports Garrofen
Imports Garrofen.Business
Imports Garrofen.Business.BaseModels
Imports Garrofen.Data.Models
Imports Garrofen.Data.Repositories
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.ReserveringsProgramma.Forms
Imports Garrofen.ReserveringsProgramma.Models
Imports Reports
Imports Garrofen.Shared
Imports Garrofen.Dto.Reservations
Imports Garrofen.Utils
Imports DevExpress.XtraScheduler.Commands
Imports Garrofen.Enums
Imports Garrofen.ReserveringsProgramma.Enums
Imports Garrofen.Dto
Imports Garrofen.Dto.Resources
Imports Garrofen.Dto.Guests
Imports Garrofen.Business.UnitOfWork
Imports Garrofen.Business.Interfaces
Imports System.Linq.Expressions
Imports Garrofen.Data

Partial Public Class usrReserveringenAccommodaties
    Inherits System.Windows.Forms.UserControl

#Region " Methods "

    ''' <summary>
    ''' DevExpress raises this before each popup, so the menu is rebuilt from the current selection
    ''' and permissions on every right-click, and e.Menu is edited in place.
    ''' </summary>
    Private Sub SchedulerControl1_PopupMenuShowing(sender As Object, e As DevExpress.XtraScheduler.PopupMenuShowingEventArgs) Handles SchedulerControl1.PopupMenuShowing
        ' mnueditres is reused: first for each built-in item as it is cast, then for the new
        ' delete item, then for the order item; mnueditaccom holds only the layout item.
        Dim mnueditres, mnueditaccom As SchedulerMenuItem

        ' Any exception stops further items from being added and is discarded without a message;
        ' entries added before it stay in the menu.
        Try
            ' Iedereen mag deze knoppen zien

            For Each subItem In e.Menu.Items
                ' Entries that are not a SchedulerMenuItem are cast to SchedulerPopupMenu and
                ' hidden, so built-in submenus never show.
                mnueditres = TryCast(subItem, SchedulerMenuItem)
                If mnueditres Is Nothing Then
                    CType(subItem, SchedulerPopupMenu).Visible = False
                Else
                    ' Each plain built-in item starts visible; the Select below then restricts or
                    ' hides it by its DevExpress Id.
                    mnueditres.Visible = True

                    Select Case mnueditres.Id
                        Case SchedulerMenuItemId.NewAppointment
                            mnueditres.Caption = My.Resources.UIStrings.NieuweReservering
                            mnueditres.Image = _image11
                            ' Any one of the four edit-level rights is enough to show New
                            ' reservation; for example, the option right alone shows it.
                            mnueditres.Visible = GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit") OrElse GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit_Option") OrElse GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit_Confirmation") OrElse GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit_Invoice")
                        Case SchedulerMenuItemId.OpenAppointment
                            mnueditres.Caption = My.Resources.UIStrings.OpenReservering
                            mnueditres.Image = _image12
                            mnueditres.Visible = GebruikerBeheerController.ActieToegestaanV2("_Reservations")
                        ' Go to today keeps the visibility set above and has no permission check.
                        Case SchedulerMenuItemId.GotoToday
                        Case Else
                            mnueditres.Visible = False ' Alles verbergen wat we nog niet gebruiken.
                    End Select
                End If
            Next

            ' Houd bij welke actie rechts is opengeklikt. 1) Een title / reservering, 2) Een accommodatie
            Dim selAccom As Accommodatie = SchedulerStorage1.GetObjectRow(SchedulerControl1.SelectedResource)
            ' Only the first selected appointment counts. With none selected, selReserv is Nothing
            ' and the move, swap and copy sections below are skipped.
            Dim selReserv As ReserveringLijstItem = If(SchedulerControl1.SelectedAppointments.Any(), SchedulerStorage1.GetObjectRow(SchedulerControl1.SelectedAppointments(0)), Nothing)

            '-----------------------
            ' Verwijder reservering
            '-----------------------

            If e.Menu.Id = SchedulerMenuItemId.AppointmentMenu Then
                ' Verwijder reservering
                mnueditres = New SchedulerMenuItem()

                ' Delete needs both the older action right and the V2 delete right; with only one
                ' of them the item is not added.
                If _
                    GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Verwijderen") AndAlso
                    GebruikerBeheerController.ActieToegestaanV2("_Reservations_Delete") Then
                    AddHandler mnueditres.Click, AddressOf DeleteItemClick
                    mnueditres.Caption = My.Resources.UIStrings.VerwijderReservering
                    mnueditres.Image = _image13
                    CType(e.Menu, SchedulerPopupMenu).Items.Add(mnueditres)
                End If


                '-------------------
                ' Verplaats naar...
                '-------------------
                Dim groups As New List(Of ReserveringGroep)()

                ' Move, swap and copy are offered only for a selected reservation whose
                ' HideOnPrint is False, and all three sit behind this one rights check.
                If selReserv IsNot Nothing AndAlso Not selReserv.HideOnPrint Then
                    If GebruikerBeheerController.ActieToegestaanV2("_Reservations_Limited_MoveAccommodation") OrElse GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit") Then
                        Dim childMnu As SchedulerPopupMenu
                        Dim headerMnu As New SchedulerPopupMenu
                        headerMnu.Caption = ResourceStrings.MoveTo

                        ' A reservation must have a status in this list to pass the swap fetch
                        ' below; this is the only place the list is used.
                        Dim skipStatusList As Integer() = New Integer() {0, 1, 2, 16, 7}
                        ' Maak een lijst van geblokkeerde accommodatieIds
                        Dim blockedAccoms As List(Of Integer) = ReserveringLijstController.GetBlockedIds(selReserv.Vertrekdatum, selReserv.Aankomstdatum)

                        ' Each scheduler resource is mapped back to its bound Accommodatie. The
                        ' selected accommodation and any ID in blockedAccoms are left out;
                        ' blockedAccoms is fetched with the reservation's departure and arrival
                        ' dates.
                        For Each schedulerResource In SchedulerStorage1.Resources.Items
                            Dim dbAccom As Accommodatie = SchedulerStorage1.GetObjectRow(schedulerResource)

                            ' Geblokkeerd en zelfde accommodatie overslaan.
                            If Not blockedAccoms.Contains(dbAccom.ID) AndAlso dbAccom.ID <> selAccom.ID Then
                                ' Groups are matched by name, not ID, and case-insensitively. For
                                ' an accommodation without a group the right side is Nothing,
                                ' which equals no non-empty stored name, so each ungrouped
                                ' accommodation adds a new sentinel group; all of them still end
                                ' up directly under the header below.
                                Dim reservationGroup As ReserveringGroep = groups.FirstOrDefault(Function(x) x.Naam = dbAccom.ReserveringGroep?.Naam)
                                If reservationGroup Is Nothing Then
                                    ' The sentinel name -EMPTYGROUP- with SortNumber
                                    ' Integer.MaxValue sorts after every real group and is
                                    ' recognised by name when the submenus are built.
                                    If dbAccom.ReserveringGroep Is Nothing Then
                                        ' Create an empty group so it can be fetched later.
                                        reservationGroup = New ReserveringGroep With {.Naam = "-EMPTYGROUP-", .SortNumber = Integer.MaxValue}
                                    Else
                                        ' Real groups copy their name, ID and sort number from the
                                        ' accommodation's group; the ID serves as the tie-breaker
                                        ' in the sort.
                                        reservationGroup = New ReserveringGroep With {.Naam = dbAccom.ReserveringGroep.Naam, .ID = dbAccom.ReserveringGroepID, .SortNumber = dbAccom.ReserveringGroep.SortNumber}
                                    End If

                                    groups.Add(reservationGroup)
                                End If
                                ' The group here is a new object used only to collect menu
                                ' entries, so adding to its Accommodatie list does not touch the
                                ' accommodation's own group object.
                                reservationGroup.Accommodatie.Add(dbAccom)
                            End If
                        Next
                        ' Orders groups by SortNumber, then ID. For example, SortNumber/ID pairs
                        ' 2/5, 1/9 and 1/3 end up as 1/3, 1/9, 2/5, and sentinel groups come last.
                        groups.Sort(Function(a, b)
                                        Dim compare As Integer = a.SortNumber.CompareTo(b.SortNumber)
                                        If compare = 0 Then
                                            compare = a.ID.CompareTo(b.ID)
                                        End If
                                        Return compare
                                    End Function)

                        For Each reservationGroup As ReserveringGroep In groups

                            ' Sentinel-group accommodations go straight into the header instead of
                            ' a submenu, so they appear after the group submenus added before
                            ' them.
                            If reservationGroup.Naam = "-EMPTYGROUP-" Then
                                childMnu = headerMnu
                            Else
                                ' Each real group becomes a folder-icon submenu whose Tag holds
                                ' the group ID.
                                childMnu = New SchedulerPopupMenu
                                childMnu.Caption = reservationGroup.Naam
                                childMnu.Tag = reservationGroup.ID
                                childMnu.ImageOptions.Image = _folder
                                CType(headerMnu, SchedulerPopupMenu).Items.Add(childMnu)
                            End If
                            For Each _accommodatie In reservationGroup.Accommodatie
                                ' All move items share MoveTo, so the target Accommodatie stored
                                ' in Tag is what tells them apart.
                                Dim item As SchedulerMenuItem = New SchedulerMenuItem(_accommodatie.Naam, AddressOf MoveTo, _image2) With {.Tag = _accommodatie}
                                ' Each blocking of the target is tested with the selected
                                ' accommodation's IsBlockedInDaterange. Any hit appends the
                                ' localized blocked label in parentheses, but the item is still
                                ' added.
                                If _accommodatie.AccommodatieBlokkering.Any(AddressOf selAccom.IsBlockedInDaterange) Then
                                    item.Caption &= String.Format(" ({0})", ResourceStrings.Blokkering)
                                End If
                                CType(childMnu, SchedulerPopupMenu).Items.Add(item)
                            Next

                        Next

                        If GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit") OrElse GebruikerBeheerController.ActieToegestaanV2("_Reservations_Limited_MoveAccommodation") Then
                            CType(e.Menu, SchedulerPopupMenu).Items.Add(headerMnu)
                        End If

                        '-------------------
                        ' Wissel met...
                        '-------------------
                        groups = New List(Of ReserveringGroep)()
                        ' The swap menu starts from a fresh group list and lists only
                        ' accommodations whose occupying reservation passes the checks below.
                        Dim changeHeaderMnu As New SchedulerPopupMenu
                        changeHeaderMnu.Caption = ResourceStrings.Wissel

                        ' Each entry pairs the ID of the reservation occupying an accommodation
                        ' (Item1) with that accommodation's ID (Item2).
                        Dim changeActions As New List(Of (Integer, Integer))

                        ' Fetches reservations that are visible, have RegelSoort 1 and overlap the
                        ' selected stay, with a status from the list above. The ranges are
                        ' half-open: for a selection from the 10th to the 15th, a stay arriving on
                        ' the 14th overlaps, but one arriving on the 15th does not.
                        Dim foundAccommodations As List(Of ReserveringLijstItem) = ReserveringLijstController.FetchForPopupMenu(
                            Function(r) r.HideOnPrint = False AndAlso
                                r.RegelSoort = 1 AndAlso
                                r.Aankomstdatum < selReserv.Vertrekdatum AndAlso
                                selReserv.Aankomstdatum < r.Vertrekdatum AndAlso
                                skipStatusList.Contains(r.Status))

                        ' Bepaal welke wissel opties er beschikbaar zijn.
                        For Each schedulerResource In SchedulerStorage1.Resources.Items
                            Dim dbAccom As Accommodatie = SchedulerStorage1.GetObjectRow(schedulerResource)
                            ' AccommodatieID is a collection, so a reservation spanning several
                            ' accommodations counts for each of them; rows whose
                            ' VerwijderdIndicator is not 0 are ignored.
                            Dim resas As IEnumerable(Of ReserveringLijstItem) = foundAccommodations.Where(Function(r)
                                                                                                              Return r.AccommodatieID.Contains(dbAccom.ID) AndAlso r.VerwijderdIndicator = 0
                                                                                                          End Function)

                            ' A swap is only considered when exactly one overlapping reservation
                            ' occupies this accommodation; with zero or several, the accommodation
                            ' is left out.
                            If resas.Count = 1 Then
                                Dim deps = resas.First()
                                ' Collects reservations that arrive on the very day the occupying
                                ' one departs and that share at least one accommodation with it;
                                ' for example, a departure on the 15th is matched by an arrival on
                                ' the 15th.
                                Dim singleArrivals = (From r In foundAccommodations Where r.VerwijderdIndicator = 0 AndAlso r.Aankomstdatum = deps.Vertrekdatum AndAlso r.AccommodatieID.Intersect(deps.AccommodatieID).Any())

                                ' There must be exactly one such arrival, and it must be a
                                ' different reservation. The ID check drops the case where a
                                ' reservation whose arrival and departure dates are equal matches
                                ' itself.
                                If singleArrivals.Count = 1 AndAlso deps.ID <> singleArrivals.First().ID Then
                                    ' Alleen toevoegen als de onderhavige accommodaties gewisseld kunnen worden.
                                    changeActions.Add((resas.FirstOrDefault().ID, dbAccom.ID))
                                End If
                            End If
                        Next


                        ' A second pass over the resources groups only the accommodations that
                        ' received a swap entry, using the same name matching and sentinel rules
                        ' as the move menu.
                        For Each schedulerResource In SchedulerStorage1.Resources.Items
                            Dim dbAccom As Accommodatie = SchedulerStorage1.GetObjectRow(schedulerResource)

                            If changeActions.Any(Function(x) x.Item2 = dbAccom.ID) Then
                                Dim reservationGroup As ReserveringGroep = groups.FirstOrDefault(Function(x) x.Naam = dbAccom?.ReserveringGroep?.Naam)

                                If reservationGroup Is Nothing Then
                                    If dbAccom.ReserveringGroep Is Nothing Then
                                        ' Create an empty group so it can be fetched later.
                                        reservationGroup = New ReserveringGroep With {.Naam = "-EMPTYGROUP-", .SortNumber = Integer.MaxValue}
                                    Else
                                        reservationGroup = New ReserveringGroep With {.Naam = dbAccom.ReserveringGroep.Naam, .ID = dbAccom.ReserveringGroepID, .SortNumber = dbAccom.ReserveringGroep.SortNumber}
                                    End If
                                    groups.Add(reservationGroup)
                                End If

                                reservationGroup.Accommodatie.Add(dbAccom)
                            End If
                        Next
                        ' Uses the same ordering as the move groups: SortNumber, then ID.
                        groups.Sort(Function(a, b)
                                        Dim compare As Integer = a.SortNumber.CompareTo(b.SortNumber)
                                        If compare = 0 Then
                                            compare = a.ID.CompareTo(b.ID)
                                        End If
                                        Return compare
                                    End Function)
                        For Each group In groups
                            ' Sentinel entries again go directly under the swap header rather than
                            ' into a submenu.
                            If group.Naam = "-EMPTYGROUP-" Then
                                childMnu = changeHeaderMnu
                            Else
                                childMnu = New SchedulerPopupMenu
                                childMnu.Caption = group.Naam
                                childMnu.Tag = group.ID
                                childMnu.ImageOptions.Image = _folder
                                CType(changeHeaderMnu, SchedulerPopupMenu).Items.Add(childMnu)

                            End If

                            For Each dbAccom In group.Accommodatie
                                Dim item = New SchedulerMenuItem(dbAccom.Naam, AddressOf ChangeWith, _image2)
                                ' FirstOrDefault on a list of value tuples returns (0, 0) when
                                ' nothing matches, so the Any check below is what keeps that
                                ' default out of a Tag.
                                Dim foundAccom As (ReservationId As Integer, AccommodatieId As Integer) = changeActions.Where(
                                    Function(r)
                                        Return r.Item2 = dbAccom.ID
                                    End Function).FirstOrDefault()

                                ' The selected accommodation itself is not offered. All swap items
                                ' share ChangeWith, so the (reservation ID, accommodation ID) pair
                                ' in Tag is what distinguishes them.
                                If changeActions.Any(Function(r) r.Item2 = dbAccom.ID) AndAlso selAccom.ID <> foundAccom.Item2 Then
                                    item.Tag = (foundAccom.Item1, foundAccom.Item2)
                                    CType(childMnu, SchedulerPopupMenu).Items.Add(item)
                                End If
                            Next

                        Next

                        ' The swap header is added only when at least one group was collected and
                        ' the user has the full edit right; the limited move right alone does not
                        ' show it.
                        If groups.Count > 0 AndAlso
                            GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit") Then
                            CType(e.Menu, SchedulerPopupMenu).Items.Add(changeHeaderMnu)
                        End If

                        ' Copy is offered only when the selected accommodation has no linked
                        ' accommodations, and then only to targets that are not blocked, not
                        ' linked and not the accommodation itself.
                        If String.IsNullOrWhiteSpace(selAccom.LinkedAccommodations) Then
                            ' Alleen niet gekoppelde accommodaties
                            groups = New List(Of ReserveringGroep)()
                            Dim copyHeaderMnu As New SchedulerPopupMenu()
                            copyHeaderMnu.Caption = My.Resources.UIStrings.KopieNaar

                            For Each schedulerResource In SchedulerStorage1.Resources.Items
                                Dim dbAccom As Accommodatie = SchedulerStorage1.GetObjectRow(schedulerResource)

                                ' Geblokkeerd, gekoppeld en zelfde accommodatie overslaan.
                                If Not blockedAccoms.Contains(dbAccom.ID) AndAlso
                                    String.IsNullOrWhiteSpace(dbAccom.LinkedAccommodations) AndAlso
                                    dbAccom.ID <> selAccom.ID Then
                                    Dim groep As ReserveringGroep = groups.FirstOrDefault(Function(x) x.Naam = dbAccom.ReserveringGroep?.Naam)
                                    If groep Is Nothing Then
                                        If dbAccom.ReserveringGroep Is Nothing Then
                                            ' Create an empty group so it can be fetched later.
                                            groep = New ReserveringGroep With {.Naam = "-EMPTYGROUP-", .SortNumber = Integer.MaxValue}
                                        Else
                                            groep = New ReserveringGroep With {.Naam = dbAccom.ReserveringGroep.Naam, .ID = dbAccom.ReserveringGroepID, .SortNumber = dbAccom.ReserveringGroep.SortNumber}
                                        End If

                                        groups.Add(groep)
                                    End If
                                    groep.Accommodatie.Add(dbAccom)
                                End If
                            Next

                            groups.Sort(Function(a, b)
                                            Dim compare As Integer = a.SortNumber.CompareTo(b.SortNumber)
                                            If compare = 0 Then
                                                compare = a.ID.CompareTo(b.ID)
                                            End If
                                            Return compare
                                        End Function)
                            ' Both the copy entries and the copy header need the full edit right;
                            ' without it, no part of the copy menu is added.
                            If GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit") Then
                                For Each group In groups

                                    If group.Naam = "-EMPTYGROUP-" Then
                                        childMnu = copyHeaderMnu
                                    Else
                                        childMnu = New SchedulerPopupMenu
                                        childMnu.Caption = group.Naam
                                        childMnu.Tag = group.ID
                                        childMnu.ImageOptions.Image = _folder
                                        CType(copyHeaderMnu, SchedulerPopupMenu).Items.Add(childMnu)
                                    End If
                                    For Each _accommodatie In group.Accommodatie
                                        ' Each copy item carries its target Accommodatie in Tag,
                                        ' as the move items do, with CopyTo as the shared handler.
                                        Dim copyItem = New SchedulerMenuItem(_accommodatie.Naam, AddressOf CopyTo, _image2) With {.Tag = _accommodatie}

                                        ' Uses the same blocked-label rule as the move targets.
                                        If _accommodatie.AccommodatieBlokkering.Any(AddressOf selAccom.IsBlockedInDaterange) Then
                                            copyItem.Caption &= String.Format(" ({0})", ResourceStrings.Blokkering)
                                        End If

                                        CType(childMnu, SchedulerPopupMenu).Items.Add(copyItem)

                                    Next
                                Next
                            End If

                            If GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit") Then
                                CType(e.Menu, SchedulerPopupMenu).Items.Add(copyHeaderMnu)
                            End If

                        End If

                    End If


                End If

                ' Kleur wijzigen

                ' Flag
                If GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit") Then
                    ' Flag and colour menus need the full edit right and are added to any
                    ' appointment menu, whether or not a reservation object was resolved.
                    Dim flagMnu As SchedulerPopupMenu = New SchedulerPopupMenu()
                    flagMnu.Caption = ResourceStrings.Flag

                    ' All flag items share SetFlag and have empty captions, so Tag (0 to 8, one
                    ' per flag image) is what distinguishes them.
                    flagMnu.Items.Add(
                        New SchedulerMenuItem("", AddressOf SetFlag, My.Resources.flag_blue) With {.Tag = 0})
                    flagMnu.Items.Add(
                        New SchedulerMenuItem("", AddressOf SetFlag, My.Resources.flag_green) With {.Tag = 1})
                    flagMnu.Items.Add(
                        New SchedulerMenuItem("", AddressOf SetFlag, My.Resources.flag_yellow) With {.Tag = 2})
                    flagMnu.Items.Add(
                        New SchedulerMenuItem("", AddressOf SetFlag, My.Resources.flag_red) With {.Tag = 3})
                    flagMnu.Items.Add(
                        New SchedulerMenuItem("", AddressOf SetFlag, My.Resources.flag_checkered) With {.Tag = 4})
                    flagMnu.Items.Add(
                        New SchedulerMenuItem("", AddressOf SetFlag, My.Resources.flag_orange) With {.Tag = 5})
                    flagMnu.Items.Add(
                        New SchedulerMenuItem("", AddressOf SetFlag, My.Resources.flag_purple) With {.Tag = 6})
                    flagMnu.Items.Add(
                        New SchedulerMenuItem("", AddressOf SetFlag, My.Resources.flag_pink) With {.Tag = 7})
                    flagMnu.Items.Add(
                        New SchedulerMenuItem("", AddressOf SetFlag, My.Resources.flag_aqua) With {.Tag = 8})
                    ' The last flag item has no image and a Tag of Nothing, which sets it apart
                    ' from the nine numbered flags.
                    flagMnu.Items.Add(
                        New SchedulerMenuItem("", AddressOf SetFlag, DirectCast(Nothing, Image)) With {.Tag = Nothing})

                    CType(e.Menu, SchedulerPopupMenu).Items.Add(flagMnu)

                    ' Kleur
                    Dim colorMnu As SchedulerPopupMenu = New SchedulerPopupMenu()
                    colorMnu.Caption = ResourceStrings.Colour

                    ' Colour Tags hold the ARGB integers of System.Drawing colours, and the final
                    ' item without an image carries Nothing.
                    colorMnu.Items.Add(
                        New SchedulerMenuItem("", AddressOf SetColor, My.Resources.bullet_square_blue) With {.Tag = System.Drawing.Color.Blue.ToArgb()})
                    colorMnu.Items.Add(
                        New SchedulerMenuItem("", AddressOf SetColor, My.Resources.bullet_square_green) With {.Tag = System.Drawing.Color.Green.ToArgb()})
                    colorMnu.Items.Add(
                        New SchedulerMenuItem("", AddressOf SetColor, My.Resources.bullet_square_yellow) With {.Tag = System.Drawing.Color.Yellow.ToArgb()})
                    colorMnu.Items.Add(
                        New SchedulerMenuItem("", AddressOf SetColor, My.Resources.bullet_square_red) With {.Tag = System.Drawing.Color.Red.ToArgb()})
                    colorMnu.Items.Add(
                        New SchedulerMenuItem("", AddressOf SetColor, My.Resources.bullet_square_grey) With {.Tag = System.Drawing.Color.Gray.ToArgb()})
                    colorMnu.Items.Add(
                        New SchedulerMenuItem("", AddressOf SetColor) With {.Tag = Nothing})

                    CType(e.Menu, SchedulerPopupMenu).Items.Add(colorMnu)
                End If

                ' Check-in and check-out appear only when the CheckInOut module is licensed and
                ' the user has the full edit right or the limited check-in/out right; Tag True
                ' marks check-in and False marks check-out.
                If LicentiecodeController.IsModuleActive(GarrofenModule.CheckInOut) Then
                    Dim inOutMnu As SchedulerPopupMenu = New SchedulerPopupMenu()
                    inOutMnu.Caption = ResourceStrings.CheckedIn

                    inOutMnu.Items.Add(
                        New SchedulerMenuItem(ResourceStrings.CheckIn, AddressOf SetCheckin, _image3) With {.Tag = True})
                    inOutMnu.Items.Add(
                        New SchedulerMenuItem(ResourceStrings.CheckOut, AddressOf SetCheckin, _image4) With {.Tag = False})

                    If GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit") OrElse GebruikerBeheerController.ActieToegestaanV2("_Reservations_Limited_CheckinOut") Then
                        CType(e.Menu, SchedulerPopupMenu).Items.Add(inOutMnu)
                    End If
                End If

                ' The CAT entry is a plain DXMenuItem with BeginGroup, which draws a separator
                ' above it, and it appears only when that module is licensed.
                If LicentiecodeController.IsModuleActive(GarrofenModule.CAT) Then
                    CType(e.Menu, SchedulerPopupMenu).Items.Add(
                        New DXMenuItem("CAT", AddressOf OpenCAT, My.Resources._16cat) With {.BeginGroup = True})
                End If
            End If


            ' From here on, entries are added to whichever menu is opening, not only appointment
            ' menus; the layout and ordering entries need no permission.
            mnueditaccom = New SchedulerMenuItem(ResourceStrings.EditPlanningBoardLayout, AddressOf SetCaption, _image5) With {.BeginGroup = True}
            CType(e.Menu, SchedulerPopupMenu).Items.Add(mnueditaccom)


            mnueditres = New SchedulerMenuItem()
            AddHandler mnueditres.Click, AddressOf SortItemClick
            mnueditres.Caption = ResourceStrings.Order
            mnueditres.Image = _image7
            CType(e.Menu, SchedulerPopupMenu).Items.Add(mnueditres)

            ' Accommodatie blokkeren
            If GebruikerBeheerController.ActieToegestaan("Stamgegevens.Accommodaties.Blokkeren") Then
                ' Finds the first blocking of the selected accommodation that overlaps the
                ' selected interval. Whole-day blockings (MetTijd False) compare dates only,
                ' against End minus one day, because End is the moment after the selection.
                ' Selecting the 3rd alone gives Start on the 3rd and End on the 4th, so a blocking
                ' from the 1st to the 3rd matches and one starting on the 4th does not.
                Dim blok As AccommodatieBlokkering = selAccom.AccommodatieBlokkering _
 .FirstOrDefault(Function(b)
                     If Not b.MetTijd AndAlso
                        SchedulerControl1.SelectedInterval.Start.Date <= b.TotEnMet.Date AndAlso
                        b.Vanaf.Date <= SchedulerControl1.SelectedInterval.End.Date.AddDays(-1) Then
                         Return True
                     ElseIf b.MetTijd AndAlso
                        SchedulerControl1.SelectedInterval.Start.Date <= b.TotEnMet.Date AndAlso
                        b.Vanaf <= SchedulerControl1.SelectedInterval.End Then
                         ' Timed blockings still compare the start by date, but test Vanaf with
                         ' its time against End itself, so a blocking starting exactly at End
                         ' counts as overlapping.
                         Return True
                     End If
                     Return False
                 End Function)

                ' When an overlapping blocking exists, the menu offers remove and edit instead of
                ' the usual blocking entries, each behind its own V2 right.
                If blok IsNot Nothing Then
                    ' Deblokkeren
                    Dim mnuBlok As SchedulerMenuItem = New SchedulerMenuItem(ResourceStrings.DeleteBlock, AddressOf UnBlockPeriod, _image5) With {.BeginGroup = True}

                    If GebruikerBeheerController.ActieToegestaanV2("_BlockAccommodation_Delete") Then
                        CType(e.Menu, SchedulerPopupMenu).Items.Add(mnuBlok)
                    End If
                    Dim mnuEditBlock As SchedulerMenuItem = New SchedulerMenuItem(ResourceStrings.EditBlock, AddressOf ChangeBlockPeriod, _image5)
                    If GebruikerBeheerController.ActieToegestaanV2("_BlockAccommodation_NewEdit") Then
                        CType(e.Menu, SchedulerPopupMenu).Items.Add(mnuEditBlock)
                        ' AndAlso binds tighter than OrElse, so this reads as (timed and starts on
                        ' the last selected day) or (timed and ends on the first selected day).
                        ' Such a partly blocked day still gets both block entries.
                        If blok.MetTijd AndAlso blok.Vanaf.Date = SchedulerControl1.SelectedInterval.End.Date.AddDays(-1) OrElse
                            blok.MetTijd AndAlso blok.TotEnMet.Date = SchedulerControl1.SelectedInterval.Start.Date Then
                            Dim mnuBlokkeren As SchedulerMenuItem = New SchedulerMenuItem(ResourceStrings.BlockSelection, AddressOf BlockPeriod, _image5) With {.BeginGroup = True}
                            CType(e.Menu, SchedulerPopupMenu).Items.Add(mnuBlokkeren)
                            Dim mnuBlokkerenReden As SchedulerMenuItem = New SchedulerMenuItem(ResourceStrings.BlockSelectionWithReason, AddressOf BlockPeriodWithName, _image5)
                            CType(e.Menu, SchedulerPopupMenu).Items.Add(mnuBlokkerenReden)
                        End If
                    End If
                Else
                    ' With no blocking present, blocking without a reason needs the edit right
                    ' plus either the older no-reason right or the V2 one. Blocking with a reason
                    ' and automatic blocking need only the edit right.
                    If GebruikerBeheerController.ActieToegestaanV2("_BlockAccommodation_NewEdit") Then
                        If GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Blokkering.Zonder reden") OrElse GebruikerBeheerController.ActieToegestaanV2("_BlockAccommodation_NewEdit_WithoutReason") Then
                            ' Blokkeren
                            Dim mnuBlokkeren As SchedulerMenuItem = New SchedulerMenuItem(ResourceStrings.BlockSelection, AddressOf BlockPeriod, _image5) With {.BeginGroup = True}
                            CType(e.Menu, SchedulerPopupMenu).Items.Add(mnuBlokkeren)
                        End If
                        Dim mnuBlokkerenReden As SchedulerMenuItem = New SchedulerMenuItem(ResourceStrings.BlockSelectionWithReason, AddressOf BlockPeriodWithName, _image5)
                        CType(e.Menu, SchedulerPopupMenu).Items.Add(mnuBlokkerenReden)
                        Dim mnuBlokkerenAuto As SchedulerMenuItem = New SchedulerMenuItem(ResourceStrings.AutomaticallyBlockPeriods, AddressOf BlockPeriodsAutomatic, _image5)
                        CType(e.Menu, SchedulerPopupMenu).Items.Add(mnuBlokkerenAuto)
                    End If
                    ' Block-all checks the same edit right again, so it is listed exactly when the
                    ' entries above are.
                    If GebruikerBeheerController.ActieToegestaanV2("_BlockAccommodation_NewEdit") Then
                        Dim mnuBlokkerenIedereen As SchedulerMenuItem = New SchedulerMenuItem(ResourceStrings.BlockAllAccommodations, AddressOf BlockAllAccommodations, _image5)
                        CType(e.Menu, SchedulerPopupMenu).Items.Add(mnuBlokkerenIedereen)
                    End If
                End If
            End If


            ' The drag-and-drop toggle is added to any menu when the user has the full edit right
            ' or the limited move right, and BeginGroup draws a separator above it.
            If GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit") OrElse GebruikerBeheerController.ActieToegestaanV2("_Reservations_Limited_MoveAccommodation") Then
                Dim mnuMoveLock As DevExpress.XtraScheduler.SchedulerMenuItem = New SchedulerMenuItem(ResourceStrings.EnableDragDrop, AddressOf EnableDragDrop, _image6) With {.BeginGroup = True}
                CType(e.Menu, SchedulerPopupMenu).Items.Add(mnuMoveLock)
            End If


        Catch ex As Exception

        End Try
    End Sub

#End Region ' Methods

End Class
