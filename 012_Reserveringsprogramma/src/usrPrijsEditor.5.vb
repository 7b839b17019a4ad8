' Supplies the grid and input handlers of the price editor, which lists either arrangements or
' accommodations depending on chkIsArrangementPrijs. Unbound grid cells are read from
' varController.Accommodaties by matching each entry's key to the row object's ID, and a weekday
' number is taken from the key's second comma-separated part. The check buttons pass each selected
' grid row to WijzigArrangement or WijzigAccommodatie. Edit handlers forward values to
' varController only while varInViewUpdate is False, so values written back during a view update
' are not sent to the controller again. Option Compare Text makes the column FieldName comparisons
' case-insensitive.
Option Compare Text

Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Partial Public Class usrPrijsEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements Garrofen.ReserveringsProgramma.IObserver(Of Garrofen.Data.Models.Prijs, ViewUpdateArgs)

#Region "Grid"
    Private Sub GridView1_CustomUnboundColumnData(sender As Object, e As CustomColumnDataEventArgs) Handles GridViewAccommodaties.CustomUnboundColumnData
        ' Before the controller has a BoekTabel, cells keep the grid's default values.
        If varController.BoekTabel Is Nothing Then
            Exit Sub
        End If

        ' The row object type depends on the current mode, so the cast must match the data source
        ' set in CheckEdit1_CheckedChanged.
        Dim ObjID As Integer
        If chkIsArrangementPrijs.Checked Then
            ObjID = CType(e.Row, Arrangement).ID
        Else
            ObjID = CType(e.Row, Accommodatie).ID
        End If
        'select prijs
        Dim FiltPrijzen = From p In varController.Accommodaties Where p.Key = ObjID
        Dim TblPrijzen = (From p In FiltPrijzen Select p).ToList


        ' The selection column is ticked when any price entry exists for the object. A row with no
        ' entries shows unticked.
        If e.Column.FieldName = "CheckMarkSelection" Then
            If TblPrijzen.Count > 0 Then
                e.Value = True
            Else
                e.Value = False
            End If
        End If
        Dim Prijs As PrijsVarianten = Nothing
        ' Sunday is 0 and Monday to Saturday are 1 to 6. For example, a key whose second part is
        ' "3" fills the "Wo." column. FirstOrDefault leaves Prijs as Nothing when no entry has
        ' that day, so the cell stays empty.
        Select Case e.Column.FieldName
            Case "Ma."
                Prijs = (From p In TblPrijzen Where CInt(p.Key.Split(",")(1)) = 1 Select p.Value).FirstOrDefault
            Case "Di."
                Prijs = (From p In TblPrijzen Where CInt(p.Key.Split(",")(1)) = 2 Select p.Value).FirstOrDefault
            Case "Wo."
                Prijs = (From p In TblPrijzen Where CInt(p.Key.Split(",")(1)) = 3 Select p.Value).FirstOrDefault
            Case "Do."
                Prijs = (From p In TblPrijzen Where CInt(p.Key.Split(",")(1)) = 4 Select p.Value).FirstOrDefault
            Case "Vr."
                Prijs = (From p In TblPrijzen Where CInt(p.Key.Split(",")(1)) = 5 Select p.Value).FirstOrDefault
            Case "Za."
                Prijs = (From p In TblPrijzen Where CInt(p.Key.Split(",")(1)) = 6 Select p.Value).FirstOrDefault
            Case "Zo."
                Prijs = (From p In TblPrijzen Where CInt(p.Key.Split(",")(1)) = 0 Select p.Value).FirstOrDefault
        End Select
        If Prijs IsNot Nothing Then
            ' The controller's current PrijsType picks which amount of the price variant is shown.
            ' For a type not listed here, e.Value is left unchanged.
            Select Case varController.PrijsType
                Case PrijsType.SingeStay
                    e.Value = Prijs.SingeStay
                Case PrijsType.Standaard
                    e.Value = Prijs.Standaard
                Case PrijsType.TripleStay
                    e.Value = Prijs.TripleStay
                Case PrijsType.QuadStay
                    e.Value = Prijs.QuadStay
                Case PrijsType.ExtraPerson
                    e.Value = Prijs.ExtraPerson
                Case PrijsType.Baby
                    e.Value = Prijs.Baby
                Case PrijsType.Child
                    e.Value = Prijs.Child
                Case PrijsType.Senior
                    e.Value = Prijs.Senior
            End Select
        End If
    End Sub

    Private Sub btnAanvinken_Click(sender As Object, e As EventArgs) Handles btnAanvinken.Click
        If chkIsArrangementPrijs.Checked Then
            ' GetSelectedRows returns row handles, and GetRow turns each handle into the bound
            ' Arrangement or Accommodatie.
            For Each i In GridViewAccommodaties.GetSelectedRows
                Dim Arrangement = CType(GridViewAccommodaties.GetRow(i), Arrangement)
                Me.WijzigArrangement(Arrangement, True)
            Next
        Else
            For Each i In GridViewAccommodaties.GetSelectedRows
                Dim Accommodatie = CType(GridViewAccommodaties.GetRow(i), Accommodatie)
                Me.WijzigAccommodatie(Accommodatie, True)
            Next
        End If
    End Sub

    Private Sub btnUitvinken_Click(sender As Object, e As EventArgs) Handles btnUitvinken.Click
        If chkIsArrangementPrijs.Checked Then
            For Each i In GridViewAccommodaties.GetSelectedRows
                Dim Arrangement = CType(GridViewAccommodaties.GetRow(i), Arrangement)
                Me.WijzigArrangement(Arrangement, False)
            Next
        Else
            For Each i In GridViewAccommodaties.GetSelectedRows
                Dim Accommodatie = CType(GridViewAccommodaties.GetRow(i), Accommodatie)
                Me.WijzigAccommodatie(Accommodatie, False)
            Next
        End If
    End Sub

    Private Sub CheckEdit1_CheckedChanged(sender As Object, e As EventArgs) Handles chkIsArrangementPrijs.CheckedChanged
        If chkIsArrangementPrijs.Checked = True Then
            'Voor arrangement
            lblAantalNachten.Text = My.Resources.UIStrings.AantalNachten1
            lblMinNachten.Text = My.Resources.UIStrings.MinAantalNachten1
            lblAankomstTijd.Visible = False
            dtTijd.Visible = False
            tabAccObj.Text = My.Resources.UIStrings.Arrangementen
            ' Only arrangements with a fixed price or a fixed total price are listed.
            GridControlAccommodaties.DataSource = ArrangementLijstController.InstanceGet.FetchAll.Where(Function(a) a.PriceType = PriceType.FixedPrice OrElse a.PriceType = PriceType.FixedTotalPrice)
        Else
            'Voor accommodatie
            lblAantalNachten.Text = My.Resources.UIStrings.AantalNachten1
            lblMinNachten.Text = My.Resources.UIStrings.MinAantalNachten1
            lblAankomstTijd.Visible = False
            dtTijd.Visible = False
            tabAccObj.Text = My.Resources.UIStrings.Accommodaties

            ' The list holds the accommodations fetched with their group, followed by the result
            ' of FetchAllOjects.
            Dim Obj = AccommodatieLijstController.InstanceGet.FetchWithGroep.ToList
            Obj.AddRange(AccommodatieLijstController.InstanceGet.FetchAllOjects)
            GridControlAccommodaties.DataSource = Obj
        End If
        ' The controller is told about the mode change only for user changes, and only once a
        ' controller is assigned.
        If Not varInViewUpdate Then
            If varController IsNot Nothing Then
                varController.WijzigIsArrangementPrice(chkIsArrangementPrijs.Checked)
            End If
        End If
    End Sub

    Private Sub dtTijd_EditValueChanged(sender As Object, e As EventArgs) Handles dtTijd.EditValueChanged
        If Not varInViewUpdate Then
            ' An empty time editor clears the arrival time in the controller instead of passing a
            ' default time.
            If dtTijd.EditValue Is Nothing Then
                varController.WijzigAankomstTijd(Nothing)
            Else
                varController.WijzigAankomstTijd(dtTijd.Time)
            End If
        End If
    End Sub

    Private Sub GridViewAccommodaties_RowCellStyle(sender As Object, e As RowCellStyleEventArgs) Handles GridViewAccommodaties.RowCellStyle
        ' Non-zero Price cells that differ from the Monday price are coloured orange. For example,
        ' with Monday at 50, a cell of 45 is highlighted, while 50 or 0 is not.
        If e.Column.FieldName = "Price" AndAlso CDec(e.CellValue) <> 0 AndAlso CDec(e.CellValue) <> CDec(txtPrijsMa.EditValue) Then
            e.Appearance.BackColor = Color.FromArgb(255, 182, 93)
        End If
    End Sub

    Private Sub txtMinMa_EditValueChanged(sender As Object, e As EventArgs) Handles txtMinMa.EditValueChanged
        If Not varInViewUpdate Then
            ' CInt rounds the editor's decimal value to a whole number of nights.
            varController.WijzigMinAantalNachtenMa(CInt(txtMinMa.Value))
        End If
    End Sub

    Private Sub txtMinDi_EditValueChanged(sender As Object, e As EventArgs) Handles txtMinDi.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigMinAantalNachtenDi(CInt(txtMinDi.Value))
        End If
    End Sub

#End Region

End Class
