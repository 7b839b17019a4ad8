' Builds the DevExpress report that belongs to a selected node of the main form's report tree.
' GetReportByNode reads the node's "Naam" text and walks an ordered ElseIf chain of label
' comparisons. On the first match it constructs that report, resolving the report's controllers
' and helpers from Garrofen.Shared.Container.RootContainer at that moment. Option Compare Text
' makes every string = in this file a text comparison, so a label matches whatever its letter
' case. For a few labels the parent node's label also decides the report, and a label with no
' branch yields Nothing.
Option Compare Text

Imports Garrofen.Shared
Imports Unity
Imports Garrofen.Models
Imports Garrofen.Data.Models
Imports Reserveringsprogramma.My.Resources

Partial Class frmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

#Region "View"

    ''' <summary>
    ''' Returns a newly constructed report for the node, or Nothing when its label has no branch.
    ''' The first branch whose label equals the node text wins. If two resource entries ever held
    ''' the same text, only the earlier branch could be reached. Dependencies are resolved only
    ''' inside the matching branch, so choosing one report never asks the container for another
    ''' report's controllers.
    ''' </summary>
    Private Function GetReportByNode(node As DevExpress.XtraTreeList.Nodes.TreeListNode) As DevExpress.XtraReports.UI.XtraReport

        ' Only the text shown in the "Naam" column picks the report. If a tree label is renamed
        ' without changing the branch that compares against it, that node falls through to
        ' Nothing.
        Dim value As String = node.GetDisplayText("Naam")

        If value = UIStrings.Adressenlijst Then
            ' The same "Adressenlijst" label appears in more than one place in the tree. Under the
            ' customers group it lists KlantType.Klant, and anywhere else, including a root node,
            ' it lists KlantType.Eigenaar (the owners' list).
            If node.ParentNode IsNot Nothing AndAlso node.ParentNode.GetDisplayText("Naam") = UIStrings.Klanten Then
                Return New AdressenlijstKlanten(KlantType.Klant, Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController))
            Else
                Return New AdressenlijstKlanten(KlantType.Eigenaar, Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController))
            End If
        ElseIf value = UIStrings.AankomstlijstKlanten Then
            ' The four ReserveringenLijstMetMemo branches (arrivals, departures, presence, all
            ' reservations) use one class with the same two dependencies. Only the
            ' ReserveringLijstType argument differs.
            Return New ReserveringenLijstMetMemo(ReserveringLijstType.AankomstLijstKlanten, Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.Helpers.IReserveringlijstPlaceholderHelper))
        ElseIf value = UIStrings.Uitgiftelijst Then
            ' Uitgiftelijst and Ophaallijst both build KostenAantallenReport with identical
            ' dependencies. This branch passes AnalyseType.AankomstKostenLijst, and the
            ' Ophaallijst branch passes VertrekKostenLijst.
            Return New KostenAantallenReport(Garrofen.Business.Interfaces.AnalyseType.AankomstKostenLijst, Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.Helpers.IReserveringlijstPlaceholderHelper), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IExtraKostenController))
        ElseIf value = UIStrings.UitstaandeVoorraad Then
            ' Unlike the other cost reports, the stock report takes only the costs controller.
            Return New KostenVoorraadReport(Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.ICostsController))
        ElseIf value = UIStrings.UitstaandeKosten Then
            ' KostenUitstaandReport and KostenUitstaandReportV2 have separate labels but receive
            ' the same two controllers, so either can be chosen from the tree.
            Return New KostenUitstaandReport(Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.ICostsController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IExtraKostenController))
        ElseIf value = UIStrings.UitstaandeKostenV2 Then
            Return New KostenUitstaandReportV2(Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.ICostsController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IExtraKostenController))
        ElseIf value = UIStrings.Ophaallijst Then
            ' Same class and dependencies as the Uitgiftelijst branch, with
            ' AnalyseType.VertrekKostenLijst in place of AankomstKostenLijst.
            Return New KostenAantallenReport(Garrofen.Business.Interfaces.AnalyseType.VertrekKostenLijst, Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.Helpers.IReserveringlijstPlaceholderHelper), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IExtraKostenController))
        ElseIf value = UIStrings.VertreklijstKlanten Then
            Return New ReserveringenLijstMetMemo(ReserveringLijstType.VertrekLijstKlanten, Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.Helpers.IReserveringlijstPlaceholderHelper))
        ElseIf value = UIStrings.Aanwezigheidslijst Then
            Return New ReserveringenLijstMetMemo(ReserveringLijstType.Aanwezigheidslijst, Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.Helpers.IReserveringlijstPlaceholderHelper))
        ElseIf value = UIStrings.AlleReserveringen Then
            Return New ReserveringenLijstMetMemo(ReserveringLijstType.AlleReserveringen, Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.Helpers.IReserveringlijstPlaceholderHelper))
        ElseIf value = UIStrings.Openstaand Then
            ' Like Adressenlijst, the Openstaand label is shared. Directly under the Reserveringen
            ' group it opens the open-reservations list. Under any other parent it opens the
            ' invoice list with FactuurLijstType.OpenstaandeFacturen.
            If node.ParentNode.GetDisplayText("Naam") = UIStrings.Reserveringen Then
                Return New ReserveringenLijstOpenstaand(ReserveringLijstType.Openstaand, Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.Helpers.IReserveringlijstPlaceholderHelper))
            Else
                Return New FactuurLijst(FactuurLijstType.OpenstaandeFacturen, Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.Helpers.IReserveringlijstPlaceholderHelper))
            End If
        ElseIf value = UIStrings.OpenstaandMetAanbetaling Then
            ' This branch and the next four reuse ReserveringenLijstOpenstaand with the same two
            ' dependencies and differ only by ReserveringLijstType. Unlike Openstaand, their
            ' labels are matched without looking at the parent node.
            Return New ReserveringenLijstOpenstaand(ReserveringLijstType.OpenstaandMetAanbetaling, Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.Helpers.IReserveringlijstPlaceholderHelper))
        ElseIf value = UIStrings.OpenstaandZonderAanbetaling Then
            Return New ReserveringenLijstOpenstaand(ReserveringLijstType.OpenstaandZonderAanbetaling, Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.Helpers.IReserveringlijstPlaceholderHelper))
        ElseIf value = UIStrings.VervallenAanbetalingen1 Then
            Return New ReserveringenLijstOpenstaand(ReserveringLijstType.VervallenAanbetaling, Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.Helpers.IReserveringlijstPlaceholderHelper))
        ElseIf value = UIStrings.VervallenRestbetalingen Then
            Return New ReserveringenLijstOpenstaand(ReserveringLijstType.VervallenRestbetaling, Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.Helpers.IReserveringlijstPlaceholderHelper))
        ElseIf value = UIStrings.NietGefactureerd Then
            Return New ReserveringenLijstOpenstaand(ReserveringLijstType.NietGefactureerd, Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.Helpers.IReserveringlijstPlaceholderHelper))
        ElseIf value = UIStrings.AlleFacturen Then
            ' FactuurLijst is reached from four labels: AlleFacturen here, Vervallen,
            ' Eindafrekeningen, and Openstaand under a parent other than Reserveringen. Each
            ' passes its own FactuurLijstType.
            Return New FactuurLijst(FactuurLijstType.AlleFacturen, Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.Helpers.IReserveringlijstPlaceholderHelper))
        ElseIf value = UIStrings.Vervallen Then
            Return New FactuurLijst(FactuurLijstType.VervallenFacturen, Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.Helpers.IReserveringlijstPlaceholderHelper))

        ElseIf value = UIStrings.GefactureerdeKosten1 Then
            ' This branch is KostenReportType.PerCost. The next branch shares the KostenReport
            ' class but uses a different report type.
            Return New KostenReport(Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.Helpers.IReserveringlijstPlaceholderHelper), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IExtraKostenController), KostenReportType.PerCost)
        ElseIf value = UIStrings.GefactureerdeKosten & " per " & UIStrings.Groep Then
            ' The label is built by concatenation, so the node must read
            ' UIStrings.GefactureerdeKosten, then " per " with single spaces, then
            ' UIStrings.Groep. For example, if those two resources read A and B, the node text
            ' must be "A per B"; "a PER b" also matches under Option Compare Text, but "A  per B"
            ' with two spaces does not.
            Return New KostenReport(Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.Helpers.IReserveringlijstPlaceholderHelper), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IExtraKostenController), KostenReportType.PerGroup)
        ElseIf value = UIStrings.GeboektVanuitDeKassa Then
            ' Cash-register bookings use the separate KostenReportKassa class. It takes the same
            ' three dependencies as KostenReport, with KostenReportType.CashRegister.
            Return New KostenReportKassa(Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.Helpers.IReserveringlijstPlaceholderHelper), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IExtraKostenController), KostenReportType.CashRegister)

        ElseIf value = UIStrings.Wissellijst1 Then
            ' Of the two exchange-list reports, only the accommodations variant also receives the
            ' settings controller. WisselReport below gets the report controller alone.
            Return New WisselReportAccommodaties(Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.ISettingsController))
        ElseIf value = UIStrings.WissellijstVanTot Then
            Return New WisselReport(Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController))
        ElseIf value = UIStrings.Schoonmaaklijst Then
            ' Schoonmaaklijst and SchoonmaaklijstOpAankomstdatum build the same SchoonmaakReport
            ' with the same dependencies. The first constructor argument is False here and True in
            ' the arrival-date branch, and that is the only difference between them.
            Return New SchoonmaakReport(False, Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.Helpers.ISchoonmaakLijstHelper))
        ElseIf value = UIStrings.Takenlijst Then
            Return New TakenLijstReport(Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.ITaakDefinitieController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.Helpers.ITaakPlaceholderHelper))
        ElseIf value = UIStrings.SchoonmaaklijstOpAankomstdatum Then
            Return New SchoonmaakReport(True, Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.Helpers.ISchoonmaakLijstHelper))
        ElseIf value = UIStrings.SchoonmaaklijstAcommodaties Then
            ' The accommodations cleaning list uses a different class, SchoonmaakReportStatus,
            ' which needs neither the cleaning-list helper nor a flag.
            Return New SchoonmaakReportStatus(Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController))
        ElseIf value = UIStrings.Bezettingsgraad Then
            Return New Bezettingsgraad(Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController))

        ElseIf value = UIStrings.Eindafrekeningen Then
            Return New FactuurLijst(FactuurLijstType.Eindafrekeningen, Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.Helpers.IReserveringlijstPlaceholderHelper))
        ElseIf value = UIStrings.OmzetEigenaren Then
            ' Owner revenue is one of several reports that also take the accommodation controller.
            ' The others are CbsReport, BezettingsOverzichtReport, BoekingstandReport,
            ' HuurstandReport and both Omzetverloop reports.
            Return New EigenarenOmzetReport(Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IAccommodationController))
        ElseIf value = UIStrings.EigenarenEigenGebruik1 Then
            Return New EigenarenEigenGebruikReport(Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController))

        ElseIf value = UIStrings.AangifteToeristenbelasting1 Then
            Return New ToeristenBelastingReport(Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController))
        ElseIf value = UIStrings.AangifteToeristenbelasting1 & " uitgebreid" Then
            ' Matches only when the node text is the tax-declaration label followed by a space and
            ' "uitgebreid". The plain label is tested first and selects ToeristenBelastingReport.
            ' This longer label selects ToeristenBelastingReportV2.
            Return New ToeristenBelastingReportV2(Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController))
        ElseIf value = UIStrings.AangifteCBS1 Then
            ' The CBS declaration is the only report here that needs the report, accommodation and
            ' settings controllers together.
            Return New CbsReport(Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IAccommodationController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.ISettingsController))

        ElseIf value = UIStrings.AlleBetalingen1 Then
            ' AlleBetalingenReport serves two labels. This branch passes False for all payments,
            ' and the Teexporterenbetalingen branch passes True. BetalingenPerDagReport below also
            ' starts with False.
            Return New AlleBetalingenReport(False, Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IBookkeepingController))
        ElseIf value = Garrofen.Dto.Resources.ResourceStrings.PaymentsPerDay Then
            ' This label, like OmzetOverzicht further down, comes from
            ' Garrofen.Dto.Resources.ResourceStrings rather than UIStrings. A change to that
            ' resource has to match the tree text as well.
            Return New BetalingenPerDagReport(False, Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IBookkeepingController))

        ElseIf value = UIStrings.Teexporterenbetalingen Then
            Return New AlleBetalingenReport(True, Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IBookkeepingController))
        ElseIf value = UIStrings.AantalVerhuringen2 Then
            ' This report is created without arguments, so nothing is resolved from the container
            ' for it.
            Return New Garrofen.Reserveringsprogramma.Talrora.repAantalVerhuringen
        ElseIf value = UIStrings.Bezettingsoverzicht1 Then
            Return New BezettingsOverzichtReport(Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IAccommodationController))

        ElseIf value = UIStrings.Boekingstand Then
            Return New BoekingstandReport(Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IAccommodationController))
        ElseIf value = "Huurstand" Then
            ' Huurstand, Targets per type, Huurverloop and Extra kosten verloop are compared with
            ' fixed literals instead of resource strings. They match only when the tree shows that
            ' exact wording, apart from letter case, whatever language the resources hold.
            Return New HuurstandReport(Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IAccommodationController))
        ElseIf value = UIStrings.Pickup Then
            Return New PickupReport(Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController))

        ElseIf value = "Targets per type" Then
            Return New TargetPerType(Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController))

        ElseIf value = "Huurverloop" Then
            ' Huurverloop maps to OmzetverloopReport and Extra kosten verloop to
            ' OmzetverloopTotaalReport. Both take the report and accommodation controllers, so
            ' neither label names its class.
            Return New OmzetverloopReport(Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IAccommodationController))

        ElseIf value = "Extra kosten verloop" Then
            Return New OmzetverloopTotaalReport(Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IAccommodationController))
        ElseIf value = Garrofen.Dto.Resources.ResourceStrings.OmzetOverzicht Then
            ' Takes only the report controller, unlike the Omzetverloop reports above it.
            Return New OmzetOverzichtReport(Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController))

        ElseIf value = UIStrings.SchoonmaaklijstHotel Then
            ' The hotel cleaning list takes the extra-costs controller rather than the
            ' cleaning-list helper that SchoonmaakReport uses.
            Return New SchoonmaaklijstHotel(Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IReportController), Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IExtraKostenController))

        End If

        ' Reached when no branch matched, including parent labels such as Klanten or Reserveringen
        ' that have no report of their own. Callers must treat Nothing as no report to show.
        Return Nothing
    End Function

#End Region

End Class
