' Settings form handlers that pass edits of the invoice-number prefix and the
' new-pricing-from-arrival date to varController, open the Exact Online connection web page for
' the current database, and load StEnD data from the service. The edit handlers write nothing back
' while varInViewUpdate is set. Option Compare Text makes the template and identifier id string
' matches case-insensitive.
Option Compare Text

Imports System.Net.Http
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Data.Models
Imports Garrofen.Shared
Imports Unity
Imports Garrofen.StEnD
Imports ServiceStack
Imports Garrofen.Dto
Imports DevExpress.XtraReports.UI
Imports System.Runtime.CompilerServices
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports ExactOnline.Client.Sdk.Controllers
Imports ExactOnline.Client.Sdk.Helpers
Imports Account = ExactOnline.Client.Models.Bulk.Account
Imports Garrofen.Reserveringsprogramma.Controllers
Imports Garrofen.Models

Partial Public Class frmInstellingen
    Inherits DevExpress.XtraEditors.XtraForm

    Private Sub txtPrefixFactuurnummer_EditValueChanged(sender As Object, e As EventArgs) Handles txtPrefixFactuurnummer.EditValueChanged
        ' Skips the write-back while the form itself is filling the editors, so loading values
        ' does not count as a user edit.
        If varInViewUpdate Then Exit Sub
        varController.WijzigPrefixFactuurnummer(CType(txtPrefixFactuurnummer.EditValue, String))
    End Sub

    Private Sub cmbNewPricingFromArrival_EditValueChanged(sender As Object, e As EventArgs) Handles cmbNewPricingFromArrival.EditValueChanged
        If varInViewUpdate Then Exit Sub
        ' An empty date editor gives Nothing, which is passed on as no date.
        varController.WijzigNewPricingFromArrival(CType(cmbNewPricingFromArrival.EditValue, Date?))
    End Sub

    Private Sub lblExactWeb_Click(sender As Object, e As EventArgs) Handles lblExactWeb.Click
        ' The database id is part of the page address, so the click does nothing while it is 0.
        If GarrofenServices.DatabaseId = 0 Then Exit Sub
        ' UseShellExecute lets the operating system open the address in the default browser.
        System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo($"https://web.reservations.example/{GarrofenServices.DatabaseId}/connections/exact-online") With {.UseShellExecute = True})
    End Sub

    Private Async Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        Dim varClient = Garrofen.Shared.Container.RootContainer.Resolve(Of IProvideHttpClient)().GetClient(HttpClientType.StEnD)
        Dim varStEnDClient = StEnDController.GetClient(varController.GetObservableObject, varClient)
        ' Templates and identifier types are both fetched before either combo is filled and
        ' enabled.
        Dim varTemplates = Await StEnDController.GetTemplates(varStEnDClient)
        Dim varIdentifierTypes = Await StEnDController.GetIdentifiers(varStEnDClient)

        Dim varSelectedTemplate As Object = Nothing
        For Each ItTemplate As Template In varTemplates
            cmbTemplates.Properties.Items.Add(ItTemplate)
            ' Id 7 becomes "7" and matches a stored "7". If several items match, the last one is
            ' selected; if none match, nothing is selected.
            If ItTemplate.id.ToString = CType(varController.GetObservableObject, InstellingBase).StEnDTemplateId Then varSelectedTemplate = ItTemplate
        Next
        cmbTemplates.SelectedItem = varSelectedTemplate
        cmbTemplates.Enabled = True

        Dim varSelectedIdentifierType As Object = Nothing
        For Each ItIdentifierType As IdentifierType In varIdentifierTypes
            cmbIdentifierTypes.Properties.Items.Add(ItIdentifierType)
            ' Matched against StEnDIdentifierType in the same way as templates.
            If ItIdentifierType.id.ToString = CType(varController.GetObservableObject, InstellingBase).StEnDIdentifierType Then varSelectedIdentifierType = ItIdentifierType
        Next
        cmbIdentifierTypes.SelectedItem = varSelectedIdentifierType
        cmbIdentifierTypes.Enabled = True
    End Sub

    Private Async Sub SimpleButton4_Click(sender As Object, e As EventArgs) Handles SimpleButton4.Click
        If varInViewUpdate Then Exit Sub
        Dim varClient = Garrofen.Shared.Container.RootContainer.Resolve(Of IProvideHttpClient)().GetClient(HttpClientType.StEnD)
        ' The raw response text is shown as is in the memo.
        Dim varResult As String = Await StEnDController.GetCustomFields(StEnDController.GetClient(varController.GetObservableObject, varClient))
        MemoEdit1.Text = varResult
    End Sub

End Class
