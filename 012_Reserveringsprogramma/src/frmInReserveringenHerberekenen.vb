' Dialog for choosing which accommodations to recalculate reservations for. On load it builds a
' list of reservation groups with their accommodations beneath them, plus the accommodations with
' no group, binds it to the tree and checks every node. Arrival and departure date editors default
' to the current calendar year. On OK the IDs of the checked accommodation nodes are stored in
' Accommodations and the dialog closes with DialogResult.OK. The caller reads Accommodations and
' BedragenHerberekenen after ShowDialog returns.
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers

Public Class frmInReserveringenHerberekenen

    Public Property Accommodations As List(Of Integer)

    ''' <summary>
    ''' A call with only a caption binds to the one-argument constructor, so the recalculate-amounts
    ''' checkbox stays hidden. This overload must set visibility after chaining, because the other
    ''' constructor hides the checkbox as its last step.
    ''' </summary>
    Public Sub New(caption As String, Optional showHerberekenenKosten As Boolean = False)
        Me.New(caption)

        Me.chkBedragenHerberekenen.Visible = showHerberekenenKosten
    End Sub

    Public Sub New(caption As String)

        ' Deze aanroep is vereist door de designer.
        InitializeComponent()

        ' Voeg eventuele initialisaties na de InitializeComponent()-aanroep toe.

        Me.Text = caption

        ' Both date ranges span the whole current year, from 1 January to 31 December.
        Me.dtAankomstVanaf.EditValue = New DateTime(Date.Now.Year, 1, 1)
        Me.dtAankomstTotEnMet.EditValue = New DateTime(Date.Now.Year, 12, 31)
        Me.dtVertrekVanaf.EditValue = New DateTime(Date.Now.Year, 1, 1)
        Me.dtVertrekTotEnMet.EditValue = New DateTime(Date.Now.Year, 12, 31)
        grpStatussen.Text = My.Resources.UIStrings.Status
        chkReservering.Text = My.Resources.UIStrings.Reservering
        chkBevestiging.Text = My.Resources.UIStrings.Bevestiging
        chkFactuur.Text = My.Resources.UIStrings.Factuur
        chkAnnulering.Text = My.Resources.UIStrings.Annulering
        chkGeannuleerdeFactuur.Text = My.Resources.UIStrings.HuidigeStatusGeannuleerd
        chkAanvullendeOrder.Text = My.Resources.UIStrings.AanvullendeOrder
        chkAanvullendeFactuur.Text = My.Resources.UIStrings.AanvullendeFactuur
        grpSelectie.Text = My.Resources.UIStrings.GeefSelectieOp
        lblAankomstVanaf.Text = My.Resources.UIStrings.AankomstVanaf
        lblAankomstTotEnMet.Text = My.Resources.UIStrings.AankomstTotEnMet
        lblReserveringVanaf.Text = My.Resources.UIStrings.ReserveringsnummerVanaf
        lblReserveringTotEnMet.Text = My.Resources.UIStrings.ReserveringsnummerTM
        btnOk.Text = My.Resources.UIStrings.Ok
        btnAnnuleren.Text = My.Resources.UIStrings.Annuleren
        lblVertrekVanaf.Text = My.Resources.UIStrings.VertrekVanaf
        lblVertrekTotEnMet.Text = My.Resources.UIStrings.VertrekTotEnMet

        ' Hidden by default. Only the two-argument constructor can show it again.
        Me.chkBedragenHerberekenen.Visible = False
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click

        Dim lijst As List(Of Integer) = New List(Of Integer)
        ' Checked group nodes are skipped. Their IDs carry the group offset and are not
        ' accommodation IDs, so only accommodation IDs reach the list.
        For Each item As DevExpress.XtraTreeList.Nodes.TreeListNode In TreeList1.GetAllCheckedNodes
            If Not CBool(item.GetValue("IsGroep")) Then lijst.Add(CInt(item.GetValue("ID")))
        Next

        ' Set only here. After Cancel, Accommodations keeps whatever value it had before the
        ' dialog opened.
        Accommodations = lijst

        DialogResult = DialogResult.OK
        Close()
    End Sub

    Public ReadOnly Property BedragenHerberekenen As Boolean
        Get
            ' Reflects the checkbox state even when the checkbox is hidden.
            Return chkBedragenHerberekenen.Checked
        End Get
    End Property

    Private Sub btnAnnuleren_Click(sender As Object, e As EventArgs) Handles btnAnnuleren.Click
        ' Cancel leaves Accommodations untouched, so callers should check DialogResult first.
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub frmInReserveringenHerberekenen_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim lijst As List(Of PrijsAccommodationNode) = New List(Of PrijsAccommodationNode)

        Dim groepController As ReserveringGroepBeheerController = New ReserveringGroepBeheerController(False)
        groepController.Refresh()
        Dim reserveringGroepen As List(Of ReserveringGroep) = groepController.GetObservableObject
        groepController.Refresh()

        'Bepaal het ID nummer waarbij de groepen moeten worden toegevoegd aan de lijst nummers
        Dim reserveringGroepIDOffset As Integer = 900000 'Hiermee neemt men aan dat er nooit meer dan 900.000 accommodaties zullen bestaan.

        'Het aanmaken van de groepen die verwijzen naar andere nodes
        For Each reserveringGroep As ReserveringGroep In reserveringGroepen

            Dim Node As PrijsAccommodationNode = New PrijsAccommodationNode()
            ' Adding 900000 to a group's ID keeps group IDs apart from accommodation IDs in the
            ' same tree, as long as accommodation IDs stay below the offset. For example, group 3
            ' becomes 900003.
            Node.ID = reserveringGroepIDOffset + reserveringGroep.ID
            Node.IsGroep = True
            Node.Mark = False
            Node.Name = reserveringGroep.Naam
            lijst.Add(Node)

            For Each accommodatieItem As Accommodatie In reserveringGroep.Accommodatie
                Dim accommodatieNode As PrijsAccommodationNode = New PrijsAccommodationNode()
                accommodatieNode.ID = accommodatieItem.ID
                ' Links the accommodation to its group node's offset ID, which nests it under that
                ' group.
                accommodatieNode.ParentID = Node.ID
                accommodatieNode.IsGroep = False
                accommodatieNode.Mark = False
                accommodatieNode.Name = accommodatieItem.Naam
                lijst.Add(accommodatieNode)
            Next
        Next

        ' Accommodations without a reservation group get no ParentID and are added after all
        ' groups.
        For Each accommodatieItem As Accommodatie In AccommodatieLijstController.InstanceGet().GetAccommodatiesWithoutReservationGroup()
            Dim accommodatieNode As PrijsAccommodationNode = New PrijsAccommodationNode()
            accommodatieNode.ID = accommodatieItem.ID
            accommodatieNode.IsGroep = False
            accommodatieNode.Mark = False
            accommodatieNode.Name = accommodatieItem.Naam
            lijst.Add(accommodatieNode)
        Next

        TreeList1.DataSource = lijst

        ' Every node starts checked, so pressing OK straight away selects every accommodation.
        TreeList1.CheckAll()
    End Sub

    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        ' Clears every check, including group nodes.
        TreeList1.UncheckAll()
    End Sub

    Private Sub SimpleButton4_Click(sender As Object, e As EventArgs) Handles SimpleButton4.Click
        ' Restores the all-checked state set on load.
        TreeList1.CheckAll()
    End Sub
End Class
