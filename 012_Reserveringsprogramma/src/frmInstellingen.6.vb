' Sends checkbox changes on the settings form to the controller and turns the colour editors into
' one serialized colour set. Both handlers return early while varInViewUpdate is set. SetColors
' fills a ColorsXml object from the editors. It then stores that object as XML on the controller's
' observable object, or clears the stored value.
Option Compare Text

Imports Garrofen.ReserveringsProgramma.Controllers

Partial Public Class frmInstellingen
    Inherits DevExpress.XtraEditors.XtraForm

    Private Sub chkAccommodatieRegelsStandaardOpSlot_CheckedChanged(sender As Object, e As EventArgs) Handles chkAccommodatieRegelsStandaardOpSlot.CheckedChanged
        ' Skip the controller while the view itself is writing values into the controls, so those
        ' writes are not echoed back as user edits.
        If varInViewUpdate Then
            Return
        End If

        ' The controller gets the new checked state directly, with no extra checks here.
        varController.WijzigAccommodatieRegelsStandaardOpSlot(chkAccommodatieRegelsStandaardOpSlot.Checked)
    End Sub

    Private Sub chkBlokkeringenMetTijd_CheckedChanged(sender As Object, e As EventArgs) Handles chkBlokkeringenMetTijd.CheckedChanged
        If varInViewUpdate Then
            Return
        End If

        varController.WijzigBlokkeringenMetTijd(chkBlokkeringenMetTijd.Checked)
    End Sub

    Private Sub SetColors()
        Dim colorRef As New Garrofen.Shared.ColorsXml
        ' Init runs before the lookups below, because each First call throws
        ' InvalidOperationException if no entry has the requested Type.
        colorRef.Init()
        ' Under Option Compare Text these Type matches ignore case. The first block sets the
        ' Betaald colour for each of the five reservation types.
        colorRef.Reservering.Where(Function(r) r.Type = "Reservering").First.Betaald = GetColorName(ReserveringBetaaldColor.EditValue)
        colorRef.Reservering.Where(Function(r) r.Type = "Bevestiging").First.Betaald = GetColorName(BevestigingBetaaldColor.EditValue)
        colorRef.Reservering.Where(Function(r) r.Type = "Factuur").First.Betaald = GetColorName(FactuurBetaaldColor.EditValue)
        colorRef.Reservering.Where(Function(r) r.Type = "DeelFactuur").First.Betaald = GetColorName(DeelfactuurBetaaldColor.EditValue)
        colorRef.Reservering.Where(Function(r) r.Type = "Ingechecked").First.Betaald = GetColorName(IngecheckedBetaaldColor.EditValue)

        ' The same five types, now for the Deelsbetaald colour.
        colorRef.Reservering.Where(Function(r) r.Type = "Reservering").First.Deelsbetaald = GetColorName(ReserveringDeelsBetaaldColor.EditValue)
        colorRef.Reservering.Where(Function(r) r.Type = "Bevestiging").First.Deelsbetaald = GetColorName(BevestigingDeelsBetaaldColor.EditValue)
        colorRef.Reservering.Where(Function(r) r.Type = "Factuur").First.Deelsbetaald = GetColorName(FactuurDeelsBetaaldColor.EditValue)
        colorRef.Reservering.Where(Function(r) r.Type = "DeelFactuur").First.Deelsbetaald = GetColorName(DeelFactuurDeelsBetaaldColor.EditValue)
        colorRef.Reservering.Where(Function(r) r.Type = "Ingechecked").First.Deelsbetaald = GetColorName(IngecheckedDeelsBetaaldColor.EditValue)

        ' The same five types, now for the Openstaand colour.
        colorRef.Reservering.Where(Function(r) r.Type = "Reservering").First.Openstaand = GetColorName(ReserveringOpenstaandColor.EditValue)
        colorRef.Reservering.Where(Function(r) r.Type = "Bevestiging").First.Openstaand = GetColorName(BevestigingOpenstaandColor.EditValue)
        colorRef.Reservering.Where(Function(r) r.Type = "Factuur").First.Openstaand = GetColorName(FactuurOpenstaandColor.EditValue)
        colorRef.Reservering.Where(Function(r) r.Type = "DeelFactuur").First.Openstaand = GetColorName(DeelFactuurOpenstaandColor.EditValue)
        colorRef.Reservering.Where(Function(r) r.Type = "Ingechecked").First.Openstaand = GetColorName(IngecheckedOpenstaandColor.EditValue)

        ' Blocks, owners and the keyplan each hold single colours that are not split by
        ' reservation type.
        colorRef.Blokkering.Color = GetColorName(BlokkeringColor.EditValue)
        colorRef.Eigenaar.Color = GetColorName(ColorPickEigenaar.EditValue)

        colorRef.Keyplan.Available = GetColorName(KeyplanAvailableColor.EditValue)
        colorRef.Keyplan.Notavailable = GetColorName(KeyplanNotAvailableColor.EditValue)

        ' When override is off, all the work above is thrown away and Colors is set to an empty
        ' string.
        If chkKleurenOverschrijven.Checked = False Then
            varController.GetObservableObject.Colors = ""
        Else
            varController.GetObservableObject.Colors = StringUtils.ToXmlString(colorRef)

        End If

    End Sub


End Class
