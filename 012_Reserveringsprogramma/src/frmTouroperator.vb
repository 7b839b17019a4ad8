' Provides the editing window for one Touroperator record, hosting a usrTouroperatorEditor that
' shares this form's TouroperatorBeheerController and observing that controller to keep the window
' title equal to the record's Naam. The BaseForm ribbon commands (first, previous, next, last,
' new, copy, save, cancel, delete) all act through the controller. Commands that leave the current
' record first pass through DoorgaanNaOpslaan, which asks about unsaved changes and may save
' through Opslaan. Saves and deletes are followed by an audit record whose failure is ignored.
' Window placement is restored from My.Settings on construction and written back on close, when
' the form also stops observing the controller.
Imports System.Data.Entity.Infrastructure
Imports Garrofen.Business
Imports Garrofen.data
Imports Garrofen.Data.Models
Imports Garrofen.Dto
Imports Garrofen.Dto.Resources
Imports Garrofen.Reserveringsprogramma.Api
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraSplashScreen

''' <summary>
''' Registered as an observer of the controller, so UpdateView is called with the current
''' Touroperator when the controller notifies its observers.
''' </summary>
Public Class frmTouroperator
    Inherits BaseForm
    Implements Garrofen.ReserveringsProgramma.IObserver(Of Touroperator, ViewUpdateArgs)

    ''' <summary>
    ''' Editor control placed in PanelControl1; it is given the same controller instance, so form
    ''' and editor work on one record.
    ''' </summary>
    Private varControl As usrTouroperatorEditor
    ''' <summary>
    ''' Record key, set through Id and updated after each successful save; the delete audit record
    ''' is written with it.
    ''' </summary>
    Private varId As Integer
    Private varController As TouroperatorBeheerController

    ''' <summary>
    ''' The controller is created before the editor because the editor is constructed with it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        varController = New TouroperatorBeheerController()
        varController.AddObserver(Me)
        varControl = New usrTouroperatorEditor(varController)
        varControl.Dock = DockStyle.Fill
        PanelControl1.Controls.Add(varControl)

        ' Restores the bounds and maximized state that frm_FormClosing writes to these same
        ' settings.
        UIHelper.PositionForm(Me, My.Settings.frmTourLeft, My.Settings.frmTourTop, My.Settings.frmTourWidth, My.Settings.frmTourHeight, My.Settings.frmTourMaximized)
    End Sub
    ''' <summary>
    ''' Because btnHerberekenen_ItemClick uses a Handles clause on btnHerberekenen, assigning the
    ''' new BarButtonItem to that field here attaches the click handler to it.
    ''' </summary>
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        btnHerberekenen = New BarButtonItem
        groupPrijzen = New DevExpress.XtraBars.Ribbon.RibbonPageGroup

        btnHerberekenen.Caption = ResourceStrings.RecalculateInBookings
        btnHerberekenen.Glyph = My.Resources.Resources.refresh
        btnHerberekenen.Id = 6
        btnHerberekenen.LargeGlyph = My.Resources.Resources.refresh1
        btnHerberekenen.Name = "btnHerberekenen"
        btnHerberekenen.RibbonStyle = CType(((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText) Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)

        ' BeginGroup on the returned link draws a separator before the button inside the group.
        groupPrijzen.ItemLinks.Add(Me.btnHerberekenen).BeginGroup = True
        groupPrijzen.Name = "groupPrijzen"
        groupPrijzen.ShowCaptionButton = False
        groupPrijzen.Text = ResourceStrings.Advanced

        pageHome.Groups.Add(groupPrijzen)
    End Sub
    ''' <summary>
    ''' A read failure is shown to the user rather than rethrown, so the form stays open with
    ''' whatever the controller held before.
    ''' </summary>
    Public Sub Read(id As Integer)
        Try
            varController.Read(id)
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetLezenVanHetItemX0, ex.Message), My.Resources.UIStrings.LezenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Public Sub Create()
        varController.Create()
    End Sub
    ''' <summary>
    ''' Plain accessor over varId; Opslaan also overwrites varId with the saved record's ID.
    ''' </summary>
    Public Property Id As Integer
        Get
            Return varId
        End Get
        Set(value As Integer)
            varId = value
        End Set
    End Property
    ''' <summary>
    ''' Rights key strings returned to BaseForm for create/update, visibility and delete
    ''' permissions.
    ''' </summary>
    Public Overrides ReadOnly Property CreateUpdateRightsKey As String
        Get
            Return "_Touroperators_NewEdit"
        End Get
    End Property
    Public Overrides ReadOnly Property VisibleRightsKey As String
        Get
            Return "_Touroperators"
        End Get
    End Property
    Public Overrides ReadOnly Property DeleteRightsKey As String
        Get
            Return "_Touroperators_Delete"
        End Get
    End Property
    ''' <summary>
    ''' Returns True only when the controller's Update succeeded; callers such as DoorgaanNaOpslaan
    ''' use False to abort the navigation or creation that triggered the save. A concurrency
    ''' conflict gets its own message, and any other error shows the exception message.
    ''' </summary>
    Private Function Opslaan() As Boolean
        Try
            ' Must be read before Update, which assigns the key to a new record: a new record
            ' starts at ID 0 and is audited as Aanmaken with its new ID, while a record with ID 17
            ' is audited as Wijzigen with 17.
            Dim isNieuw As Boolean = (varController.GetObservableObject.ID = 0)
            varController.Update()
            varId = varController.GetObservableObject.ID

            Try
                ' The audit stores a JSON snapshot of the record as it is after the save; any
                ' exception here is swallowed so a saved record still returns True.
                AuditBeheerController.AddAuditRecord(If(isNieuw, CrudActie.Aanmaken, CrudActie.Wijzigen), BusinessType.Touroperator, "", varController.GetObservableObject().ToJsonString(), varId, "Opgeslagen door gebruiker", 0, Nothing)
            Catch ex As Exception
                ' Don't delay the user experience, audit text is not crucial
            End Try

            Return True
        Catch ex As DbUpdateConcurrencyException
            XtraMessageBox.Show(Me, My.Resources.UIStrings.HetRecordIsAlGewijzigdDoorEenAndereGebruik, My.Resources.UIStrings.recordAlGewijzigd, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetOpslaanX0, ex.Message), My.Resources.UIStrings.OpslaanMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Navigation happens only if DoorgaanNaOpslaan allows it; the error message reuses the "maken"
    ''' strings, as do the other navigation and copy commands.
    ''' </summary>
    Protected Overrides Sub OnItemFirst()
        Try
            If DoorgaanNaOpslaan() Then
                varController.GoToFirst()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    Protected Overrides Sub OnItemPrev()
        Try
            If DoorgaanNaOpslaan() Then
                varController.GoToPrev()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    Protected Overrides Sub OnItemNext()
        Try
            If DoorgaanNaOpslaan() Then
                varController.GoToNext()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    Protected Overrides Sub OnItemLast()
        Try
            If DoorgaanNaOpslaan() Then
                varController.GoToLast()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' The copy is made only after unsaved changes to the current record are saved or discarded.
    ''' </summary>
    Protected Overrides Sub OnItemCopy()
        Try
            If DoorgaanNaOpslaan() Then
                varController.CopyTouroperator()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    ''' <summary>
    ''' No pending changes returns True at once. Otherwise Yes returns the result of Opslaan, No
    ''' returns True and leaves the changes unsaved, and Cancel (the default button) or dismissing
    ''' the box returns False.
    ''' </summary>
    Private Function DoorgaanNaOpslaan() As Boolean
        If varController.NeedsSave() Then
            Dim result As DialogResult = XtraMessageBox.Show(Me, My.Resources.UIStrings.WijzigingenNogNietOpgeslagen, My.Resources.UIStrings.WijzigingenOpslaan, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)
            If result = DialogResult.Yes Then
                Return Opslaan()
            ElseIf result = DialogResult.No Then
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
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Opslaan already catches its own exceptions; this outer handler only covers anything raised
    ''' outside those handlers.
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
    ''' A record with ID 0 has never been stored, so cancelling closes the window. For a stored
    ''' record Cancel is called; if the controller still reports changes afterwards the window
    ''' closes, otherwise Cancel is called a second time.
    ''' </summary>
    Protected Overrides Sub OnItemAnnuleren()
        Try
            If varController.GetObservableObject.ID = 0 Then
                Me.Close()
            Else
                varController.Cancel()
                If varController.NeedsSave Then
                    Me.Close()
                Else
                    varController.Cancel()

                End If
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetAnnulerenX0, ex.Message), My.Resources.UIStrings.AnnulerenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    Protected Overrides Sub OnItemVerwijderen()
        ' The confirmation defaults to No (Button2), so pressing Enter does not delete.
        If XtraMessageBox.Show(Me, "Weet u zeker dat u deze touroperator wilt verwijderen?", "Touroperator verwijderen", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            Try
                varController.Delete()
                Try
                    AuditBeheerController.AddAuditRecord(CrudActie.Verwijderen, BusinessType.Touroperator, "", "", varId, "Verwijderd door gebruiker", 0, Nothing)
                Catch ex As Exception
                    ' Don't delay the user experience, audit text is not crucial
                End Try

                ' Reached only when Delete did not throw; on a delete failure the window stays
                ' open with the record shown.
                Me.Close()
            Catch ex As Exception
                XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetVerwijderenX0, ex.Message), My.Resources.UIStrings.VerwijderenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Answering No to the unsaved-changes prompt cancels the close and skips everything below.
    ''' Answering Yes closes without saving.
    ''' </summary>
    Private Sub frm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Not varController.GetObservableObject Is Nothing Then
            If varController.NeedsSave() Then
                If XtraMessageBox.Show(Me, My.Resources.UIStrings.WijzigingenNogNietOpgeslagen, My.Resources.UIStrings.SchermVerlaten, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                    e.Cancel = True
                    Return
                End If
            End If
        End If

        ' Placement is stored only when the close goes ahead, so the constructor restores it on
        ' the next open.
        My.Settings.frmTourLeft = Me.Left
        My.Settings.frmTourTop = Me.Top
        My.Settings.frmTourWidth = Me.Width
        My.Settings.frmTourHeight = Me.Height
        My.Settings.frmTourMaximized = (Me.WindowState = FormWindowState.Maximized)

        ' Disposing the editor and detaching the observer stop the controller from calling
        ' UpdateView on a closed form.
        varControl.Dispose()
        varController.RemoveObserver(Me)
    End Sub

    ''' <summary>
    ''' Auto-implemented flag required by IObserver; nothing in this class reads it.
    ''' </summary>
    Public Property DisableNotify As Boolean Implements IObserver(Of Touroperator, ViewUpdateArgs).DisableNotify
    ''' <summary>
    ''' Keeps the caption equal to the record's Naam; a Nothing observable leaves the caption
    ''' unchanged.
    ''' </summary>
    Public Sub UpdateView(observable As Touroperator, viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of Touroperator, ViewUpdateArgs).UpdateView
        If Not observable Is Nothing Then
            Me.Text = observable.Naam
        End If
    End Sub
    ''' <summary>
    ''' Runs only after the filter dialog returns OK and the user confirms. The checked boxes become
    ''' the status list: with only Reservering and Factuur checked, the list holds those two
    ''' statuses, and with none checked, an empty list is passed on.
    ''' </summary>
    Private Sub btnHerberekenen_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnHerberekenen.ItemClick
        Try
            Using form As New frmInReserveringenHerberekenen(btnHerberekenen.Caption)
                If form.ShowDialog(Me) = DialogResult.OK Then
                    If XtraMessageBox.Show(Me, "Weet u zeker dat u de provisies in de reserveringen wilt herberekenen?", "Reserveringen herberekenen?", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                        Dim varStatussen As New List(Of ReserveringStatus)
                        If form.chkReservering.Checked = True Then
                            varStatussen.Add(ReserveringStatus.Reservering)
                        End If
                        If form.chkBevestiging.Checked = True Then
                            varStatussen.Add(ReserveringStatus.Bevestiging)
                        End If
                        If form.chkFactuur.Checked = True Then
                            varStatussen.Add(ReserveringStatus.Factuur)
                        End If
                        If form.chkAnnulering.Checked = True Then
                            varStatussen.Add(ReserveringStatus.Annulering)
                        End If
                        If form.chkGeannuleerdeFactuur.Checked = True Then
                            varStatussen.Add(ReserveringStatus.GeannuleerdeFactuur)
                        End If
                        If form.chkAanvullendeOrder.Checked = True Then
                            varStatussen.Add(ReserveringStatus.AanvullendeOrder)
                        End If
                        If form.chkAanvullendeFactuur.Checked = True Then
                            varStatussen.Add(ReserveringStatus.AanvullendeFactuur)
                        End If

                        ' The wait form is closed in the Finally block, so it disappears whether
                        ' the recalculation succeeds or fails.
                        SplashScreenManager.ShowForm(GetType(WaitForm1), True, True)
                        Try
                            Try
                                ' The CInt conversions of the number range fields run inside the
                                ' inner Try, so a value that cannot be converted is reported there
                                ' with the other processing errors.
                                ReserveringBeheerController.TouroperatorProvisieInReserveringenHerberekenen(varStatussen, form.dtAankomstVanaf.DateTime, form.dtAankomstTotEnMet.DateTime, form.dtVertrekVanaf.DateTime, form.dtVertrekTotEnMet.DateTime, CInt(form.txtReserveringsnummerVanaf.EditValue), CInt(form.txtReserveringsnummerTotEnMet.EditValue), varController.Touroperator, form.Accommodations)
                                ' Saves the current record after the recalculation; the Boolean
                                ' result is not checked, but Opslaan shows its own message on
                                ' failure.
                                Opslaan()
                            Catch ex As Exception
                                XtraMessageBox.Show(Me, ex.Message, "Fout bij verwerken", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End Try
                        Finally
                            SplashScreenManager.CloseForm(False)
                        End Try
                    End If
                End If
            End Using
        Catch ex As Exception
            ' Catches failures outside the recalculation itself, such as opening the filter
            ' dialog, and shows the full exception text.
            XtraMessageBox.Show(Me, ex.ToString())
        End Try
    End Sub
End Class
