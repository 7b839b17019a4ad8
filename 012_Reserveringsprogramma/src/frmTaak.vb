' Provides the window for editing one task definition: it creates a TaakDefinitieBeheerController,
' subscribes to it as an observer and embeds a usrTaakEditor that works on the same controller.
' Ribbon actions for navigating, creating, copying and saving first go through DoorgaanNaOpslaan,
' so pending edits are offered for saving before the controller moves to another record. Saves and
' deletes also write an audit record. The window geometry is read from settings in the constructor
' and written back on close, where the editor is disposed and the observer detached. An extra
' ribbon group calls the container-resolved ITaskController with the current definition's ID.
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Data.Models
Imports Garrofen.Dto
Imports Garrofen.Dto.Resources
Imports System.Data.Entity.Infrastructure
Imports System.Data.SqlClient
Imports Unity

Public Class frmTaak
    Inherits BaseForm
    Implements IObserver(Of TaakDefinitie, ViewUpdateArgs)

    ''' <summary>
    ''' The editor control, the controller and this form share one controller instance, so edits
    ''' made in the editor are what NeedsSave, Update and Cancel act on here.
    ''' </summary>
    Private varControl As usrTaakEditor
    Private varId As Integer
    Private varController As TaakDefinitieBeheerController
    Private _taskController As Garrofen.Business.Interfaces.ITaskController


    ''' <summary>
    ''' Setting Id does not load anything; Read does the loading, and Opslaan overwrites varId with
    ''' the ID of the record just saved.
    ''' </summary>
    Public Property Id As Integer
        Get
            Return varId
        End Get
        Set(ByVal value As Integer)
            varId = value
        End Set
    End Property

    ''' <summary>
    ''' Rights keys supplied through BaseForm's overridable properties for create/edit, visibility
    ''' and delete.
    ''' </summary>
    Public Overrides ReadOnly Property CreateUpdateRightsKey As String
        Get
            Return "_Tasks_NewEdit"
        End Get
    End Property

    Public Overrides ReadOnly Property VisibleRightsKey As String
        Get
            Return "_Tasks"
        End Get
    End Property

    Public Overrides ReadOnly Property DeleteRightsKey As String
        Get
            Return "_Tasks_Delete"
        End Get
    End Property

    ''' <summary>
    ''' The controller must exist before the editor, which receives it, and the form subscribes as
    ''' observer before the editor is built so title updates are not missed; the task controller
    ''' resolved last is only used by the ribbon buttons.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        Me.varController = New TaakDefinitieBeheerController
        varController.AddObserver(Me)

        varControl = New usrTaakEditor(varController)
        varControl.Dock = DockStyle.Fill
        PanelControl1.Controls.Add(varControl)

        UIHelper.PositionForm(Me, My.Settings.frmActLeft, My.Settings.frmActTop, My.Settings.frmActWidth, My.Settings.frmActHeight, My.Settings.frmActMaximized)
        _taskController = Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.ITaskController)()
    End Sub

    Friend WithEvents groupActies As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents btnAanmaken As BarButtonItem
    Friend WithEvents btnUitvoeren As DevExpress.XtraBars.BarButtonItem

    ''' <summary>
    ''' Builds the extra ribbon group after the base control is created and adds it to the inherited
    ''' pageHome.
    ''' </summary>
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        btnAanmaken = New BarButtonItem()
        btnUitvoeren = New DevExpress.XtraBars.BarButtonItem()
        Me.groupActies = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        '
        'btnAanmaken
        '
        btnAanmaken.Caption = ResourceStrings.CreateTask
        btnAanmaken.Glyph = My.Resources.Resources.NewTask_16x16
        btnAanmaken.LargeGlyph = My.Resources.Resources.NewTask_32x32
        btnAanmaken.ImageOptions.SvgImage = My.Resources.svgImages.clipboard_check_edit
        btnAanmaken.Name = "btnAanmaken"
        btnAanmaken.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
        '
        'btnTakenUitvoeren
        '
        btnUitvoeren.Caption = ResourceStrings.ExecuteTask
        btnUitvoeren.Glyph = My.Resources.Resources.NewTask_16x16
        btnUitvoeren.LargeGlyph = My.Resources.Resources.NewTask_32x32
        btnUitvoeren.ImageOptions.SvgImage = My.Resources.svgImages.clipboard_checks
        btnUitvoeren.Name = "btnTakenUitvoeren"
        btnUitvoeren.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        btnUitvoeren.Visibility = DevExpress.XtraBars.BarItemVisibility.Never

        '
        'groupActies
        '
        Me.groupActies.ItemLinks.Add(btnAanmaken)
        Me.groupActies.ItemLinks.Add(btnUitvoeren)
        Me.groupActies.Name = "groupActies"
        Me.groupActies.ShowCaptionButton = False
        Me.groupActies.Text = My.Resources.UIStrings.Acties
        '
        'pageHome
        '
        Me.pageHome.Groups.Add(Me.groupActies)

    End Sub

    ''' <summary>
    ''' Load failures are shown to the user and not rethrown; varId is not changed here.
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
    ''' Returns True only when the controller update succeeds; callers such as DoorgaanNaOpslaan use
    ''' False to stop the pending action.
    ''' </summary>
    Private Function Opslaan() As Boolean
        Try
            ' Read before Update so the audit action reflects the state before saving: ID 0 gives
            ' Create, any other ID gives Edit.
            Dim nieuw As Boolean = varController.GetObservableObject.ID = 0
            varController.Update()
            ' After Update the stored ID is copied into varId; a new record saved here gives varId
            ' its assigned ID, which the delete audit later uses.
            varId = varController.GetObservableObject().ID
            ' Audit failures are swallowed so a successful save still returns True.
            Try
                AuditBeheerController.AddAuditRecord(If(nieuw, CrudActie.Create, CrudActie.Edit), BusinessType.Taak, "", StringUtils.ToJsonString(varController.GetObservableObject()), varId, "Opgeslagen door gebruiker", 0, Nothing)
            Catch ex As Exception
            End Try
            Return True
        Catch exOpt As DbUpdateConcurrencyException
            XtraMessageBox.Show(Me, "Het record is al gewijzigd door een andere gebruiker, open het venster opnieuw en voer uw wijzigingen opnieuw uit.", "Klant al gewijzigd", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetOpslaanX0, ex.Message), My.Resources.UIStrings.OpslaanMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End Try
    End Function

#Region "Formnavigatie"
    ''' <summary>
    ''' Each navigation handler asks about unsaved changes first and only moves the controller when
    ''' DoorgaanNaOpslaan returns True.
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

#End Region

#Region " Kantoor - ribbon - bewaren, nieuw, annuleren, verwijderen "

    ''' <summary>
    ''' Copying follows the same unsaved-changes check before the controller copies the current
    ''' definition.
    ''' </summary>
    Protected Overrides Sub OnItemCopy()
        Try
            If DoorgaanNaOpslaan() Then
                varController.CopyTaakDefinitie()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Decides whether a pending action may continue: without changes it returns True; Yes returns
    ''' the save result, No discards and continues, Cancel blocks.
    ''' </summary>
    Private Function DoorgaanNaOpslaan() As Boolean
        If varController.NeedsSave() Then
            Dim antwoord = XtraMessageBox.Show(Me, My.Resources.UIStrings.WijzigingenNogNietOpgeslagen,
                                                         My.Resources.UIStrings.WijzigingenOpslaan,
                                                         MessageBoxButtons.YesNoCancel,
                                                         MessageBoxIcon.Question,
                                                         MessageBoxDefaultButton.Button3)
            If antwoord = DialogResult.Yes Then
                Return Me.Opslaan()
            ElseIf antwoord = DialogResult.No Then
                Return True
            Else
                Return False
            End If
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' A new record is only started after the unsaved-changes check allows it.
    ''' </summary>
    Protected Overrides Sub OnItemNieuw()
        Try
            If DoorgaanNaOpslaan() Then
                Me.Create()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Opslaan already catches its own exceptions; this outer handler covers anything thrown
    ''' outside those blocks.
    ''' </summary>
    Protected Overrides Function OnItemOpslaan() As Boolean
        Try
            Return Me.Opslaan()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetOpslaanX0, ex.Message), My.Resources.UIStrings.OpslaanMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' For a record with ID 0 the form closes directly, and FormClosing then asks about unsaved
    ''' changes. Otherwise the controller is cancelled, and if it still reports changes the form
    ''' closes; if not, Cancel is called a second time.
    ''' </summary>
    Protected Overrides Sub OnItemAnnuleren()
        Try
            If varController.GetObservableObject.ID = 0 Then
                Me.Close()
            Else
                Me.varController.Cancel()
                If varController.NeedsSave Then
                    Me.Close()
                Else
                    Me.varController.Cancel()
                End If
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetAnnulerenX0, ex.Message), My.Resources.UIStrings.AnnulerenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Deletion needs explicit confirmation; the default button is No.
    ''' </summary>
    Protected Overrides Sub OnItemVerwijderen()
        If XtraMessageBox.Show(Me, "Weet u zeker dat u deze taak wilt verwijderen?", "Taak verwijderen?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            Try
                Me.varController.Delete()
                Try
                    ' The audit uses varId, which holds the ID from the last save in this form,
                    ' and audit errors do not stop the form from closing.
                    AuditBeheerController.AddAuditRecord(CrudActie.Delete, BusinessType.Taak, "", "", varId, "Verwijderd door gebruiker", 0, Nothing)
                Catch ex As Exception

                End Try
                Me.Close()
            Catch ex As SqlException
                XtraMessageBox.Show(Me, "Kan taak niet verwijderen", My.Resources.UIStrings.KanAccmmodatieNietVerwijderen, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetVerwijderenX0, ex.Message), My.Resources.UIStrings.VerwijderenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Closing asks for confirmation only when a record is loaded and has pending changes;
    ''' answering No cancels the close and exits before settings are saved or the observer is
    ''' removed.
    ''' </summary>
    Private Sub frm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.varController.GetObservableObject IsNot Nothing Then
            If varController.NeedsSave() Then
                If XtraMessageBox.Show(Me, My.Resources.UIStrings.WijzigingenNogNietOpgeslagen,
                                          My.Resources.UIStrings.SchermVerlaten,
                                          MessageBoxButtons.YesNo,
                                          MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                    e.Cancel = True
                    Exit Sub 'Nee naar afsluiten, scherm niet sluiten
                End If
            End If
        End If

        ' Saves the window position, size and maximized state so the constructor can restore them
        ' through UIHelper.PositionForm next time.
        My.Settings.frmActLeft = Me.Left
        My.Settings.frmActTop = Me.Top
        My.Settings.frmActWidth = Me.Width
        My.Settings.frmActHeight = Me.Height
        My.Settings.frmActMaximized = (Me.WindowState = FormWindowState.Maximized)

        ' Disposes the editor and unsubscribes from the controller so it no longer sends updates
        ' to this closed form.
        varControl.Dispose()
        Me.varController?.RemoveObserver(Me)

    End Sub

#Region "Implementatie IObserver"

    ''' <summary>
    ''' Part of the observer contract; this form does not read the flag itself.
    ''' </summary>
    Public Property DisableNotify As Boolean Implements IObserver(Of TaakDefinitie, ViewUpdateArgs).DisableNotify
    ''' <summary>
    ''' Called by the controller on changes; the title shows the definition's name plus " * " while
    ''' NeedsSave is true, for example "Cleaning * ".
    ''' </summary>
    Public Sub UpdateView(observable As TaakDefinitie, viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of TaakDefinitie, ViewUpdateArgs).UpdateView
        If observable IsNot Nothing Then
            Me.Text = $"{observable.Naam}" & If(varController.NeedsSave, " * ", "")
        End If
    End Sub

#End Region


    ''' <summary>
    ''' The button stays disabled while tasks are generated for the current definition ID, with
    ''' False as the second argument. The returned tasks become the editor grid's data source,
    ''' replacing what it showed before.
    ''' </summary>
    Private Async Sub btnAanmaken_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnAanmaken.ItemClick
        btnAanmaken.Enabled = False
        Dim newTasks = Await _taskController.GenerateTasks(varController.GetObservableObject.ID, False)
        ' BeginInvoked operation so it executes once the UI thread is available again
        BeginInvoke(Sub()
                        varControl.GridControl1.DataSource = newTasks
                        btnAanmaken.Enabled = True
                    End Sub)
    End Sub

    ''' <summary>
    ''' Asks the task controller to execute tasks for the current definition ID; no result is shown
    ''' here.
    ''' </summary>
    Private Async Sub btnUitvoeren_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnUitvoeren.ItemClick
        Await _taskController.ExecuteTasks(varController.GetObservableObject.ID)
    End Sub
End Class
