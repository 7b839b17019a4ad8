' Turns numeric language, country and rate plan codes in the pivot grid into readable names, and
' adds the layout chosen in cmbLayout to the controller's favorites. Option Compare Text makes the
' field name checks below case-insensitive.
Option Compare Text

Partial Public Class ursReserveringenDagRapportageMining
    Inherits DevExpress.XtraEditors.XtraUserControl

    Private Sub PivotGridControl1_FieldValueDisplayText(sender As Object, e As DevExpress.XtraPivotGrid.PivotFieldDisplayTextEventArgs) Handles PivotGridControl1.FieldValueDisplayText
        If Not e.Field Is Nothing Then
            Try
                ' A code shows as a name only when its lookup table is loaded and holds the code.
                ' If a value will not convert to an integer, the empty Catch keeps the grid's
                ' default text.
                If e.Field.FieldName = "Taal" AndAlso Not _talen Is Nothing AndAlso _talen.ContainsKey(CInt(e.Value)) Then
                    e.DisplayText = _talen.Item(CInt(e.Value)).Omschrijving
                End If
                If e.Field.FieldName = "Land" AndAlso Not _landen Is Nothing AndAlso _landen.ContainsKey(CInt(e.Value)) Then
                    e.DisplayText = _landen.Item(CInt(e.Value)).Landnaam
                End If
                If e.Field.FieldName = "ToegepasteRateplan" AndAlso Not _rateplans Is Nothing AndAlso _rateplans.ContainsKey(CInt(e.Value)) Then
                    e.DisplayText = _rateplans.Item(CInt(e.Value)).Naam
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub


    Private Sub BarButtonItem3_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem3.ItemClick
        ' Nothing is added while BarEditItem1 has no value.
        If BarEditItem1.EditValue Is Nothing Then Return
        Dim temp As Garrofen.ReserveringsProgramma.Controllers.AnalyseItem = CType(cmbLayout.EditValue, Garrofen.ReserveringsProgramma.Controllers.AnalyseItem)
        controller.AddToFavorites(temp)
    End Sub

End Class
