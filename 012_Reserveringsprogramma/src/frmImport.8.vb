' Drives an import form: a radio group picks one of seven kinds of data, its change handler fills
' a grid with one mapping row per target field of that kind, the display handler turns each row's
' stored field number into a readable name, and the import button runs the importer for the chosen
' kind. The list _importMapping is shared: the change handler rebuilds it and the grid binds to
' it. The errors collected during a run decide whether the form closes with OK or stays open
' listing them. Option Compare Text makes string comparisons here, such as the column name check,
' case-insensitive.
Option Compare Text

Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Base
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers

Partial Public Class frmImport
    Inherits XtraForm

    ''' <summary>
    ''' Disables the inputs for the whole run so the kind and source cannot change mid-import, and
    ''' re-enables them in Finally even when an importer throws. An exception ends the run with a
    ''' message box. Afterwards a nonempty errors list keeps the form open and shows every entry,
    ''' while an empty one closes the form with OK.
    ''' </summary>
    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        ' Cleared first so messages from an earlier run are not reported again.
        errors.Clear()
        Try
            btnCancel.Enabled = False
            btnImport.Enabled = False
            TextEdit1.Enabled = False
            grp.Enabled = False

            ' Reservations and customers run only when their check method allows it, while the
            ' other kinds import unconditionally. The values 0 to 6 match the indexes the
            ' selection handler uses to build the mapping.
            If CInt(grp.EditValue) = 0 AndAlso CanImportReserveringen() Then
                ImportReserveringen()
            End If

            If CInt(grp.EditValue) = 1 AndAlso CanImportKlanten() Then
                ImportKlanten()
            End If
            If CInt(grp.EditValue) = 2 Then
                ImportAccommodaties()
            End If
            If CInt(grp.EditValue) = 3 Then
                ImportActies()
            End If
            If CInt(grp.EditValue) = 4 Then
                ImportReviews()
            End If
            If CInt(grp.EditValue) = 5 Then
                ImportBetalingen()
            End If
            If CInt(grp.EditValue) = 6 Then
                ImportPrijzen()
            End If

        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, "Fout opgetreden", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            btnCancel.Enabled = True
            btnImport.Enabled = True
            TextEdit1.Enabled = True
            grp.Enabled = True
        End Try

        If errors.Count <> 0 Then
            ' Each entry of errors becomes one line of the message, which the user can copy with
            ' Ctrl+C.
            XtraMessageBox.Show(Me, "Er zijn fouten opgetreden bij de import ([Ctrl]+[C] om te kopieëren):" & Environment.NewLine & String.Join(Environment.NewLine, errors), "Garrofen", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub


    ''' <summary>
    ''' Rebuilds the mapping rows whenever the import kind changes, so the grid lists the target
    ''' fields of the current kind, each with its source column still empty.
    ''' </summary>
    Private Sub grp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles grp.SelectedIndexChanged

        ' The grid is unbound while the shared list is cleared and refilled, and is bound again at
        ' the end so it shows the new rows.
        _importMapping.Clear()
        GridControlImport.DataSource = Nothing

        ' Re-enabled here because the price branch disables it, and a later switch to another kind
        ' must make it editable again.
        GridControlImport.Enabled = True

        If grp.SelectedIndex = 0 Then
            For Each f As TargetFieldsReservering In System.Enum.GetValues(GetType(TargetFieldsReservering))
                _importMapping.Add(New ImportMapping With {.SourceField = "", .TargetField = f})
            Next
        ElseIf grp.SelectedIndex = 1 Then
            For Each f As TargetFieldsKlant In System.Enum.GetValues(GetType(TargetFieldsKlant))
                _importMapping.Add(New ImportMapping With {.SourceField = "", .TargetField = f})
            Next
        ElseIf grp.SelectedIndex = 2 Then
            For Each f As TargetFieldsKlant In System.Enum.GetValues(GetType(TargetFieldsAccommodatie))
                _importMapping.Add(New ImportMapping With {.SourceField = "", .TargetField = f})
            Next
        ElseIf grp.SelectedIndex = 3 Then
            For Each f As TargetFieldsActie In System.Enum.GetValues(GetType(TargetFieldsActie))
                _importMapping.Add(New ImportMapping With {.SourceField = "", .TargetField = f})
            Next
        ElseIf grp.SelectedIndex = 4 Then
            For Each f As TargetFieldsReview In System.Enum.GetValues(GetType(TargetFieldsReview))
                _importMapping.Add(New ImportMapping With {.SourceField = "", .TargetField = f})
            Next
        ElseIf grp.SelectedIndex = 5 Then
            For Each f As TargetFieldsBetaling In System.Enum.GetValues(GetType(TargetFieldsBetaling))
                _importMapping.Add(New ImportMapping With {.SourceField = "", .TargetField = f})
            Next
        ElseIf grp.SelectedIndex = 6 Then
            ' Price rows get the field name as their source column and the grid is locked, so
            ' price imports use fixed column names that the user cannot remap.
            For Each f As TargetFieldsPrijzen In System.Enum.GetValues(GetType(TargetFieldsPrijzen))
                _importMapping.Add(New ImportMapping With {.SourceField = f.ToString, .TargetField = f})
            Next
            GridControlImport.Enabled = False
        End If

        GridControlImport.DataSource = _importMapping

    End Sub

    ''' <summary>
    ''' Supplies the text for the TargetField column. The stored value is only an Integer, so it is
    ''' cast to the enum of the selected kind to show the member name. Kind 6 has no branch, so
    ''' price rows keep the grid's default text.
    ''' </summary>
    Private Sub GridViewImport_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles GridViewImport.CustomColumnDisplayText
        If e.Column.FieldName = "TargetField" Then
            If grp.SelectedIndex = 0 Then
                e.DisplayText = CType(e.Value, TargetFieldsReservering).ToString
            ElseIf grp.SelectedIndex = 1 Then
                e.DisplayText = CType(e.Value, TargetFieldsKlant).ToString
            ElseIf grp.SelectedIndex = 2 Then
                e.DisplayText = CType(e.Value, TargetFieldsAccommodatie).ToString
            ElseIf grp.SelectedIndex = 3 Then

                ' Ordering by ID makes the Nth language slot match the Nth language in that order.
                ' The list is fetched each time a cell's text is requested.
                Dim talen = TaalLijstController.InstanceGet.FetchAll.OrderBy(Function(t) t.ID)
                Dim targetFieldMetTaal As Boolean = False

                If e.Value = TargetFieldsActie.Taal1Naam Then
                    ' Skip(n).Take(1).FirstOrDefault yields Nothing when there are fewer than n+1
                    ' languages. For example, with three languages Taal4Naam gets Nothing here and
                    ' falls back to its enum name below.
                    e.DisplayText = talen.Skip(0).Take(1).FirstOrDefault()?.Omschrijving
                    targetFieldMetTaal = True
                ElseIf e.Value = TargetFieldsActie.Taal2Naam Then
                    e.DisplayText = talen.Skip(1).Take(1).FirstOrDefault()?.Omschrijving
                    targetFieldMetTaal = True
                ElseIf e.Value = TargetFieldsActie.Taal3Naam Then
                    e.DisplayText = talen.Skip(2).Take(1).FirstOrDefault()?.Omschrijving
                    targetFieldMetTaal = True
                ElseIf e.Value = TargetFieldsActie.Taal4Naam Then
                    e.DisplayText = talen.Skip(3).Take(1).FirstOrDefault()?.Omschrijving
                    targetFieldMetTaal = True
                ElseIf e.Value = TargetFieldsActie.Taal5Naam Then
                    e.DisplayText = talen.Skip(4).Take(1).FirstOrDefault()?.Omschrijving
                    targetFieldMetTaal = True
                Else
                    e.DisplayText = CType(e.Value, TargetFieldsActie).ToString
                End If

                ' Covers a language slot with no matching language or with a blank description, so
                ' the cell never shows empty.
                If targetFieldMetTaal = True AndAlso String.IsNullOrWhiteSpace(e.DisplayText) Then
                    e.DisplayText = CType(e.Value, TargetFieldsActie).ToString
                End If

            ElseIf grp.SelectedIndex = 4 Then
                e.DisplayText = CType(e.Value, TargetFieldsReview).ToString
            ElseIf grp.SelectedIndex = 5 Then
                e.DisplayText = CType(e.Value, TargetFieldsBetaling).ToString
            End If
        End If
    End Sub

End Class

''' <summary>
''' One row of the field mapping grid: a source column name paired with a target field number from
''' the enum of the selected import kind.
''' </summary>
Public Class ImportMapping

    Public Property SourceField As String

    ''' <summary>
    ''' An Integer rather than a specific enum, so the same row type can hold a value of any target
    ''' field enum. Readers cast it back to the enum of the current kind.
    ''' </summary>
    Public Property TargetField As Integer

    ''' <summary>
    ''' Target field numbers of the promotion and accommodation imports, by name.
    ''' </summary>
    Public Const Actie_Naam = TargetFieldsActie.Naam, Actie_Code = TargetFieldsActie.Code, Actie_AankomstVanaf = TargetFieldsActie.AankomstVanaf,
        Actie_AankomstTot = TargetFieldsActie.AankomstTot, Actie_ActieStart = TargetFieldsActie.ActieStart, Actie_ActieEind = TargetFieldsActie.ActieEind,
        Actie_MagCombineren = TargetFieldsActie.MagCombineren, Actie_OpTotaal = TargetFieldsActie.OpTotaal, Actie_VastePrijs = TargetFieldsActie.VastePrijs,
        Actie_IsKorting = TargetFieldsActie.IsKorting, Actie_OmschrijvingNL = TargetFieldsActie.Taal1Naam, Actie_OmschrijvingEN = TargetFieldsActie.Taal2Naam,
        Actie_OmschrijvingDE = TargetFieldsActie.Taal3Naam, Actie_OmschrijvingFR = TargetFieldsActie.Taal4Naam, Actie_OmschrijvingIT = TargetFieldsActie.Taal5Naam
    ''' <summary>
    ''' Each constant takes the value of the enum member named after the underscore, so comparing
    ''' one with a TargetField compares field numbers. The reservation-group field is the only one
    ''' here without the Accommodatie_ prefix.
    ''' </summary>
    Public Const ReserveringsGroep_ReserveringsGroep = TargetFieldsAccommodatie.ReserveringsGroep, Accommodatie_Naam = TargetFieldsAccommodatie.Naam, Accommodatie_Min = TargetFieldsAccommodatie.Min,
        Accommodatie_Max = TargetFieldsAccommodatie.Max, Accommodatie_Huisdieren = TargetFieldsAccommodatie.Huisdieren, Accommodatie_HuisdierenMax = TargetFieldsAccommodatie.HuisdierenMax,
        Accommodatie_OnlineTonen = TargetFieldsAccommodatie.OnlineTonen, Accommodatie_Eigenaar = TargetFieldsAccommodatie.Eigenaar, Accommodatie_GrootboekrekeningNr = TargetFieldsAccommodatie.GrootboekrekeningNr,
        Accommodatie_Specificatiecode = TargetFieldsAccommodatie.Specificatiecode, Accommodatie_Kleur = TargetFieldsAccommodatie.Kleur, Accommodatie_AanbetalingPercentage = TargetFieldsAccommodatie.AanbetalingPercentage,
        Accommodatie_AanbetalingBedrag = TargetFieldsAccommodatie.AanbetalingBedrag, Accommodatie_AankomstTijd = TargetFieldsAccommodatie.AankomstTijd, Accommodatie_VertrekTijd = TargetFieldsAccommodatie.VertrekTijd,
        Accommodatie_ExcludeFromReports = TargetFieldsAccommodatie.ExcludeFromReports, Accommodatie_OmzetTonen = TargetFieldsAccommodatie.OmzetTonen, Accommodatie_PouleAfrekenenMetEigenaar = TargetFieldsAccommodatie.PouleAfrekenenMetEigenaar,
        Accommodatie_IsMaster = TargetFieldsAccommodatie.IsMaster, Accommodatie_Postcode = TargetFieldsAccommodatie.Postcode, Accommodatie_Adres = TargetFieldsAccommodatie.Adres,
        Accommodatie_Plaats = TargetFieldsAccommodatie.Plaats, Accommodatie_Land = TargetFieldsAccommodatie.Land, Accommodatie_WebsiteURL = TargetFieldsAccommodatie.WebsiteURL,
        Accommodatie_GeoCode = TargetFieldsAccommodatie.GeoCode, Accommodatie_Locatie = TargetFieldsAccommodatie.Locatie, Accommodatie_Memo = TargetFieldsAccommodatie.Memo,
        Accommodatie_VrijVeld1 = TargetFieldsAccommodatie.VrijVeld1, Accommodatie_VrijVeld2 = TargetFieldsAccommodatie.VrijVeld2, Accommodatie_VrijVeld3 = TargetFieldsAccommodatie.VrijVeld3,
        Accommodatie_VrijVeld4 = TargetFieldsAccommodatie.VrijVeld4, Accommodatie_VrijVeld5 = TargetFieldsAccommodatie.VrijVeld5

End Class
