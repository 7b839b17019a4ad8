' Hosts the editor for one arrangement and drives it through a shared ArrangementBeheerController:
' the constructor builds the controller, registers the form as its observer and passes the same
' controller to the embedded usrArrangementEditor. Ribbon actions for navigation, new, copy, save,
' cancel and delete go through the controller, and before moving away from the current record
' DoorgaanNaOpslaan offers to save pending changes. Controller changes come back through
' UpdateView, which refreshes the caption, the prices ribbon group and the cached id. Saving also
' pushes prices for the affected accommodations to the local channel and writes an audit record,
' and neither step can make a successful save fail.
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Data.Models
Imports Garrofen.Dto.Resources
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Shared
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Mask
Imports Unity

Public Class frmArrangement
    Inherits BaseForm
    Implements IObserver(Of Arrangement, ViewUpdateArgs)

    ''' <summary>
    ''' Editor control that shares varController with this form, so both act on the same arrangement
    ''' and price list.
    ''' </summary>
    Private varControl As usrArrangementEditor
    ''' <summary>
    ''' Last known id of the arrangement, kept in sync by UpdateView and Opslaan and used as the
    ''' record key for audit entries.
    ''' </summary>
    Private varId As Integer
    Private varController As ArrangementBeheerController

    ''' <summary>
    ''' Permission keys handed to BaseForm; create/update, visibility and delete each use their own
    ''' key.
    ''' </summary>
    Public Overrides ReadOnly Property CreateUpdateRightsKey As String
        Get
            Return "_Arrangements_NewEdit"
        End Get
    End Property

    Public Overrides ReadOnly Property VisibleRightsKey As String
        Get
            Return "_Arrangements"
        End Get
    End Property

    Public Overrides ReadOnly Property DeleteRightsKey As String
        Get
            Return "_Arrangements_Delete"
        End Get
    End Property

    ''' <summary>
    ''' The form is added as an observer before the editor is built, so notifications the controller
    ''' raises while the editor sets itself up also reach UpdateView.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        varController = New ArrangementBeheerController
        varController.AddObserver(Me)
        varControl = New usrArrangementEditor(varController)
        varControl.Dock = DockStyle.Fill
        frmAccommodatie_Fill_Panel.Controls.Add(varControl)

        ' Restores the window position, size and maximized state saved by frm_FormClosing.
        UIHelper.PositionForm(Me, My.Settings.frmAccLeft, My.Settings.frmAccTop, My.Settings.frmAccWidth, My.Settings.frmAccHeight, My.Settings.frmAccMaximized)
        ' The price button and its group are only created here; their captions, images and
        ' placement on the Home page are filled in later by OnCreateControl.
        btnNieuwePrijs = New BarButtonItem()
        groupPrijzen = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
    End Sub

    Friend WithEvents btnNieuwePrijs As BarButtonItem
    Friend WithEvents groupPrijzen As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    ''' <summary>
    ''' Configures the price button and adds its group to the Home ribbon page once the control
    ''' handle exists, relying on the instances created in the constructor.
    ''' </summary>
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()

        btnNieuwePrijs.Caption = My.Resources.UIStrings.NieuwePrijzenInvoeren
        btnNieuwePrijs.Glyph = My.Resources.Resources.currency_euro
        btnNieuwePrijs.LargeGlyph = My.Resources.Resources.currency_euro1
        btnNieuwePrijs.ImageOptions.SvgImage = My.Resources.svgImages.currency_euro
        btnNieuwePrijs.Name = "btnNieuwePrijs"

        btnNieuwePrijs.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.All
        groupPrijzen.ItemLinks.Add(btnNieuwePrijs)
        groupPrijzen.Name = "groupPrijzen"
        groupPrijzen.ShowCaptionButton = False
        groupPrijzen.Text = My.Resources.UIStrings.Prijzen
        pageHome.Groups.Add(groupPrijzen)
    End Sub

    ''' <summary>
    ''' Exposes the Integer varId widened to Long.
    ''' </summary>
    Public ReadOnly Property Id As Long
        Get
            Return varId
        End Get
    End Property

    ''' <summary>
    ''' Load failures are reported to the user and not rethrown, so the form stays open showing
    ''' whatever was loaded before.
    ''' </summary>
    Public Sub Read(id As Integer)
        Try
            varController.Read(id)
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetLezenVanHetItemX0, ex.Message), My.Resources.UIStrings.LezenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' When the arrangement limit is exceeded the form closes itself and still rethrows, so the
    ''' caller (for example OnItemNieuw) can show the message.
    ''' </summary>
    Public Sub Create()
        Try
            varController.Create()
        Catch ex As MaxAantalAccommodatiesOverschreden
            Me.Close()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the controller update succeeded; price publishing and auditing run
    ''' afterwards and their exceptions are discarded.
    ''' </summary>
    Private Function Opslaan() As Boolean
        Try
            ' Checked before Update because the saved record gets its ID back from the controller
            ' afterwards, and then it would no longer look new.
            Dim isNew As Boolean = varController.Arrangement.ID = 0
            varController.Update()
            varId = varController.Arrangement.ID

            Try
                ' The price updater is resolved from the root container and disposed after use;
                ' only the local channel is updated.
                Using PriceUpdater As IUpdateChannelsHelper = Garrofen.Shared.Container.RootContainer.Resolve(Of IUpdateChannelsHelper)()
                    Dim channels As New List(Of Channel) From {Channel.Local}
                    Dim vanaf = varController.Arrangement.AankomstVanaf
                    Dim tot = varController.Arrangement.AankomstTotEnMet
                    ' Discount arrangements use their arrival window; other types span the
                    ' earliest price start to the latest price end, e.g. price periods 5–10 and
                    ' 8–20 give a range from 5 to 20.
                    If (varController.Arrangement.PriceType <> PriceType.Discount) Then
                        vanaf = varController.Prijzen.Min(Function(p) p.Vanaf)
                        tot = varController.Prijzen.Max(Function(p) p.Tot)
                    End If
                    ' Blocks the UI thread until the async price update for all linked
                    ' accommodations completes.
                    AsyncHelpers.RunSync(Async Function()
                                             Await PriceUpdater.UpdatePrices(vanaf, tot, varController.Arrangement.ArrangementAccommodaties.Select(Function(a) a.Accommodatie).ToArray(), channels.ToArray())
                                         End Function)
                End Using
            Catch
            End Try

            Try
                ' Stores a JSON snapshot of the observed arrangement, logged as Add or Update
                ' depending on isNew.
                AuditBeheerController.AddAuditRecord(If(isNew, CrudActie.Add, CrudActie.Update), BusinessType.Arrangement, "", StringUtils.ToJsonString(varController.GetObservableObject()), varId, "Opgeslagen door gebruiker", 0, Nothing)
            Catch ex As Exception
            End Try

            Return True
        Catch ex As AccommodatieNaamNotSetException
            XtraMessageBox.Show(Me, My.Resources.UIStrings.NaamIsNietIngevuldDitVeldIsVerplicht, My.Resources.UIStrings.NaamIsVerplicht, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Catch ex As Data.Entity.Infrastructure.DbUpdateConcurrencyException
            XtraMessageBox.Show(Me, My.Resources.UIStrings.HetRecordIsAlGewijzigdDoorEenAndereGebruik, My.Resources.UIStrings.recordAlGewijzigd, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetOpslaanX0, ex.Message), My.Resources.UIStrings.OpslaanMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' First, previous, next, last and copy share one pattern: the action runs only if
    ''' DoorgaanNaOpslaan allows it, and exceeding the arrangement limit closes the form.
    ''' </summary>
    Protected Overrides Sub OnItemFirst()
        Try
            If DoorgaanNaOpslaan() Then
                varController.GotoFirst()
            End If
        Catch ex As MaxAantalAccommodatiesOverschreden
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.MaxAccommodatiesOverschreven), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Protected Overrides Sub OnItemPrev()
        Try
            If DoorgaanNaOpslaan() Then
                varController.GotoPrev()
            End If
        Catch ex As MaxAantalAccommodatiesOverschreden
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.MaxAccommodatiesOverschreven), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Protected Overrides Sub OnItemNext()
        Try
            If DoorgaanNaOpslaan() Then
                varController.GotoNext()
            End If
        Catch ex As MaxAantalAccommodatiesOverschreden
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.MaxAccommodatiesOverschreven), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Protected Overrides Sub OnItemLast()
        Try
            If DoorgaanNaOpslaan() Then
                varController.GotoLast()
            End If
        Catch ex As MaxAantalAccommodatiesOverschreden
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.MaxAccommodatiesOverschreven), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Protected Overrides Sub OnItemCopy()
        Try
            If DoorgaanNaOpslaan() Then
                varController.CopyArrangement()
            End If
        Catch ex As MaxAantalAccommodatiesOverschreden
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.MaxAccommodatiesOverschreven), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Yes saves and continues only if the save succeeded, No continues and leaves the changes
    ''' unsaved, Cancel (the default button) stays on the record; without pending changes it always
    ''' continues.
    ''' </summary>
    Private Function DoorgaanNaOpslaan() As Boolean
        If varController.NeedsSave Then
            Dim dr = XtraMessageBox.Show(Me, My.Resources.UIStrings.WijzigingenNogNietOpgeslagen, My.Resources.UIStrings.WijzigingenOpslaan,
                                         MessageBoxButtons.YesNoCancel,
                                         MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)
            If dr = DialogResult.Yes Then
                Return Opslaan()
            ElseIf dr = DialogResult.No Then
                Return True
            Else
                Return False
            End If
        End If

        Return True
    End Function

    Protected Overrides Sub OnItemNieuw()
        Try
            If DoorgaanNaOpslaan() Then
                Create()
            End If
        Catch ex As MaxAantalAccommodatiesOverschreden
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.MaxAccommodatiesOverschreven), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Opslaan already catches its own exceptions; this outer handler covers anything that escapes
    ''' it.
    ''' </summary>
    Protected Overrides Function OnItemOpslaan() As Boolean
        Try
            Return Opslaan()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetOpslaanX0, ex.Message), My.Resources.UIStrings.OpslaanMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A new record that has never been saved (ID 0) or a record without changes simply closes the
    ''' form; otherwise the controller reverts the edits and the form stays open.
    ''' </summary>
    Protected Overrides Sub OnItemAnnuleren()
        Try
            If varController.Arrangement.ID = 0 Then
                Me.Close()
            ElseIf Not varController.NeedsSave Then
                Me.Close()
            Else
                varController.Cancel()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetAnnulerenX0, ex.Message), My.Resources.UIStrings.AnnulerenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Protected Overrides Sub OnItemVerwijderen()
        ' Nothing is deleted unless the user confirms; No is the default button.
        If XtraMessageBox.Show(Me, "Weet u zeker dat u dit arrangement wilt verwijderen?", "Arrangement verwijderen", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then Exit Sub
        Try
            varController.Delete()

            Try
                ' Uses varId as last set by UpdateView or Opslaan, because the controller's record
                ' has just been deleted.
                AuditBeheerController.AddAuditRecord(CrudActie.Delete, BusinessType.Arrangement, "", "", varId, "Verwijderd door gebruiker", 0, Nothing)
            Catch ex As Exception
            End Try

            Me.Close()
        Catch ex As SqlClient.SqlException
            XtraMessageBox.Show(Me, My.Resources.UIStrings.AccommodatieInGebruik, My.Resources.UIStrings.KanAccmmodatieNietVerwijderen, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetVerwijderenX0, ex.Message), My.Resources.UIStrings.VerwijderenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    ''' <summary>
    ''' Caption is the resource prefix followed by the name and a change marker, e.g. name "Zomer"
    ''' with pending changes gives prefix + "Zomer -  * ".
    ''' </summary>
    Public Sub UpdateView(observable As Arrangement, viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of Arrangement, ViewUpdateArgs).UpdateView
        Me.Text = String.Format(ResourceStrings.Arrangement + "{0} - {1}", observable.Naam, If(varController.NeedsSave, " * ", ""))
        ' New prices can only be entered for saved arrangements that are not of the Discount type;
        ' the group is shown or hidden together with its button.
        If observable.ID > 0 AndAlso observable.PriceType <> PriceType.Discount Then
            btnNieuwePrijs.Visibility = BarItemVisibility.Always
        Else
            btnNieuwePrijs.Visibility = BarItemVisibility.Never
        End If

        groupPrijzen.Visible = btnNieuwePrijs.Visibility = BarItemVisibility.Always
        varId = observable.ID
    End Sub

    ''' <summary>
    ''' Closing is cancelled only when there are unsaved changes and the user answers No; answering
    ''' Yes leaves without saving.
    ''' </summary>
    Private Sub frm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If varController.Arrangement IsNot Nothing AndAlso varController.NeedsSave() AndAlso
            XtraMessageBox.Show(Me, My.Resources.UIStrings.WijzigingenNogNietOpgeslagen, My.Resources.UIStrings.SchermVerlaten, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
            e.Cancel = True
        Else
            ' Window geometry is stored for the constructor to restore, then the editor is
            ' disposed and the form unregisters so the controller stops notifying it.
            My.Settings.frmAccLeft = Me.Left
            My.Settings.frmAccTop = Me.Top
            My.Settings.frmAccWidth = Me.Width
            My.Settings.frmAccHeight = Me.Height
            My.Settings.frmAccMaximized = Me.WindowState = FormWindowState.Maximized
            varControl.Dispose()
            varController?.RemoveObserver(Me)
        End If
    End Sub

    Private Sub btnNieuwePrijs_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnNieuwePrijs.ItemClick
        Try
            Using frm As New frmPrijs
                ' Opens the price dialog modally in create mode; afterwards the prices are
                ' reloaded and the editor grid refilled, whatever result the dialog returned.
                frm.Create(True)
                frm.StartPosition = FormStartPosition.CenterParent
                frm.ShowDialog(Me)
            End Using
            varController.PrijzenLezen()
            varControl.FillPrijzen()
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Observer flag required by IObserver; this form never reads or sets it itself.
    ''' </summary>
    Public Property DisableNotify As Boolean Implements IObserver(Of Arrangement, ViewUpdateArgs).DisableNotify
End Class
