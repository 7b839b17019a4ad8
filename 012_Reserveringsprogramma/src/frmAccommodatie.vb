' Hosts the accommodation editor control and wires it to an AccommodatieBeheerController. The form
' registers as observer of that controller and of the shared reservation list controller, so its
' title, order button and reservation history refresh when either notifies. The ribbon actions for
' navigation, copy, new, cancel, delete and save all go through the controller, and the ones that
' leave the current record first ask through DoorgaanNaOpslaan whether to save pending changes.
' Saving renumbers the images, recompresses non-JPEG images on a background task, takes the
' blocking rows from the grid, calls Update and writes an audit record. Window bounds are read
' from settings in the constructor and written back when the form closes.
Imports System.ComponentModel
Imports System.IO
Imports System.Threading.Tasks
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraScheduler
Imports Perrich.SepaWriter
Imports Reserveringsprogramma.My.Resources
Imports Unity
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Helpers

Public Class frmAccommodatie
    Inherits BaseForm
    Implements IObserver(Of Garrofen.Data.Models.Accommodatie, ViewUpdateArgs), IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

    ''' <summary>
    ''' Chooses between the Object and the Accommodatie title format in UpdateView, and is passed to
    ''' the controller's Create calls.
    ''' </summary>
    Private ReadOnly _isObject As Boolean
    Private Const KORTING_HERBEREKENEN As String = "KortingenHerberekenen"
    Private Const KORTING_OVERNEMEN As String = "KortingenOvernemen"
    Private varControl As usrAccommodatieEditor
    ''' <summary>
    ''' ID of the current accommodation, refreshed by UpdateView and after every save; the audit
    ''' records and the new-order button use it.
    ''' </summary>
    Private varId As Integer
    Private varController As Controllers.AccommodatieBeheerController
    ''' <summary>
    ''' One-shot timer: it is started in the constructor and stopped in its own Tick handler, so the
    ''' handler runs once, about two seconds after construction.
    ''' </summary>
    Private WithEvents varTimer As New System.Windows.Forms.Timer

    ''' <summary>
    ''' The rights keys are the same literals that frmAccommodatie_Shown checks directly, so a
    ''' renamed key must be changed in both places.
    ''' </summary>
    Public Overrides ReadOnly Property CreateUpdateRightsKey As String
        Get
            Return "_Accommodations_NewEdit"
        End Get
    End Property
    Public Overrides ReadOnly Property VisibleRightsKey As String
        Get
            Return "_Accommodations"
        End Get
    End Property
    Public Overrides ReadOnly Property DeleteRightsKey As String
        Get
            Return "_Accommodations_Delete"
        End Get
    End Property
    Public Overrides ReadOnly Property PartialUpdateRightsKey As String
        Get
            Return "_Accommodations_Limited"
        End Get
    End Property

    Public Sub New(isObject As Boolean)

        ' This call is required by the designer.
        InitializeComponent()
        ' The ribbon items are created here because OnCreateControl later sets their captions and
        ' adds them to groups, which would fail on Nothing otherwise.
        btnCopy = New DevExpress.XtraBars.BarButtonItem()
        btnNieuwePrijs = New DevExpress.XtraBars.BarButtonItem()
        btnNieuweOrder = New DevExpress.XtraBars.BarButtonItem()
        groupPrijzen = New RibbonPageGroup()
        _isObject = isObject
        varController = New Controllers.AccommodatieBeheerController()
        ' Registering as observer before any Read or Create makes every later load, navigation or
        ' change call UpdateView, which sets the title and varId.
        varController.AddObserver(Me)
        varControl = New usrAccommodatieEditor(varController)

        varControl.Dock = DockStyle.Fill
        frmAccommodatie_Fill_Panel.Controls.Add(varControl)
        ' Restores the window from the bounds that frm_FormClosing stores.
        UIHelper.PositionForm(Me, My.Settings.frmAccLeft, My.Settings.frmAccTop, My.Settings.frmAccWidth, My.Settings.frmAccHeight, My.Settings.frmAccMaximized)

        varTimer.Interval = 2000
        varTimer.Start()

        ' These three checkboxes stay disabled until varTimer_Tick enables them, about two seconds
        ' after construction.
        varControl.chkOnlineTonen.Enabled = False
        varControl.chkHuisdieren.Enabled = False
        varControl.chkBeschikbaarInEigenarenomgeving.Enabled = False

        ' Any change to the shared reservation list calls the second UpdateView overload, which
        ' refreshes the reservation history in the editor.
        Controllers.ReserveringLijstController.InstanceGet().AddObserver(Me)
    End Sub

    Friend WithEvents btnCopy As BarButtonItem
    Friend WithEvents btnNieuweOrder As BarButtonItem
    Friend WithEvents btnNieuwePrijs As BarButtonItem
    Friend WithEvents groupPrijzen As RibbonPageGroup
    Friend WithEvents btnSymbols As BarButtonItem
    Friend WithEvents btnCommissieAfspraken As BarButtonItem
    Friend WithEvents groupActies As RibbonPageGroup

    ''' <summary>
    ''' Builds two ribbon groups. Prijzen holds the new-price and copy buttons. Acties holds the
    ''' new-order button, but only when the Reserveren module is licensed, followed by the
    ''' commission-agreements and special-characters buttons.
    ''' </summary>
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()

        btnCopy.Caption = UIStrings.GegevensKopieren
        btnCopy.Glyph = My.Resources.copy
        btnCopy.LargeGlyph = My.Resources.copy1
        btnCopy.ImageOptions.SvgImage = My.Resources.svgImages.copy
        btnCopy.Name = "btnCopy"
        btnCopy.RibbonStyle = RibbonItemStyles.All

        btnNieuwePrijs.Caption = UIStrings.NieuwePrijzenInvoeren
        btnNieuwePrijs.Glyph = My.Resources.currency_euro
        btnNieuwePrijs.LargeGlyph = My.Resources.currency_euro1
        btnNieuwePrijs.ImageOptions.SvgImage = My.Resources.svgImages.currency_euro
        btnNieuwePrijs.Name = "btnNieuwePrijs"
        btnNieuwePrijs.RibbonStyle = RibbonItemStyles.All

        groupPrijzen.ItemLinks.Add(btnNieuwePrijs)
        groupPrijzen.ItemLinks.Add(btnCopy)
        groupPrijzen.Name = "groupPrijzen"
        groupPrijzen.ShowCaptionButton = False
        groupPrijzen.Text = UIStrings.Prijzen
        pageHome.Groups.Add(groupPrijzen) 'toegevoegd 6-8-2021
        groupActies = New RibbonPageGroup()
        ' When the module is inactive, btnNieuweOrder still exists but is never linked to a group,
        ' so the visibility UpdateView gives it has no effect on screen.
        If Controllers.LicentiecodeController.IsModuleActive(GarrofenModule.Reserveren) Then

            btnNieuweOrder.Caption = UIStrings.NieuweOrder
            btnNieuweOrder.Glyph = My.Resources.document_new
            btnNieuweOrder.LargeGlyph = My.Resources.document_new1
            btnNieuweOrder.ImageOptions.SvgImage = My.Resources.svgImages.document_new
            btnNieuweOrder.Name = "btnNieuweOrder"
            btnNieuweOrder.RibbonStyle = RibbonItemStyles.All

            groupActies.ItemLinks.Add(btnNieuweOrder)
        End If

        btnCommissieAfspraken = New BarButtonItem()
        btnCommissieAfspraken.Caption = "Commissieafspraken"
        btnCommissieAfspraken.ImageOptions.SvgImage = My.Resources.svgImages.contract
        btnCommissieAfspraken.Name = "btnCommissieAfspraken "
        btnCommissieAfspraken.RibbonStyle = (RibbonItemStyles.Large Or RibbonItemStyles.SmallWithText)
        ' This button is always added here, and UpdateView hides it while the Commissieafspraken
        ' feature flag is off.
        groupActies.ItemLinks.Add(btnCommissieAfspraken)
        btnSymbols = New BarButtonItem()
        btnSymbols.Caption = "Speciale tekens"
        btnSymbols.ImageOptions.SvgImage = My.Resources.svgImages.font
        btnSymbols.RibbonStyle = (RibbonItemStyles.Large Or RibbonItemStyles.SmallWithText)
        btnSymbols.Manager = Me.RibbonControl1.Manager
        groupActies.ItemLinks.Add(btnSymbols)
        groupActies.Name = "groupActies"
        groupActies.ShowCaptionButton = False
        groupActies.Text = UIStrings.Acties
        pageHome.Groups.Add(groupActies)
    End Sub

    ''' <summary>
    ''' Exposes the Integer varId as Long. It is 0 until UpdateView has seen an item.
    ''' </summary>
    Public ReadOnly Property Id As Long
        Get
            Return varId
        End Get
    End Property

    ''' <summary>
    ''' A read failure only shows a message. The form stays open with whatever the controller
    ''' already holds.
    ''' </summary>
    Public Sub Read(id As Integer)
        Try
            varController.Read(id)
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, String.Format(UIStrings.FoutBijHetLezenVanHetItemX0, ex.Message), UIStrings.LezenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' When the accommodation limit is exceeded, the form closes and the exception is rethrown so
    ''' the caller can report it. Other exceptions pass through unhandled here.
    ''' </summary>
    Public Sub Create(groep As Integer?)
        Try
            varController.Create(groep, _isObject)
        Catch ex As Controllers.MaxAantalAccommodatiesOverschreden
            Me.Close()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same as the overload above but without a group. OnItemNieuw catches the rethrown limit
    ''' exception and shows the limit message.
    ''' </summary>
    Public Sub Create()
        Try
            varController.Create(_isObject)
        Catch ex As Controllers.MaxAantalAccommodatiesOverschreden
            Me.Close()
            Throw
        End Try
    End Sub


    Private Sub btnSymbols_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnSymbols.ItemClick
        Dim symbols As Form = New frmSymbols()
        symbols.StartPosition = FormStartPosition.CenterScreen
        ' Shown modeless with this form as owner, so the symbol window stays above the editor and
        ' closes with it.
        symbols.Show(Me)
    End Sub

#Region "Navigatie"

    ''' <summary>
    ''' The navigation handlers share one pattern. They move only when DoorgaanNaOpslaan returns
    ''' True, which means no pending changes, the user chose to discard them, or the save succeeded.
    ''' They then reset the editor to its first tab. The limit exception shows its message and
    ''' closes the form, and any other error only shows a message.
    ''' </summary>
    Protected Overrides Sub OnItemFirst()
        Try
            If (DoorgaanNaOpslaan()) Then
                varController.GotoFirst()

                varControl.tabIcal.SelectedTabPageIndex = 0
            End If

        Catch ex As Controllers.MaxAantalAccommodatiesOverschreden
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, String.Format(UIStrings.MaxAccommodatiesOverschreven), UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, String.Format(UIStrings.FoutBijHetMakenX0, ex.Message), UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Same guard, tab reset and error handling as OnItemFirst, moving to the previous record.
    ''' </summary>
    Protected Overrides Sub OnItemPrev()
        Try
            If (DoorgaanNaOpslaan()) Then
                varController.GotoPrev()

                varControl.tabIcal.SelectedTabPageIndex = 0
            End If

        Catch ex As Controllers.MaxAantalAccommodatiesOverschreden
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, String.Format(UIStrings.MaxAccommodatiesOverschreven), UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, String.Format(UIStrings.FoutBijHetMakenX0, ex.Message), UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Same guard, tab reset and error handling as OnItemFirst, moving to the next record.
    ''' </summary>
    Protected Overrides Sub OnItemNext()
        Try
            If (DoorgaanNaOpslaan()) Then
                varController.GotoNext()

                varControl.tabIcal.SelectedTabPageIndex = 0
            End If

        Catch ex As Controllers.MaxAantalAccommodatiesOverschreden
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, String.Format(UIStrings.MaxAccommodatiesOverschreven), UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, String.Format(UIStrings.FoutBijHetMakenX0, ex.Message), UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Same guard, tab reset and error handling as OnItemFirst, moving to the last record.
    ''' </summary>
    Protected Overrides Sub OnItemLast()
        Try
            If (DoorgaanNaOpslaan()) Then
                varController.GotoLast()

                varControl.tabIcal.SelectedTabPageIndex = 0
            End If

        Catch ex As Controllers.MaxAantalAccommodatiesOverschreden
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, String.Format(UIStrings.MaxAccommodatiesOverschreven), UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, String.Format(UIStrings.FoutBijHetMakenX0, ex.Message), UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

#End Region

#Region "Copy Navigatie"

    ''' <summary>
    ''' Copying can run into the accommodation limit, so it uses the same save guard and the same
    ''' limit handling as navigation.
    ''' </summary>
    Protected Overrides Sub OnItemCopy()
        Try
            If (DoorgaanNaOpslaan()) Then
                varController.CopyAccommodatie()

                varControl.tabIcal.SelectedTabPageIndex = 0
            End If

        Catch ex As Controllers.MaxAantalAccommodatiesOverschreden
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, String.Format(UIStrings.MaxAccommodatiesOverschreven), UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, String.Format(UIStrings.FoutBijHetMakenX0, ex.Message), UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

#End Region

#Region "Item Acties"

    ''' <summary>
    ''' Returns True when nothing needs saving. With pending changes, Yes returns the result of
    ''' Opslaan, so a failed save keeps the caller on the record. No returns True and the changes
    ''' are dropped. Cancel, the default button, also covers closing the box, and returns False.
    ''' </summary>
    Private Function DoorgaanNaOpslaan() As Boolean
        If (varController.NeedsSave()) Then
            Dim result As System.Windows.Forms.DialogResult

            result = DevExpress.XtraEditors.XtraMessageBox.Show(Me, UIStrings.WijzigingenNogNietOpgeslagen, UIStrings.WijzigingenOpslaan, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)
            If (result = System.Windows.Forms.DialogResult.Yes) Then
                Return Opslaan()

            ElseIf (result = System.Windows.Forms.DialogResult.No) Then
                Return True
            Else
                Return False
            End If
        End If

        Return True
    End Function

    Protected Overrides Sub OnItemNieuw()
        Try
            If (DoorgaanNaOpslaan()) Then
                ' Calls the parameterless Create, which uses _isObject and no group.
                Create()
            End If

        Catch ex As Controllers.MaxAantalAccommodatiesOverschreden
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, String.Format(UIStrings.MaxAccommodatiesOverschreven), UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, String.Format(UIStrings.FoutBijHetMakenX0, ex.Message), UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Protected Overrides Function OnItemOpslaan() As Boolean
        Try
            ' Opslaan already catches its own exceptions and returns False. This catch covers
            ' anything that still escapes.
            Return Opslaan()

        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, String.Format(UIStrings.FoutBijHetOpslaanX0, ex.Message), UIStrings.OpslaanMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End Try
    End Function

    Protected Overrides Sub OnItemAnnuleren()
        Try
            ' A new unsaved record (ID 0) or a record without changes closes the form. Otherwise
            ' the pending changes go to the controller's Cancel and the form stays open.
            If (varController.Accommomodatie.ID = 0) Then
                Me.Close()
            ElseIf Not varController.NeedsSave() Then
                Me.Close()
            Else
                varController.Cancel()
            End If

        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, String.Format(UIStrings.FoutBijHetAnnulerenX0, ex.Message), UIStrings.AnnulerenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Protected Overrides Sub OnItemVerwijderen()
        ' The confirmation defaults to No (Button2), so pressing Enter does not delete.
        If (DevExpress.XtraEditors.XtraMessageBox.Show(Me, UIStrings.AccommodatieVerwijderen, UIStrings.AccommodatieVerwijderenCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes) Then
            Try

                varController.Delete()
                Try
                    ' The audit record uses varId from the last UpdateView. Any audit error is
                    ' swallowed so that a delete that already succeeded still closes the form.
                    Controllers.AuditBeheerController.AddAuditRecord(CrudActie.DELETE, Garrofen.Data.Models.BusinessType.ACCOMMODATIE, "", "", varId, "Verwijderd door gebruiker", 0, Nothing)

                Catch ex As Exception
                    'ignore, maar toegevoegd op 19-08-2021 omdat ging een keer fout
                End Try
                Me.Close()

            Catch e As Data.SqlClient.SqlException
                DevExpress.XtraEditors.XtraMessageBox.Show(Me, UIStrings.AccommodatieInGebruik, UIStrings.KanAccmmodatieNietVerwijderen, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                DevExpress.XtraEditors.XtraMessageBox.Show(Me, String.Format(UIStrings.FoutBijHetVerwijderenX0, ex.Message), UIStrings.VerwijderenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Called by the controller whenever the accommodation changes. The title shows the item's text
    ''' followed by " * " while NeedsSave is true, for example a title ending in " * " right after a
    ''' field edit.
    ''' </summary>
    Public Sub UpdateView(observable As Garrofen.Data.Models.Accommodatie, viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of Garrofen.Data.Models.Accommodatie, ViewUpdateArgs).UpdateView
        Dim item = varController.Accommomodatie
        If item IsNot Nothing Then
            Me.Text = If(_isObject,
                         String.Format(UIStrings.ObjectX0X1, item, If(varController.NeedsSave(), " * ", "")),
                         String.Format(UIStrings.AccommodatieX0X1, item, If(varController.NeedsSave(), " * ", "")))
            varId = item.ID
            If (btnNieuweOrder IsNot Nothing) Then
                ' The new-order button is shown only when the accommodation has an owner (Eigenaar
                ' has a value).
                If (varController.Accommomodatie.Eigenaar.HasValue) Then
                    btnNieuweOrder.Visibility = BarItemVisibility.Always
                Else
                    btnNieuweOrder.Visibility = BarItemVisibility.Never
                End If
            End If
            ' The feature flag is resolved from the container on every notification. This code
            ' only hides the button and never makes it visible again.
            If (Not Garrofen.Shared.Container.RootContainer.Resolve(Of IFeatureFlagValidator)().IsFeatureFlagEnabled("Commissieafspraken")) Then
                btnCommissieAfspraken.Visibility = BarItemVisibility.Never
            End If
        End If
    End Sub

    ''' <summary>
    ''' With unsaved changes, answering No cancels the close and returns before the bounds are
    ''' stored. Yes closes without saving.
    ''' </summary>
    Private Sub frm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Not varController.Accommomodatie Is Nothing Then
            If varController.NeedsSave Then
                If DevExpress.XtraEditors.XtraMessageBox.Show(Me, UIStrings.WijzigingenNogNietOpgeslagen, UIStrings.SchermVerlaten, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                    e.Cancel = True
                    Return
                End If
            End If
        End If
        ' Only reached when the close goes ahead. The constructor reads these values back through
        ' UIHelper.PositionForm.
        My.Settings.frmAccLeft = Me.Left
        My.Settings.frmAccTop = Me.Top
        My.Settings.frmAccWidth = Me.Width
        My.Settings.frmAccHeight = Me.Height
        My.Settings.frmAccMaximized = (Me.WindowState = FormWindowState.Maximized)
    End Sub

    Private Sub btnNieuwePrijs_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnNieuwePrijs.ItemClick
        ' Starts a new discount period without preset values.
        varControl.NieuweKortingPeriode(Nothing, Nothing)
    End Sub

    Private Sub btnNieuweOrder_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnNieuweOrder.ItemClick
        Try
            ' The order form is shown first and then filled for the current accommodation through
            ' varId.
            Dim reservering As New frmReservering With {.StartPosition = FormStartPosition.CenterParent}
            reservering.Show()
            reservering.CreateOrderAccommodatie(varId)
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, String.Format(UIStrings.FoutBijHetMakenVanDeOrderX0, ex.Message), UIStrings.OrderMakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub btnCopy_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnCopy.ItemClick
        Try
            Using frm = New SelectAccommodatie(varController.Accommomodatie.ID)
                frm.StartPosition = FormStartPosition.CenterParent
                If frm.ShowDialog(Me) = DialogResult.OK Then
                    ' The wait form is shown only after the dialog returns OK, and the copy runs
                    ' while it is visible.
                    DevExpress.XtraSplashScreen.SplashScreenManager.ShowForm(GetType(WaitForm1), True, True)
                    varController.CopyFromAccommodatie(frm.VanAccommodatie, frm.CopySoort, frm.SelectedAccommodaties, frm.AlleJaren)
                End If
            End Using
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, String.Format(UIStrings.FoutBijHetKopieërenVanDeKortingenX0, ex.Message), UIStrings.KopieërenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Try
                ' Runs on every path, including a cancelled dialog where no wait form was shown.
                ' The inner Try swallows any error CloseForm raises.
                DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm(False)
            Catch ex As Exception
            End Try
        End Try
    End Sub

    Private Sub frmAccommodatie_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Public Sub UpdateView(observable As List(Of ReserveringLijstItem), viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs).UpdateView

        ' Refreshes the editor's reservation history whenever the reservation list notifies.
        varControl.HistorieReserveringenBijwerken()
    End Sub

    Private Sub varTimer_Tick(sender As Object, e As EventArgs) Handles varTimer.Tick
        Try
            ' Enables the checkboxes the constructor disabled. The timer is stopped even when
            ' varControl is Nothing.
            If varControl IsNot Nothing Then
                varControl.chkOnlineTonen.Enabled = True
                varControl.chkHuisdieren.Enabled = True
                varControl.chkBeschikbaarInEigenarenomgeving.Enabled = True
            End If

            varTimer.Stop()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmAccommodatie_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Only users with the limited right who lack the full edit right get here. Each sub-right
        ' makes its own tabs editable: descriptions unlock tabOnline and tabTalen, features unlock
        ' tabKenmerken and XtraTabControl1, images unlock tabAfbeeldingen.
        If (Not Controllers.GebruikerBeheerController.ActieToegestaanV2("_Accommodations_NewEdit") AndAlso
            Controllers.GebruikerBeheerController.ActieToegestaanV2("_Accommodations_Limited")) Then
            If (Controllers.GebruikerBeheerController.ActieToegestaanV2("_Accommodations_Limited_Descriptions")) Then
                ControlHelper.MakeAllEditable(varControl.tabOnline)
                ControlHelper.MakeAllEditable(varControl.tabTalen)
            End If
            If (Controllers.GebruikerBeheerController.ActieToegestaanV2("_Accommodations_Limited_Features")) Then
                ControlHelper.MakeAllEditable(varControl.tabKenmerken)
                ControlHelper.MakeAllEditable(varControl.XtraTabControl1)
            End If
            If (Controllers.GebruikerBeheerController.ActieToegestaanV2("_Accommodations_Limited_Images")) Then
                ControlHelper.MakeAllEditable(varControl.tabAfbeeldingen)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Implements DisableNotify for the accommodation observer interface.
    ''' </summary>
    Public Property DisableNotify As Boolean Implements IObserver(Of Garrofen.Data.Models.Accommodatie, ViewUpdateArgs).DisableNotify

    ''' <summary>
    ''' The reservation-list interface gets its own DisableNotify backing, separate from the
    ''' property above.
    ''' </summary>
    Private Property IObserver_DisableNotify As Boolean Implements IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs).DisableNotify

    Private Function Opslaan() As Boolean
        Try
            ' RunSync blocks the calling UI thread until the background image pass has finished,
            ' so the steps after it always see the processed images.
            AsyncHelpers.RunSync(Async Function()
                                     Await Task.Run(Sub()
                                                        For i As Integer = 0 To varController.Accommomodatie.AccommodatieAfbeelding.Count - 1
                                                            ' Order numbers follow list position, so three
                                                            ' images get 0, 1 and 2.
                                                            varController.Accommomodatie.AccommodatieAfbeelding(i).OrderNumber = i
                                                            ' Images with no bytes are skipped and keep their
                                                            ' empty array.
                                                            If varController.Accommomodatie.AccommodatieAfbeelding(i).Afbeelding.Length <> 0 Then
                                                                Using ms As New MemoryStream(varController.Accommomodatie.AccommodatieAfbeelding(i).Afbeelding)
                                                                    Dim img As System.Drawing.Image = System.Drawing.Image.FromStream(ms)
                                                                    ' JPEG images are kept as they are. Any other format
                                                                    ' is re-encoded through ImageCompressor as JPEG, and
                                                                    ' the result replaces the stored bytes.
                                                                    If Not System.Drawing.Imaging.ImageFormat.Jpeg.Equals(img.RawFormat) Then
                                                                        ' Image.FromStream has read from the stream, so it
                                                                        ' is rewound before the compressor reads it again.
                                                                        ms.Position = 0
                                                                        Using output As New MemoryStream()
                                                                            Dim compressed As Stream = ImageCompressor.GetCompressedImage(ms, 2048, 0, CompressType.Jpeg)
                                                                            compressed.Position = 0
                                                                            compressed.CopyTo(output)
                                                                            output.Position = 0
                                                                            varController.Accommomodatie.AccommodatieAfbeelding(i).Afbeelding = output.ToArray()
                                                                        End Using
                                                                    End If
                                                                End Using
                                                            End If
                                                        Next
                                                    End Sub)
                                 End Function)
            ' Remembers the start of the scheduler's visible range so the view can return to it
            ' after Update.
            Dim startDatum As Date = varControl.SchedulerControl2.TimelineView.GetVisibleIntervals().Start
            varControl.GridViewAccommodatieKosten.FocusedRowHandle = 0
            ' Moves focus in the cost grid and posts the blocking grid's active editor so that
            ' values still being edited reach the data sources before they are read.
            varControl.GridViewBlokkering.PostEditor()
            ' The blocking list is replaced by a copy of the grid's BindingList. A data source of
            ' another type makes the cast fail, and the general catch then reports it.
            varController.Accommomodatie.AccommodatieBlokkering = CType(varControl.GridControlBlokkering.DataSource, BindingList(Of Garrofen.Data.Models.AccommodatieBlokkering)).ToList()
            ' Checked before Update because Update gives a new record its ID, after which the
            ' CREATE and UPDATE cases could no longer be told apart.
            Dim isNieuw As Boolean = varController.Accommomodatie.ID = 0
            varController.Update()
            varId = varController.Accommomodatie.ID
            varControl.SchedulerControl2.GoToDate(startDatum)
            Try
                ' Stores a JSON snapshot of the saved accommodation. Any audit error is swallowed
                ' so a successful save still returns True.
                Controllers.AuditBeheerController.AddAuditRecord(If(isNieuw, CrudActie.CREATE, CrudActie.UPDATE), Garrofen.Data.Models.BusinessType.ACCOMMODATIE, "", StringUtils.ToJsonString(varController.Accommomodatie), varId, "Opgeslagen door gebruiker", 0, Nothing)
            Catch ex As Exception
            End Try
            Return True

        Catch ex As AccommodatieNaamNotSetException
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, UIStrings.NaamIsNietIngevuldDitVeldIsVerplicht, UIStrings.NaamIsVerplicht, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Catch ex As Data.Entity.Infrastructure.DbUpdateConcurrencyException
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, UIStrings.HetRecordIsAlGewijzigdDoorEenAndereGebruik, UIStrings.AccommodatieAlGewijzigd, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Catch ex As Exception
            ' Any other error is passed to RayGun.SendException before the generic save-failed
            ' message is shown.
            RayGun.SendException(ex)
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, String.Format(UIStrings.FoutBijHetOpslaanX0, ex.Message), UIStrings.OpslaanMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End Try
    End Function

End Class
