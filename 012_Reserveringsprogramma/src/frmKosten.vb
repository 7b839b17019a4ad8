' Edits one extra-cost record through a KostenBeheerController that the form creates and shares
' with a usrKostenEditor control, which fills the form body. The form registers itself as an
' observer of that controller, and controller updates reach it through UpdateView, which refreshes
' the caption and the cached id. Navigation, copy and new actions first go through
' DoorgaanNaOpslaan, so pending edits are saved or discarded, or the action is dropped. Saving
' copies the price grid into the record before the controller writes it, then adds an audit row.
' Two ribbon buttons, shown only when the PrijzenInclusiefBtw setting is on, add the current cost
' to filtered reservations or recalculate it there, then save.
Imports Garrofen.Data.Models
Imports Garrofen.Dto.Resources
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraEditors

''' <summary>
''' Overrides from BaseForm supply rights keys and ribbon action handlers, and the observer
''' interface ties the form to the controller's ExtraKosten updates.
''' </summary>
Public Class frmKosten
    Inherits BaseForm
    Implements Garrofen.ReserveringsProgramma.IObserver(Of ExtraKosten, ViewUpdateArgs)

    ''' <summary>
    ''' Created in the constructor and passed to the editor control, so both work on the same Kosten
    ''' record.
    ''' </summary>
    Private varController As KostenBeheerController
    ''' <summary>
    ''' Holds the ID of the record last shown. It stays 0 until the first UpdateView call and is
    ''' changed nowhere else.
    ''' </summary>
    Private varId As Long = 0
    ''' <summary>
    ''' Opslaan reads this control's gridControlPrijzen.DataSource, and FormClosing disposes it.
    ''' </summary>
    Private varControl As usrKostenEditor
    Private varDisableNotify As Boolean


    ''' <summary>
    ''' The three rights keys share the _Costs prefix and differ only by suffix: new/edit here,
    ''' plain visibility next, then delete.
    ''' </summary>
    Public Overrides ReadOnly Property CreateUpdateRightsKey As String
        Get
            Return "_Costs_NewEdit"
        End Get
    End Property

    Public Overrides ReadOnly Property VisibleRightsKey As String
        Get
            Return "_Costs"
        End Get
    End Property

    Public Overrides ReadOnly Property DeleteRightsKey As String
        Get
            Return "_Costs_Delete"
        End Get
    End Property

    ''' <summary>
    ''' The controller must exist before it is observed and before the editor, which takes it in its
    ''' constructor, is built.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()

        varController = New KostenBeheerController

        ' Registering here lets records loaded later through Read, Create or navigation reach
        ' UpdateView.
        varController.AddObserver(Me)

        varControl = New usrKostenEditor(varController)
        varControl.Dock = DockStyle.Fill
        Me.frmKosten_Fill_Panel.Controls.Add(varControl)

        Me.Text = My.Resources.UIStrings.ExtraKosten

        ' Restores the bounds and maximized state that frm_FormClosing writes back to the same
        ' five settings.
        UIHelper.PositionForm(Me, My.Settings.frmKostLeft, My.Settings.frmKostTop, My.Settings.frmKostWidth, My.Settings.frmKostHeight, My.Settings.frmKostMaximized)
    End Sub


    ''' <summary>
    ''' The ribbon items are built here rather than in the constructor. Because both buttons appear
    ''' in Handles clauses, assigning new instances to them here wires up their ItemClick handlers.
    ''' </summary>
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        btnHerberekenen = New DevExpress.XtraBars.BarButtonItem()
        groupPrijzen = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        btnToevoegenAanReserveringen = New DevExpress.XtraBars.BarButtonItem()

        'btnHerberekenen
        '
        Me.btnHerberekenen.Caption = ResourceStrings.RecalculateBtwInReservations
        Me.btnHerberekenen.Glyph = My.Resources.refresh
        Me.btnHerberekenen.Id = 6
        Me.btnHerberekenen.LargeGlyph = My.Resources.refresh1
        Me.btnHerberekenen.ImageOptions.SvgImage = My.Resources.svgImages.refresh
        Me.btnHerberekenen.Name = "btnHerberekenen"
        Me.btnHerberekenen.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.All
        '
        'btnToevoegenAanReserveringen
        '
        Me.btnToevoegenAanReserveringen.Caption = $"{ResourceStrings.Add} {ResourceStrings.Reservations}"
        Me.btnToevoegenAanReserveringen.Glyph = My.Resources.refresh
        Me.btnToevoegenAanReserveringen.Id = 6
        Me.btnToevoegenAanReserveringen.LargeGlyph = My.Resources.refresh1
        Me.btnToevoegenAanReserveringen.ImageOptions.SvgImage = My.Resources.svgImages.refresh
        Me.btnToevoegenAanReserveringen.Name = "btnToevoegenAanReserveringen"
        Me.btnToevoegenAanReserveringen.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.All
        '

        Me.groupPrijzen.ItemLinks.Add(Me.btnHerberekenen).BeginGroup = True
        Me.groupPrijzen.ItemLinks.Add(Me.btnToevoegenAanReserveringen)
        Me.groupPrijzen.Name = "groupPrijzen"
        Me.groupPrijzen.ShowCaptionButton = False
        Me.groupPrijzen.Text = ResourceStrings.Advanced

        ' Both buttons are always created, but they only become reachable when this setting adds
        ' the group to the Home page.
        If InstellingenBeheerController.InstanceGet().GetObservableObject().PrijzenInclusiefBtw Then
            Me.pageHome.Groups.Add(Me.groupPrijzen)
        End If
    End Sub

    ''' <summary>
    ''' Returns the value cached by UpdateView, not a live read from the controller.
    ''' </summary>
    Public ReadOnly Property Id As Long
        Get
            Return varId
        End Get
    End Property

    ''' <summary>
    ''' Loads through the controller. The caption and cached id then refresh through UpdateView.
    ''' </summary>
    Public Sub Read(id As Integer)
        Me.varController.Read(id)
    End Sub

    ''' <summary>
    ''' After the controller starts a new record, focus moves to the code field in the editor.
    ''' </summary>
    Public Sub Create()
        Me.varController.Create()
        varControl.SelectCode()
    End Sub

    ''' <summary>
    ''' Returns True when the controller's Update succeeds. A missing code or a concurrency conflict
    ''' shows a message and returns False, so DoorgaanNaOpslaan blocks the pending action. Other
    ''' exceptions reach the caller.
    ''' </summary>
    Private Function Opslaan() As Boolean

        Try
            ' Captured before Update, so the audit action reflects whether the record was new when
            ' the save began: ID 0 gives Created, anything else gives Updated.
            Dim waskosten As Boolean = (varController.Kosten.ID = 0)

            ' Assumes the grid is bound to a BindingList(Of ExtraKostenPrijs). ToList hands the
            ' record a new list holding the current grid rows.
            varController.Kosten.ExtraKostenPrijs = CType(varControl.gridControlPrijzen.DataSource, System.ComponentModel.BindingList(Of ExtraKostenPrijs)).ToList()
            varController.Update()

            ' An audit failure is swallowed, so a successful save still returns True.
            Try
                ' The audit stores the record as JSON, with the ID read after Update.
                AuditBeheerController.AddAuditRecord(If(waskosten, CrudActie.Created, CrudActie.Updated), BusinessType.ExtraKosten, "", StringUtils.ToJsonString(varController.GetObservableObject()), varController.Kosten.ID, "Opgeslagen door gebruiker", 0, Nothing)
            Catch ex As Exception
            End Try

            Return True
        Catch ex0 As CodeNotSetException
            XtraMessageBox.Show(Me, My.Resources.UIStrings.DeCodeIsNogNietIngevuldDitVeldIsVerplicht, My.Resources.UIStrings.CodeIsVerplicht, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Catch ex1 As Data.Entity.Infrastructure.DbUpdateConcurrencyException
            XtraMessageBox.Show(Me, ResourceStrings.DBConcurrencyException, ResourceStrings.RecordAlreadyEdited, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A record with ID 0 closes the form outright. A saved record with changes is reverted through
    ''' Cancel and the form stays open. An unchanged record closes.
    ''' </summary>
    Protected Overrides Sub OnItemAnnuleren()
        If varController.Kosten.ID = 0 Then
            MyBase.Close()
            Return
        End If

        If varController.NeedsSave Then
            'Reload....
            varController.Cancel()
        Else
            MyBase.Close()
        End If
    End Sub

    ''' <summary>
    ''' Decides whether a pending action may go on. With no unsaved changes it returns True without
    ''' asking. Yes returns Opslaan's result, so a failed save blocks the action. No proceeds and
    ''' drops the edits. Cancel, the default button, returns False.
    ''' </summary>
    Private Function DoorgaanNaOpslaan() As Boolean
        If varController.NeedsSave Then
            Dim vResult As DialogResult = XtraMessageBox.Show(Me, My.Resources.UIStrings.WijzigingenNogNietOpgeslagen, My.Resources.UIStrings.WijzigingenOpslaan, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)
            If vResult = Windows.Forms.DialogResult.Yes Then
                Return Opslaan()
            ElseIf vResult = Windows.Forms.DialogResult.No Then
                'Doorgaan, geen opslaan
                Return True
            Else
                'Annuleren
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Navigation pattern: guard for unsaved changes, then move. Exceptions from the save or the
    ''' move are shown in a message box instead of leaving the handler.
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

    ''' <summary>
    ''' Same guard and error handling as OnItemFirst, moving one record back.
    ''' </summary>
    Protected Overrides Sub OnItemPrev()
        Try
            If DoorgaanNaOpslaan() Then
                varController.GotoPrev()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Same guard and error handling as OnItemFirst, moving one record forward.
    ''' </summary>
    Protected Overrides Sub OnItemNext()
        Try
            If DoorgaanNaOpslaan() Then
                varController.GotoNext()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Same guard and error handling as OnItemFirst, moving to the last record.
    ''' </summary>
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
    ''' Copying only happens after pending edits are saved or discarded.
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

    ''' <summary>
    ''' Has no Try block, so exceptions from Opslaan other than the two it handles leave this
    ''' handler.
    ''' </summary>
    Protected Overrides Sub OnItemNieuw()
        If DoorgaanNaOpslaan() Then
            Me.Create()
        End If
    End Sub

    ''' <summary>
    ''' Gives BaseForm the save result directly.
    ''' </summary>
    Protected Overrides Function OnItemOpslaan() As Boolean
        Return Opslaan()
    End Function

    ''' <summary>
    ''' Deletes only after the user confirms; the default button is No. KostenUsedException shows a
    ''' message and leaves the form open. Otherwise an audit row is attempted and the form closes.
    ''' </summary>
    Protected Overrides Sub OnItemVerwijderen()
        If XtraMessageBox.Show(Me, My.Resources.UIStrings.WeetUZekerDatUDezeKostenWiltVerwijderen, My.Resources.UIStrings.KostenVerwijderen, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Try
                varController.Delete()
                Try
                    ' The ID for the audit is read from the controller's object after Delete has
                    ' run.
                    AuditBeheerController.AddAuditRecord(CrudActie.Deleted, BusinessType.ExtraKosten, "", "", varController.GetObservableObject().ID, "Verwijderd door gebruiker", 0, Nothing)
                Catch ex As Exception
                End Try
                MyBase.Close()
            Catch ex As KostenUsedException
                XtraMessageBox.Show(Me, My.Resources.UIStrings.DezeCodeIsGebruiktInReserveringenEnKanNiet)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The caption is the record's text, plus " * " while the controller reports unsaved changes.
    ''' For example, a changed record whose text is "PARK" shows "PARK * ".
    ''' </summary>
    Public Sub UpdateView(observable As ExtraKosten, viewUpdateArgs As ViewUpdateArgs) Implements Garrofen.ReserveringsProgramma.IObserver(Of ExtraKosten, ViewUpdateArgs).UpdateView
        Me.Text = observable.ToString() & If(varController.NeedsSave, " * ", "")
        varId = observable.ID
    End Sub

    ''' <summary>
    ''' Asks only when a record is loaded and has unsaved changes. No cancels the close and leaves
    ''' everything attached. Yes closes without saving. The settings are then stored, the editor is
    ''' disposed and the observer is removed.
    ''' </summary>
    Private Sub frm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If varController.GetObservableObject() IsNot Nothing Then
            If varController.NeedsSave Then
                If XtraMessageBox.Show(Me, My.Resources.UIStrings.WijzigingenNogNietOpgeslagen, My.Resources.UIStrings.SchermVerlaten, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                    e.Cancel = True
                    Return
                End If
            End If
        End If

        My.Settings.frmKostLeft = MyBase.Left
        My.Settings.frmKostTop = MyBase.Top
        My.Settings.frmKostWidth = MyBase.Width
        My.Settings.frmKostHeight = MyBase.Height
        ' Left, top, width and height are stored whatever the window state, next to this maximized
        ' flag.
        My.Settings.frmKostMaximized = (MyBase.WindowState = FormWindowState.Maximized)

        varControl.Dispose()

        varController.RemoveObserver(Me)
    End Sub

    ''' <summary>
    ''' Part of the observer interface, backed by varDisableNotify.
    ''' </summary>
    Public Property DisableNotify As Boolean Implements Garrofen.ReserveringsProgramma.IObserver(Of ExtraKosten, ViewUpdateArgs).DisableNotify
        Get
            Return varDisableNotify
        End Get
        Set(value As Boolean)
            varDisableNotify = value
        End Set
    End Property

    ''' <summary>
    ''' A filter dialog is followed by a second confirmation. The cost is then added to the matching
    ''' reservations under a wait form, and the record is saved. Errors inside the work show their
    ''' message. Any other error, for example while building the dialog, shows the full exception
    ''' text.
    ''' </summary>
    Private Sub btnToevoegenAanReserveringen_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnToevoegenAanReserveringen.ItemClick
        Try
            Using frm = New frmInReserveringenHerberekenen(btnToevoegenAanReserveringen.Caption)
                If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    If XtraMessageBox.Show(Me, "Weet u zeker dat u de kosten aan de reserveringen wilt toevoegen?", "Kosten toevoegen?", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

                        ' Each of the seven checkboxes adds one status, in a fixed order. If none
                        ' is checked, an empty list is passed on.
                        Dim lijstStatussen = New List(Of ReserveringStatus)()
                        If frm.chkReservering.Checked Then
                            lijstStatussen.Add(ReserveringStatus.Reservering)
                        End If
                        If frm.chkBevestiging.Checked Then
                            lijstStatussen.Add(ReserveringStatus.Bevestiging)
                        End If
                        If frm.chkFactuur.Checked Then
                            lijstStatussen.Add(ReserveringStatus.Factuur)
                        End If
                        If frm.chkAnnulering.Checked Then
                            lijstStatussen.Add(ReserveringStatus.Annulering)
                        End If
                        If frm.chkGeannuleerdeFactuur.Checked Then
                            lijstStatussen.Add(ReserveringStatus.GeannuleerdeFactuur)
                        End If
                        If frm.chkAanvullendeOrder.Checked Then
                            lijstStatussen.Add(ReserveringStatus.AanvullendeOrder)
                        End If
                        If frm.chkAanvullendeFactuur.Checked Then
                            lijstStatussen.Add(ReserveringStatus.AanvullendeFactuur)
                        End If

                        ' The Finally block below closes this wait form even when processing
                        ' fails.
                        DevExpress.XtraSplashScreen.SplashScreenManager.ShowForm(GetType(WaitForm1), True, True)
                        Try
                            Try
                                ' CInt of an empty EditValue gives 0, and "120" gives 120.
                                ' Non-numeric text throws, and the inner Catch reports it.
                                ReserveringBeheerController.KostenAanReserveringenToevoegen(lijstStatussen, frm.dtAankomstVanaf.DateTime, frm.dtAankomstTotEnMet.DateTime, frm.dtVertrekVanaf.DateTime, frm.dtVertrekTotEnMet.DateTime, CInt(frm.txtReserveringsnummerVanaf.EditValue), CInt(frm.txtReserveringsnummerTotEnMet.EditValue),
                                                                                     varController.Kosten, frm.Accommodations)
                                ' Opslaan's result is ignored here. A failed save shows its own
                                ' message box.
                                Opslaan()
                            Catch ex As Exception
                                XtraMessageBox.Show(Me, ex.Message, "Fout bij verwerken", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End Try
                        Finally
                            DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm(False)
                        End Try
                    End If
                End If
            End Using
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as adding costs, but the dialog is opened with True as its second argument. The
    ''' controller recalculates VAT and also receives BedragenHerberekenen.
    ''' </summary>
    Private Sub btnHerberekenen_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnHerberekenen.ItemClick
        Try
            Using frm = New frmInReserveringenHerberekenen(btnHerberekenen.Caption, True)
                If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    If XtraMessageBox.Show(Me, "Weet u zeker dat u de kosten in de reserveringen wilt herberekenen?", "Reserveringen herberekenen?", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

                        ' Builds the status filter the same way as the add handler. No checked
                        ' boxes gives an empty list.
                        Dim lijstStatussen = New List(Of ReserveringStatus)()
                        If frm.chkReservering.Checked Then
                            lijstStatussen.Add(ReserveringStatus.Reservering)
                        End If
                        If frm.chkBevestiging.Checked Then
                            lijstStatussen.Add(ReserveringStatus.Bevestiging)
                        End If
                        If frm.chkFactuur.Checked Then
                            lijstStatussen.Add(ReserveringStatus.Factuur)
                        End If
                        If frm.chkAnnulering.Checked Then
                            lijstStatussen.Add(ReserveringStatus.Annulering)
                        End If
                        If frm.chkGeannuleerdeFactuur.Checked Then
                            lijstStatussen.Add(ReserveringStatus.GeannuleerdeFactuur)
                        End If
                        If frm.chkAanvullendeOrder.Checked Then
                            lijstStatussen.Add(ReserveringStatus.AanvullendeOrder)
                        End If
                        If frm.chkAanvullendeFactuur.Checked Then
                            lijstStatussen.Add(ReserveringStatus.AanvullendeFactuur)
                        End If

                        ' Closed in the Finally block below, whatever the outcome.
                        DevExpress.XtraSplashScreen.SplashScreenManager.ShowForm(GetType(WaitForm1), True, True)
                        Try
                            Try
                                ' Differs from the add call only by the extra BedragenHerberekenen
                                ' argument taken from the dialog.
                                ReserveringBeheerController.KostenBtwInReserveringenHerberekenen(lijstStatussen, frm.dtAankomstVanaf.DateTime, frm.dtAankomstTotEnMet.DateTime, frm.dtVertrekVanaf.DateTime, frm.dtVertrekTotEnMet.DateTime, CInt(frm.txtReserveringsnummerVanaf.EditValue), CInt(frm.txtReserveringsnummerTotEnMet.EditValue),
                                                                                     varController.Kosten, frm.Accommodations, frm.BedragenHerberekenen)
                                ' Saves the current cost after recalculation. A failed save
                                ' reports through its own message box.
                                Opslaan()
                            Catch ex As Exception
                                XtraMessageBox.Show(Me, ex.Message, "Fout bij verwerken", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End Try
                        Finally
                            DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm(False)
                        End Try
                    End If
                End If
            End Using
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.ToString())
        End Try
    End Sub
End Class
