' Maintains a single payment-method record in a window that hosts a usrBetaalwijzeEditor. The
' editor and the form share one BetaalwijzeBeheerController, and the form registers itself with it
' as an observer, so the current record reaches UpdateView. The BaseForm ribbon actions (first,
' previous, next, last, copy, new, save, cancel, delete) all work through that controller.
' Navigation, copying and creating first pass through DoorgaanNaOpslaan, which can prompt for and
' perform a save. Saves and deletes write audit records. On close, the window bounds are stored in
' My.Settings and the observer registration is removed.
Imports System.ComponentModel
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraEditors

Public Class frmBetaalwijze
    Inherits BaseForm
    Implements IObserver(Of Betaalwijze, ViewUpdateArgs)

    ''' <summary>
    ''' Built around the same controller as the form and docked into PanelControl1; it is disposed
    ''' in frm_FormClosing.
    ''' </summary>
    Private varControl As usrBetaalwijzeEditor
    ''' <summary>
    ''' Opslaan overwrites this with the ID the controller holds after Update, and the delete audit
    ''' record is keyed on it.
    ''' </summary>
    Private varId As Integer
    Public Property Id As Integer
        Get
            Return varId
        End Get
        Set(ByVal value As Integer)
            varId = value
        End Set
    End Property

    Private varController As BetaalwijzeBeheerController
    ''' <summary>
    ''' Set only by Create, so UpdateView can tell a newly created record with ID 0 apart from any
    ''' other record with ID 0.
    ''' </summary>
    Private _created As Boolean

    Public Overrides ReadOnly Property CreateUpdateRightsKey() As String
        Get
            Return "_PaymentMethods_NewEdit"
        End Get
    End Property

    Public Overrides ReadOnly Property VisibleRightsKey() As String
        Get
            Return "_PaymentMethods"
        End Get
    End Property

    Public Overrides ReadOnly Property DeleteRightsKey() As String
        Get
            Return "_PaymentMethods_Delete"
        End Get
    End Property

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        varController = New BetaalwijzeBeheerController()
        varController.AddObserver(Me)

        varControl = New usrBetaalwijzeEditor(varController)
        varControl.Dock = DockStyle.Fill
        PanelControl1.Controls.Add(varControl)

        ' Restores the window from the five frmBetw settings that frm_FormClosing writes back.
        UIHelper.PositionForm(Me, My.Settings.frmBetwLeft, My.Settings.frmBetwTop, My.Settings.frmBetwWidth, My.Settings.frmBetwHeight, My.Settings.frmBetwMaximized)
    End Sub

    Public Sub Read(ByVal recordId As Integer)
        Try
            ' A read error is shown as a message, and the form stays open with whatever the
            ' controller already holds.
            varController.Read(recordId)
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetLezenVanHetItemX0, ex.Message), My.Resources.UIStrings.LezenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Public Sub Create()

        ' The flag is set before the controller creates the record, so any UpdateView call made
        ' during Create already sees it and leaves the ribbon and panel enabled.
        _created = True
        varController.Create()

    End Sub

    Private Function Opslaan() As Boolean
        Try
            Dim insert As Boolean = varController.GetObservableObject().ID = 0
            varController.Update()
            Me.varId = varController.GetObservableObject().ID

            Try
                ' The audit stores the saved object as JSON. Any audit failure is swallowed, so it
                ' cannot turn a completed save into a False result.
                Controllers.AuditBeheerController.AddAuditRecord(If(insert, CrudActie.Insert, CrudActie.Update), BusinessType.PaymentOption, "", StringUtils.ToJsonString(varController.GetObservableObject()), varId, "Opgeslagen door gebruiker", 0, Nothing)
            Catch auditEx As Exception
            End Try

            Return True
        Catch dbex As Data.Entity.Infrastructure.DbUpdateConcurrencyException
            XtraMessageBox.Show(Me, My.Resources.UIStrings.HetRecordIsAlGewijzigdDoorEenAndereGebruik, My.Resources.UIStrings.recordAlGewijzigd, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetOpslaanX0, ex.Message), My.Resources.UIStrings.OpslaanMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Each navigation and copy handler moves only when DoorgaanNaOpslaan returns True, so the
    ''' user's Cancel or a failed save keeps the current record on screen.
    ''' </summary>
    Protected Overrides Sub OnItemFirst()
        Try
            If DoorgaanNaOpslaan Then
                varController.GoToFirst()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    Protected Overrides Sub OnItemPrev()
        Try
            If DoorgaanNaOpslaan Then
                varController.GoToPrev()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    Protected Overrides Sub OnItemNext()
        Try
            If DoorgaanNaOpslaan() Then
                varController.GoToNext()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    Protected Overrides Sub OnItemLast()
        Try
            If DoorgaanNaOpslaan() Then
                varController.GoToLast()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    Protected Overrides Sub OnItemCopy()
        Try
            If DoorgaanNaOpslaan() Then
                varController.CopyBetaalwijze()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when nothing is unsaved, when the user answers No (changes are left unsaved),
    ''' or when the user answers Yes and Opslaan succeeds. It returns False for Cancel, which is the
    ''' default button, or for a failed save.
    ''' </summary>
    Private Function DoorgaanNaOpslaan() As Boolean
        If varController.NeedsSave() Then
            Dim dr As DialogResult = XtraMessageBox.Show(Me, My.Resources.UIStrings.WijzigingenNogNietOpgeslagen, My.Resources.UIStrings.WijzigingenOpslaan, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)
            If dr = DialogResult.Yes Then
                Return Opslaan()
            ElseIf dr = DialogResult.No Then
                Return True
            Else
                Return False
            End If
        Else
            Return True
        End If
    End Function

    Protected Overrides Sub OnItemNieuw()
        Try
            If DoorgaanNaOpslaan() Then
                Create()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    Protected Overrides Function OnItemOpslaan() As Boolean
        Try
            ' Opslaan handles its own errors and returns False on them, so this Catch only shows
            ' anything if an exception escapes it.
            Return Opslaan()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetOpslaanX0, ex.Message), My.Resources.UIStrings.OpslaanMislukt, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Return False
        End Try
    End Function

    Protected Overrides Sub OnItemAnnuleren()
        Try
            ' A record with ID 0 closes the form directly; frm_FormClosing then still asks about
            ' any unsaved changes.
            If varController.GetObservableObject().ID = 0 Then
                Me.Close()
            Else
                ' After the first Cancel, the form closes if the controller still reports changes.
                ' Otherwise Cancel is called a second time and the form stays open.
                varController.Cancel()
                If varController.NeedsSave() Then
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
        ' The second button, No, is the default, so pressing Enter does not delete.
        Dim dr As DialogResult = XtraMessageBox.Show(Me, My.Resources.UIStrings.WeetUZekerDatUDezeBetaalwijzeWiltVerwijder, My.Resources.UIStrings.BetaalwijzeVerwijderen, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        If Not dr = DialogResult.Yes Then
            Exit Sub
        End If
        Try
            varController.Delete()

            Try
                ' The audit record carries no JSON and uses varId as the key. As with saving, an
                ' audit failure does not stop the form from closing.
                Controllers.AuditBeheerController.AddAuditRecord(CrudActie.Delete, BusinessType.PaymentOption, "", "", varId, "Verwijderd door gebruiker", 0, Nothing)
            Catch auditEx As Exception
            End Try

            ' The form closes only after Delete returns without error; a failure leaves it open
            ' with a message.
            Me.Close()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetVerwijderenX0, ex.Message), My.Resources.UIStrings.VerwijderenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The prompt appears only when a record is loaded and has unsaved changes. Answering No
        ' cancels the close before the settings are written or anything is disposed.
        If Not varController.GetObservableObject() Is Nothing AndAlso varController.NeedsSave Then
            If XtraMessageBox.Show(Me, My.Resources.UIStrings.WijzigingenNogNietOpgeslagen, My.Resources.UIStrings.SchermVerlaten, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        My.Settings.frmBetwLeft = Me.Left
        My.Settings.frmBetwTop = Me.Top
        My.Settings.frmBetwWidth = Me.Width
        My.Settings.frmBetwHeight = Me.Height
        ' The maximized state is stored alongside the bounds so that PositionForm can restore both
        ' on the next open.
        My.Settings.frmBetwMaximized = (Me.WindowState = FormWindowState.Maximized)

        varControl.Dispose()
        ' Unregistering stops the controller from calling UpdateView on a form that is closing.
        varController.RemoveObserver(Me)
    End Sub

    ''' <summary>
    ''' Auto-implemented to satisfy the observer interface; this form never reads or sets it.
    ''' </summary>
    Public Property DisableNotify As Boolean Implements IObserver(Of Betaalwijze, ViewUpdateArgs).DisableNotify

    ''' <summary>
    ''' Sets the caption to the record's Naam. A record with ID 0 that arrives without a prior
    ''' Create disables the ribbon and the panel, and nothing in this form enables them again.
    ''' </summary>
    Public Sub UpdateView(observable As Betaalwijze, viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of Betaalwijze, ViewUpdateArgs).UpdateView
        If observable Is Nothing Then
            Exit Sub
        End If

        Me.Text = observable.Naam
        If Not _created AndAlso observable.ID = 0 Then
            RibbonControl1.Enabled = False
            PanelControl1.Enabled = False
        End If
    End Sub

End Class
