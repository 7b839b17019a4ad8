' Edits a single layout-letter record through a LayoutBriefBeheerController, hosting a
' usrLayoutBriefEditor that is built on the same controller instance. The form registers itself as
' an observer of that controller in the constructor and unregisters when it closes, and UpdateView
' keeps the window caption in step with the record's name and unsaved state. The navigate, copy
' and new actions all pass through DoorgaanNaOpslaan first, which deals with pending changes
' before the controller moves on. The three rights-key overrides supply fixed key strings to the
' base form, and the window geometry is restored from settings on construction and written back on
' close.
Imports System.Data.Entity
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Public Class frmLayoutBrief
    Inherits BaseForm
    Implements IObserver(Of LayoutBrief, ViewUpdateArgs)

    Private varControl As usrLayoutBriefEditor
    ''' <summary>
    ''' Backing field for Id; Opslaan overwrites it with the observed object's ID after every
    ''' successful save.
    ''' </summary>
    Private varId As Integer
    Property Id() As Integer
        Get
            Return varId
        End Get
        Set(ByVal value As Integer)
            varId = value
        End Set
    End Property
    Private varController As LayoutBriefBeheerController
    Public Overrides ReadOnly Property CreateUpdateRightsKey As String
        Get
            Return "_LettersAndMailings_NewEdit"
        End Get
    End Property
    Public Overrides ReadOnly Property VisibleRightsKey As String
        Get
            Return "_LettersAndMailings"
        End Get
    End Property
    Public Overrides ReadOnly Property DeleteRightsKey As String
        Get
            Return "_LettersAndMailings_Delete"
        End Get
    End Property
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        varController = New LayoutBriefBeheerController
        ' Registering makes the controller call UpdateView on this form; the matching
        ' RemoveObserver is in the FormClosing handler.
        varController.AddObserver(Me)

        ' The editor receives the same controller, so the form and the editor work on one shared
        ' observed object.
        varControl = New usrLayoutBriefEditor(varController)
        varControl.Dock = DockStyle.Fill
        PanelControl1.Controls.Add(varControl)

        btnUitgebreideEditor.ImageOptions.Image = My.Resources.text_rich_colored1
        btnUitgebreideEditor.ImageOptions.SvgImage = My.Resources.svgImages.document_orientation_portrait
        btnUitgebreideEditor.ImageOptions.LargeImage = My.Resources.text_rich_colored

        ' Uses the settings values that the FormClosing handler stores, so the form reopens where
        ' it was last closed.
        UIHelper.PositionForm(Me, My.Settings.frmLayBLeft, My.Settings.frmLayBTop, My.Settings.frmLayBWidth, My.Settings.frmLayBHeight, My.Settings.frmLaybMaximized)
    End Sub
    Friend WithEvents groupActies As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    ''' <summary>
    ''' Builds an "Acties" ribbon group holding the rich-editor button and adds it to the Home page;
    ''' the group name string is kept as it stands.
    ''' </summary>
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        btnUitgebreideEditor.Caption = My.Resources.UIStrings.Uitgebreideeditor

        groupActies = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        groupActies.ItemLinks.Add(btnUitgebreideEditor)
        groupActies.Name = "groupPrijzen"
        groupActies.ShowCaptionButton = False
        groupActies.Text = My.Resources.UIStrings.Acties
        pageHome.Groups.Add(groupActies)
    End Sub
    ''' <summary>
    ''' A failed read is reported in a message box and not rethrown, so the caller cannot tell that
    ''' the read did not succeed.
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
    ''' Returns True only when the controller update succeeds; a concurrency conflict gets its own
    ''' message, any other exception a generic one, and both return False so callers abandon their
    ''' action.
    ''' </summary>
    Private Function Opslaan() As Boolean
        Try
            varController.Update()
            varId = varController.GetObservableObject.ID
            Return True
        Catch ex As Infrastructure.DbUpdateConcurrencyException
            XtraMessageBox.Show(Me, My.Resources.UIStrings.HetRecordIsAlGewijzigdDoorEenAndereGebruik, My.Resources.UIStrings.recordAlGewijzigd, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetOpslaanX0, ex.Message), My.Resources.UIStrings.OpslaanMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Each navigation handler follows the same pattern: resolve unsaved changes first, then move;
    ''' its error text reuses the create messages.
    ''' </summary>
    Protected Overrides Sub OnItemFirst()
        Try
            If DoorgaanNaOpslaan() = True Then
                varController.GoToFirst()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Protected Overrides Sub OnItemPrev()
        Try
            If DoorgaanNaOpslaan() = True Then
                varController.GoToPrev()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Protected Overrides Sub OnItemNext()
        Try
            If DoorgaanNaOpslaan() = True Then
                varController.GoToNext()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Protected Overrides Sub OnItemLast()
        Try
            If DoorgaanNaOpslaan() = True Then
                varController.GoToLast()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Copying is also gated on pending changes, so the copy is made from the state left after the
    ''' save prompt.
    ''' </summary>
    Protected Overrides Sub OnItemCopy()
        Try
            If DoorgaanNaOpslaan() = True Then
                varController.CopyLayoutBrief()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub


    ''' <summary>
    ''' Decides whether a pending action may go ahead: True when nothing needs saving, when the user
    ''' picks No (the changes stay in the controller unsaved), or when Yes is picked and the save
    ''' succeeds; False on Cancel or on a failed save.
    ''' </summary>
    Private Function DoorgaanNaOpslaan() As Boolean
        Dim duidelijk As Boolean
        If varController.NeedsSave() Then
            ' The default button is Cancel, so pressing Enter neither saves nor discards.
            Dim result As DialogResult = XtraMessageBox.Show(Me, My.Resources.UIStrings.WijzigingenNogNietOpgeslagen, My.Resources.UIStrings.WijzigingenOpslaan, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)
            If result = Windows.Forms.DialogResult.Yes Then
                'Opslaan 
                duidelijk = Opslaan()
            ElseIf result = Windows.Forms.DialogResult.No Then
                'Doorgaan 
                duidelijk = True
            Else
                duidelijk = False
            End If
        Else
            duidelijk = True
        End If
        Return duidelijk
    End Function

    Protected Overrides Sub OnItemNieuw()
        Try
            If DoorgaanNaOpslaan() = True Then
                Create()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Opslaan already catches its own exceptions and returns False, so this handler only adds a
    ''' second layer around it.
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
    ''' A record with ID 0 is closed directly; the FormClosing handler still prompts if that record
    ''' has unsaved changes.
    ''' </summary>
    Protected Overrides Sub OnItemAnnuleren()
        Try
            If varController.GetObservableObject.ID = 0 Then
                Close()
            Else
                varController.Cancel()
                ' After Cancel, changes that are still pending lead to Close, which brings up the
                ' leave-screen prompt.
                If varController.NeedsSave() Then
                    Close()
                Else
                    varController.Cancel()

                End If
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetAnnulerenX0, ex.Message), My.Resources.UIStrings.AnnulerenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Protected Overrides Sub OnItemVerwijderen()
        ' The default answer is No, so deleting requires an explicit Yes.
        Dim result As DialogResult = XtraMessageBox.Show(Me, "Weet u zeker dat u deze brief wilt verwijderen?", "Brief verwijderen?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If result = Windows.Forms.DialogResult.Yes Then
            Try
                varController.Delete()
                ' Closing after the delete runs the FormClosing handler, which saves the geometry
                ' and unregisters the observer.
                Close()
            Catch ex As Exception
                XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetVerwijderenX0, ex.Message), My.Resources.UIStrings.VerwijderenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The prompt appears only when an object is loaded and has unsaved changes; answering No
    ''' cancels the close and returns before the settings are stored or the cleanup runs, while Yes
    ''' closes and discards the changes.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If varController.GetObservableObject IsNot Nothing Then
            If varController.NeedsSave Then
                Dim result As DialogResult = XtraMessageBox.Show(Me, My.Resources.UIStrings.WijzigingenNogNietOpgeslagen, My.Resources.UIStrings.SchermVerlaten, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                If result = Windows.Forms.DialogResult.No Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If
        My.Settings.frmLayBLeft = Left
        My.Settings.frmLayBTop = Top
        My.Settings.frmLayBWidth = Width
        My.Settings.frmLayBHeight = Height
        ' Left, Top, Width and Height are read as they stand, so a maximized window stores its
        ' maximized bounds together with this flag.
        My.Settings.frmLaybMaximized = WindowState() = FormWindowState.Maximized
        ' The editor is disposed and the observer removed only on a close that is not cancelled.
        varControl.Dispose()
        varController.RemoveObserver(Me)
    End Sub

    ''' <summary>
    ''' Auto-implemented for the observer interface; nothing in this form reads or sets it.
    ''' </summary>
    Public Property DisableNotify As Boolean Implements IObserver(Of LayoutBrief, ViewUpdateArgs).DisableNotify
    Public Sub UpdateView(observable As LayoutBrief, viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of LayoutBrief, ViewUpdateArgs).UpdateView
        If observable IsNot Nothing Then
            ' For example, a record named "Offerte" with unsaved changes gives the caption
            ' "Offerte * "; a null observable leaves the caption unchanged.
            Text = observable.Naam & If(varController.NeedsSave, " * ", "")
        End If
    End Sub

    ''' <summary>
    ''' Both editor buttons hand off to the hosted editor control, which opens its own editor
    ''' window.
    ''' </summary>
    Private Sub btnUitgebreideEditor_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnUitgebreideEditor.ItemClick
        varControl.OpenEditor()
    End Sub

    Private Sub btnSnapEditor_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnSnapEditor.ItemClick
        varControl.OpenSnapEditor()
    End Sub
End Class
