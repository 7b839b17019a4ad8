' Provides a ribbon form for editing one reservation. The constructor creates a
' ReserveringBeheerController, registers the form as its observer and passes the same controller
' to the usrReserveringEditor that fills the form, so the form, the editor and every plug-in share
' one controller. Ribbon items get localized captions and icons, then are hidden according to user
' permissions and licensed modules. Layout buttons get their drop-down menus from FillSubMenu,
' which first tears down the previous menu through ClearSubmenu, and popup handlers then record
' the chosen layout in _layoutId. SetReadOnly can lock the whole form once it has been built.
Imports Garrofen.Business.Interfaces
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Data.Extensions
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Entities
Imports Garrofen.Reserveringsprogramma.Api
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports System.Threading
Imports Unity

Partial Public Class frmReservering
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements IObserver(Of Reservering, ViewUpdateArgs)

    ''' <summary>
    ''' Field initializers run before the constructor body, so these texts are read from the
    ''' resources once per form instance, in the UI culture active at that moment.
    ''' </summary>
    Private STR_Afdrukken As String = My.Resources.UIStrings.Afdrukken
    Private STR_Afdrukvoorbeeld As String = My.Resources.UIStrings.Afdrukvoorbeeld
    Private STR_Emailen As String = My.Resources.UIStrings.Emailen
    Private STR_EmailenAlsBijlage As String = My.Resources.UIStrings.EmailenAlsBijlage
    Private STR_Opslaan As String = My.Resources.UIStrings.Opslaan

    Private varId As Long = 0
    Private DownloadedReservation As Boolean = False
    ''' <summary>
    ''' An initial and maximum count of 1 makes this semaphore a lock that only one caller can hold
    ''' at a time; it also supports asynchronous waiting.
    ''' </summary>
    Private ReadOnly _semaphore As New SemaphoreSlim(1, 1)

    ''' <summary>
    ''' Locks both the controls and the controller: clearing CanChangeDownloadStatus undoes the True
    ''' set in the constructor, so a read-only form cannot change the download status through the
    ''' controller either.
    ''' </summary>
    Public Sub SetReadOnly()
        Me.isReadonly = True
        Me.varController.CanChangeDownloadStatus = False
        ControlHelper.MakeAllReadyOnly(Me)
    End Sub

    Public Sub New()
        ' The wait cursor is set before InitializeComponent, so it shows during all the slow setup
        ' below.
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        ' Dit aanroep is vereist door de Windows Form-Designer.
        InitializeComponent()
        ' The controller must exist before the editor and the plug-ins, because both are given
        ' this same instance.
        varController = New Garrofen.ReserveringsProgramma.Controllers.ReserveringBeheerController
        ' The form registers as an observer before the editor is created, so it receives the
        ' updates the controller raises from that point on.
        varController.AddObserver(Me)
        Me.varController.CanChangeDownloadStatus = True

        ' The editor works on the form's controller, so edits made in it and ribbon actions change
        ' the same reservation state.
        varControl = New usrReserveringEditor(Me.varController)
        varControl.Dock = DockStyle.Fill
        FillPanel.Controls.Add(varControl)

        Dim plugins = PluginController.InstanceGet.GetReserveringPlugins(InstellingenBeheerController.InstanceGet.GetObservableObject())
        ' The Extra ribbon page is shown only when at least one plug-in is returned. With zero
        ' plug-ins the loop below adds nothing.
        pagePlugins.Visible = plugins.Count > 0
        For Each plugin In plugins
            Dim btnPlugin = Me.RibbonControl1.Items.CreateButton(plugin.Caption)
            ' The handler lambda captures this per-iteration local, so each button runs its own
            ' plug-in and not the last one in the list.
            Dim currentPlugin = plugin
            ' Each plug-in is initialized with the shared controller before its button exists, so
            ' a click always finds it ready.
            currentPlugin.Initialize(Me.varController)
            btnPlugin.Glyph = plugin.Icon
            btnPlugin.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
            btnPlugin.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.All
            AddHandler btnPlugin.ItemClick, Sub(sender, e) pluginClick(currentPlugin)
            pagePlugins.ItemLinks.Add(btnPlugin)
        Next

        Me.BarButtonItem2.Visibility = BarItemVisibility.Never

        Me.btnPrijzenSplitsen.Visibility = BarItemVisibility.Never

        Me.btnOpslaan.Caption = My.Resources.UIStrings.Opslaan
        Me.btnNieuw.Caption = My.Resources.UIStrings.Nieuw
        Me.bntAnnuleren.Caption = My.Resources.UIStrings.Annuleren
        Me.btnVerwijderen.Caption = My.Resources.UIStrings.Verwijderen_s
        Me.btnReservering.Caption = My.Resources.UIStrings.Reservering
        Me.btnEmailen.Caption = My.Resources.UIStrings.EmailenEnOpslaan
        Me.btnAfdrukken.Caption = My.Resources.UIStrings.AfdrukkenOpslaan
        Me.btnFactuur.Caption = My.Resources.UIStrings.Factuur
        Me.btnBetalingToevoegen.Caption = My.Resources.UIStrings.BetalingToevoegen
        Me.btnNieuweKlant.Caption = My.Resources.UIStrings.NieuweKlant
        Me.btnNieuweKosten.Caption = My.Resources.UIStrings.NieuweKosten
        Me.btnBevestiging.Caption = My.Resources.UIStrings.Bevestiging
        Me.btnAnnulering.Caption = My.Resources.UIStrings.Annulering
        Me.btnAfdrukvoorbeeld.Caption = My.Resources.UIStrings.Afdrukvoorbeeld
        Me.btnOpslaanSluiten.Caption = My.Resources.UIStrings.OpslaanEnSluiten
        Me.btnSluiten.Caption = My.Resources.UIStrings.Sluiten
        Me.btnBrieven.Caption = My.Resources.UIStrings.Brieven_s
        Me.btnNieuweOrder.Caption = My.Resources.UIStrings.OrderToevoegen
        Me.btnBlokkering.Caption = My.Resources.UIStrings.Blokkering
        Me.btnReizigerToevoegen.Caption = My.Resources.UIStrings.Reizigers

        Me.RibbonPage1.Text = My.Resources.UIStrings.Onderhoud
        Me.RibbonPageGroup1.Text = My.Resources.UIStrings.Onderhoud
        Me.groupMail.Text = My.Resources.UIStrings.Verzenden
        Me.pageAfdrukken.Text = My.Resources.UIStrings.Brieven
        Me.GroupActies.Text = My.Resources.UIStrings.Acties
        Me.pagePlugins.Text = My.Resources.UIStrings.Extra

        Me.chkIngechecked.Caption = My.Resources.UIStrings.Ingechecked

        Me.btnSplitsen.Caption = Garrofen.Dto.Resources.ResourceStrings.SplitCosts
        Me.btnAccommodatiesToevoegen.Caption = Garrofen.Dto.Resources.ResourceStrings.AddAccommodations
        Me.btnEenvoudigScherm.Caption = Garrofen.Dto.Resources.ResourceStrings.SimpleLayout

        btnHotek.Glyph = My.Resources.Resources.hotek

        lblWarning.Appearance.Image = My.Resources.Resources.warning
        lblWarning.Appearance.ImageAlign = ContentAlignment.MiddleLeft

        BarButtonItem3.ImageOptions.Image = My.Resources.nuvopos
        BarButtonItem4.ImageOptions.Image = My.Resources.nuvopos
        Me.btnkoppelingen.Caption = My.Resources.UIStrings.Koppelingen

        Me.btnHerberekenen.Caption = My.Resources.UIStrings.Herberekenen

        ' These captions replace the ones set above for btnAfdrukken and btnAfdrukvoorbeeld, and
        ' the later btnEmailen caption does the same. The ResourceStrings texts are the ones that
        ' are shown.
        Me.btnAfdrukken.Caption = Garrofen.Dto.Resources.ResourceStrings.SaveAndPrint
        Me.btnSnelAfdrukken.Caption = Garrofen.Dto.Resources.ResourceStrings.QuickPrintAndSave
        Me.btnOpslaanBijVerzenden.Caption = Garrofen.Dto.Resources.ResourceStrings.Save
        Me.btnAfdrukvoorbeeld.Caption = Garrofen.Dto.Resources.ResourceStrings.PrintPreview
        Me.btnEmailen.Caption = Garrofen.Dto.Resources.ResourceStrings.SaveAndEmail

        Me.btnHerberekenen.ImageOptions.SvgImage = My.Resources.svgImages.calculator
        Me.Dymo.ImageOptions.Image = My.Resources.dymoicon
        Me.Dymo.ImageOptions.LargeImage = My.Resources.dymoicon

        Me.btnOpslaan.ImageOptions.SvgImage = My.Resources.svgImages.floppy_disk
        btnNieuw.ImageOptions.SvgImage = My.Resources.svgImages.document_new
        bntAnnuleren.ImageOptions.SvgImage = My.Resources.svgImages.undo
        btnVerwijderen.ImageOptions.SvgImage = My.Resources.svgImages.delete
        Me.btnReservering.ImageOptions.SvgImage = My.Resources.svgImages.calendar_31
        Me.btnEmailen.ImageOptions.Image = My.Resources.mail3
        Me.btnEmailen.ImageOptions.SvgImage = My.Resources.svgImages.mail_open2
        Me.btnAfdrukken.ImageOptions.Image = My.Resources.printer
        Me.btnAfdrukken.ImageOptions.SvgImage = My.Resources.svgImages.printer
        Me.btnSnelAfdrukken.ImageOptions.Image = My.Resources.printer
        Me.btnSnelAfdrukken.ImageOptions.SvgImage = My.Resources.svgImages.printer
        Me.btnOpslaanBijVerzenden.ImageOptions.Image = My.Resources.disk_blue
        Me.btnOpslaanBijVerzenden.ImageOptions.SvgImage = My.Resources.svgImages.floppy_disk
        Me.btnAfdrukvoorbeeld.ImageOptions.Image = My.Resources.document_view
        Me.btnAfdrukvoorbeeld.ImageOptions.SvgImage = My.Resources.svgImages.selection_view
        btnFactuur.ImageOptions.SvgImage = My.Resources.svgImages.contract
        Me.btnBetalingToevoegen.ImageOptions.SvgImage = My.Resources.svgImages.credit_cards
        Me.btnNieuweKlant.ImageOptions.Image = My.Resources.user1
        Me.btnNieuweKlant.ImageOptions.SvgImage = My.Resources.svgImages.user_svg
        Me.btnNieuweKosten.ImageOptions.Image = My.Resources.paperclip
        Me.btnNieuweKosten.ImageOptions.SvgImage = My.Resources.svgImages.paperclip_svg
        btnBevestiging.ImageOptions.SvgImage = My.Resources.svgImages.document_ok_svg
        btnAnnulering.ImageOptions.SvgImage = My.Resources.svgImages.document_stop
        Me.btnOpslaanSluiten.ImageOptions.SvgImage = My.Resources.svgImages.floppy_disk_svg_ok
        Me.btnSluiten.ImageOptions.Image = My.Resources.exit1
        Me.btnSluiten.ImageOptions.SvgImage = My.Resources.svgImages.door_exit
        Me.btnBrieven.ImageOptions.Image = My.Resources.text_rich_colored
        Me.btnBrieven.ImageOptions.SvgImage = My.Resources.svgImages.text
        Me.btnNieuweOrder.ImageOptions.SvgImage = My.Resources.svgImages.document_new
        btnBlokkering.ImageOptions.SvgImage = My.Resources.svgImages.document_lock_svg
        btnReizigerToevoegen.ImageOptions.SvgImage = My.Resources.svgImages.user_add_svg
        BarButtonItem2.ImageOptions.SvgImage = My.Resources.svgImages.copy

        chkIngechecked.ImageOptions.SvgImage = My.Resources.svgImages.key3

        btnNuvoposExport.ImageOptions.SvgImage = My.Resources.svgImages.arrow_right_svg
        btnNuvoposImport.ImageOptions.Image = My.Resources.document_into
        btnNuvoposImport.ImageOptions.SvgImage = My.Resources.svgImages.document_into_pgn
        btnVerwijderNuvopos.ImageOptions.SvgImage = My.Resources.svgImages.delete

        btnBetalingen.ImageOptions.Image = My.Resources.creditcards_add

        btnEenvoudigScherm.ImageOptions.SvgImage = My.Resources.svgImages.window

        btnSplitsen.ImageOptions.SvgImage = My.Resources.svgImages.cut

        btnCatControl.ImageOptions.Image = My.Resources._32cat

        btnAccommodatiesToevoegen.ImageOptions.SvgImage = My.Resources.svgImages.houses

        btnkoppelingen.ImageOptions.SvgImage = My.Resources.svgImages.graph_connection

        btnCreditCard.ImageOptions.SvgImage = My.Resources.svgImages.credit_card

        btnAnnuleringHerberekenen.ImageOptions.SvgImage = My.Resources.svgImages.document_stop

        ' The permission and licence checks run after the captions and icons are set, and they
        ' only hide items. The add-payment button is hidden again by the _Payments_NewEdit check
        ' further down, so it is shown only when both payment rights are granted.
        If GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Betalingen") = False Then
            Me.btnBetalingToevoegen.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            ' Without the payments right, the editor's payment grid is hidden as well as the
            ' button.
            varControl.GridControlBetalingen.Visible = False
        End If

        'Actie niet toegestaan
        If GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Wijzigen") = False OrElse
            GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Deblokkeren") = False Then
            ' Blocking needs both rights. Lacking either Wijzigen or Deblokkeren hides the button.
            Me.btnBlokkering.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        End If
        'Actie niet toegestaan
        If GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Verwijderen") = False Then
            btnVerwijderen.Visibility = BarItemVisibility.Never
        End If

        'Licentie
        If LicentiecodeController.IsModuleActive(Garrofen.Business.Interfaces.GarrofenModule.CATcontrol) = False Then
            btnCatControl.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        End If
        If LicentiecodeController.IsModuleActive(Garrofen.Business.Interfaces.GarrofenModule.Hotek) = False Then
            btnHotek.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        End If
        'actie niet toegestaan
        If GebruikerBeheerController.ActieToegestaanV2("_Payments_NewEdit") = False Then
            Me.btnBetalingToevoegen.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        End If

        ' The mail controller is resolved through Unity from the shared root container, not
        ' created directly.
        _mandrillController = Garrofen.Shared.Container.RootContainer.Resolve(Of IMandrillController)()

        ' The simple-layout toggle starts in the state the user last saved.
        Me.btnEenvoudigScherm.Down = My.Settings.EenvoudigInvoerReserveringen


        ' Restores the saved position, size and maximized state of this form.
        UIHelper.PositionForm(Me, My.Settings.frmResLeft, My.Settings.frmResTop, My.Settings.frmResWidth, My.Settings.frmResHeight, My.Settings.frmResMaximized)
    End Sub


    ''' <summary>
    ''' Maps a flag to a two-state ribbon visibility: True gives Always and False gives Never.
    ''' </summary>
    Private Function Visibility(visible As Boolean) As DevExpress.XtraBars.BarItemVisibility
        If visible Then
            Return BarItemVisibility.Always
        Else
            Return BarItemVisibility.Never
        End If
    End Function

    ''' <summary>
    ''' Precondition: button.DropDownControl must not be Nothing. If it is anything other than the
    ''' shared mnuVerzenden, it must be a PopupMenu or the DirectCast throws. RemoveHandler does
    ''' nothing for a handler that is not attached, so this can run before a menu was ever filled.
    ''' </summary>
    Private Sub ClearSubmenu(button As DevExpress.XtraBars.BarButtonItem)
        RemoveHandler button.DropDownControl.Popup, AddressOf SetLayoutIDSubItem

        ' The shared mnuVerzenden is left intact; only a per-button menu built by FillSubMenu has
        ' its entries torn down.
        If button.DropDownControl Is mnuVerzenden = False Then
            Dim menu = DirectCast(button.DropDownControl, PopupMenu)
            RemoveHandler menu.BeforePopup, AddressOf MenuPopup
            ' The loop walks backwards so that indices still to be visited stay valid while links
            ' are disposed and items are removed.
            For i As Integer = menu.ItemLinks.Count - 1 To 0 Step -1
                Dim link = menu.ItemLinks(i)

                ' Each sub-item was created as a BarButtonItem with mnuVerzenden as its drop-down.
                ' Its Popup handler is detached so that a stale subscription does not keep writing
                ' _layoutId.
                If CType(link.Item, BarButtonItem).DropDownControl IsNot Nothing Then
                    RemoveHandler CType(link.Item, BarButtonItem).DropDownControl.Popup, AddressOf SetLayoutIDSubItem
                End If
                RemoveHandler CType(link.Item, BarButtonItem).ItemClick, AddressOf CancelInAirbnb

                link.Item.Dispose()
                link.Dispose()
                'removes the link from the menu
                button.Manager.Items.Remove(link.Item)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds a layout button. With two or more layouts, or when fillForAirbnb is set, the button
    ''' gets its own submenu with one entry per layout. With exactly one layout, the button itself
    ''' carries that layout's ID. With none, the button is only hidden and keeps its old Tag.
    ''' </summary>
    Private Sub FillSubMenu(button As DevExpress.XtraBars.BarButtonItem, layouts As IEnumerable(Of ReserveringLayoutLijstItem), Optional fillForAirbnb As Boolean = False)

        ' An empty layouts collection hides the button. The method still clears the old submenu.
        button.Visibility = Visibility(layouts.Any)

        Me.ClearSubmenu(button)
        ' Example: layouts A (ID 5) and B (ID 7) give a submenu with two entries tagged 5 and 7.
        ' Opening mnuVerzenden from entry B sets _layoutId to 7.
        If layouts.Count > 1 OrElse fillForAirbnb Then
            Dim menu As New PopupMenu
            AddHandler menu.BeforePopup, AddressOf MenuPopup

            For Each layout As ReserveringLayoutLijstItem In layouts
                ' Every entry opens the shared mnuVerzenden, so one send menu serves all layouts.
                ' The layout is told apart only by the Tag of the entry that activated it.
                Dim nbutton = New BarButtonItem() With {
                 .DropDownControl = mnuVerzenden,
                 .Caption = layout.Naam
                }
                nbutton.Visibility = BarItemVisibility.Always
                nbutton.ButtonStyle = BarButtonStyle.DropDown
                ' The item is registered with the bar manager before it is linked into the menu,
                ' as DevExpress menus show items that belong to a manager.
                button.Manager.Items.Add(nbutton)
                menu.ItemLinks.Add(nbutton)
                nbutton.Tag = layout.ID
                nbutton.ActAsDropDown = True
                AddHandler nbutton.DropDownControl.Popup, AddressOf SetLayoutIDSubItem
            Next
            ' The new menu replaces the button's drop-down. A later ClearSubmenu recognizes it
            ' because it is not mnuVerzenden.
            button.DropDownControl = menu
        Else
            If layouts.Count = 1 Then
                ' Example: a single layout with ID 5 sets Tag to 5, and opening the button's
                ' existing drop-down sets _layoutId to 5.
                button.Tag = layouts.First.ID
                AddHandler button.DropDownControl.Popup, AddressOf SetLayoutIDSubItem
            End If
        End If

    End Sub

    Private Sub MenuPopup(sender As Object, e As EventArgs)
        ' Runs before a per-button submenu opens and passes the ribbon button that opened it on.
        ' The casts assume the menu was activated through a BarButtonItemLink.
        DetermineItemToCreate(CType(CType(sender, PopupMenu).Activator, DevExpress.XtraBars.BarButtonItemLink).Item)
    End Sub

    Private Sub SetLayoutIDSubItem(s As Object, e As EventArgs)
        ' Stores the Tag of the item whose link opened the menu, whether that is the layout button
        ' or a submenu entry. CInt turns a Tag of Nothing into 0.
        _layoutId = CInt(CType(CType(s, PopupMenu).Activator, DevExpress.XtraBars.BarItemLink).Item.Tag)
    End Sub
    ''' <summary>
    ''' Click on a plug-in's button: runs the plug-in on the reservation being edited.
    ''' </summary>
    Private Sub pluginClick(plugin As IGarrofenPluginReservering)
        ' A plug-in refuses with an exception whose message is meant for the user.
        Try
            plugin.Execute()
        Catch ex As Exception
            ' The error is shown in a modal box owned by this form and is not rethrown, so the
            ' form stays open with the reservation unchanged by this handler.
            XtraMessageBox.Show(Me, ex.Message, "Fout opgetreden", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
