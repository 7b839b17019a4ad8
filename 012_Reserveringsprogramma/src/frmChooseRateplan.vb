' Shows a dialog in which the user picks either a rateplan or an arrangement for a room, each
' shown as tiles in its own grid. The constructor hides any grid that does not apply, shrinks the
' form to fit, and binds the two lists. Each tile view fills its unbound columns from the row
' object, using the translation for the user's language or else the first translation. Clicking a
' tile stores that row in SelectedRateplan or SelectedArrangement and closes the form, so the
' caller can read the property afterwards. Text compare mode makes string equality here, such as
' the language-code match, ignore case.
Option Compare Text

Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers

Public Class frmChooseRateplan

    Public Sub New(possibleRateplans As List(Of Rateplan), possiblearrangements As List(Of ArrangementItem), kamer As String, prijs As Decimal, canCancel As Boolean, rateplanRequired As Boolean, showrateplan As Boolean)


        ' This call is required by the designer.
        InitializeComponent()
        Me.Text = "Kies een rateplan of arrangement"
        ' The arrangement grid moves into the rateplan grid's slot, and the width becomes that
        ' grid's right edge plus a 10-pixel margin. If both this condition and the next one hold,
        ' both grids end up hidden, and the second block sets the final width and title.
        If rateplanRequired = False OrElse possibleRateplans.Count = 0 Then
            GridControl2.Left = GridControl1.Left
            Me.Width = GridControl2.Left + GridControl2.Width + 10
            GridControl1.Visible = False
            LabelControl1.Visible = False
            LabelControl2.Left = LabelControl1.Left
            Me.Text = My.Resources.UIStrings.KiesEen & " " & My.Resources.UIStrings.Arrangement
        End If
        If showrateplan = False OrElse possiblearrangements.Count = 0 Then
            GridControl2.Visible = False
            LabelControl2.Visible = False
            Me.Width = GridControl1.Left + GridControl1.Width + 10
            Me.Text = My.Resources.UIStrings.KiesEen & " rateplan"
        End If

        GridControl1.DataSource = possibleRateplans
        GridControl2.DataSource = possiblearrangements
        LabelControl1.Text = $"{My.Resources.UIStrings.KiesEen} rateplan - {kamer}"
        LabelControl2.Text = $"{My.Resources.UIStrings.KiesEen} {My.Resources.UIStrings.Arrangement} - {kamer}"
        _price = prijs
        _canCancel = canCancel
    End Sub

    Private _price As Decimal
    Private _canCancel As Boolean

    Private Sub TileView1_CustomUnboundColumnData(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDataEventArgs) Handles TileView1.CustomUnboundColumnData
        Dim rp As Rateplan = DirectCast(e.Row, Rateplan)
        Dim landOmschrijving As String = ""
        Dim landNaam As String = ""
        ' An empty language setting is saved back as nl-NL, so later reads find a value.
        If String.IsNullOrWhiteSpace(My.Settings.Taal) Then
            My.Settings.Taal = "nl-NL"
        End If
        ' This handler runs for each unbound cell the view asks for, so the language list is
        ' fetched on every call.
        Dim talen As List(Of Taal) = TaalLijstController.InstanceGet.FetchAll()
        ' Only the first two letters are compared with the language code, so "nl-NL" becomes "nl".
        Dim taalCode = My.Settings.Taal.Substring(0, 2)
        Dim taalGebruiker As Taal = talen.Where(Function(t) t.Code = taalCode).FirstOrDefault
        If rp.RateplanLand.Count > 0 Then
            If taalGebruiker IsNot Nothing Then
                ' The description goes to column 2 and the name to column 3. Both come from the
                ' translation whose TaalID matches the user's language.
                landOmschrijving = rp.RateplanLand.Where(Function(l) l.TaalID = taalGebruiker.ID).FirstOrDefault?.Beschrijving
                landNaam = rp.RateplanLand.Where(Function(l) l.TaalID = taalGebruiker.ID).FirstOrDefault?.Omschrijving
            End If
            ' If no translation matches, or the text is blank, the first translation is used. If
            ' the rateplan has no translations, both texts stay empty.
            If String.IsNullOrWhiteSpace(landOmschrijving) Then
                landOmschrijving = rp.RateplanLand.FirstOrDefault?.Beschrijving
            End If
            If String.IsNullOrWhiteSpace(landNaam) Then
                landNaam = rp.RateplanLand.FirstOrDefault?.Omschrijving
            End If
        End If
        ' The designer-assigned field names decide which value each tile column shows. Other
        ' columns are left unset.
        Select Case e.Column.FieldName
            Case "GridColumn1"
                e.Value = rp.Afbeelding
            Case "GridColumn2"
                e.Value = landOmschrijving
            Case "GridColumn3"
                e.Value = landNaam
            Case "GridColumn4"
                e.Value = rp.PriceAfterPlan
            Case "GridColumn5"
                ' The total adds the extra cost to the plan price, so 100 plus 15 shows 115.
                e.Value = rp.PriceAfterPlan + rp.ExtraCostPrice
            Case Else
        End Select
    End Sub
    Private Sub TileView2_CustomUnboundColumnData(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDataEventArgs) Handles TileView2.CustomUnboundColumnData
        Dim ar As ArrangementItem = DirectCast(e.Row, ArrangementItem)
        Dim landOmschrijving As String = ""
        Dim landNaam As String = ""
        If String.IsNullOrWhiteSpace(My.Settings.Taal) Then
            My.Settings.Taal = "nl-NL"
        End If
        Dim talen As List(Of Taal) = TaalLijstController.InstanceGet.FetchAll()
        Dim taalCode = My.Settings.Taal.Substring(0, 2)
        Dim taalGebruiker As Taal = talen.Where(Function(t) t.Code = taalCode).FirstOrDefault
        ' Works like the rateplan handler, but matches on the Taal property and takes
        ' OnlineOmschrijving as the description.
        If ar.Arrangement.ArrangementLand.Count > 0 Then
            If taalGebruiker IsNot Nothing Then
                landOmschrijving = ar.Arrangement.ArrangementLand.Where(Function(l) l.Taal = taalGebruiker.ID).FirstOrDefault?.OnlineOmschrijving
                landNaam = ar.Arrangement.ArrangementLand.Where(Function(l) l.Taal = taalGebruiker.ID).FirstOrDefault?.Omschrijving
            End If
            If String.IsNullOrWhiteSpace(landOmschrijving) Then
                landOmschrijving = ar.Arrangement.ArrangementLand.FirstOrDefault?.OnlineOmschrijving
            End If
            If String.IsNullOrWhiteSpace(landNaam) Then
                landNaam = ar.Arrangement.ArrangementLand.FirstOrDefault?.Omschrijving
            End If
        End If
        Select Case e.Column.FieldName
            Case "GridColumn1"
                e.Value = ar.Arrangement.ArrangementAfbeelding
            Case "GridColumn2"
                e.Value = landOmschrijving
            Case "GridColumn3"
                e.Value = landNaam
            Case Else
        End Select
    End Sub
    Public Property SelectedRateplan As Rateplan
    Public Property SelectedArrangement As ArrangementItem
    Private Sub TileView1_ItemClick(sender As Object, e As DevExpress.XtraGrid.Views.Tile.TileViewItemClickEventArgs) Handles TileView1.ItemClick
        ' The clicked tile's row handle gives back the bound Rateplan. Closing the form right away
        ' means only this one choice is recorded.
        SelectedRateplan = DirectCast(TileView1.GetRow(e.Item.RowHandle), Rateplan)
        Me.Close()

    End Sub

    Private Sub TileView2_ItemClick(sender As Object, e As DevExpress.XtraGrid.Views.Tile.TileViewItemClickEventArgs) Handles TileView2.ItemClick
        SelectedArrangement = DirectCast(TileView2.GetRow(e.Item.RowHandle), ArrangementItem)
        Me.Close()

    End Sub

End Class
