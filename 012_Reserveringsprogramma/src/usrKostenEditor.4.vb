' Handles the edit events of the extra-cost editor control: each handler reads one control's
' value, converts it where needed, and passes it to the matching Wijzig method on varController.
' Every handler except the grid, token and filter-dialog ones first checks varInViewupdate and
' returns early, so control changes made while that flag is set are not sent back to the
' controller. The image button loads a picture, rotates and scales it with getScaledImage, encodes
' it as JPEG and hands the bytes to the controller. Option Compare Text makes the file's string
' comparisons case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports System.IO
Imports System.Windows.Forms
Imports Garrofen.Business.Helpers
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports DevExpress.XtraGrid.Views.Grid
Imports System.Drawing

Partial Public Class usrKostenEditor
    Inherits System.Windows.Forms.UserControl
    Implements IObserver(Of ExtraKosten, ViewUpdateArgs)
    Implements IObserver(Of BtwPercentage, ViewUpdateArgs)
    Implements IObserver(Of List(Of Taal), ViewUpdateArgs)
    Implements IObserver(Of Instelling, ViewUpdateArgs)

    Private Sub cmbPrijsMin_EditValueChanged(sender As Object, e As EventArgs) Handles cmbPrijsMin.EditValueChanged
        ' The controller is only called for changes made while varInViewupdate is false; the same
        ' guard repeats in the handlers below.
        If varInViewupdate Then
            Return
        End If
        varController.wijzigPrijsMinSoort(cmbPrijsMin.EditValue)
    End Sub
    Private Sub chkOmzetEigenaar_CheckedChanged(sender As Object, e As EventArgs) Handles chkOmzetEigenaar.CheckedChanged
        If varInViewupdate Then
            Return
        End If
        ' The provision checkbox is enabled only while the owner-revenue box is checked. This runs
        ' after the guard, so updates made while varInViewupdate is set do not change the enabled
        ' state here.
        chkProvisieBerekenen.Enabled = chkOmzetEigenaar.Checked
        varController.wijzigOmzetEigenaar(chkOmzetEigenaar.Checked)
    End Sub



    Private Sub chkBijHuurTellen_CheckedChanged(sender As Object, e As EventArgs) Handles chkBijHuurTellen.CheckedChanged
        If varInViewupdate Then
            Return
        End If
        varController.WijzigBijHuurTellen(chkBijHuurTellen.Checked)
    End Sub

    Private Sub chkInclusief_CheckedChanged(sender As Object, e As EventArgs) Handles chkInclusief.CheckedChanged
        If varInViewupdate Then
            Return
        End If
        varController.WijzigBerekenenOverInclusief(chkInclusief.Checked)
    End Sub

    Private Sub txtNumberOfFreeItems_EditValueChanged(sender As Object, e As EventArgs) Handles txtNumberOfFreeItems.EditValueChanged
        If varInViewupdate Then
            Return
        End If
        Dim value As Integer
        ' EditValue is converted to a string for TryParse; an empty or non-numeric entry sends
        ' Nothing instead of a number.
        If Integer.TryParse(txtNumberOfFreeItems.EditValue, value) Then
            varController.WijzigAantalGratis(value)
        Else
            varController.WijzigAantalGratis(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Wired to TextChanged rather than EditValueChanged, so it runs on every text change,
    ''' including partial input such as a lone minus sign, which falls through to Nothing.
    ''' </summary>
    Private Sub txtAantalbepaling_EditValueChanged(sender As Object, e As EventArgs) Handles txtAantalbepaling.TextChanged
        If varInViewupdate Then
            Return
        End If
        Dim value As Integer
        If Integer.TryParse(txtAantalbepaling.EditValue, value) Then
            varController.WijzigAantalCorrectie(value)
        Else
            varController.WijzigAantalCorrectie(Nothing)
        End If
    End Sub

    Private Sub btnAfbeeldingLaden_Click(sender As Object, e As EventArgs) Handles btnAfbeeldingLaden.Click
        If varInViewupdate Then
            Return
        End If
        ' If LoadImage leaves no image in the editor, nothing is encoded or sent.
        PictureEdit1.LoadImage()
        If PictureEdit1.Image IsNot Nothing Then
            ' Limits the width to 2048 pixels; getScaledImage also rotates PictureEdit1.Image in
            ' place according to its orientation value.
            Dim resizedImage = getScaledImage(PictureEdit1.Image, 2048)
            Using ms = New MemoryStream
                ' Uses the installed GDI+ encoder whose format is JPEG, so the stored bytes are
                ' always JPEG whatever file type was loaded.
                Dim codec As System.Drawing.Imaging.ImageCodecInfo =
                    System.Drawing.Imaging.ImageCodecInfo.GetImageEncoders().First(
                        Function(c) c.FormatID = System.Drawing.Imaging.ImageFormat.Jpeg.Guid)
                Dim encoderParams = New System.Drawing.Imaging.EncoderParameters(1)
                ' JPEG quality runs from 0 to 100; 90 keeps high quality while still compressing.
                encoderParams.Param(0) = New System.Drawing.Imaging.EncoderParameter(
                                        System.Drawing.Imaging.Encoder.Quality, 90L)
                resizedImage.Save(ms, codec, encoderParams)
                ' The controller receives a copy of the stream's bytes, so disposing the stream at
                ' End Using does not affect it.
                varController.WijzigAfbeelding(ms.ToArray())
            End Using
        End If
    End Sub

    ''' <summary>
    ''' The passed image is modified: it may be rotated or flipped, and property item 274 is
    ''' removed. Only the width is capped; a 1000x5000 image stays 1000x5000.
    ''' </summary>
    Public Shared Function getScaledImage(ByVal bitmap As Image, ByVal scaleSize As Integer) As Bitmap
        Dim thumbnail As Bitmap
        ' The ID list is checked first because GetPropertyItem throws when the item is absent.
        If Array.IndexOf(bitmap.PropertyIdList, 274) > -1 Then
            ' Only the first byte of the item's value is used. Values 1 to 8 select a RotateFlip
            ' below; any other value leaves the pixels as they are.
            Dim orientation = CInt(bitmap.GetPropertyItem(274).Value(0))
            Select Case orientation
                Case 1
                    ' No rotation required.
                Case 2
                    bitmap.RotateFlip(RotateFlipType.RotateNoneFlipX)
                Case 3
                    bitmap.RotateFlip(RotateFlipType.Rotate180FlipNone)
                Case 4
                    bitmap.RotateFlip(RotateFlipType.Rotate180FlipX)
                Case 5
                    bitmap.RotateFlip(RotateFlipType.Rotate90FlipX)
                Case 6
                    bitmap.RotateFlip(RotateFlipType.Rotate90FlipNone)
                Case 7
                    bitmap.RotateFlip(RotateFlipType.Rotate270FlipX)
                Case 8
                    bitmap.RotateFlip(RotateFlipType.Rotate270FlipNone)
            End Select
            ' Removed once the pixels have been turned, so a later call on the same image does not
            ' apply the turn a second time.
            bitmap.RemovePropertyItem(274)
        End If

        Dim newWidth As Integer
        newWidth = Math.Min(scaleSize, bitmap.Width)
        ' For an image at most scaleSize wide, this returns a same-size copy instead of scaling.
        If newWidth = bitmap.Width Then
            thumbnail = New Bitmap(bitmap, bitmap.Size)
        Else
            ' Height keeps the aspect ratio. Example: 4000x3000 with scaleSize 2048 gives ratio
            ' 4000/2048 = 1.953125 and height CInt(3000/1.953125) = 1536.
            Dim ratio = CDbl(bitmap.Width) / CDbl(newWidth)
            Dim newHeight = CInt(bitmap.Height / ratio)
            thumbnail = New Bitmap(newWidth, newHeight)
            Graphics.FromImage(thumbnail).DrawImage(bitmap, 0, 0, thumbnail.Width + 1, thumbnail.Height + 1)
        End If
        Return thumbnail
    End Function

    Private Sub btnAfbeeldingVerwijderen_Click(sender As Object, e As EventArgs) Handles btnAfbeeldingVerwijderen.Click
        If varInViewupdate Then
            Return
        End If
        ' Clears the stored image by sending Nothing; PictureEdit1 itself is not changed here.
        varController.WijzigAfbeelding(Nothing)
    End Sub

    Private Sub txtSpecificatiecode_EditValueChanged(sender As Object, e As EventArgs) Handles txtSpecificatiecode.EditValueChanged
        If varInViewupdate Then
            Return
        End If
        varController.WijzigSpecificatiecode(txtSpecificatiecode.Text)
    End Sub

    Private Sub chkProvisieBerekenen_CheckedChanged(sender As Object, e As EventArgs) Handles chkProvisieBerekenen.CheckedChanged
        If varInViewupdate Then
            Return
        End If
        varController.WijzigProvisieBerekenen(chkProvisieBerekenen.Checked)
    End Sub

    Private Sub cmbGroup_EditValueChanged(sender As Object, e As EventArgs) Handles cmbGroup.EditValueChanged
        If varInViewupdate Then
            Return
        End If
        ' Sends the displayed text rather than EditValue, so typed text that matches no list entry
        ' is also passed on.
        varController.WijzigGroep(cmbGroup.Text)
    End Sub

    Private Sub cmbKeyplanType_EditValueChanged(sender As Object, e As EventArgs) Handles cmbKeyplanType.EditValueChanged
        If varInViewupdate Then
            Return
        End If
        varController.WijzigKeyplanType(cmbKeyplanType.EditValue)
    End Sub

#Region "Verlengen"

    Private Sub SpinEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles txtRegelnummer.EditValueChanged
        If varInViewupdate Then
            Return
        End If

        varController.WijzigRegelnummer(txtRegelnummer.EditValue)
    End Sub

#End Region

#Region "Incasso"
    Private Sub LookUpEdit1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbInbegrepenBijHuur.SelectedIndexChanged
        If varInViewupdate Then
            Return
        End If
        ' Passes the position in the list; with no selection this is -1.
        varController.WijzigInbegrepenBijHuur(cmbInbegrepenBijHuur.SelectedIndex)
    End Sub

    Private Sub CalcEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles txtKortingEigenaren.EditValueChanged
        If varInViewupdate Then
            Return
        End If
        varController.WijzigKortingEigenaren(txtKortingEigenaren.EditValue)
    End Sub

    Private Sub LookUpEdit2_EditValueChanged(sender As Object, e As EventArgs) Handles txtChannelID.EditValueChanged
        If varInViewupdate Then
            Return
        End If
        varController.WijzigChannelCode(txtChannelID.EditValue)
    End Sub

#End Region

#Region "Periode"
    Private Sub SpinEdit2_EditValueChanged(sender As Object, e As EventArgs) Handles txtXNachten.EditValueChanged
        If varInViewupdate Then
            Return
        End If
        ' CType to Integer? keeps an empty editor as a null value; passing plain Nothing to an
        ' Integer parameter would become 0.
        If txtXNachten.EditValue Is Nothing Then
            varController.WijzigXDays(CType(Nothing, Integer?))
        Else
            varController.WijzigXDays(CInt(txtXNachten.EditValue))
        End If
    End Sub

    Private Sub CalcEdit1_EditValueChanged_1(sender As Object, e As EventArgs) Handles txtVoorraad.EditValueChanged
        If varInViewupdate Then
            Return
        End If
        If txtVoorraad.EditValue Is Nothing Then
            varController.WijzigVoorraad(CType(Nothing, Decimal?))
        Else
            varController.WijzigVoorraad(CDec(txtVoorraad.EditValue))
        End If
    End Sub

#End Region

    Private Sub chkVolgensAnnuleringsPercentage_CheckedChanged(sender As Object, e As EventArgs) Handles chkVolgensAnnuleringsPercentage.CheckedChanged
        If varInViewupdate Then
            Return
        End If
        varController.WijzigVolgensAnnuleringsPercentage(chkVolgensAnnuleringsPercentage.Checked)
    End Sub

    Private Sub txtMaxAantal_EditValueChanged(sender As Object, e As EventArgs) Handles txtMaxAantal.EditValueChanged
        If varInViewupdate Then
            Return
        End If
        If txtMaxAantal.EditValue Is Nothing Then
            varController.WijzigMaxAantal(CType(Nothing, Integer?))
        Else
            varController.WijzigMaxAantal(CInt(txtMaxAantal.EditValue))
        End If
    End Sub

    Private Sub chkTouroperatorProvisieBerekenen_CheckedChanged(sender As Object, e As EventArgs) Handles chkTouroperatorProvisieBerekenen.CheckedChanged
        If varInViewupdate Then
            Return
        End If
        varController.WijzigTouroperatorProvisieBerekenen(chkTouroperatorProvisieBerekenen.Checked)
    End Sub

    Private Sub chkCalculateFullperiod_CheckedChanged(sender As Object, e As EventArgs) Handles chkCalculateFullperiod.CheckedChanged
        If varInViewupdate Then
            Return
        End If
        varController.WijzigCalculateFullperiod(chkCalculateFullperiod.Checked)
    End Sub

    Private Sub chkKortingMeenemen_CheckedChanged(sender As Object, e As EventArgs) Handles chkKortingMeenemen.CheckedChanged
        If varInViewupdate Then
            Return
        End If
        varController.WijzigKortingOvernemen(chkKortingMeenemen.Checked)
    End Sub

    Private Sub txtAankomstVanaf_EditValueChanged(sender As Object, e As EventArgs) Handles txtAankomstVanaf.EditValueChanged
        If varInViewupdate Then
            Return
        End If
        If txtAankomstVanaf.EditValue Is Nothing Then
            varController.WijzigAankomstVanaf(CType(Nothing, Date?))
        Else
            ' Sends the editor's DateTime property rather than the raw EditValue object.
            varController.WijzigAankomstVanaf(txtAankomstVanaf.DateTime)
        End If
    End Sub

    Private Sub txtAankomstTotEnMet_EditValueChanged(sender As Object, e As EventArgs) Handles txtAankomstTotEnMet.EditValueChanged
        If varInViewupdate Then
            Return
        End If
        If txtAankomstTotEnMet.EditValue Is Nothing Then
            varController.WijzigAankomstTotEnMet(CType(Nothing, Date?))
        Else
            varController.WijzigAankomstTotEnMet(txtAankomstTotEnMet.DateTime)
        End If
    End Sub

    Private Sub CheckEdit1_CheckedChanged(sender As Object, e As EventArgs) Handles chkCanSpecifyDate.CheckedChanged
        If varInViewupdate Then
            Return
        End If
        varController.WijzigCanSpecifyDate(chkCanSpecifyDate.Checked)
    End Sub

    Private Sub chkUitgeschakeld_CheckedChanged(sender As Object, e As EventArgs) Handles chkUitgeschakeld.CheckedChanged
        If varInViewupdate Then
            Return
        End If
        varController.WijzigUitgeschakeld(chkUitgeschakeld.Checked)
    End Sub

    ''' <summary>
    ''' Has no varInViewupdate guard because it only decides whether a grid cell may be edited and
    ''' never calls the controller.
    ''' </summary>
    Private Sub GridViewPrijzen_ShowingEditor(sender As Object, e As CancelEventArgs) Handles GridViewPrijzen.ShowingEditor
        Dim v = CType(sender, GridView)
        ' Case-insensitive because of Option Compare Text.
        If v.FocusedColumn.FieldName = "TakePriceIfIntersects" Then
            ' An empty TotDatum cell converts to a Date? without a value. Example: a row with no
            ' end date cancels the editor, so TakePriceIfIntersects can only be edited on rows
            ' that have an end date.
            Dim prijsBetekentIets As Boolean = CType(v.GetRowCellValue(v.FocusedRowHandle, "TotDatum"), Date?).HasValue
            e.Cancel = Not prijsBetekentIets
        End If
    End Sub

    Private Sub txtChannelcodes_ValidateToken(sender As Object, e As DevExpress.XtraEditors.TokenEditValidateTokenEventArgs) Handles txtChannelcodes.ValidateToken
        ' Every typed token is accepted as valid, so any free text can become a channel code.
        e.IsValid = True
    End Sub

    Private Sub CheckEdit1_CheckedChanged_1(sender As Object, e As EventArgs) Handles chkPayOnArrival.CheckedChanged
        If varInViewupdate Then
            Return
        End If
        varController.WijzigPayOnArrival(chkPayOnArrival.Checked)
    End Sub

    Private Sub txtLeeftijdgroepen_SelectedItemsChanged(sender As Object, e As EventArgs) Handles txtLeeftijdgroepen.EditValueChanged
        If varInViewupdate Then
            Return
        End If

        varController.WijzigLeeftijdGroepen(txtLeeftijdgroepen.EditValue)
    End Sub

    Private Sub chkIsOptionalForOwner_CheckedChanged(sender As Object, e As EventArgs) Handles chkIsOptionalForOwner.CheckedChanged
        If varInViewupdate Then
            Return
        End If

        varController.WijzigIsOptionalForOwner(chkIsOptionalForOwner.Checked)
    End Sub

    Private Sub txtPerXDaysFirstDay_EditValueChanged(sender As Object, e As EventArgs) Handles txtPerXDaysFirstDay.EditValueChanged
        If varInViewupdate Then
            Return
        End If
        If txtPerXDaysFirstDay.EditValue Is Nothing Then
            varController.WijzigPerXDaysFirstDay(CType(Nothing, Integer?))
        Else
            varController.WijzigPerXDaysFirstDay(CInt(txtPerXDaysFirstDay.EditValue))
        End If
    End Sub

    Private Sub txtPerXDaysSecondDay_EditValueChanged(sender As Object, e As EventArgs) Handles txtPerXDaysSecondDay.EditValueChanged
        If varInViewupdate Then
            Return
        End If
        If txtPerXDaysSecondDay.EditValue Is Nothing Then
            varController.WijzigPerXDaysSecondDay(CType(Nothing, Integer?))
        Else
            varController.WijzigPerXDaysSecondDay(CInt(txtPerXDaysSecondDay.EditValue))
        End If
    End Sub

    Private Sub btnUitsluiting_Click(sender As Object, e As EventArgs) Handles btnUitsluiting.Click
        ' The dialog opens with the current expression. Using disposes it whether or not the user
        ' confirms.
        Using f As New FilterEditor((New CostConditionFields), txtExpression.Text)
            If f.ShowDialog(Me) = DialogResult.OK Then
                ' The text box is updated before the controller call, and only on OK; cancelling
                ' leaves both the text and the stored condition unchanged.
                txtExpression.Text = f.Expression
                varController.WijzigCostCondition(txtExpression.Text)
            End If
        End Using
    End Sub

    Private Sub cmbBeschikbaarOp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBeschikbaarOp.SelectedIndexChanged
        If varInViewupdate Then
            Return
        End If

        ' As in the included-in-rent list, the position is sent, so -1 is passed when nothing is
        ' selected.
        varController.WijzigCostApplicableTo(cmbBeschikbaarOp.SelectedIndex)
    End Sub

    Private Sub chkUitsluitenVanFactuur_CheckedChanged(sender As Object, e As EventArgs) Handles chkUitsluitenVanFactuur.CheckedChanged
        If varInViewupdate Then
            Return
        End If

        varController.WijzigExcludeFromInvoice(chkUitsluitenVanFactuur.Checked)
    End Sub
End Class
