' Prepares the price adjustment form on load. It resets the day, price and stay filters, fills a
' tree with reservation groups and their accommodations, and preselects a date range from today to
' tomorrow.
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers

Partial Public Class frmPrijzenAanpassen
    Inherits DevExpress.XtraEditors.XtraForm

    Private Sub FrmPrijzenAanpassen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        chkVertrekMa.Visible = True
        chkVertrekDi.Visible = True
        chkVertrekWo.Visible = True
        chkVertrekDo.Visible = True
        chkVertrekVr.Visible = True
        chkVertrekZa.Visible = True
        chkVertrekZo.Visible = True
        chkVertrekdag.Visible = True

        chkMa.Checked = False
        chkDi.Checked = False
        chkWo.Checked = False
        chkDo.Checked = False
        chkVr.Checked = False
        chkZa.Checked = False
        ChkZo.Checked = False
        ChkPrijs.Checked = False
        chkSingleStay.Checked = False

        chkMinstay.Checked = False
        chkMaxstay.Checked = False
        chkIsAankomst.Checked = False
        chkSluiten.Checked = False
        txtMinStay.EditValue = Nothing

        ' Runs the Monday checkbox's change handler once, so any controls that depend on it follow
        ' the cleared state.
        ChkMa_CheckedChanged(Me, System.EventArgs.Empty)

        CheckedListBoxControl1.CheckMode = DevExpress.XtraEditors.CheckMode.Single

        Dim dataset As New List(Of PrijsAccommodationNode)

        'Groepen tussendoen maken
        Dim ReserveringsGroep As New ReserveringGroepBeheerController(False)
        ReserveringsGroep.Refresh()
        Dim ReserveringsGroepen As List(Of ReserveringGroep) = ReserveringsGroep.GetObservableObject()
        ' Group node IDs are offset by 900000 so they can share the tree's ID space with
        ' accommodation IDs without overlapping, as long as those stay below 900000. For example,
        ' group 3 becomes node 900003.
        Dim IDPlus As Integer = 900000
        For Each Groep As ReserveringGroep In ReserveringsGroepen
            Dim GroepNode As New PrijsAccommodationNode With {.ID = IDPlus + Groep.ID, .IsGroep = True, .Mark = False, .Name = Groep.Naam}
            'Accommodatie's ophalen die bij deze groep horen
            dataset.Add(GroepNode)
            For Each Woning As Accommodatie In Groep.Accommodatie
                ' Each accommodation points to its group's offset ID, for example ParentID 900003,
                ' which nests it under that group node in the tree.
                dataset.Add(New PrijsAccommodationNode With {.ID = Woning.ID, .ParentID = GroepNode.ID, .IsGroep = False, .Mark = False, .Name = Woning.Naam})
            Next
        Next

        Dim Woningen = AccommodatieLijstController.InstanceGet().GetAccommodatiesWithoutReservationGroup()
        For Each Woning As Accommodatie In Woningen
            ' Accommodations that belong to no reservation group are added without a ParentID,
            ' unlike the grouped ones.
            dataset.Add(New PrijsAccommodationNode With {.ID = Woning.ID, .IsGroep = False, .Mark = False, .Name = Woning.Naam})
        Next

        TreeList1.DataSource = dataset
        ' Clears all check marks after binding, so no group or accommodation starts out selected.
        TreeList1.UncheckAll()


        dtVanaf.EditValue = Date.Now.Date
        dtTotEnMet.EditValue = Date.Now.Date.AddDays(1)
    End Sub

End Class
