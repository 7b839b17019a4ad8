' Edits one user record through a GebruikerBeheerController. The constructor creates the
' controller and registers the form as its observer. It then hosts a usrGebruikerEditor built on
' that same controller inside PanelControl1. Navigation and new first pass the unsaved-changes
' check in DoorgaanNaOpslaan, then call the controller. Saving sets every right key from the
' editor's tree, updates the record, attempts an audit entry and rereads the saved record.
' UpdateView keeps the window caption on the user's name, and closing stores the window bounds and
' detaches the form from the controller.
Imports System.Data.Entity.Infrastructure
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraEditors

Partial Public Class frmGebruiker
    Implements IObserver(Of Garrofen.Data.Models.Gebruiker, ViewUpdateArgs)

    Private varControl As usrGebruikerEditor
    ''' <summary>
    ''' Holds the id of the last saved record. Opslaan sets it after Update, and OnItemVerwijderen
    ''' passes it to the audit entry; Read does not change it.
    ''' </summary>
    Private varId As Integer
    Private varController As Garrofen.ReserveringsProgramma.Controllers.GebruikerBeheerController
    Public Property Id() As Integer
        Get
            Return varId
        End Get
        Set(value As Integer)
            varId = value
        End Set
    End Property
    ''' <summary>
    ''' Each of these three overrides returns a fixed rights key: one for create/update, one for
    ''' visibility and one for delete.
    ''' </summary>
    Public Overrides ReadOnly Property CreateUpdateRightsKey As String
        Get
            Return "_Users_NewEdit"
        End Get
    End Property
    Public Overrides ReadOnly Property VisibleRightsKey As String
        Get
            Return "_Users"
        End Get
    End Property
    Public Overrides ReadOnly Property DeleteRightsKey As String
        Get
            Return "_Users_Delete"
        End Get
    End Property


    Public Sub New()
        'Het initiëren van de controls maakt deel uit van het formulierontwerp
        InitializeComponent()
        ' The controller is created before the editor so that both share one instance. AddObserver
        ' makes the controller's record changes reach UpdateView.
        varController = New Garrofen.ReserveringsProgramma.Controllers.GebruikerBeheerController()
        varController.AddObserver(Me)
        'laden van user control wordt niet gedaan on OnLoad omdat
        'anders de waarden in de user control nog niet geinitialiseerd zijn
        'voor op bijvoorbeeld SetNewIntance wordt edit
        varControl = New usrGebruikerEditor(varController)
        varControl.Dock = DockStyle.Fill
        PanelControl1.Controls.Add(varControl)
        ' Restores bounds and the maximized state from the frmGebr settings that frm_FormClosing
        ' writes back.
        UIHelper.PositionForm(Me, My.Settings.frmGebrLeft, My.Settings.frmGebrTop, My.Settings.frmGebrWidth, My.Settings.frmGebrHeight, My.Settings.frmGebrMaximized)
    End Sub

    ''' <summary>
    ''' A failed read is shown as a message instead of being thrown, and the form stays open with
    ''' whatever the controller already held.
    ''' </summary>
    Public Sub Read(id As Integer)
        Try
            varController.Read(id)
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetLezenVanHetItemX0, ex.Message),
                               My.Resources.UIStrings.LezenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Protected Overrides Sub OnItemCopy()
        varController.Copy()
    End Sub

    Public Sub Create()
        varController.Create()
    End Sub

    ''' <summary>
    ''' Recursively walks the rights tree and builds a dotted key from the column-0 values, root
    ''' first. For example, node "Delete" under "Users" under "Admin" gives "Admin.Users.Delete". It
    ''' calls WijzigRecht with that key and Nothing for every node at every depth. For IsV2 users it
    ''' exits at once, so nothing is passed on.
    ''' </summary>
    Private Sub FillAllMissingRights(nodes As DevExpress.XtraTreeList.Nodes.TreeListNodes)
        If (varController.Gebruiker.IsV2) Then Exit Sub
        Dim rightKey As String

        For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In nodes
            rightKey = node.GetValue(0)
            Dim parentNode As DevExpress.XtraTreeList.Nodes.TreeListNode = node.ParentNode
            While parentNode IsNot Nothing
                rightKey = parentNode.GetValue(0) & "." & rightKey
                parentNode = parentNode.ParentNode
            End While
            varController.WijzigRecht(rightKey, Nothing)
            FillAllMissingRights(node.Nodes)
        Next
    End Sub

    Private Function Opslaan() As Boolean
        Try
            ' Notification is switched off only around the WijzigRecht calls, one per tree node,
            ' and is switched back on before Update.
            varController.DisableNotify = True
            ' Captured before Update so the audit action reflects the state before saving. ID 0 is
            ' treated as a new record here and in OnItemAnnuleren.
            Dim isNewItem = (varController.Gebruiker.ID = 0)
            FillAllMissingRights(varControl.TreeRechten.Nodes)
            varController.DisableNotify = False

            varController.Update()
            varId = varController.GetObservableObject.ID

            Try
                ' The audit entry carries the saved object as JSON. Any failure here is swallowed
                ' so it cannot turn a completed save into an error message or a False result.
                AuditBeheerController.AddAuditRecord(If(isNewItem, CrudActie.Create, CrudActie.Update), Garrofen.Data.Models.BusinessType.Gebruiker, "", StringUtils.ToJsonString(varController.GetObservableObject), varId, "Opgeslagen door gebruiker", 0, Nothing)
            Catch ex As Exception
            End Try

            ' Rereads the just-saved record by its id to refresh the controller and the view.
            varController.Read(varId)
            Return True
        Catch ex As DbUpdateConcurrencyException
            XtraMessageBox.Show(Me, My.Resources.UIStrings.HetRecordIsAlGewijzigdDoorEenAndereGebruik1,
                My.Resources.UIStrings.recordAlGewijzigd, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetOpslaanX0, ex.Message),
                My.Resources.UIStrings.OpslaanMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Each navigation handler moves only when DoorgaanNaOpslaan allows it. Errors are reported
    ''' with the same "create failed" strings as OnItemNieuw.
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
    ''' Returns True straight away when nothing is pending. Otherwise it asks Yes/No/Cancel, with
    ''' Cancel as the default, and only Yes returns True. Nothing is saved here, so Yes lets the
    ''' caller continue past the pending changes.
    ''' </summary>
    Private Function DoorgaanNaOpslaan() As Boolean
        If varController.NeedsSave Then
            Dim result As DialogResult = XtraMessageBox.Show(Me, My.Resources.UIStrings.WijzigingenNogNietOpgeslagen, My.Resources.UIStrings.WijzigingenOpslaan,
                MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)
            Return (result = DialogResult.Yes)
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
    ''' Returns Opslaan's result, so this is True only when the update went through.
    ''' </summary>
    Protected Overrides Function OnItemOpslaan() As Boolean
        Try
            Return Opslaan()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetOpslaanX0, ex.Message), My.Resources.UIStrings.OpslaanMislukt, MessageBoxButtons.OK,
MessageBoxIcon.Information)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A record with ID 0, or a stored record without pending changes, closes the form. A stored
    ''' record with pending changes is reverted through Cancel and the form stays open.
    ''' </summary>
    Protected Overrides Sub OnItemAnnuleren()
        Try
            If varController.GetObservableObject.ID = 0 Then
                Close()
            Else
                If Not varController.NeedsSave Then
                    Close()
                Else
                    varController.Cancel()
                End If
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetAnnulerenX0, ex.Message), My.Resources.UIStrings.AnnulerenMislukt, MessageBoxButtons.OK,
MessageBoxIcon.Information)
        End Try
    End Sub

    Protected Overrides Sub OnItemVerwijderen()
        ' The confirmation defaults to No. After a successful Delete, the audit entry is attempted
        ' with failures ignored, and the form closes. If Delete throws, the error is shown and the
        ' form stays open.
        If (XtraMessageBox.Show(Me, My.Resources.UIStrings.WeetUZekerDatUDezeGebruikerWiltVerwijderen,
           My.Resources.UIStrings.GebruikerVerwijderen, MessageBoxButtons.YesNo, MessageBoxIcon.Question,
                                MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes) Then
            Try
                varController.Delete()
                Try
                    AuditBeheerController.AddAuditRecord(CrudActie.Delete, Garrofen.Data.Models.BusinessType.Gebruiker, "", "", varId, "Verwijderd door gebruiker", 0, Nothing)
                Catch ex As Exception
                End Try
                Close()
            Catch ex As Exception
                XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetVerwijderenX0, ex.Message), My.Resources.UIStrings.VerwijderenMislukt, MessageBoxButtons.OK,
MessageBoxIcon.Information)
            End Try
        End If
    End Sub
    Private Sub frm_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' With pending changes, answering No cancels the close and returns before the bounds are
        ' stored. Answering Yes closes and leaves the changes unsaved.
        If varController.GetObservableObject IsNot Nothing AndAlso varController.NeedsSave Then
            If XtraMessageBox.Show(Me, My.Resources.UIStrings.WijzigingenNogNietOpgeslagen, My.Resources.UIStrings.SchermVerlaten, MessageBoxButtons.YesNo, MessageBoxIcon.Question,
MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
                Return
            End If
        End If
        My.Settings.frmGebrLeft = Me.Left
        My.Settings.frmGebrTop = Me.Top
        My.Settings.frmGebrWidth = Me.Width
        My.Settings.frmGebrHeight = Me.Height
        ' Stores only a flag for the maximized state. Left, Top, Width and Height are stored as
        ' the form currently reports them.
        My.Settings.frmGebrMaximized = Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        varControl.Dispose()
        ' Detaching means the controller no longer calls UpdateView on the closed form. The
        ' null-conditional guards against a missing controller.
        varController?.RemoveObserver(Me)
    End Sub

    Property DisableNotify As Boolean Implements IObserver(Of Garrofen.Data.Models.Gebruiker, ViewUpdateArgs).DisableNotify

    ''' <summary>
    ''' Ignores viewUpdateArgs and a Nothing observable. Otherwise it sets the window caption to the
    ''' user's Naam.
    ''' </summary>
    Public Sub UpdateView(observable As Garrofen.Data.Models.Gebruiker, viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of Garrofen.Data.Models.Gebruiker, ViewUpdateArgs).UpdateView
        If observable IsNot Nothing Then
            Text = observable.Naam
        End If
    End Sub
End Class
