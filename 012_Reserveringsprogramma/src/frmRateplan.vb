' Hosts a rateplan editor and coordinates it with a RateplanBeheerController that the form and the
' editor share. The form registers itself as the controller's observer, so UpdateView keeps the
' title and the cached ID in step with the current plan. New, copy and navigation actions first
' pass through DoorgaanNaOpslaan. That method lets the action go ahead only when there are no
' pending changes, when the user declines to save, or when the save succeeds. Save and delete go
' through the controller and then write an audit record. On closing, the form warns about unsaved
' changes, stores its bounds in settings, disposes the editor and detaches from the controller.
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Data.Models
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Helpers
Imports System.Data.Entity.Infrastructure
Imports DevExpress.XtraEditors
Imports Unity

Public Class frmRateplan
    Implements IObserver(Of Rateplan, ViewUpdateArgs)

    ''' <summary>
    ''' Editor control docked into the fill panel; it receives the same controller instance and is
    ''' disposed in frm_FormClosing.
    ''' </summary>
    Private varControl As usrRateplanEditor
    ''' <summary>
    ''' ID of the plan on screen, refreshed by UpdateView and after each save; it is also the record
    ''' ID passed to the audit calls.
    ''' </summary>
    Private varId As Integer
    ''' <summary>
    ''' Single source of the current Rateplan and its NeedsSave flag; every action on this form
    ''' reads or changes the plan through it.
    ''' </summary>
    Private varController As RateplanBeheerController

    ''' <summary>
    ''' These three keys identify the permissions for creating or editing, viewing and deleting
    ''' rateplans.
    ''' </summary>
    Public Overrides ReadOnly Property CreateUpdateRightsKey As String
        Get
            Return "_Rateplans_NewEdit"
        End Get
    End Property

    Public Overrides ReadOnly Property VisibleRightsKey As String
        Get
            Return "_Rateplans"
        End Get
    End Property

    Public Overrides ReadOnly Property DeleteRightsKey As String
        Get
            Return "_Rateplans_Delete"
        End Get
    End Property

    Public Sub New()
        InitializeComponent()

        ' The controller must exist before the editor is built, because the editor's constructor
        ' receives it.
        varController = New RateplanBeheerController

        varController.AddObserver(Me)


        varControl = New reserveringsprogramma.usrRateplanEditor(varController)
        varControl.Dock = DockStyle.Fill

        Me.frmAccommodatie_Fill_Panel.Controls.Add(varControl)

        ' Restores the bounds and maximized state that frm_FormClosing saved the last time the
        ' form closed.
        UIHelper.PositionForm(Me, My.Settings.frmAccLeft, My.Settings.frmAccTop, My.Settings.frmAccWidth, My.Settings.frmAccHeight, My.Settings.frmAccMaximized)

    End Sub

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
    End Sub

    ''' <summary>
    ''' Exposes varId widened to Long.
    ''' </summary>
    Public ReadOnly Property Id As Long
        Get
            Return varId
        End Get
    End Property

    ''' <summary>
    ''' If loading fails, the error text is shown in a message and the form stays open.
    ''' </summary>
    Public Sub Read(ByVal id As Integer)
        Try
            varController.Read(id)
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetLezenVanHetItemX0, ex.Message), My.Resources.UIStrings.LezenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    ''' <summary>
    ''' Callers go through DoorgaanNaOpslaan first, so pending edits are settled before a fresh plan
    ''' replaces them.
    ''' </summary>
    Public Sub Create()
        varController.Create()
    End Sub

    ''' <summary>
    ''' Builds the channel list from the licence modules that are active, and always appends
    ''' GarrofenPlatform and Local. For example, with two modules active the list holds four
    ''' channels. Prices are then pushed for the plan's Vanaf to TotenMet range and its linked
    ''' accommodations.
    ''' </summary>
    Private Sub UpdateChannels()

        Try
            Dim allAccoms = Controllers.AccommodatieLijstController.InstanceGet.FetchAll()
            Dim onlineAccoms = allAccoms.Where(Function(a) a.OnlineBeschikbaar).Select(Function(a) a.ID)
            Dim channels As New List(Of Channel)

            If Controllers.LicentiecodeController.IsModuleActive(GarrofenModule.ChannelManagerOnline) Then
                channels.Add(Channel.BookingCom)
            End If

            If Controllers.LicentiecodeController.IsModuleActive(GarrofenModule.ChannelManagerHotels) Then
                channels.Add(Channel.Hotels)
            End If

            If Controllers.LicentiecodeController.IsModuleActive(GarrofenModule.ChannelManagerAirbnb) Then
                channels.Add(Channel.Airbnb)
            End If

            If Controllers.LicentiecodeController.IsModuleActive(GarrofenModule.ChannelManagerVakantieVeilingNl) Then
                channels.Add(Channel.Vakantieveiling)
            End If

            If Controllers.LicentiecodeController.IsModuleActive(GarrofenModule.ChannelManagerVRBO) Then
                channels.Add(Channel.VRBO)
            End If

            If Controllers.LicentiecodeController.IsModuleActive(GarrofenModule.ChannelManagerGoogleHotels) Then
                channels.Add(Channel.Google)
            End If

            channels.Add(Channel.GarrofenPlatform)
            channels.Add(Channel.Local)


            Dim startDate = varController.Rateplan.Vanaf
            Dim endDate = varController.Rateplan.TotenMet

            Try
                ' The helper comes from the root container and is disposed by Using. RunSync
                ' blocks the calling thread until UpdatePrices finishes. Exceptions in this inner
                ' block end silently, while earlier exceptions show the full exception text.
                Dim updateChannelHelper = Garrofen.Shared.Container.RootContainer.Resolve(Of IUpdateChannelsHelper)()

                Using updateChannelHelper
                    Dim accommodationIds = varController.Rateplan.RateplanAccommodation.Select(Function(r) r.AccommodationID).ToArray
                    AsyncHelpers.RunSync(Async Function()
                                             Await updateChannelHelper.UpdatePrices(startDate, endDate, accommodationIds, channels.ToArray)
                                         End Function)
                End Using

            Catch ex As Exception

            End Try

        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.ToString())
        End Try
    End Sub

    Private Function Opslaan() As Boolean
        Try
            ' An ID of 0 marks a plan that has never been stored; it is captured before Update
            ' because it decides whether the audit logs a Create or an Update.
            Dim isNieuw = varController.Rateplan.ID = 0


            varController.Update()
            varId = varController.Rateplan.ID

            Try
                ' Audit exceptions are caught here so that a completed save still returns True;
                ' the record holds the controller's observable object serialized to JSON.
                Controllers.AuditBeheerController.AddAuditRecord(If(isNieuw, CrudActie.Create, CrudActie.Update), BusinessType.Rateplan, "", StringUtils.ToJsonString(varController.GetObservableObject), varId, "Opgeslagen door gebruiker", 0, Nothing)
            Catch ex As Exception

            End Try
            Return True

        Catch ex As AccommodatieNaamNotSetException
            XtraMessageBox.Show(Me, My.Resources.UIStrings.NaamIsNietIngevuldDitVeldIsVerplicht, My.Resources.UIStrings.NaamIsVerplicht, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Return False
        Catch ex As DbUpdateConcurrencyException
            XtraMessageBox.Show(Me, My.Resources.UIStrings.HetRecordIsAlGewijzigdDoorEenAndereGebruik, My.Resources.UIStrings.recordAlGewijzigd, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Return False
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetOpslaanX0, ex.Message), My.Resources.UIStrings.OpslaanMislukt, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The four navigation handlers and OnItemCopy share one pattern: settle unsaved changes first,
    ''' then move the controller.
    ''' </summary>
    Protected Overrides Sub OnItemFirst()
        Try
            If Not DoorgaanNaOpslaan() Then Return
            varController.GotoFirst()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    Protected Overrides Sub OnItemPrev()
        Try
            If Not DoorgaanNaOpslaan() Then Return
            varController.GotoPrev()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    Protected Overrides Sub OnItemNext()
        Try
            If Not DoorgaanNaOpslaan() Then Return
            varController.GotoNext()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    Protected Overrides Sub OnItemLast()
        Try
            If Not DoorgaanNaOpslaan() Then Return
            varController.GotoLast()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    Protected Overrides Sub OnItemCopy()

        Try
            If Not DoorgaanNaOpslaan() Then Return
            varController.CopyRateplan()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True when nothing is pending, when the user answers No, or when the user answers Yes
    ''' and the save succeeds. It returns False on Cancel, which is the default button, or on a
    ''' failed save.
    ''' </summary>
    Private Function DoorgaanNaOpslaan() As Boolean
        If varController.NeedsSave Then
            Dim result = XtraMessageBox.Show(Me, My.Resources.UIStrings.WijzigingenNogNietOpgeslagen, My.Resources.UIStrings.WijzigingenOpslaan, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)
            If result = DialogResult.Yes Then
                'The user wants to save the changes 
                Return Opslaan()
            ElseIf result = DialogResult.No Then
                'The user does NOT want to save them, so close without saving
                Return True
            Else
                'The user clicked on cancel
                Return False
            End If
        End If
        Return True
    End Function

    Protected Overrides Sub OnItemNieuw()
        Try

            ' Returning here leaves the current plan and its edits untouched.
            If Not DoorgaanNaOpslaan() Then Return

            Create()

        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenX0, ex.Message), My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    ''' <summary>
    ''' Opslaan already catches its own exceptions, so this outer handler only covers failures
    ''' outside it.
    ''' </summary>
    Protected Overrides Function OnItemOpslaan() As Boolean
        Try
            Return Opslaan()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetOpslaanX0, ex.Message), My.Resources.UIStrings.OpslaanMislukt, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A new plan (ID 0) simply closes the form. An existing plan with changes is reverted by
    ''' Cancel and the form stays open. An existing plan without changes closes the form.
    ''' </summary>
    Protected Overrides Sub OnItemAnnuleren()
        Try
            If varController.Rateplan.ID = 0 Then
                Me.Close()
            Else
                If varController.NeedsSave Then
                    varController.Cancel()
                Else
                    Me.Close()
                End If
            End If

        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetAnnulerenX0, ex.Message), My.Resources.UIStrings.AnnulerenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    Protected Overrides Sub OnItemVerwijderen()
        ' No is the default button, so pressing Enter does not delete.
        If XtraMessageBox.Show(Me, "Weet u zeker dat u dit rateplan wilt verwijderen?", "Rateplan verwijderen", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            Try
                varController.Delete()

                Try
                    ' Only the ID is audited for a delete, because the plan itself is gone.
                    Controllers.AuditBeheerController.AddAuditRecord(CrudActie.Delete, BusinessType.Rateplan, "", "", varId, "Verwijderd door gebruiker", 0, Nothing)
                Catch ex As Exception

                End Try

                ' Closing runs frm_FormClosing, which saves the form bounds and detaches the
                ' observer.
                Me.Close()
            Catch ex As Exception
                XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetVerwijderenX0, ex.Message), My.Resources.UIStrings.VerwijderenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The title gets a trailing asterisk while NeedsSave is true.
    ''' </summary>
    Public Sub UpdateView(observable As Rateplan, viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of Rateplan, ViewUpdateArgs).UpdateView
        Me.Text = String.Format("Rateplan {0}{1}", observable.Naam, If(varController.NeedsSave, " * ", ""))
        varId = observable.ID
    End Sub

    Private Sub frm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The Rateplan null check covers closing before any plan is loaded. Unlike
        ' DoorgaanNaOpslaan, this prompt offers no save: Yes discards the changes and closes, and
        ' No keeps the form open.
        If Not Me.varController.Rateplan Is Nothing AndAlso varController.NeedsSave Then

            Dim result = XtraMessageBox.Show(Me, My.Resources.UIStrings.WijzigingenNogNietOpgeslagen, My.Resources.UIStrings.SchermVerlaten, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If result = Windows.Forms.DialogResult.No Then
                e.Cancel = True
                Return
            End If
        End If

        ' Bounds are written only when closing goes ahead, so a cancelled close leaves the stored
        ' values unchanged.
        My.Settings.frmAccLeft = Me.Left
        My.Settings.frmAccTop = Me.Top
        My.Settings.frmAccWidth = Me.Width
        My.Settings.frmAccHeight = Me.Height
        My.Settings.frmAccMaximized = Me.WindowState = FormWindowState.Maximized

        varControl.Dispose()

        ' Detaching stops the controller from calling UpdateView on a closed form.
        varController?.RemoveObserver(Me)

    End Sub

    ''' <summary>
    ''' Required by the observer interface; this form never reads or sets it.
    ''' </summary>
    Public Property DisableNotify As Boolean Implements IObserver(Of Rateplan, ViewUpdateArgs).DisableNotify


End Class
