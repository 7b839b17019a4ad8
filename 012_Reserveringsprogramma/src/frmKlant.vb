' Edits one customer record (Klant) through a KlantBeheerController, with a usrKlantEditor filling
' the main panel and an extra ribbon group of actions built in code. The form registers as an
' observer of the controller, so each change the controller reports arrives in UpdateView, which
' refreshes the caption, keeps the current ID and toggles owner-only buttons. Callers open a
' record with Read or Create after construction. Navigation, copy and new actions first pass
' through DoorgaanNaOpslaan so pending edits can be saved or dropped. Opslaan validates, saves and
' audits, and FormClosing stores window geometry and detaches from the controller.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Shared
Imports DevExpress.XtraEditors
Imports Unity

Public Class frmKlant
    Inherits BaseForm
    Implements IObserver(Of Klant, ViewUpdateArgs)
    Dim varControl As usrKlantEditor
    Dim varController As KlantBeheerController
    ''' <summary>
    ''' Holds the ID from the latest UpdateView notification. It is zero until the controller first
    ''' notifies, and it is the object ID written into audit records.
    ''' </summary>
    Dim varId As Integer

    ''' <summary>
    ''' Set once UpdateView has decided the visibility of btnKoppelEigenaar. This keeps the feature
    ''' flag check and the accommodation lookup to the first notification only.
    ''' </summary>
    Private _buttenvisibilitySet As Boolean

    ''' <summary>
    ''' Each of the three rights keys picks its guest variant only when a record is loaded and its
    ''' type is Gast. With no record, or with any other type, the owner variant is returned.
    ''' </summary>
    Public Overrides ReadOnly Property CreateUpdateRightsKey As String
        Get
            If varController.Klant IsNot Nothing AndAlso varController.Klant.KlantType = KlantType.Gast Then Return "_Guests_NewEdit"
            Return "_Owners_NewEdit"
        End Get
    End Property

    Public Overrides ReadOnly Property VisibleRightsKey As String
        Get
            If varController.Klant IsNot Nothing AndAlso varController.Klant.KlantType = KlantType.Gast Then Return "_Guests"
            Return "_Owners"
        End Get
    End Property

    Public Overrides ReadOnly Property DeleteRightsKey As String
        Get
            If varController.Klant IsNot Nothing AndAlso varController.Klant.KlantType = KlantType.Gast Then Return "_Guests_Delete"
            Return "_Owners_Delete"
        End Get
    End Property

    ''' <summary>
    ''' The observer is registered before the DesignMode check, so it is wired even in the designer.
    ''' The ribbon items below are built in code here, and the editor receives btnBrieven so it can
    ''' fill that submenu.
    ''' </summary>
    Public Sub New()
        ' Dit roept de designer aan.
        InitializeComponent()

        ' Voeg eventuele initialisatie toe na de aanroep InitializeComponent().
        varController = New KlantBeheerController
        varController.AddObserver(Me)
        ' In design mode nothing below runs, so the extra ribbon group, its buttons and the editor
        ' are never created there.
        If DesignMode Then Return
        Me.groupActies = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.btnDymo = New DevExpress.XtraBars.BarButtonItem()
        Me.btnDymo.Caption = "Dymo"
        Me.btnDymo.Glyph = My.Resources.Resources.dymoicon
        Me.btnDymo.LargeGlyph = My.Resources.Resources.dymoicon
        Me.btnDymo.Name = "btnDymo"
        Me.btnDymo.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        Me.groupActies.ItemLinks.Add(Me.btnDymo)
        Me.btnEindafrekening = New DevExpress.XtraBars.BarButtonItem()
        Me.btnEindafrekening.Caption = My.Resources.UIStrings.NieuweEindafrekening
        Me.btnEindafrekening.Glyph = My.Resources.Resources.document_new
        Me.btnEindafrekening.LargeGlyph = My.Resources.Resources.document_new1
        Me.btnEindafrekening.ImageOptions.SvgImage = My.Resources.svgImages.document_new
        Me.btnEindafrekening.Name = "btnEindafrekening"
        Me.btnEindafrekening.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        Me.groupActies.ItemLinks.Add(Me.btnEindafrekening)

        Me.btnCopyBijlagen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnCopyBijlagen.Caption = "Bijlagen kopiëren naar andere eigenaren"
        Me.btnCopyBijlagen.Glyph = My.Resources.Resources.copy
        Me.btnCopyBijlagen.LargeGlyph = My.Resources.Resources.copy1
        Me.btnCopyBijlagen.ImageOptions.SvgImage = My.Resources.svgImages.copy
        Me.btnCopyBijlagen.Name = "btnCopyBijlagen"
        Me.btnCopyBijlagen.RibbonStyle = CType(
            (DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)

        Me.groupActies.ItemLinks.Add(Me.btnCopyBijlagen)

        Me.btnBrieven = New DevExpress.XtraBars.BarSubItem()
        Me.btnBrieven.Caption = My.Resources.UIStrings.Brieven
        Me.btnBrieven.Glyph = My.Resources.Resources.text_rich_colored
        Me.btnBrieven.ImageOptions.SvgImage = My.Resources.svgImages.document_orientation_portrait
        Me.btnBrieven.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        ' Assigning the ribbon's Manager ties this code-created sub item to the same bar manager
        ' as the designer items.
        Me.btnBrieven.Manager = Me.RibbonControl1.Manager
        ' The letters menu stays hidden unless the WordDocuments module is licensed.
        If Not LicentiecodeController.IsModuleActive(GarrofenModule.WordDocuments) Then
            Me.btnBrieven.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        End If

        Me.groupActies.ItemLinks.Add(Me.btnBrieven)

        Me.btnSymbols = New DevExpress.XtraBars.BarButtonItem()
        Me.btnSymbols.Caption = "Speciale tekens"
        Me.btnSymbols.ImageOptions.SvgImage = My.Resources.svgImages.font
        Me.btnSymbols.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        Me.btnSymbols.Manager = Me.RibbonControl1.Manager
        Me.groupActies.ItemLinks.Add(Me.btnSymbols)

        Me.groupActies.Name = "groupActies"
        Me.groupActies.ShowCaptionButton = False
        Me.groupActies.Text = My.Resources.UIStrings.Acties
        Me.pageHome.Groups.Add(Me.groupActies)

        ' The editor is created after the buttons because its constructor takes btnBrieven.
        varControl = New usrKlantEditor(varController, btnBrieven)
        varControl.Dock = DockStyle.Fill
        frmKlant_Fill_Panel.Controls.Add(varControl)
        Me.Text = My.Resources.UIStrings.Klant
        ' Restores the position and size that frm_FormClosing saves into settings.
        UIHelper.PositionForm(Me, My.Settings.frmKlantLeft, My.Settings.frmKlantTop, My.Settings.frmKlantWidth, My.Settings.frmKlantHeight, My.Settings.frmKlantMaximized)

    End Sub

    ''' <summary>
    ''' Returns the ID recorded by UpdateView, widened to Long. It stays zero until the controller
    ''' has notified the form.
    ''' </summary>
    Public ReadOnly Property Id As Long
        Get
            Return varId
        End Get
    End Property

    ''' <summary>
    ''' The controller's Read triggers UpdateView. Attachments are then loaded for the same ID, and
    ''' focus moves to the name field.
    ''' </summary>
    Public Sub Read(klantId As Integer)
        varController.Read(klantId)
        varControl.BijlagenControl1.Read(BusinessType.Klant, klantId)
        varControl.SelectNaam()
    End Sub

    ''' <summary>
    ''' Starts an unsaved record of the given type. Attachments are not loaded because there is no
    ''' ID yet.
    ''' </summary>
    Public Sub Create(type As KlantType)
        varController.Create(type)
        varControl.SelectNaam()
    End Sub


    ''' <summary>
    ''' Returns True after a save. Each failure, whether a validation exception thrown here or an
    ''' exception from the controller, is shown as a message and returns False. The Finally block
    ''' always restores the cursor.
    ''' </summary>
    Private Function Opslaan() As Boolean

        Dim currentCursor As Cursor = Cursor.Current
        Try
            ' The postcode check runs only when Land equals 136 and a postcode is filled in. The
            ' pattern wants a nonzero digit, three more digits, optional whitespace and two
            ' letters. For example, "1234 AB" and "1234ab" pass, while "0123 AB" fails and ends in
            ' the generic catch with InvalidZipcode.
            If varController.Klant.Land = 136 AndAlso Not String.IsNullOrWhiteSpace(varController.Klant.Postcode) AndAlso
               Not System.Text.RegularExpressions.Regex.IsMatch(varController.Klant.Postcode, "[1-9][0-9]{3}\s?[a-zA-Z]{2}") Then
                Throw New Exception(My.Resources.UIStrings.InvalidZipcode)
            End If
            ' The IBAN is read from the editor's text box, not from the record. An empty or
            ' whitespace box skips the check.
            If Not String.IsNullOrWhiteSpace(varControl.txtIBAN.Text) AndAlso Not varControl.txtIBAN.Text.ValidateBankAccount() Then
                Throw New Exception(My.Resources.UIStrings.InvalidIBAN)
            End If
            ' Whether this is a create must be captured before Update runs. An ID of 0 marks a
            ' record that has not been stored yet.
            Dim nieuweKlant As Boolean = varController.GetObservableObject.ID = 0
            Cursor.Current = Cursors.WaitCursor

            varController.Update(False)
            Try
                ' The audit stores the record serialised to JSON plus varId. Its exceptions are
                ' swallowed so that a completed save still returns True.
                AuditBeheerController.AddAuditRecord(If(nieuweKlant, CrudActie.Create, CrudActie.Update), BusinessType.Klant, "", StringUtils.ToJsonString(
                    varController.GetObservableObject), varId, "Opgeslagen door gebruiker", 0, Nothing)
            Catch ex As Exception
            End Try
            Return True
        Catch e As System.Data.Entity.Infrastructure.DbUpdateConcurrencyException
            XtraMessageBox.Show(Me, "Het record is al gewijzigd door een andere gebruiker, open het venster opnieuw en voer uw wijzigingen opnieuw uit.", "Klant al gewijzigd", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Catch e As KlantnummerExistsException
            XtraMessageBox.Show(Me, My.Resources.UIStrings.KlantnummerBestaatAlHetKlantnummerMoetUnie, My.Resources.UIStrings.KlantnummerIsBestaatAl, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Catch e As KlantnummerNotSetException
            XtraMessageBox.Show(Me, My.Resources.UIStrings.KlantnummerIsNietIngevuldDitVeldIsVerplich, My.Resources.UIStrings.KlantnummerIsVerplicht, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Catch e As LandNotSetException
            XtraMessageBox.Show(Me, My.Resources.UIStrings.LandIsNietIngevuldDitVeldIsVerplicht, My.Resources.UIStrings.LandIsVerplicht, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, My.Resources.UIStrings.FoutOpgetreden, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Finally
            Cursor.Current = currentCursor
        End Try


    End Function

    ''' <summary>
    ''' Decides whether a pending action may go on. It returns True with no unsaved changes, after
    ''' Yes (Opslaan runs first) and after No. It returns False only for Cancel, which is also the
    ''' default button.
    ''' </summary>
    Private Function DoorgaanNaOpslaan() As Boolean
        If varController.NeedsSave() Then
            Dim resultaat As DialogResult = XtraMessageBox.Show(Me, My.Resources.UIStrings.WijzigingenNogNietOpgeslagen, My.Resources.UIStrings.WijzigingenOpslaan, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)
            If resultaat = Windows.Forms.DialogResult.Yes Then
                Call Opslaan()
                Return True
            ElseIf resultaat = Windows.Forms.DialogResult.No Then
                Return True
            Else
                Return False ' Annuleer pressed
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Each navigation handler asks about unsaved changes before moving. The controller's move then
    ''' notifies UpdateView, and any exception is shown instead of propagated.
    ''' </summary>
    Protected Overrides Sub OnItemFirst()
        Try
            If DoorgaanNaOpslaan() Then
                varController.GotoFirst()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Protected Overrides Sub OnItemPrev()
        Try
            If DoorgaanNaOpslaan() Then
                varController.GotoPrev()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Protected Overrides Sub OnItemNext()
        Try
            If DoorgaanNaOpslaan() Then
                varController.GotoNext()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Protected Overrides Sub OnItemLast()
        Try
            If DoorgaanNaOpslaan() Then
                varController.GotoLast()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Copy follows the same pattern: confirm pending edits, then let the controller make the copy.
    ''' </summary>
    Protected Overrides Sub OnItemCopy()
        Try
            If DoorgaanNaOpslaan() Then
                varController.Copy()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Protected Overrides Sub OnItemNieuw()

        ' The new record takes the current record's type. When that nullable type is empty, it
        ' falls back to the enum's zero value.
        If DoorgaanNaOpslaan() Then Create(varController.Klant.KlantType.GetValueOrDefault())

    End Sub

    Protected Overrides Function OnItemOpslaan() As Boolean
        Return Opslaan()
    End Function

    Protected Overrides Sub OnItemVerwijderen()
        ' No is the default button. After Yes the order is: delete the record, remove its
        ' attachments, try the audit, then close. A failure in the first two steps keeps the form
        ' open and shows the message.
        If XtraMessageBox.Show(Me, My.Resources.UIStrings.WeetUZekerDatUDezeKlantWiltVerwijderen, My.Resources.UIStrings.KlantVerwijderen, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Try
                varController.Delete(False)
                varControl.BijlagenControl1.RemoveForObject()
                Try
                    AuditBeheerController.AddAuditRecord(CrudActie.Delete, BusinessType.Klant, "", "", varId, "Verwijderd door gebruiker", 0, Nothing)
                Catch ex As Exception
                End Try
                Close()
            Catch ex As Exception
                XtraMessageBox.Show(Me, ex.Message, My.Resources.UIStrings.KlantNietTeVerwijderen, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Closes when the record was never stored or has no changes. Otherwise the edits go to the
    ''' controller's Cancel and the form stays open.
    ''' </summary>
    Protected Overrides Sub OnItemAnnuleren()
        If varController.Klant.ID = 0 Then
            Close()
        ElseIf Not varController.NeedsSave Then
            Close()
        Else
            varController.Cancel()
        End If
    End Sub
    ''' <summary>
    ''' Runs on each controller notification. It records the ID and appends the changed marker to
    ''' the caption while NeedsSave is true.
    ''' </summary>
    Public Sub UpdateView(observable As Klant, args As ViewUpdateArgs) Implements IObserver(Of Klant, ViewUpdateArgs).UpdateView

        varId = observable.ID
        Me.Text = observable.Contactpersoon & If(varController.NeedsSave, My.Resources.UIStrings.Gewijzigd, "")

        ' Returns early when the code-built buttons do not exist, as in design mode, where the
        ' constructor skipped creating them.
        If btnEindafrekening Is Nothing OrElse btnCopyBijlagen Is Nothing Then Return

        ' Any type other than Eigenaar hides the owner-only actions.
        If observable.KlantType <> KlantType.Eigenaar Then
            btnEindafrekening.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            btnCopyBijlagen.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            btnKoppelEigenaar.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        End If

        Dim _featureFlagValidator = Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IFeatureFlagValidator)()

        ' Decided once per form. Linking owners is shown only when the feature flag is on and at
        ' least one accommodation is found for this record's ID.
        If Not (_buttenvisibilitySet) Then
            If Not _featureFlagValidator.IsFeatureFlagEnabled("Web - GekoppeldeEigenaren") OrElse Not AccommodatieLijstController.InstanceGet().GetFromOwner(observable.ID).Any Then
                btnKoppelEigenaar.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                _buttenvisibilitySet = True

            Else
                _buttenvisibilitySet = True
                btnKoppelEigenaar.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            End If
        End If

        ' The alert appears only on Read notifications, so later saves or edits of the same record
        ' do not pop it up again.
        If args.CrudActie = CrudActie.Read AndAlso Not String.IsNullOrWhiteSpace(observable.Alert) Then
            XtraMessageBox.Show(Me, observable.Alert, $"Let op! {observable.Contactpersoon}", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        ' The letters submenu is refilled on every notification so it matches the current record.
        varControl.ReFillBrieven()
    End Sub

    ''' <summary>
    ''' Answering No to the unsaved-changes question cancels closing, and Yes closes without saving.
    ''' The geometry is then stored for the constructor's PositionForm call, the panel and editor
    ''' are disposed, and the form leaves the controller's observers. Any exception ends the handler
    ''' quietly, so the close still goes ahead.
    ''' </summary>
    Private Sub frm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If varController.GetObservableObject IsNot Nothing AndAlso varController.NeedsSave Then
                If XtraMessageBox.Show(Me, My.Resources.UIStrings.WijzigingenNogNietOpgeslagen, My.Resources.UIStrings.SchermVerlaten, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                    e.Cancel = True
                    Return
                End If

            End If

            My.Settings.frmKlantLeft = Me.Left
            My.Settings.frmKlantTop = Me.Top
            My.Settings.frmKlantWidth = Me.Width
            My.Settings.frmKlantHeight = Me.Height
            My.Settings.frmKlantMaximized = (Me.WindowState = FormWindowState.Maximized)

            frmKlant_Fill_Panel.Controls.Remove(varControl)
            frmKlant_Fill_Panel.Dispose()
            frmKlant_Fill_Panel = Nothing
            varControl.Dispose()
            varControl = Nothing
            varController?.RemoveObserver(Me)

        Catch ex As Exception
            Exit Sub
        End Try

    End Sub

    Public Property DisableNotify As Boolean Implements IObserver(Of Klant, ViewUpdateArgs).DisableNotify
    ''' <summary>
    ''' Exposes the controller's current record to callers.
    ''' </summary>
    Public ReadOnly Property Klant As Klant
        Get
            Return varController.Klant
        End Get
    End Property

    ''' <summary>
    ''' WithEvents lets the Handles clauses below bind the ItemClick events of these ribbon items.
    ''' </summary>
    Friend WithEvents groupActies As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents btnEindafrekening As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnKoppelEigenaar As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnBrieven As DevExpress.XtraBars.BarSubItem
    Friend WithEvents btnSymbols As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnDymo As DevExpress.XtraBars.BarButtonItem

    Private Sub btnEindafrekening_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnEindafrekening.ItemClick
        Me.varControl.CreateEindafrekening()
    End Sub

    Private Sub btnKoppelEigenaar_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnKoppelEigenaar.ItemClick
        ' Builds a web address from the database ID and the customer's ID. Shell execute is used
        ' so the system's default handler opens it.
        If varController.Klant IsNot Nothing Then

            Dim url As String = String.Format("https://web.garrofen.nl/{0}/customers/{1}/settings/connectedowners", GarrofenServices.DatabaseId, varController.Klant?.ID)
            Dim psi = New ProcessStartInfo()
            psi.UseShellExecute = True
            psi.FileName = url
            Process.Start(psi)

        End If
    End Sub

    ''' <summary>
    ''' Focus is set to the name field again once the form is visible.
    ''' </summary>
    Private Sub frmKlant_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.varControl.SelectNaam()
    End Sub

    Private Sub btnDymo_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnDymo.ItemClick
        Try
            ' Any printing exception leads to the same installation hint, whatever its cause.
            DymoHelper.Print(Me.varController.Klant)

        Catch ex As Exception
            XtraMessageBox.Show(Me, "Check if dymo printer is installed correctly.", "Dymo printer", MessageBoxButtons.OK, MessageBoxIcon.Question)
        End Try
    End Sub

    Private Sub btnSymbols_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnSymbols.ItemClick
        ' The symbols window is modeless and owned by this form, so it stays above it while
        ' editing continues.
        Dim f As Form = New frmSymbols()
        f.StartPosition = FormStartPosition.CenterScreen
        f.Show(Me)
    End Sub

    Friend WithEvents btnCopyBijlagen As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' An attachment must be selected first. The chosen customers come from the SelectKlanten
    ''' dialog, and the copy runs only when that dialog returns OK.
    ''' </summary>
    Private Sub btnCopyBijlagen_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnCopyBijlagen.ItemClick

        If varControl.BijlagenControl1.SelectedBijlage Is Nothing Then
            XtraMessageBox.Show(Me, "No attachment selected, please select a attachment first.", "Copy attachment", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Dim f As New SelectKlanten(varController.Klant.ID, varControl.BijlagenControl1.SelectedBijlage)

        f.StartPosition = FormStartPosition.CenterScreen
        Dim dr = f.ShowDialog(Me)
        If dr = Windows.Forms.DialogResult.OK Then
            Dim currentCursor As Cursor = Cursor.Current
            Try
                Cursor.Current = Cursors.WaitCursor
                ' The wait cursor covers the controller's copy, and Finally restores the earlier
                ' cursor even if the copy throws.
                varController.CopyBijlagen(f._selectedKlanten, varControl.BijlagenControl1.SelectedBijlage)
            Finally
                Cursor.Current = currentCursor
            End Try
        End If

    End Sub

End Class
