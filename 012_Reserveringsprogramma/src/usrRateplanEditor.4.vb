' Option Compare Text makes every string comparison in this code case-insensitive, including the
' column FieldName checks and the Select Case on NameOf values. The user control edits a single
' rate plan, and each editor's change handler passes the new value to varController. Those
' handlers skip forwarding while varInViewUpdate is set, so values written into the editors during
' a view refresh are not sent back as edits. The price grid's unbound check column reads its state
' from the controller's rate plan and writes toggles back through the controller. The
' accommodation tree is built as a flat ID/ParentID list from reservation groups. Loaded pictures
' are oriented, scaled and re-encoded as JPEG before they are stored.
Option Compare Text

Imports System.IO
Imports System.Drawing.Imaging

Imports Garrofen.Dto.Resources
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Utils
Imports ExactOnline.Client.Sdk.Connection

Imports Garrofen.ReserveringsProgramma
Imports DevExpress.Xpo

Imports ExactOnline.Client.Sdk.Helpers
Imports ExactOnline.Client.Sdk.Model

Partial Public Class usrRateplanEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements IObserver(Of Rateplan, ViewUpdateArgs)

    ''' <summary>
    ''' The selected tab page's Tag, converted to Integer, tells the controller which tab's entry
    ''' the typed text belongs to. One text editor serves all tabs.
    ''' </summary>
    Private Sub OnlineOmschrijving_ValueChanged(sender As Object, e As EventArgs) Handles OnlineOmschrijving.TextChanged
        If Not varInViewUpdate Then
            varController.WijzigOnlineOmschrijving(CInt(tabLandOnline.SelectedTabPage.Tag), OnlineOmschrijving.Text)
        End If
    End Sub

    ''' <summary>
    ''' Uses the same tab-keyed scheme as the online description, but with the tabOmschrijvingen
    ''' pages and txtOmschrijving.
    ''' </summary>
    Private Sub txtOmschrijving_ValueChanged(sender As Object, e As EventArgs) Handles txtOmschrijving.TextChanged
        If Not varInViewUpdate Then
            varController.WijzigOmschrijving(CInt(tabOmschrijvingen.SelectedTabPage.Tag), txtOmschrijving.Text)
        End If
    End Sub

    ''' <summary>
    ''' The single PanelOnlineOmschrijving is moved onto the page that is about to be shown, so one
    ''' editor follows the selected tab. Adding it to another page's Controls collection takes it
    ''' off its previous parent. Nothing is moved until a controller exists.
    ''' </summary>
    Private Sub tabLandOnline_SelectedPageChanging(sender As Object, e As DevExpress.XtraTab.TabPageChangingEventArgs) Handles tabLandOnline.SelectedPageChanging
        If varController IsNot Nothing Then
            e.Page.Controls.Add(PanelOnlineOmschrijving)
        End If
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            ' Set first so that change events raised while child controls are torn down are not
            ' forwarded to the controller.
            varInViewUpdate = True

            ' GetErrorIcon is a shared event. Its handler list would keep this control reachable
            ' after disposal unless the handler is detached here.
            RemoveHandler DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider.GetErrorIcon, AddressOf DxErrorProvider1_GetErrorIcon

            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If

            ' The observer is unregistered before the controller is disposed, so a disposing
            ' controller cannot notify a half-disposed view.
            varController?.RemoveObserver(Me)
            varController?.Dispose()

        Finally
            ' In the Finally block, base disposal still runs if removing the observer or disposing
            ' the controller throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' The observer flag is stored in varDisableNotifyAccommodatie. This property is the only code
    ''' here that reads or writes that field.
    ''' </summary>
    Public Property DisableNotify As Boolean Implements IObserver(Of Rateplan, ViewUpdateArgs).DisableNotify
        Get
            Return varDisableNotifyAccommodatie
        End Get
        Set(value As Boolean)
            varDisableNotifyAccommodatie = value
        End Set
    End Property

    ''' <summary>
    ''' Returns a new bitmap no wider than scaleSize that keeps the aspect ratio. The passed image
    ''' is changed in place: it is rotated or flipped, and its orientation property is removed.
    ''' </summary>
    Public Shared Function GetScaledImage(bitmap As Image, scaleSize As Integer) As Bitmap
        ' Runs only when the image carries this property. Its first value byte is read as the
        ' orientation code, and each code 2 to 8 maps to one RotateFlip call. Code 1 and unknown
        ' codes leave the pixels as they are.
        If Array.IndexOf(bitmap.PropertyIdList, 274) > -1 Then
            Dim orientation As Integer = bitmap.GetPropertyItem(274).Value(0)
            Select Case orientation
                Case 1
                    ' No rotation required.
                    Exit Select
                Case 2
                    bitmap.RotateFlip(RotateFlipType.RotateNoneFlipX)
                    Exit Select
                Case 3
                    bitmap.RotateFlip(RotateFlipType.Rotate180FlipNone)
                    Exit Select
                Case 4
                    bitmap.RotateFlip(RotateFlipType.Rotate180FlipX)
                    Exit Select
                Case 5
                    bitmap.RotateFlip(RotateFlipType.Rotate90FlipX)
                    Exit Select
                Case 6
                    bitmap.RotateFlip(RotateFlipType.Rotate90FlipNone)
                    Exit Select
                Case 7
                    bitmap.RotateFlip(RotateFlipType.Rotate270FlipX)
                    Exit Select
                Case 8
                    bitmap.RotateFlip(RotateFlipType.Rotate270FlipNone)
                    Exit Select
            End Select
            ' This EXIF data is now invalid and should be removed.
            bitmap.RemovePropertyItem(274)
        End If

        ' Images already at or below scaleSize keep their width and are returned as a same-size
        ' copy.
        Dim targetWidth As Integer = Math.Min(scaleSize, bitmap.Width)
        If targetWidth = bitmap.Width Then Return New Bitmap(bitmap, bitmap.Size)

        ' Example: a 4000x3000 image with scaleSize 2048 gives ratio 4000/2048 = 1.953125, and
        ' height CInt(3000/1.953125) = 1536, so the canvas is 2048x1536.
        Dim ratio As Double = CDbl(bitmap.Width) / CDbl(targetWidth)
        Dim height As Integer = CInt(bitmap.Height / ratio)

        Dim canvas As New Bitmap(targetWidth, height)
        Dim graphics = System.Drawing.Graphics.FromImage(canvas)
        ' The destination is one pixel larger than the canvas on each axis, so the drawn image
        ' reaches the right and bottom edges.
        graphics.DrawImage(bitmap, 0, 0, canvas.Width + 1, canvas.Height + 1)

        Return canvas
    End Function

    Private Sub SchedulerControl2_AppointmentViewInfoCustomizing(sender As Object, e As DevExpress.XtraScheduler.AppointmentViewInfoCustomizingEventArgs)
        ' DirectCast throws if the appointment's source row is not a Boekingstabel.
        Dim rateplanVastleggenTabel = DirectCast(SchedulerStorage1.GetObjectRow(e.ViewInfo.Appointment), Garrofen.Data.Models.Boekingstabel)

        ' Disabled entries take precedence. The orange colour for manually adjusted entries is
        ' used only when the entry is not disabled.
        If rateplanVastleggenTabel.Uitgeschakeld Then
            e.ViewInfo.Appearance.BackColor = Color.LightCoral
        ElseIf rateplanVastleggenTabel.HandmatigAangepast Then
            e.ViewInfo.Appearance.BackColor = Color.FromArgb(CInt(255), CInt(196), CInt(88))
        End If

        ' Unavailable entries show bold strikethrough text. Available entries are reset to
        ' regular, so a reused view info does not keep an earlier style.
        If Not rateplanVastleggenTabel.Beschikbaar Then
            e.ViewInfo.Appearance.FontStyleDelta = (FontStyle.Bold Or FontStyle.Strikeout)
        Else
            e.ViewInfo.Appearance.FontStyleDelta = FontStyle.Regular
        End If
    End Sub


    Private Sub txtNaam_EditValueChanged(sender As Object, e As EventArgs) Handles txtNaam.EditValueChanged
        If varInViewUpdate Then Return

        varController.WijzigNaam(txtNaam.Text)
    End Sub

    Private Sub txtActieStart_EditValueChanged(sender As Object, e As EventArgs) Handles txtActieStart.EditValueChanged
        If varInViewUpdate Then Return

        varController.WijzigVanaf(txtActieStart.DateTime)
    End Sub

    Private Sub txtActieEinde_EditValueChanged(sender As Object, e As EventArgs) Handles txtActieEinde.EditValueChanged
        If varInViewUpdate Then Return

        varController.WijzigTotEnMet(txtActieEinde.DateTime)
    End Sub

    Private Sub txtToeslag_EditValueChanged(sender As Object, e As EventArgs) Handles txtToeslag.EditValueChanged
        If varInViewUpdate Then Return

        ' A cleared surcharge editor is sent as 0 rather than left unset.
        If txtToeslag.EditValue Is Nothing Then
            varController.WijzigToeslag(0)
        Else
            varController.WijzigToeslag(CType(txtToeslag.EditValue, Decimal))
        End If
    End Sub

    Private Sub CheckEdit1_CheckedChanged(sender As Object, e As EventArgs) Handles chkToeslagIsPercentage.CheckedChanged
        If varInViewUpdate Then Return

        varController.WijzigToeslagIsPercentage(chkToeslagIsPercentage.Checked)
    End Sub


    Private Sub cmbRateCodes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRateCodes.EditValueChanged
        If varInViewUpdate Then Return

        varController.WijzigRatecode(cmbRateCodes.EditValue.ToString)
    End Sub


    ''' <summary>
    ''' Runs again each time the grid gets a new data source. It orders and captions four Prijs
    ''' columns, hides every other field, and then appends the check column.
    ''' </summary>
    Private Sub GridViewPrijzen_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewPrijzen.DataSourceChanged
        Dim t As New Garrofen.Data.Models.Prijs

        For Each col As DevExpress.XtraGrid.Columns.GridColumn In GridViewPrijzen.Columns
            Select Case col.FieldName
                Case NameOf(t.Naam)
                    col.VisibleIndex = 1
                    col.Caption = ResourceStrings.Name
                    col.Width = DrawingUtils.PixelsToScreen(120)
                Case NameOf(t.Vanaf)
                    col.VisibleIndex = 2
                    col.Caption = ResourceStrings.From
                    col.Width = DrawingUtils.PixelsToScreen(120)
                Case NameOf(t.Tot)
                    col.VisibleIndex = 3
                    col.Caption = ResourceStrings.To
                    col.Width = DrawingUtils.PixelsToScreen(120)
                Case NameOf(t.AantalNachten)
                    col.VisibleIndex = 4
                    col.Caption = ResourceStrings.Nights
                    col.Width = DrawingUtils.PixelsToScreen(60)
                Case Else
                    col.Visible = False
            End Select
        Next

        ' Create a check box.
        Dim edit = TryCast(GridControlPrijzen.RepositoryItems.Add("CheckEdit"), DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit)
        ' The check column is unbound Boolean. Its values come from CustomUnboundColumnData and
        ' its edits go through CellValueChanging, so the grid itself stores no selection.
        Dim columnCheckMark = GridViewPrijzen.Columns.Add()
        columnCheckMark.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        columnCheckMark.Visible = True
        columnCheckMark.VisibleIndex = 0
        columnCheckMark.FieldName = "CheckMarkSelection"
        columnCheckMark.Caption = My.Resources.UIStrings.Toepassen
        ' Enable display of the column header caption.
        columnCheckMark.OptionsColumn.ShowCaption = True
        columnCheckMark.OptionsColumn.AllowEdit = True
        columnCheckMark.OptionsColumn.AllowSize = False
        columnCheckMark.UnboundType = DevExpress.Data.UnboundColumnType.Boolean
        columnCheckMark.Width = DrawingUtils.PixelsToScreen(70)

        ' Assign repository edit item to grid column.
        columnCheckMark.ColumnEdit = edit

    End Sub

    ''' <summary>
    ''' The check state is computed from the rate plan each time it is requested. Example: a Prijs
    ''' row with ID 12 shows checked when any entry in Rateplan.Prices has PriceID 12.
    ''' </summary>
    Private Sub GridViewPrijzen_CustomUnboundColumnData(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDataEventArgs) Handles GridViewPrijzen.CustomUnboundColumnData

        If varController.Rateplan IsNot Nothing Then

            Dim prijs As Garrofen.Data.Models.Prijs = CType(e.Row, Garrofen.Data.Models.Prijs)

            If e.Column.FieldName = "CheckMarkSelection" Then
                With varController.Rateplan
                    e.Value = .Prices.Any(Function(r) r.PriceID = prijs.ID)
                End With
            End If
        End If
    End Sub

    Private Sub GridViewPrijzen_CellValueChanging(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridViewPrijzen.CellValueChanging

        ' Negative row handles are not data rows, such as group or new-item rows, so they have no
        ' Prijs to change.
        If e.RowHandle < 0 Then Exit Sub

        ' Handling CellValueChanging, and not CellValueChanged, sends the toggle to the controller
        ' as soon as the box is clicked. e.Value already holds the new state.
        Dim prijs As Garrofen.Data.Models.Prijs = GridViewPrijzen.GetRow(e.RowHandle)

        If e.Column.FieldName = "CheckMarkSelection" Then
            varController.WijzigPrijs(prijs, CType(e.Value, Boolean))
        End If

    End Sub

    Private Sub btnAfbeeldingLaden_Click(sender As Object, e As EventArgs) Handles btnAfbeeldingLaden.Click

        If varInViewUpdate Then Return

        ' LoadImage lets the user pick a file into PictureEdit1.
        PictureEdit1.LoadImage()

        If PictureEdit1.Image IsNot Nothing Then

            ' Strip all the meta data from the image
            Dim pic = GetScaledImage(PictureEdit1.Image, 2048)

            Using ms = New MemoryStream()
                Dim imgCodeCs = ImageCodecInfo.GetImageEncoders()
                ' First throws if no installed encoder has the JPEG format GUID.
                Dim jpgCodecInfo = imgCodeCs.First(Function(c) c.FormatID = ImageFormat.Jpeg.Guid)


                ' Creating an EncoderParameters object. in this case with only 1 EncoderParameter object in the array.
                Dim imgEncoderParameters = New EncoderParameters(1)

                ' creating an EncoderParameter object.
                imgEncoderParameters.Param(0) = New EncoderParameter(Encoder.Quality, 90L)

                ' Saved at quality 90, and the controller receives the encoded bytes rather than
                ' the Image object.
                pic.Save(ms, jpgCodecInfo, imgEncoderParameters)

                varController.WijzigAfbeelding(ms.ToArray)
            End Using
        End If
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        If varInViewUpdate Then Return

        ' Passing Nothing tells the controller to clear the stored picture.
        varController.WijzigAfbeelding(Nothing)
    End Sub

    Private Sub chkBeschikbaarEigenWebsite_CheckedChanged(sender As Object, e As EventArgs) Handles chkBeschikbaarEigenWebsite.CheckedChanged
        If varInViewUpdate Then Return

        varController.WijzigBeschikbaarEigenWebsite(chkBeschikbaarEigenWebsite.Checked)
    End Sub

    Private Sub txtAanbetalingspercentage_EditValueChanged(sender As Object, e As EventArgs) Handles txtAanbetalingspercentage.EditValueChanged
        If varInViewUpdate Then Return

        ' CDec turns a Nothing EditValue into 0, so clearing the editor sends a zero percentage.
        varController.wijzigAanbetalingspercentage(CDec(txtAanbetalingspercentage.EditValue))
    End Sub

    Private Sub txtAanbetalingsperiode_EditValueChanged(sender As Object, e As EventArgs) Handles txtAanbetalingsperiode.EditValueChanged
        If varInViewUpdate Then Return

        ' CInt likewise sends 0 when the editor is empty.
        varController.wijzigAanbetalingsperiode(CInt(txtAanbetalingsperiode.EditValue))
    End Sub

    Private Sub txtBetalingPeriode_EditValueChanged(sender As Object, e As EventArgs) Handles txtBetalingPeriode.EditValueChanged
        If varInViewUpdate Then Return
        varController.wijzigBetalingsperiode(CInt(txtBetalingPeriode.EditValue))
    End Sub

    Private Sub cmbAanbetalingVoorNa_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAanbetalingVoorNa.SelectedIndexChanged
        If varInViewUpdate Then Return

        ' The selected index is cast directly to VoorNa, so the combo's item order must match the
        ' enum values. With no selection the index is -1, and that is passed on as -1.
        varController.wijzigAanbetalingVoorNa(CType(cmbAanbetalingVoorNa.SelectedIndex, InstellingenBeheerController.VoorNa))
    End Sub

    Private Sub cmbBetalingVoorNa_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBetalingVoorNa.SelectedIndexChanged
        If varInViewUpdate Then Return

        varController.wijzigBetalingVoorNa(CType(cmbBetalingVoorNa.SelectedIndex, InstellingenBeheerController.VoorNa))
    End Sub

    Private Sub cmbAanbetalingDatum_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAanbetalingDatum.SelectedIndexChanged
        If varInViewUpdate Then Return

        ' Same index-to-enum rule, here for DatumSoort. Reordering the combo items changes which
        ' value is stored.
        varController.wijzigAanbetalingDatumsoort(CType(cmbAanbetalingDatum.SelectedIndex, InstellingenBeheerController.DatumSoort))
    End Sub

    Private Sub cmbBetalingDatum_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBetalingDatum.SelectedIndexChanged
        If varInViewUpdate Then Return

        varController.wijzigBetalingDatumsoort(CType(cmbBetalingDatum.SelectedIndex, InstellingenBeheerController.DatumSoort))
    End Sub

    Private Sub chkCanCombine_CheckedChanged(sender As Object, e As EventArgs) Handles chkCanCombine.CheckedChanged
        If varInViewUpdate Then Return

        varController.WijzigCanCombine(chkCanCombine.Checked)
    End Sub

    Private Sub BookingComRateCodeTextEdit_Properties_EditValueChanged(sender As Object, e As EventArgs) Handles BookingComRateCodeTextEdit.EditValueChanged
        If varInViewUpdate Then Return

        ' CStr keeps a cleared editor as Nothing rather than an empty string.
        varController.WijzigBookingComRateCode(CStr(BookingComRateCodeTextEdit.EditValue))
    End Sub

    Private Sub CalcEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles txtSingleUse.EditValueChanged
        If varInViewUpdate Then Return

        ' DirectCast to Decimal? passes an empty editor as Nothing and a boxed Decimal as its
        ' value. Any other boxed type throws. The other occupancy and age price handlers below
        ' follow the same rule.
        varController.WijzigSingleUse(DirectCast(txtSingleUse.EditValue, Decimal?))
    End Sub

    Private Sub CalcEdit2_EditValueChanged(sender As Object, e As EventArgs) Handles txtTripleUse.EditValueChanged
        If varInViewUpdate Then Return

        varController.WijzigTripleUse(DirectCast(txtTripleUse.EditValue, Decimal?))
    End Sub

    Private Sub CalcEdit3_EditValueChanged(sender As Object, e As EventArgs) Handles txtQuadUse.EditValueChanged
        If varInViewUpdate Then Return

        varController.WijzigQuadUse(DirectCast(txtQuadUse.EditValue, Decimal?))
    End Sub

    Private Sub CalcEdit4_EditValueChanged(sender As Object, e As EventArgs) Handles txtPerson.EditValueChanged
        If varInViewUpdate Then Return

        varController.WijzigPerson(DirectCast(txtPerson.EditValue, Decimal?))
    End Sub

    Private Sub CalcEdit5_EditValueChanged(sender As Object, e As EventArgs) Handles txtChild.EditValueChanged
        If varInViewUpdate Then Return

        varController.WijzigChild(DirectCast(txtChild.EditValue, Decimal?))
    End Sub

    Private Sub CalcEdit6_EditValueChanged(sender As Object, e As EventArgs) Handles txtSenior.EditValueChanged
        If varInViewUpdate Then Return

        varController.WijzigSenior(DirectCast(txtSenior.EditValue, Decimal?))
    End Sub

    ''' <summary>
    ''' Builds the flat node list that the TreeList shows as a hierarchy: group nodes, each followed
    ''' by its accommodations, and then accommodations that belong to no reservation group.
    ''' </summary>
    Private Sub FillRateplanAccommodations()

        Dim groupAccommodations As List(Of PrijsAccommodationNode) = New List(Of PrijsAccommodationNode)()

        Dim ctrl As New ReserveringGroepBeheerController(False)
        ctrl.Refresh()
        Dim groepen = ctrl.GetObservableObject()
        ctrl.Refresh()

        ' Group IDs are shifted into a separate range so they do not collide with accommodation
        ' IDs in the same list. Example: group 5 becomes node 900005, and its accommodations get
        ' ParentID 900005.
        Dim nodeIDOffset As Integer = 900000

        ' Snapshot of the accommodation IDs already linked to the rate plan. All marks below are
        ' derived from it.
        Dim gekozenAccommodaties As List(Of Integer) = varController.Rateplan.RateplanAccommodation.Select(Function(r) r.AccommodationID).ToList()

        For Each groep In groepen

            Dim node As New PrijsAccommodationNode()
            node.ID = nodeIDOffset + groep.ID
            node.IsGroep = True
            ' The group mark is True when every member is chosen, Nothing (indeterminate) when
            ' only some are, and False when none are. A group with no accommodations counts as all
            ' chosen, because All on an empty set is True.
            If groep.Accommodatie.All(Function(a) gekozenAccommodaties.Contains(a.ID)) Then
                node.Mark = True
            ElseIf groep.Accommodatie.Any(Function(a) gekozenAccommodaties.Contains(a.ID)) Then
                node.Mark = Nothing
            Else
                node.Mark = False
            End If
            node.Name = groep.Naam
            groupAccommodations.Add(node)

            For Each a In groep.Accommodatie
                Dim aNode As New PrijsAccommodationNode()
                aNode.ID = a.ID
                aNode.ParentID = node.ID
                aNode.IsGroep = False
                aNode.Mark = gekozenAccommodaties.Contains(a.ID)
                aNode.Name = a.Naam
                groupAccommodations.Add(aNode)
            Next
        Next

        ' Ungrouped accommodations get no ParentID, so they sit beside the groups rather than
        ' under one.
        For Each ac In AccommodatieLijstController.InstanceGet.GetAccommodatiesWithoutReservationGroup

            Dim aNode As New PrijsAccommodationNode()
            aNode.ID = ac.ID
            aNode.IsGroep = False
            aNode.Mark = gekozenAccommodaties.Contains(ac.ID)
            aNode.Name = ac.Naam
            groupAccommodations.Add(aNode)

        Next

        TreeList1.DataSource = groupAccommodations

    End Sub

    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        TreeList1.UncheckAll()
    End Sub

    Private Sub SimpleButton4_Click(sender As Object, e As EventArgs) Handles SimpleButton4.Click
        TreeList1.CheckAll()
    End Sub

    ''' <summary>
    ''' Maps the checked tree node back to its PrijsAccommodationNode. A group's check state is
    ''' applied to each child accommodation through the controller, and the group's own offset ID is
    ''' never sent.
    ''' </summary>
    Private Sub TreeList1_AfterCheckNode(sender As Object, e As DevExpress.XtraTreeList.NodeEventArgs) Handles TreeList1.AfterCheckNode

        Dim accNode As PrijsAccommodationNode = TreeList1.GetRow(e.Node.Id)

        If accNode IsNot Nothing Then
            If accNode.IsGroep Then
                For Each g As DevExpress.XtraTreeList.Nodes.TreeListNode In e.Node.Nodes
                    Dim subAccNode As PrijsAccommodationNode = TreeList1.GetRow(g.Id)
                    varController.WijzigAccommodatie(subAccNode.ID, e.Node.Checked)
                Next
            Else
                varController.WijzigAccommodatie(accNode.ID, e.Node.Checked)
            End If
        End If
    End Sub

    Private Sub chkOnlineBeschikbaar_CheckedChanged(sender As Object, e As EventArgs) Handles chkOnlineBeschikbaar.CheckedChanged
        If varInViewUpdate Then Return

        varController.WijzigOnlineBeschikbaar(chkOnlineBeschikbaar.Checked)
    End Sub

    Private Sub txtNachtenVooraf_EditValueChanged(sender As Object, e As EventArgs) Handles txtNachtenVooraf.EditValueChanged
        If varInViewUpdate Then Return
        ' An empty editor converts to 0 nights.
        varController.WijzigNachtenVooraf(CInt(txtNachtenVooraf.EditValue))
    End Sub

    Private Sub ComboBoxEdit1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxEdit1.SelectedIndexChanged
        If varInViewUpdate Then Return
        ' The combo's item order must match the PolicyType values, because the index is cast
        ' directly.
        varController.WijzigPolicyType(CType(ComboBoxEdit1.SelectedIndex, PolicyType))
    End Sub

    Private Sub ComboBoxEdit2_EditValueChanged(sender As Object, e As EventArgs) Handles ComboBoxEdit2.EditValueChanged
        If varInViewUpdate Then Return
        ' MealType is combined as flags. Example: an edit value of "1, 4" produces 1 Or 4 = 5. An
        ' empty or whitespace value sends 0.
        Dim mealTypeSetting As MealType = 0
        If Not String.IsNullOrWhiteSpace(CStr(ComboBoxEdit2.EditValue)) Then

            Dim mealtypes As String() = CStr(ComboBoxEdit2.EditValue).Split(","c)
            For Each m As String In mealtypes
                ' Int32.Parse throws if a comma-separated part is not an integer.
                mealTypeSetting = mealTypeSetting Or CType(Int32.Parse(m.Trim), MealType)
            Next
        End If

        varController.WijzigMealType(mealTypeSetting)
    End Sub

    Private Sub cmbRateCodes_ValidateToken(sender As Object, e As DevExpress.XtraEditors.TokenEditValidateTokenEventArgs) Handles cmbRateCodes.ValidateToken
        ' Every typed token is accepted, so rate codes that are not in the list can be entered and
        ' are passed to WijzigRatecode.
        e.IsValid = True
    End Sub

End Class
