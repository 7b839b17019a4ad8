' Hosts an editor form for one Vakantie record: it creates a VakantieBeheerController, registers
' itself as that controller's observer, and docks a usrVakantieEditor built on the same
' controller. Toolbar actions inherited from BaseForm delegate to the controller, and navigation,
' copy and new first pass through DoorgaanNaOpslaan, which asks whether pending changes should be
' saved. A save copies the record's ID into varId. Closing asks before discarding changes, then
' stores the window position in settings and unregisters the observer. UpdateView keeps the window
' title equal to the observed record's description.
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Reserveringsprogramma.My.Resources
Imports System.Data.Entity.Infrastructure
Imports DevExpress.XtraEditors

Public Class frmVakantie
    Inherits BaseForm
    Implements Garrofen.ReserveringsProgramma.IObserver(Of Garrofen.Data.Models.Vakantie, ViewUpdateArgs)

    Private varControl As usrVakantieEditor
    ''' <summary>
    ''' Written by the Id setter and after each successful save; read only through the Id property.
    ''' </summary>
    Private varId As Integer
    Private varController As VakantieBeheerController

    Public Sub New()
        InitializeComponent()
        varController = New VakantieBeheerController()

        ' Undone in frm_FormClosing; while registered, the controller can call UpdateView to
        ' retitle the window.
        varController.AddObserver(Me)

        varControl = New usrVakantieEditor(varController)
        varControl.Dock = DockStyle.Fill
        PanelControl1.Controls.Add(varControl)

        ' Restores the bounds and maximized state that frm_FormClosing wrote to the frmVac
        ' settings.
        UIHelper.PositionForm(Me, My.Settings.frmVacLeft, My.Settings.frmVacTop, My.Settings.frmVacWidth, My.Settings.frmVacHeight, My.Settings.frmVacMaximized)
    End Sub

    ''' <summary>
    ''' A read failure is shown in a message box, not rethrown, so a caller cannot tell from this
    ''' call whether loading succeeded.
    ''' </summary>
    Public Sub Read(id As Integer)
        Try
            varController.Read(id)
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(UIStrings.FoutBijHetLezenVanHetItemX0, ex.Message), UIStrings.LezenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Public Sub Create()
        varController.Create()
    End Sub

    Public Property Id() As Integer
        Get
            Return varId
        End Get
        Set(ByVal value As Integer)
            varId = value
        End Set
    End Property


    ''' <summary>
    ''' Supply the holiday-specific rights keys for create/edit, visibility and delete in place of
    ''' BaseForm's.
    ''' </summary>
    Public Overrides ReadOnly Property CreateUpdateRightsKey() As String
        Get
            Return "_Holidays_NewEdit"
        End Get
    End Property
    Public Overrides ReadOnly Property VisibleRightsKey() As String
        Get
            Return "_Holidays"
        End Get
    End Property

    Public Overrides ReadOnly Property DeleteRightsKey() As String
        Get
            Return "_Holidays_Delete"
        End Get
    End Property


#Region "Toolbar handling"

    ''' <summary>
    ''' Returns True only when the controller's Update succeeds, then copies the saved object's ID,
    ''' which may be newly assigned, into varId. A DbUpdateConcurrencyException gets its own message
    ''' that another user already changed the record; any other exception shows the generic
    ''' save-failed message. Both failure paths return False so callers can abandon their action.
    ''' </summary>
    Private Function Opslaan() As Boolean
        Try
            varController.Update()
            varId = varController.GetObservableObject().ID
            Return True
        Catch concurrencyException As DbUpdateConcurrencyException
            XtraMessageBox.Show(Me, UIStrings.HetRecordIsAlGewijzigdDoorEenAndereGebruik, UIStrings.recordAlGewijzigd, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(UIStrings.FoutBijHetOpslaanX0, ex.Message), UIStrings.OpslaanMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Like the other navigation and copy handlers, moves only after DoorgaanNaOpslaan returns
    ''' True; an exception from the move is shown in a message box.
    ''' </summary>
    Protected Overrides Sub OnItemFirst()
        Try
            If DoorgaanNaOpslaan() Then
                varController.GoToFirst()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(UIStrings.FoutBijHetMakenX0, ex.Message), UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Protected Overrides Sub OnItemPrev()

        Try
            If DoorgaanNaOpslaan() Then
                varController.GoToPrev()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(UIStrings.FoutBijHetMakenX0, ex.Message), UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Protected Overrides Sub OnItemNext()
        Try
            If DoorgaanNaOpslaan() Then
                varController.GoToNext()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(UIStrings.FoutBijHetMakenX0, ex.Message), UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Protected Overrides Sub OnItemLast()
        Try
            If DoorgaanNaOpslaan() Then
                varController.GoToLast()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(UIStrings.FoutBijHetMakenX0, ex.Message), UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Protected Overrides Sub OnItemCopy()

        Try
            If DoorgaanNaOpslaan() Then
                varController.CopyVakantie()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(UIStrings.FoutBijHetMakenX0, ex.Message), UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' With no unsaved changes it returns True at once. Otherwise Yes saves and returns the save
    ''' result, No discards the edits and returns True, and Cancel, the default button, returns
    ''' False so the action is dropped. Example: after an edit, pressing Next and choosing Yes while
    ''' another user changed the record makes Opslaan return False, so the form stays on the current
    ''' record.
    ''' </summary>
    Private Function DoorgaanNaOpslaan() As Boolean
        If varController.NeedsSave() Then

            Dim result As DialogResult = XtraMessageBox.Show(Me, UIStrings.WijzigingenNogNietOpgeslagen, UIStrings.WijzigingenOpslaan, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)
            If result = DialogResult.Yes Then
                Return Opslaan()
            ElseIf result = DialogResult.No Then
                Return True
            Else
                Return False
            End If
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' A new record goes through the same save prompt, so pending edits are not dropped without
    ''' asking.
    ''' </summary>
    Protected Overrides Sub OnItemNieuw()
        Try
            If DoorgaanNaOpslaan() Then
                Me.Create()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(UIStrings.FoutBijHetMakenX0, ex.Message), UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    ''' <summary>
    ''' Returns Opslaan's result so the caller can tell whether the save went through.
    ''' </summary>
    Protected Overrides Function OnItemOpslaan() As Boolean
        Try
            Return Opslaan()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(UIStrings.FoutBijHetOpslaanX0, ex.Message), UIStrings.OpslaanMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End Try

    End Function


    Protected Overrides Sub OnItemAnnuleren()
        Try
            ' A new object that was never saved has ID 0; closing the form still passes through
            ' frm_FormClosing, which can prompt about unsaved changes.
            If varController.GetObservableObject().ID = 0 Then
                Me.Close()
            Else
                varController.Cancel()
                If varController.NeedsSave() Then
                    Me.Close()
                Else
                    varController.Cancel()
                End If
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(UIStrings.FoutBijHetAnnulerenX0, ex.Message), UIStrings.AnnulerenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Protected Overrides Sub OnItemVerwijderen()
        ' Deletes only after an explicit Yes, where No is the default button, and closes the form
        ' on success; a failed delete keeps the form open and shows the error.
        If XtraMessageBox.Show(Me, UIStrings.WeetUZekerDatUDezeActieWiltVerwijderen, UIStrings.ActieVerwijderen, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            Try
                varController.Delete()
                Me.Close()
            Catch ex As Exception
                XtraMessageBox.Show(Me, String.Format(UIStrings.FoutBijHetVerwijderenX0, ex.Message), UIStrings.VerwijderenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

#End Region
    ''' <summary>
    ''' Cancels the close, before any settings are written, when there are unsaved changes and the
    ''' user answers No, the default. Otherwise the window bounds and maximized state are stored for
    ''' the next constructor call, the editor is disposed and the form unregisters from the
    ''' controller.
    ''' </summary>
    Private Sub frm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If varController.GetObservableObject() IsNot Nothing Then
            If varController.NeedsSave() Then
                If XtraMessageBox.Show(Me, UIStrings.WijzigingenNogNietOpgeslagen, UIStrings.SchermVerlaten, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If
        My.Settings.frmVacLeft = Me.Left
        My.Settings.frmVacTop = Me.Top
        My.Settings.frmVacWidth = Me.Width
        My.Settings.frmVacHeight = Me.Height
        My.Settings.frmVacMaximized = Me.WindowState = FormWindowState.Maximized

        varControl.Dispose()
        varController.RemoveObserver(Me)
    End Sub

    ''' <summary>
    ''' Required by the observer interface; nothing in this form sets or reads it.
    ''' </summary>
    Public Property DisableNotify As Boolean Implements Garrofen.ReserveringsProgramma.IObserver(Of Vakantie, ViewUpdateArgs).DisableNotify

    ''' <summary>
    ''' Called with the observed record; a Nothing observable leaves the current title unchanged.
    ''' </summary>
    Public Sub UpdateView(observable As Vakantie, viewUpdateArgs As ViewUpdateArgs) Implements Garrofen.ReserveringsProgramma.IObserver(Of Vakantie, ViewUpdateArgs).UpdateView
        If observable IsNot Nothing Then
            Me.Text = observable.Omschrijving
        End If
    End Sub
End Class
