' Edits one price definition (Prijs) through a PrijsBeheerController that the form creates,
' observes and shares with the hosted usrPrijsEditor. The overridden navigation, new, save, cancel
' and delete handlers run through DoorgaanNaOpslaan, so pending changes are offered for saving
' before the form moves to another record. Saving first commits open grid edits and checks the
' input through dialogs. It then calls the controller's Update, pushes the affected prices to the
' licensed channels for online accommodations, and writes an audit record whose failure is
' ignored. The controller calls back into UpdateView to refresh the caption and the set-default
' button, and the window geometry is kept in My.Settings between sessions.
Imports System.Data.Entity.Infrastructure
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Shared
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.ReserveringsProgramma
Imports DevExpress.XtraEditors
Imports DevExpress.XtraSplashScreen
Imports Unity

''' <summary>
''' Implements the observer interface so the controller can push the current Prijs to this form
''' through UpdateView.
''' </summary>
Public Class frmPrijs
    Implements IObserver(Of Prijs, ViewUpdateArgs)

    ''' <summary>
    ''' Editor control that holds the price grid and the Gantt view; it is disposed in
    ''' frm_FormClosing.
    ''' </summary>
    Private varControl As usrPrijsEditor
    ''' <summary>
    ''' Set from the controller's object ID after each successful save; the delete handler uses it
    ''' as the audit record ID.
    ''' </summary>
    Private varId As Integer
    ''' <summary>
    ''' Single owner of the price being edited, shared with the editor control, the copy dialog and
    ''' this form.
    ''' </summary>
    Private varController As PrijsBeheerController

    Public Property Id As Integer
        Get
            Return varId
        End Get
        Set(value As Integer)
            varId = value
        End Set
    End Property


    Public Sub New()
        MyBase.New()

        InitializeComponent()

        ' The controller must exist before the editor is built, because the editor takes it as a
        ' constructor argument.
        varController = New PrijsBeheerController
        ' Registering here lets UpdateView receive changes; the registration is removed again in
        ' frm_FormClosing.
        varController.AddObserver(Me)


        varControl = New usrPrijsEditor(varController)
        varControl.Dock = DockStyle.Fill

        PanelControl1.Controls.Add(varControl)

        ' Restores the position, size and maximized state that frm_FormClosing stored on the last
        ' close.
        UIHelper.PositionForm(Me, My.Settings.frmPrLeft, My.Settings.frmPrTop, My.Settings.frmPrWidth, My.Settings.frmPrHeight, My.Settings.frmPrMaximized)

    End Sub

    ''' <summary>
    ''' Rights keys for creating or changing, viewing and deleting prices, supplied to the base form
    ''' through these overrides.
    ''' </summary>
    Public Overrides ReadOnly Property CreateUpdateRightsKey As String
        Get
            Return "_Prices_NewEdit"
        End Get
    End Property

    Public Overrides ReadOnly Property VisibleRightsKey As String
        Get
            Return "_Prices"
        End Get
    End Property

    Public Overrides ReadOnly Property DeleteRightsKey As String
        Get
            Return "_Prices_Delete"
        End Get
    End Property

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below attach to the instances that
    ''' OnCreateControl assigns.
    ''' </summary>
    Friend WithEvents btnCopy As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnSetDefault As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents groupActies As DevExpress.XtraBars.Ribbon.RibbonPageGroup

    ''' <summary>
    ''' Builds the "Acties" ribbon group in code when the control is created. UpdateView can run
    ''' before this point, which is why it checks btnSetDefault for Nothing.
    ''' </summary>
    Protected Overrides Sub OnCreateControl()

        MyBase.OnCreateControl()

        btnCopy = New DevExpress.XtraBars.BarButtonItem
        btnSetDefault = New DevExpress.XtraBars.BarButtonItem

        btnCopy.Caption = My.Resources.UIStrings.GegevensKopieren
        btnCopy.Glyph = My.Resources.Resources.copy
        btnCopy.LargeGlyph = My.Resources.Resources.copy1
        btnCopy.ImageOptions.SvgImage = My.Resources.svgImages.copy
        btnCopy.Name = "btnCopy"
        btnCopy.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.All

        btnSetDefault.Caption = "Huidige prijzen instellen als orgineel"
        btnSetDefault.ImageOptions.SvgImage = My.Resources.svgImages.arrow_circle
        btnSetDefault.Name = "btnSetDefault"
        btnSetDefault.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.All

        groupActies = New DevExpress.XtraBars.Ribbon.RibbonPageGroup

        groupActies.ItemLinks.Add(btnCopy)
        groupActies.ItemLinks.Add(btnSetDefault)
        groupActies.Name = "groupActies"
        groupActies.ShowCaptionButton = False
        groupActies.Text = My.Resources.UIStrings.Acties

        pageHome.Groups.Add(groupActies)
    End Sub

    ''' <summary>
    ''' Loads a price through the controller; a read failure is shown as a message and is not
    ''' rethrown to the caller.
    ''' </summary>
    Public Sub Read(ByVal id As Integer)
        Try
            varController.Read(id)

        Catch ex As Exception

            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetLezenVanHetItemX0, ex.Message), My.Resources.UIStrings.LezenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Create has to run first so that the arrangement flag is set on the newly created object.
    ''' </summary>
    Public Sub Create(Optional isArrangementPrice As Boolean = False)

        varController.Create()
        varController.WijzigIsArrangementPrice(isArrangementPrice)
    End Sub


    ''' <summary>
    ''' Returns True only after a completed save. A cancelled dialog, a failed check or any
    ''' exception returns False, which DoorgaanNaOpslaan passes on so that navigation stops.
    ''' </summary>
    Private Function Opslaan() As Boolean

        Try
            Dim handmatig As Boolean = True
            ' Pushes a cell still being edited into the data source, so the checks below and the
            ' copy of the periods see the latest value.
            varControl.GridViewPrijzen.CloseEditor()
            varControl.GridViewPrijzen.UpdateCurrentRow()

            ' The answer is passed to Update as handmatig: Yes gives True, No gives False and
            ' Cancel aborts the save. Without manual changes, handmatig stays True.
            If varController.BevatHandmatigeWijzigingen() Then
                Dim antwoord = XtraMessageBox.Show(Me, My.Resources.UIStrings.DezePrijsBevatHandmatigAangepastePrijzenWi, My.Resources.UIStrings.HandmatigeWijzigingenOngedaanMaken, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                If antwoord = DialogResult.Cancel Then Return False

                handmatig = (antwoord = DialogResult.Yes)
            End If

            ' Unfilled prices are only a warning; answering No aborts the save.
            If varController.NietAllePrijzenGevuld Then

                Dim antwoord2 = XtraMessageBox.Show(Me, "Prijsdefinitie bevat niet gevulde prijzen, Weet u zeker dat u wilt opslaan?", My.Resources.UIStrings.HandmatigeWijzigingenOngedaanMaken, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If antwoord2 = DialogResult.No Then Return False
            End If

            ' For prices covering more than one night, the active days must equal the arrival
            ' days. For example, AantalNachten 2 with differing day sets is rejected, while a
            ' one-night price may differ.
            If varController.Prijs.AantalNachten > 1 Then

                If varController.Prijs.Actiefdagen <> varController.Prijs.Aankomstdagen Then
                    XtraMessageBox.Show(Me, "De actiefdagen zijn ongelijk aan de aankomstdagen, dit is alleen mogelijk bij nachtprijzen", "Teveel actiefdagen", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

            End If

            If varControl.gridControlPrijzen.DataSource IsNot Nothing Then
                ' The grid is bound to a BindingList(Of PrijsPeriode). Its rows are copied into
                ' the model so that rows added or removed in the grid are saved. A different
                ' DataSource type would throw and end in the general catch.
                varController.Prijs.PrijsPeriode = CType(varControl.gridControlPrijzen.DataSource, System.ComponentModel.BindingList(Of PrijsPeriode)).ToList
            End If

            ' An ID of 0 marks an unsaved price; it is read before Update, and the ID is read
            ' again afterwards into varId.
            Dim isNew As Boolean = (varController.GetObservableObject.ID = 0)

            varController.Update(handmatig)

            varId = varController.GetObservableObject.ID

            ' Channel pushes run only after the database save has succeeded, using the
            ' controller's booking table.
            UpdateChannels(varController.BoekTabel)

            Try
                ' The audit stores a JSON snapshot of the saved object and is marked Create or
                ' Update according to isNew.
                AuditBeheerController.AddAuditRecord(CType(If(isNew, CrudActie.Create, CrudActie.Update), CrudActie), Models.BusinessType.Prices, "", StringUtils.ToJsonString(varController.GetObservableObject),
                                                     varId, "Opgeslagen door gebruiker")
            Catch exAudit As Exception
                'Failure in audit should not affect other behaviour
            End Try

            Return True
        Catch ex As DbUpdateConcurrencyException
            XtraMessageBox.Show(Me, My.Resources.UIStrings.HetRecordIsAlGewijzigdDoorEenAndereGebruik, My.Resources.UIStrings.recordAlGewijzigd, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False

        Catch ex As Exception

            ' The inner exception is appended in full below a separator line, because the outer
            ' message often hides the cause.
            Dim str As String = ex.Message

            If ex.InnerException IsNot Nothing Then
                str &= vbNewLine & "--------------------------" & vbNewLine & ex.InnerException.ToString
            End If

            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetOpslaanX0, str), My.Resources.UIStrings.OpslaanMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Filters the booking rows to online accommodations and pushes prices for the date span they
    ''' cover. Only the accommodation of the first remaining row is sent, as both the from and the
    ''' to ID.
    ''' </summary>
    Private Sub UpdateChannels(boekingsTabel As List(Of Boekingstabel))
        Try
            Dim activeAccomodaties = (From acc In AccommodatieLijstController.InstanceGet.FetchAll
                                      Where acc.OnlineBeschikbaar = True)

            Dim boekingtabelIds = (From boekingtabel In boekingsTabel
                                   Where activeAccomodaties.Any(Function(a) a.ID = boekingtabel.AccommodatieID.GetValueOrDefault()))

            boekingsTabel = boekingtabelIds.Distinct.ToList

            ' With no online accommodation involved, no channel is contacted.
            If Not boekingsTabel.Any Then Return

            Dim accommodatie = (From itm In activeAccomodaties
                                Where itm.ID = boekingsTabel.First.AccommodatieID.Value).FirstOrDefault

            Dim channels As New List(Of Channel)

            ' The channel list is built from the licensed modules; GarrofenPlatform and Local are
            ' always added.
            If LicentiecodeController.IsModuleActive(GarrofenModule.AutoChannel) Then channels.Add(Channel.Autoped)
            If LicentiecodeController.IsModuleActive(GarrofenModule.KampioenSelfservice) Then channels.Add(Channel.Garrofen)
            If LicentiecodeController.IsModuleActive(GarrofenModule.MarovaSelfservice) Then channels.Add(Channel.Marova)
            If LicentiecodeController.IsModuleActive(GarrofenModule.SvrSelfservice) Then channels.Add(Channel.ShortStayVacationRentals)
            If LicentiecodeController.IsModuleActive(GarrofenModule.AvantioSelfservice) Then channels.Add(Channel.Avantio)
            If LicentiecodeController.IsModuleActive(GarrofenModule.CheckinCheckOutSelfservice) Then channels.Add(Channel.CheckInCheckOut)

            channels.Add(Channel.GarrofenPlatform)

            channels.Add(Channel.Local)

            ' Spans from the earliest date to the latest date plus its nights. For example, rows
            ' on day 10 with 3 nights and day 12 with 4 nights give the range day 10 to day 16.
            Dim priceFrom = (From b In boekingsTabel
                             Select b.Datum).Min()

            Dim priceTo = (From b In boekingsTabel
                           Select b.Datum.AddDays(b.AantalNachten)).Max()

            Try
                ' The helper comes from the Unity root container and is disposed by Using. RunSync
                ' blocks the UI thread until the push ends, and any error from the push is
                ' ignored.
                Using updateChannelsHelper = Garrofen.Shared.Container.RootContainer.Resolve(Of IUpdateChannelsHelper)()
                    AsyncHelpers.RunSync(Async Function()
                                             Await updateChannelsHelper.UpdatePrices(priceFrom, priceTo, accommodatie.ID, accommodatie.ID, channels.ToArray)
                                         End Function)
                End Using
            Catch exclient As Exception

            End Try

        Catch ex As Exception
            ' Errors from the filtering and the license checks are shown in full, but the save
            ' that has already happened is not undone.
            XtraMessageBox.Show(Me, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Each navigation handler moves only when DoorgaanNaOpslaan allows it, so a cancelled prompt
    ''' or a failed save keeps the current record.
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

    ''' <summary>
    ''' Yes saves and returns the result of Opslaan, No continues and drops the changes, and Cancel
    ''' (the default button) stays. Without pending changes it returns True without asking.
    ''' </summary>
    Private Function DoorgaanNaOpslaan() As Boolean
        If varController.NeedsSave Then
            Dim antwoord = XtraMessageBox.Show(Me, My.Resources.UIStrings.WijzigingenNogNietOpgeslagen, My.Resources.UIStrings.WijzigingenOpslaan, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)

            If antwoord = DialogResult.Yes Then
                Return Opslaan()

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
    ''' A new price is created only after any pending changes have been dealt with; it is never
    ''' created as an arrangement price here.
    ''' </summary>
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
    ''' The wait form is closed in Finally, so it disappears on a return as well as on an exception.
    ''' </summary>
    Protected Overrides Function OnItemOpslaan() As Boolean
        Try
            Try
                SplashScreenManager.ShowForm(GetType(WaitForm1), True, True)

                Return Opslaan()
            Finally
                SplashScreenManager.CloseForm(False)
            End Try
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetOpslaanX0, ex.Message), My.Resources.UIStrings.OpslaanMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End Try
    End Function

    Protected Overrides Sub OnItemCopy()
        Try
            varController.Copy()

        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetAnnulerenX0, ex.Message), My.Resources.UIStrings.AnnulerenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' An unsaved new price, or one without changes, closes the form. Otherwise Cancel reverts the
    ''' edits and the form stays open.
    ''' </summary>
    Protected Overrides Sub OnItemAnnuleren()
        Try
            If varController.GetObservableObject.ID = 0 Then
                Me.Close()
            Else
                If Not varController.NeedsSave Then
                    Me.Close()
                Else
                    varController.Cancel()
                End If
            End If

        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetAnnulerenX0, ex.Message), My.Resources.UIStrings.AnnulerenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' The booking table is read before Delete so the channels still receive the dates and
    ''' accommodation of the removed price. The form closes only when the delete succeeds.
    ''' </summary>
    Protected Overrides Sub OnItemVerwijderen()
        If XtraMessageBox.Show(Me, My.Resources.UIStrings.WeetUZekerDatUDezePrijsWiltVerwijderen, My.Resources.UIStrings.PrijsVerwijderen, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            Try
                Dim boekingsTabel As List(Of Boekingstabel) = varController.BoekTabel
                varController.Delete()

                UpdateChannels(boekingsTabel)

                Try
                    AuditBeheerController.AddAuditRecord(CrudActie.Delete, Models.BusinessType.Prices, "", "",
                                                     varId, "verwijderd door gebruiker")
                Catch exAudit As Exception
                    'Failure in audit should not affect other behaviour
                End Try

                Me.Close()

            Catch ex As Exception
                XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetVerwijderenX0, ex.Message), My.Resources.UIStrings.VerwijderenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Answering No cancels the close. Yes closes the form and discards the changes. Only after
    ''' this point are the window settings stored and the editor and observer released.
    ''' </summary>
    Private Sub frm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If varController.GetObservableObject IsNot Nothing AndAlso varController.NeedsSave Then
            If XtraMessageBox.Show(Me, My.Resources.UIStrings.WijzigingenNogNietOpgeslagen, My.Resources.UIStrings.SchermVerlaten, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        My.Settings.frmPrLeft = Me.Left
        My.Settings.frmPrTop = Me.Top
        My.Settings.frmPrWidth = Me.Width
        My.Settings.frmPrHeight = Me.Height
        My.Settings.frmPrMaximized = (Me.WindowState = FormWindowState.Maximized)

        varControl.Dispose()

        varController.RemoveObserver(Me)
    End Sub

    ''' <summary>
    ''' Part of the observer contract; this form never reads or sets it.
    ''' </summary>
    Public Property DisableNotify As Boolean Implements IObserver(Of Prijs, ViewUpdateArgs).DisableNotify

    ''' <summary>
    ''' Refreshes the caption with the price name. Set-default is allowed only for a saved price
    ''' without pending changes, for example ID 7 with nothing pending.
    ''' </summary>
    Public Sub UpdateView(observable As Prijs, viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of Prijs, ViewUpdateArgs).UpdateView
        If observable IsNot Nothing Then

            If btnSetDefault IsNot Nothing Then
                btnSetDefault.Enabled = (observable.ID <> 0) AndAlso Not varController.NeedsSave

            End If


            Text = observable.Naam
        End If
    End Sub

    ''' <summary>
    ''' The copy dialog works on the same controller and is disposed when it closes.
    ''' </summary>
    Private Sub btnCopy_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnCopy.ItemClick
        Using frm As New frmPrijsCopyTo(varController)
            frm.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' The Gantt chart does not follow the form size on its own, so it is redrawn on every resize
    ''' once the editor exists.
    ''' </summary>
    Private Sub frmPrijs_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If varControl IsNot Nothing Then
            varControl.GanttViewerPerJaar1.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Errors are shown with their bare message; the controller decides what happens to the current
    ''' prices.
    ''' </summary>
    Private Sub btnSetDefault_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnSetDefault.ItemClick
        Try
            varController.SetCurrentPricesAsDefault()

        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message)
        End Try
    End Sub
End Class
