' Hosts a layout editor inside a ribbon form and ties it to a controller that holds the current
' reservation layout record. The constructor creates the controller, registers the form as its
' observer and hands the same controller to the embedded editor control, so both work on one
' record. The navigation, new and copy commands first pass through DoorgaanNaOpslaan, which can
' save pending changes through Opslaan before the controller moves on. UpdateView keeps the
' caption in step with the record name and an unsaved marker. The closing handler guards unsaved
' work and stores the window geometry in user settings.
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports System.Drawing.Printing
Imports DevExpress.Snap.Core.Native.Controls

Public Class frmReserveringLayout
    Inherits BaseForm
    Implements IObserver(Of ReserveringLayout, ViewUpdateArgs)

    ''' <summary>
    ''' Editor control built in the constructor around the shared controller; the four layout ribbon
    ''' buttons only delegate to it.
    ''' </summary>
    Private varControl As usrReserveringLayoutEditor
    ''' <summary>
    ''' Backing field for Id, refreshed from the controller after every successful save, so a new
    ''' record's ID becomes visible here once it is stored.
    ''' </summary>
    Private varId As Integer
    Private varController As ReserveringLayoutBeheerController

    Public Property Id As Integer
        Get
            Return varId
        End Get
        Set(value As Integer)
            varId = value
        End Set
    End Property

    ''' <summary>
    ''' Rights keys handed to the base form; the create/update and delete keys extend the visibility
    ''' key with a suffix.
    ''' </summary>
    Public Overrides ReadOnly Property CreateUpdateRightsKey As String
        Get
            Return "_DocumentLayouts_NewEdit"
        End Get
    End Property

    Public Overrides ReadOnly Property VisibleRightsKey As String
        Get
            Return "_DocumentLayouts"
        End Get
    End Property

    Public Overrides ReadOnly Property DeleteRightsKey As String
        Get
            Return "_DocumentLayouts_Delete"
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
        varController = New ReserveringLayoutBeheerController
        ' The form observes the controller so UpdateView can refresh the caption whenever the
        ' record or its save state changes.
        varController.AddObserver(Me)
        ' The editor receives the same controller instance, so edits in the editor and ribbon
        ' commands act on the same record.
        varControl = New usrReserveringLayoutEditor(varController)
        varControl.Dock = DockStyle.Fill
        PanelControl1.Controls.Add(varControl)

        'Afmetingen en positie instellen
        UIHelper.PositionForm(Me, My.Settings.frmLayBLeft, My.Settings.frmLayBTop, My.Settings.frmLayBWidth, My.Settings.frmLayBHeight, My.Settings.frmLaybMaximized)
    End Sub

    Friend WithEvents groupActies As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    ''' <summary>
    ''' Builds the actions ribbon group at runtime after the base control exists, with captions
    ''' taken from resources rather than the designer.
    ''' </summary>
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()

        btnLayoutAanpassen.Caption = My.Resources.UIStrings.LayoutAanpassen
        btnLayoutLaden.Caption = My.Resources.UIStrings.LayoutLaden
        btnLayoutStandaard.Caption = My.Resources.UIStrings.LayoutStandaard
        btnUitgebreideEditor.Caption = My.Resources.UIStrings.Uitgebreideeditor

        'groupActies
        Me.groupActies = New DevExpress.XtraBars.Ribbon.RibbonPageGroup
        Me.groupActies.ItemLinks.Add(btnLayoutAanpassen)
        Me.groupActies.ItemLinks.Add(btnLayoutLaden)
        Me.groupActies.ItemLinks.Add(btnLayoutStandaard)
        ' BeginGroup starts a new visual group, separating the extended editor button from the
        ' three layout buttons before it.
        Me.groupActies.ItemLinks.Add(Me.btnUitgebreideEditor).BeginGroup = True
        Me.groupActies.Name = "groupPrijzen"
        Me.groupActies.ShowCaptionButton = False
        Me.groupActies.Text = My.Resources.UIStrings.Acties

        pageHome.Groups.Add(Me.groupActies)
    End Sub

    ''' <summary>
    ''' Read errors are only shown in a message box and not rethrown, so the form stays open without
    ''' a loaded record.
    ''' </summary>
    Public Sub Read(ByVal id As Integer)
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
    ''' Returns True only when the controller update completes; a concurrency conflict gets its own
    ''' message, and any other error shows the generic save failure text.
    ''' </summary>
    Private Function Opslaan() As Boolean
        Try
            varController.Update()
            ' After the update the ID is read back from the observable object, which for a newly
            ' created layout is the value assigned on save.
            varId = varController.GetObservableObject().ID
            Return True
        Catch ex As Data.Entity.Infrastructure.DbUpdateConcurrencyException
            XtraMessageBox.Show(Me, "Het record is al gewijzigd door een andere gebruiker, open het venster opnieuw en voer uw wijzigingen opnieuw uit.", "Klant al gewijzigd", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetOpslaanX0, ex.Message), My.Resources.UIStrings.OpslaanMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The four navigation handlers and copy share one pattern: move only if pending changes are
    ''' resolved, and report errors with the same create-failed texts that OnItemNieuw uses.
    ''' </summary>
    Protected Overrides Sub OnItemFirst()
        Try
            If DoorgaanNaOpslaan() Then varController.GoToFirst()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Protected Overrides Sub OnItemPrev()
        Try
            If DoorgaanNaOpslaan() Then varController.GoToPrev()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Protected Overrides Sub OnItemNext()
        Try
            If DoorgaanNaOpslaan() Then varController.GoToNext()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Protected Overrides Sub OnItemLast()
        Try
            If DoorgaanNaOpslaan() Then varController.GoToLast()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Protected Overrides Sub OnItemCopy()
        Try
            If DoorgaanNaOpslaan() Then varController.CopyReserveringLayout()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Decides whether a pending action may continue. Without unsaved changes it returns True at
    ''' once. Otherwise the default button is Cancel: Yes returns the result of Opslaan, so a failed
    ''' save blocks navigation; No returns True and leaves the changes unsaved; Cancel or closing
    ''' the dialog returns False.
    ''' </summary>
    Private Function DoorgaanNaOpslaan() As Boolean
        If varController.NeedsSave Then
            Dim CloseOpslaan As DialogResult = XtraMessageBox.Show(Me, My.Resources.UIStrings.WijzigingenNogNietOpgeslagen, My.Resources.UIStrings.WijzigingenOpslaan, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)
            If CloseOpslaan = Windows.Forms.DialogResult.Yes Then
                Return Opslaan()
            ElseIf CloseOpslaan = Windows.Forms.DialogResult.No Then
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
    ''' Opslaan already catches its own errors; this outer handler only covers anything that still
    ''' escapes it and also reports failure as False.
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
    ''' An ID of 0 is treated as a record that has never been saved, so cancelling closes the form.
    ''' For a stored record Cancel runs first; if NeedsSave is still set afterwards the form closes,
    ''' otherwise Cancel is called a second time.
    ''' </summary>
    Protected Overrides Sub OnItemAnnuleren()
        Try
            If varController.GetObservableObject().ID = 0 Then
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
        ' The confirmation defaults to No, and the form closes only after Delete returns without
        ' an exception.
        If XtraMessageBox.Show(Me, "Weet u zeker dat u deze layout wilt verwijderen?", "Layout verwijderen?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Try
                varController.Delete()
                Me.Close()
            Catch ex As Exception
                XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetVerwijderenX0, ex.Message), My.Resources.UIStrings.VerwijderenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    Private Sub frm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The null checks let a form that never loaded a record close without prompting; the
        ' question offers only Yes or No.
        If varController IsNot Nothing AndAlso varController.GetObservableObject IsNot Nothing AndAlso varController.NeedsSave Then
            Dim Afsluiten As DialogResult = XtraMessageBox.Show(Me, My.Resources.UIStrings.WijzigingenNogNietOpgeslagen, My.Resources.UIStrings.SchermVerlaten, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If Afsluiten = Windows.Forms.DialogResult.No Then
                ' Refusing to leave cancels the close and exits early, so the geometry below is
                ' not stored.
                e.Cancel = True
                Exit Sub
            End If
        End If

        'Afmetingen bewaren in settings
        My.Settings.frmLayBLeft = Left
        My.Settings.frmLayBTop = Top
        My.Settings.frmLayBWidth = Width
        My.Settings.frmLayBHeight = Height
        My.Settings.frmLaybMaximized = (WindowState = FormWindowState.Maximized)
    End Sub

    ''' <summary>
    ''' Auto-implemented property required by the observer interface; nothing in this form reads or
    ''' sets it.
    ''' </summary>
    Public Property DisableNotify() As Boolean Implements IObserver(Of ReserveringLayout, ViewUpdateArgs).DisableNotify

    ''' <summary>
    ''' Rebuilds the caption from the layout name plus a marker when changes are pending, for
    ''' example Naam "Bevestiging" with unsaved edits gives "Bevestiging * ". A null observable
    ''' leaves the caption unchanged.
    ''' </summary>
    Public Sub UpdateView(observable As ReserveringLayout, viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of ReserveringLayout, ViewUpdateArgs).UpdateView
        If observable IsNot Nothing Then
            Text = observable.Naam & If(varController.NeedsSave, " * ", "")
        End If
    End Sub

    ''' <summary>
    ''' Each of the four ribbon buttons below forwards directly to the matching method on the editor
    ''' control, with no save check first.
    ''' </summary>
    Private Sub btnLayoutAanpassen_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnLayoutAanpassen.ItemClick
        varControl.LayoutAanpassen()
    End Sub

    Private Sub btnLayoutLaden_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnLayoutLaden.ItemClick
        varControl.LayoutLaden()
    End Sub

    Private Sub btnLayoutStandaard_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnLayoutStandaard.ItemClick
        varControl.LayoutStandaard()
    End Sub

    Private Sub btnUitgebreideEditor_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnUitgebreideEditor.ItemClick
        varControl.OpenEditor()
    End Sub

End Class
