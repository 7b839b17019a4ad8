' Edits one Kenmerk record through a KenmerkenBeheerController and hosts a usrKenmerkEditor that
' shares the same controller. The form registers itself as an observer of that controller, so
' UpdateView keeps the window title in step with the record. First, previous, next, last and new
' go through DoorgaanNaOpslaan first, which offers to save pending changes through Opslaan; copy
' skips that check. On closing, the form asks before discarding changes, writes its bounds back to
' settings, disposes the editor and unregisters from the controller.
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraEditors

Public Class frmKenmerk
    Inherits BaseForm
    Implements IObserver(Of Kenmerk, ViewUpdateArgs)

    ''' <summary>
    ''' Passed unchanged to the controller's constructor; the form does not read it anywhere else.
    ''' </summary>
    Private ReadOnly _isObject As Boolean

    Public Sub New(isObject As Boolean)
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        _isObject = isObject
        ' The controller must exist before the editor, because the editor's constructor receives
        ' it, and the form must be registered as an observer so that UpdateView gets called.
        varController = New KenmerkenBeheerController(_isObject)
        varController.AddObserver(Me)

        ' The editor and the form work on the same controller, so edits made in the editor are
        ' what NeedsSave, Update and Cancel see.
        varControl = New usrKenmerkEditor(varController)
        varControl.Dock = DockStyle.Fill
        Me.PanelControl1.Controls.Add(varControl)

        ' Restores the bounds and maximized state that frm_FormClosing saved the last time the
        ' form closed.
        UIHelper.PositionForm(Me,
                              My.Settings.frmKenmLeft,
                              My.Settings.frmKenmTop,
                              My.Settings.frmKenmWidth,
                              My.Settings.frmKenmHeight,
                              My.Settings.frmKenmMaximized)
    End Sub

    Private varControl As usrKenmerkEditor
    Private varId As Integer

    ''' <summary>
    ''' Setting Id only stores the value and loads nothing; Read does the loading, and Opslaan
    ''' overwrites varId with the ID of the saved record.
    ''' </summary>
    Public Property Id As Integer
        Set(value As Integer)

            varId = value
        End Set
        Get
            Return varId
        End Get
    End Property

    Private varController As KenmerkenBeheerController
    ''' <summary>
    ''' Fixed rights keys that override the base form's properties, one each for create/edit,
    ''' visibility and delete.
    ''' </summary>
    Public Overrides ReadOnly Property CreateUpdateRightsKey As String
        Get
            Return "_Features_NewEdit"
        End Get
    End Property

    Public Overrides ReadOnly Property VisibleRightsKey As String
        Get
            Return "_Features"
        End Get
    End Property

    Public Overrides ReadOnly Property DeleteRightsKey As String
        Get
            Return "_Features_Delete"
        End Get
    End Property

    ''' <summary>
    ''' A failed read is shown in a message box and not rethrown, so the caller cannot tell whether
    ''' the record loaded.
    ''' </summary>
    Public Sub Read(id As Integer)
        Try
            varController.Read(id)
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetLezenVanHetItemX0, ex.Message),
                              My.Resources.UIStrings.LezenMislukt,
                              MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub


    ''' <summary>
    ''' The editor refills its groups only after the controller has created the new record.
    ''' </summary>
    Public Sub Create()
        varController.Create()
        varControl.RefillGroups()
    End Sub

    ''' <summary>
    ''' After a successful Update the record's ID is copied into varId, so a newly created record's
    ''' stored ID becomes available through Id. Any failure is reported here and turned into False,
    ''' so callers only need to check the result.
    ''' </summary>
    Private Function Opslaan() As Boolean
        Dim vtn As Boolean
        Try
            varController.Update()
            varId = varController.GetObservableObject.ID
            vtn = True
        Catch ex As Data.Entity.Infrastructure.DbUpdateConcurrencyException
            XtraMessageBox.Show(Me,
                              "Het record is al gewijzigd door een andere gebruiker, open het venster opnieuw en voer uw wijzigingen opnieuw uit.",
                              "Klant al gewijzigd",
                              MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            vtn = False
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetOpslaanX0, ex.Message),
                              My.Resources.UIStrings.OpslaanMislukt,
                              MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            vtn = False
        End Try
        Return vtn
    End Function

    ''' <summary>
    ''' The move happens only when DoorgaanNaOpslaan returns True, so choosing Cancel or a failed
    ''' save leaves the current record in place.
    ''' </summary>
    Protected Overrides Sub OnItemFirst()
        Try
            If DoorgaanNaOpslaan() Then
                varController.GoToFirst()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message),
                              My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK,
                              MessageBoxIcon.Asterisk)
        End Try
    End Sub

    Protected Overrides Sub OnItemPrev()
        Try
            If DoorgaanNaOpslaan() Then
                varController.GoToPrev()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message),
                              My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK,
                              MessageBoxIcon.Asterisk)
        End Try
    End Sub

    Protected Overrides Sub OnItemNext()
        Try
            If DoorgaanNaOpslaan() Then
                varController.GoToNext()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message),
                              My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK,
                              MessageBoxIcon.Asterisk)
        End Try
    End Sub

    Protected Overrides Sub OnItemLast()
        Try
            If DoorgaanNaOpslaan() Then
                varController.GoToLast()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message),
                              My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK,
                              MessageBoxIcon.Asterisk)
        End Try
    End Sub

    ''' <summary>
    ''' Copy does not go through DoorgaanNaOpslaan, so no save prompt comes first.
    ''' </summary>
    Protected Overrides Sub OnItemCopy()
        Try
            varController.Copy()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message),
                              My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK,
                              MessageBoxIcon.Asterisk)
        End Try
    End Sub

    ''' <summary>
    ''' Without unsaved changes this returns True at once. Otherwise Yes returns the result of
    ''' Opslaan, so a failed save blocks the action; No continues without saving; Cancel or closing
    ''' the dialog returns False. Button3 makes Cancel the default answer.
    ''' </summary>
    Private Function DoorgaanNaOpslaan() As Boolean
        If varController.NeedsSave() Then
            Dim vtn As DialogResult = XtraMessageBox.Show(Me,
                                                        My.Resources.UIStrings.WijzigingenNogNietOpgeslagen,
                                                        My.Resources.UIStrings.WijzigingenOpslaan,
                                                        MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question,
                                                        MessageBoxDefaultButton.Button3)
            If vtn = Windows.Forms.DialogResult.Yes Then
                Return Opslaan()
            ElseIf vtn = Windows.Forms.DialogResult.No Then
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
                Me.Create()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message),
                              My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK,
                              MessageBoxIcon.Asterisk)
        End Try

    End Sub

    ''' <summary>
    ''' Returns False on any failure, so the caller can tell the save did not happen.
    ''' </summary>
    Protected Overrides Function OnItemOpslaan() As Boolean
        Try
            Return Opslaan()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetOpslaanX0, ex.Message),
                              My.Resources.UIStrings.OpslaanMislukt, MessageBoxButtons.OK,
                              MessageBoxIcon.Asterisk)
            Return False
        End Try

    End Function

    Protected Overrides Sub OnItemAnnuleren()
        Try
            ' An ID of 0 is treated as a record that was never stored, so cancelling closes the
            ' form rather than reverting it.
            If varController.GetObservableObject.ID = 0 Then
                Close()
            Else
                ' If changes are still pending after the controller's Cancel, the form closes;
                ' otherwise Cancel is called a second time.
                varController.Cancel()
                If varController.NeedsSave Then
                    Close()
                Else
                    varController.Cancel()
                End If
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetAnnulerenX0, ex.Message),
                              My.Resources.UIStrings.AnnulerenMislukt, MessageBoxButtons.OK,
                              MessageBoxIcon.Asterisk)
        End Try

    End Sub

    Protected Overrides Sub OnItemVerwijderen()
        ' Button2 makes No the default answer, so pressing Enter does not delete.
        If XtraMessageBox.Show(Me, "Weet u zeker dat u dit kenmerk wilt verwijderen?", "Kenmerk verwijderen?",
                               MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) =
           System.Windows.Forms.DialogResult.Yes Then
            Try
                varController.Delete()
                ' The form closes only when Delete did not throw; on failure it stays open on the
                ' same record.
                Me.Close()
            Catch ex As Exception
                XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetVerwijderenX0, ex.Message),
                                  My.Resources.UIStrings.VerwijderenMislukt, MessageBoxButtons.OK,
                                  MessageBoxIcon.Asterisk)
            End Try
        End If

    End Sub

    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) _
    Handles MyClass.FormClosing
        'Confirm leaving with unsaved changes, save position, release the editor and observer
        If varController.GetObservableObject() IsNot Nothing Then
            If varController.NeedsSave() Then
                If DevExpress.XtraEditors.XtraMessageBox.Show(Me,
                                                              My.Resources.UIStrings.
                                                                    WijzigingenNogNietOpgeslagen,
                                                              My.Resources.UIStrings.SchermVerlaten,
                                                              System.Windows.Forms.MessageBoxButtons.YesNo,
                                                              System.Windows.Forms.MessageBoxIcon.Question,
                                                              System.Windows.Forms.MessageBoxDefaultButton.Button2) =
                   System.Windows.Forms.DialogResult.No Then
                    ' Returning here keeps the form open with its settings, editor and observer
                    ' registration untouched; No is the default answer.
                    e.Cancel = True
                    Return
                End If
            End If
        End If
        ' These values are read back by the constructor through UIHelper.PositionForm the next
        ' time the form opens.
        My.Settings.frmKenmLeft = Me.Left
        My.Settings.frmKenmTop = Me.Top
        My.Settings.frmKenmWidth = Me.Width
        My.Settings.frmKenmHeight = Me.Height
        My.Settings.frmKenmMaximized = (Me.WindowState = System.Windows.Forms.FormWindowState.Maximized)

        ' The observer is removed at the end of closing, so the controller stops calling
        ' UpdateView on the closed form.
        varControl.Dispose()
        varController?.RemoveObserver(Me)
    End Sub

    ''' <summary>
    ''' Auto-implemented; this form never sets or reads it.
    ''' </summary>
    Public Property DisableNotify As Boolean Implements IObserver(Of Kenmerk, ViewUpdateArgs).DisableNotify

    Public Sub UpdateView(observable As Kenmerk, viewUpdateArgs As ViewUpdateArgs) Implements _
        IObserver(Of Kenmerk, ViewUpdateArgs).
            UpdateView
        If observable IsNot Nothing Then
            ' The title is the record's Naam, with " * " appended while the controller reports
            ' unsaved changes; for example, a Naam of "Wifi" with pending edits shows "Wifi * ". A
            ' Nothing observable leaves the title as it was.
            Me.Text = observable.Naam & If(varController.NeedsSave(), " * ", "")
        End If
    End Sub
End Class
