' Part of an accommodation editor control that fills its lookup lists and handles the delete
' buttons on two grids. The country lookup is bound to a projection of countries with their
' translations joined into one column. The channel-manager tab is filled from SmartHotel or from
' Cubilis, depending on the licensed modules. It is hidden when neither module is active, when a
' load fails, or when no rooms come back. Grid deletions go to the shared _controller field rather
' than being removed in the grid itself.
Imports Garrofen.Data.Models
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid
Imports Garrofen.Utils
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.ReserveringsProgramma

Partial Public Class usrAccommodatieEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements IObserver(Of Accommodatie, ViewUpdateArgs)
    Implements IObserver(Of List(Of Taal), ViewUpdateArgs)

    ''' <summary>
    ''' Builds the message recursively: a chain of three exceptions yields three messages separated
    ''' by dashed lines.
    ''' </summary>
    Public Function ReadException(ByVal ex As Exception) As String
        Dim msg As String = ex.Message
        If ex.InnerException IsNot Nothing Then
            msg &= vbCrLf & "---------" & vbCrLf & ReadException(ex.InnerException)
        End If

        Return msg
    End Function

    Private Sub FillComboLanden(ByVal landen As List(Of Land))
        'Vul bron comboboxen
        cmbLand.Properties.ValueMember = "Id"
        cmbLand.Properties.PopupWidth = DrawingUtils.PixelsToScreen(600)
        cmbLand.Properties.DisplayMember = "Landnaam"
        ' Each country becomes an anonymous row whose property names match ValueMember,
        ' DisplayMember and the column names below. Vertalingen joins the LandOmschrijving items
        ' with ", " so all translations show in one cell.
        cmbLand.Properties.DataSource = landen.Select(Function(l) New With {.Id = l.ID, .Landnaam = l.Landnaam, .Vertalingen = String.Join(", ", (From vert In l.LandOmschrijving)) })
        cmbLand.Properties.Columns.Clear()
        cmbLand.Properties.Columns.Add(New LookUpColumnInfo("Landnaam", DrawingUtils.PixelsToScreen(200)))
        cmbLand.Properties.Columns.Add(New LookUpColumnInfo("Vertalingen", DrawingUtils.PixelsToScreen(400)))
    End Sub

    Private Sub FillCubulisAndRateCodes()
        ' Both module flags are combined with Or into a single argument before the check.
        If Not LicentiecodeController.IsModuleActive(Garrofen.Business.Interfaces.GarrofenModule.Cubilis Or Garrofen.Business.Interfaces.GarrofenModule.SmartHotel) Then
            tabCubilis.PageVisible = False
            Return
        End If

        Dim rooms As New List(Of Room)
        Dim rateCodes As New List(Of RateCode)

        ' SmartHotel is checked first, so it wins when both modules are active.
        If LicentiecodeController.IsModuleActive(Garrofen.Business.Interfaces.GarrofenModule.SmartHotel) Then
            tabCubilis.Text = "SmartHOTEL"
            chkSyncWithChannelManager.Visible = True
            cmbRateCodes.Visible = True

            ' Each load has its own Try, so a failed room load still attempts rate codes. After a
            ' failure the list stays empty and the message chain is shown.
            Try
                rooms = SmartHotelBeheerController.GetAccommodations()
            Catch ex As Exception
                XtraMessageBox.Show(Me, ReadException(ex))
                tabCubilis.PageVisible = False
            End Try

            Try
                rateCodes = SmartHotelBeheerController.GetRateCodes(CType(InstellingenBeheerController.InstanceGet().GetObservableObject(), InstellingBase))
            Catch ex As Exception
                XtraMessageBox.Show(Me, ReadException(ex))
                tabCubilis.PageVisible = False
            End Try
        Else
            tabCubilis.Text = "Cubilis"
            chkSyncWithChannelManager.Visible = True
            cmbRateCodes.Visible = True
            Try
                rooms = CubilisBeheerController.GetAccommodations()
            Catch ex As Exception
                XtraMessageBox.Show(Me, ReadException(ex))
                tabCubilis.PageVisible = False
            End Try

            Try
                rateCodes = CubilisBeheerController.GetRateCodes(CType(InstellingenBeheerController.InstanceGet().GetObservableObject(), InstellingBase))
            Catch ex As Exception
                XtraMessageBox.Show(Me, ReadException(ex))
                tabCubilis.PageVisible = False
            End Try
        End If

        cmbCubilis.Properties.Items.Clear()
        ' The count is used as a Boolean. A non-zero count makes the tab visible again even if a
        ' rate-code failure hid it above.
        If rooms.Count Then
            tabCubilis.PageVisible = True

            cmbCubilis.Properties.Items.Clear()
            For Each room In rooms
                cmbCubilis.Properties.Items.Add(room)
            Next

            cmbRateCodes.Properties.Items.Clear()
            For Each rate As Object In rateCodes
                cmbRateCodes.Properties.Items.Add(rate)
            Next
        Else
            tabCubilis.PageVisible = False
        End If
    End Sub

    Private Sub RowKostenDelete(ByVal sender As Object, ByVal e As NavigatorButtonClickEventArgs)
        ' Marking the click handled stops the navigator's own delete, so removal goes only through
        ' the controller.
        e.Handled = True
        Dim focusedRecord = CType(GridViewAccommodatieKosten.GetFocusedRow(), AccommodatieKosten)

        _controller.RemoveKosten(focusedRecord)
    End Sub


    Private Sub EindAfrekeningRegelDelete(ByVal sender As Object, ByVal e As NavigatorButtonClickEventArgs)
        e.Handled = True
        Dim focusedRecord = CType(GridViewEindafrekeningRegels.GetFocusedRow(), AccommodatieEigenaarRegel)
        Try
            ' Rows already processed in a final settlement are kept. An exception during this
            ' check is swallowed and the row is removed.
            If focusedRecord.VerwerktInEindafrekening IsNot Nothing Then
                Return
            End If
        Catch ex As Exception
        End Try

        _controller.RemoveEindAfrekeningRegel(focusedRecord)
    End Sub


End Class
