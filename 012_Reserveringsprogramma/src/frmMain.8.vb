' Swaps the content pane of the main ribbon form as the user focuses nodes in the two maintenance
' trees. The focus handler passes the node to SetNieuwMenuAndControl, which matches the node's
' "Naam" text and, on first use, creates the matching user control hidden and docked into the
' right panel of SplitContainerControl1. It then assigns that control through the shadowed
' ActiveControl property and retags and re-icons the mnubtnNieuw button. The ActiveControl setter
' shows the new control, brings it to the front and hides the previous one; if the previous
' control is one of the listed fields, it is disposed and its field cleared, so the next visit
' rebuilds it. While varInitialising is set, both the handler and the property do nothing, and
' Option Compare Text makes every string comparison here case-insensitive.
Option Compare Text

Imports DevExpress.Office
Imports DevExpress.Utils.Helpers
Imports DevExpress.Utils.SvgImageColorizer
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraScheduler
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList.Nodes.Operations
Imports System.Linq
Imports Reserveringsprogramma.ucBase
Imports Garrofen.Dto.Resources
Imports Garrofen.Reserveringsprogramma.Controllers
Imports Garrofen.Business.Interfaces
Imports Garrofen.Models
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.Data

Partial Public Class frmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements IObserver(Of List(Of Accommodatie), ViewUpdateArgs)
    Implements Garrofen.ReserveringsProgramma.IObserver(Of System.Collections.Generic.List(Of Garrofen.Data.Models.ReserveringGroep), Garrofen.ReserveringsProgramma.Controllers.ReserveringGroepViewUpdateArgs)
    Implements IReportProgress

    ''' <summary>
    ''' Each branch follows the same pattern. It builds the section's control only when its field is
    ''' Nothing, docks it to fill and keeps it hidden so that adding it does not show it yet. It
    ''' then hands the control to ActiveControl, which decides visibility and disposes the control
    ''' being replaced. Because the setter disposes the previous control and clears its field, a
    ''' section that is left and revisited gets a freshly built control, not the old one.
    ''' </summary>
    Private Sub SetNieuwMenuAndControl(node As TreeListNode)

        ' The node's "Naam" cell is cast to String and compared with the Case labels. Under Option
        ' Compare Text, a node named "klanten" still matches the Klanten label.
        Select Case CType(node.Item("Naam"), String)
            ' The Accommodaties and Stamgegevens nodes both show the same accommodation control
            ' and give the Nieuw button the same "acc" tag.
            Case My.Resources.UIStrings.Accommodaties, My.Resources.UIStrings.Stamgegevens
                ' Controls.Add appends the new control at the back of the panel's z-order.
                ' Controls(0) therefore still refers to the previously shown control when
                ' ActiveControl reads it in the next step.
                If varAccommodaties Is Nothing Then
                    varAccommodaties = New usrAccommodatie(False)
                    varAccommodaties.Dock = DockStyle.Fill
                    varAccommodaties.Visible = False
                    SplitContainerControl1.Panel2.Controls.Add(varAccommodaties)
                End If
                Me.ActiveControl = varAccommodaties
                ' The Tag gets a short code for the current section, and the glyphs change to
                ' match. The single Nieuw button thus reflects whichever section is shown, and
                ' every branch below sets its own code.
                mnubtnNieuw.Tag = "acc"
                mnubtnNieuw.Glyph = My.Resources.house
                mnubtnNieuw.LargeGlyph = My.Resources.house1
            Case My.Resources.UIStrings.Objecten
                If varObjecten Is Nothing Then
                    ' This is the same control class as the accommodation branch, but constructed
                    ' with True instead of False. The two instances live in separate fields, so
                    ' the property setter can dispose each one on its own.
                    varObjecten = New usrAccommodatie(True)
                    varObjecten.Dock = DockStyle.Fill
                    varObjecten.Visible = False
                    SplitContainerControl1.Panel2.Controls.Add(varObjecten)
                End If
                Me.ActiveControl = varObjecten
                mnubtnNieuw.Tag = "obj"
                mnubtnNieuw.Glyph = My.Resources.box
                mnubtnNieuw.LargeGlyph = My.Resources.box1
            Case My.Resources.UIStrings.Klanten
                If varKlanten Is Nothing Then
                    ' Customers and owners share usrKlant and are told apart by the KlantType
                    ' argument; both also receive btnBrieven from this form.
                    varKlanten = New usrKlant(KlantType.Klant, btnBrieven)
                    varKlanten.Dock = DockStyle.Fill
                    varKlanten.Visible = False
                    SplitContainerControl1.Panel2.Controls.Add(varKlanten)
                End If
                Me.ActiveControl = varKlanten
                mnubtnNieuw.Tag = "klt"
                mnubtnNieuw.Glyph = My.Resources.user1
                mnubtnNieuw.LargeGlyph = My.Resources.user
            Case My.Resources.UIStrings.Eigenaren
                If varEigenaren Is Nothing Then
                    varEigenaren = New usrKlant(KlantType.Eigenaar, btnBrieven)
                    varEigenaren.Dock = DockStyle.Fill
                    varEigenaren.Visible = False
                    SplitContainerControl1.Panel2.Controls.Add(varEigenaren)
                End If
                Me.ActiveControl = varEigenaren
                mnubtnNieuw.Tag = "eig"
                mnubtnNieuw.Glyph = My.Resources.user3
                mnubtnNieuw.LargeGlyph = My.Resources.user3l
            Case My.Resources.UIStrings.ExtraKosten
                If varKosten Is Nothing Then
                    varKosten = New usrKosten()
                    varKosten.Dock = DockStyle.Fill
                    varKosten.Visible = False
                    SplitContainerControl1.Panel2.Controls.Add(varKosten)
                End If
                Me.ActiveControl = varKosten
                mnubtnNieuw.Tag = "kst"
                mnubtnNieuw.LargeGlyph = My.Resources.paperclip1
            Case My.Resources.UIStrings.Acties
                If varActies Is Nothing Then
                    varActies = New usrActies()
                    varActies.Dock = DockStyle.Fill
                    varActies.Visible = False
                    SplitContainerControl1.Panel2.Controls.Add(varActies)
                End If
                Me.ActiveControl = varActies
                mnubtnNieuw.Tag = "act"
                ' From here on, several branches copy the images of existing ribbon buttons rather
                ' than resource images. Changing those buttons' icons therefore also changes the
                ' Nieuw button for these sections.
                mnubtnNieuw.Glyph = btnNieuweActie.Glyph
                mnubtnNieuw.LargeGlyph = My.Resources.hand_moneyl
            Case My.Resources.UIStrings.Gebruikers
                If varGebruikers Is Nothing Then
                    varGebruikers = New usrGebruikers()
                    varGebruikers.Dock = DockStyle.Fill
                    varGebruikers.Visible = False
                    SplitContainerControl1.Panel2.Controls.Add(varGebruikers)
                End If
                Me.ActiveControl = varGebruikers
                mnubtnNieuw.Tag = "gebr"
                mnubtnNieuw.Glyph = btnNieuweGebruiker.Glyph
                mnubtnNieuw.LargeGlyph = My.Resources.user_monitor_large
            Case My.Resources.UIStrings.Prijzen
                If varPrijzen Is Nothing Then
                    varPrijzen = New usrPrijzen()
                    varPrijzen.Dock = DockStyle.Fill
                    varPrijzen.Visible = False
                    SplitContainerControl1.Panel2.Controls.Add(varPrijzen)
                End If
                Me.ActiveControl = varPrijzen
                mnubtnNieuw.Tag = "prs"
                mnubtnNieuw.Glyph = btnPrijs.Glyph
                mnubtnNieuw.LargeGlyph = My.Resources.money1
            Case My.Resources.UIStrings.Arrangementen
                If varArrangementen Is Nothing Then
                    varArrangementen = New usrArrangement()
                    varArrangementen.Dock = DockStyle.Fill
                    varArrangementen.Visible = False
                    SplitContainerControl1.Panel2.Controls.Add(varArrangementen)
                End If
                Me.ActiveControl = varArrangementen
                mnubtnNieuw.Tag = "arr"
                mnubtnNieuw.Glyph = btnArrangement.Glyph
                mnubtnNieuw.LargeGlyph = btnArrangement.LargeGlyph
            ' This label is a literal rather than a resource string. It matches a node whose
            ' "Naam" reads Reviews in any letter case, whatever text the resource strings hold.
            Case "Reviews"
                If varReviews Is Nothing Then
                    varReviews = New usrReview()
                    varReviews.Dock = DockStyle.Fill
                    varReviews.Visible = False
                    SplitContainerControl1.Panel2.Controls.Add(varReviews)
                End If
                Me.ActiveControl = varReviews
                mnubtnNieuw.Tag = "rvw"
                mnubtnNieuw.Glyph = btnNieuweReview.Glyph
                mnubtnNieuw.LargeGlyph = btnNieuweReview.LargeGlyph
            Case My.Resources.UIStrings.Rateplans
                If varRateplans Is Nothing Then
                    varRateplans = New usrRateplan()
                    varRateplans.Dock = DockStyle.Fill
                    varRateplans.Visible = False
                    SplitContainerControl1.Panel2.Controls.Add(varRateplans)
                End If
                Me.ActiveControl = varRateplans
                mnubtnNieuw.Tag = "rtp"
                mnubtnNieuw.Glyph = btnNieuweTaak.Glyph
                mnubtnNieuw.LargeGlyph = btnNieuweTaak.LargeGlyph
            ' Unlike the other labels, this one comes from ResourceStrings rather than
            ' My.Resources.UIStrings.
            Case ResourceStrings.TasksBeta
                If varTaken Is Nothing Then
                    varTaken = New usrTaken()
                    varTaken.Dock = DockStyle.Fill
                    varTaken.Visible = False
                    SplitContainerControl1.Panel2.Controls.Add(varTaken)
                End If
                Me.ActiveControl = varTaken
                mnubtnNieuw.Tag = "tkn"
                mnubtnNieuw.Glyph = btnPrijs.Glyph
                mnubtnNieuw.LargeGlyph = btnPrijs.LargeGlyph
            Case My.Resources.UIStrings.Vakanties
                If varVakanties Is Nothing Then
                    varVakanties = New usrVakanties()
                    varVakanties.Dock = DockStyle.Fill
                    varVakanties.Visible = False
                    SplitContainerControl1.Panel2.Controls.Add(varVakanties)
                End If
                Me.ActiveControl = varVakanties
                mnubtnNieuw.Tag = "vak"
                mnubtnNieuw.Glyph = btnVakanties.Glyph
                mnubtnNieuw.LargeGlyph = btnVakanties.LargeGlyph
            Case My.Resources.UIStrings.Touroperators
                If varTouroperators Is Nothing Then
                    varTouroperators = New usrTouroperators()
                    varTouroperators.Dock = DockStyle.Fill
                    varTouroperators.Visible = False
                    SplitContainerControl1.Panel2.Controls.Add(varTouroperators)
                End If
                Me.ActiveControl = varTouroperators
                mnubtnNieuw.Tag = "tour"
                mnubtnNieuw.Glyph = btnNieuwTouroperator.Glyph
                mnubtnNieuw.LargeGlyph = btnNieuwTouroperator.LargeGlyph
            Case My.Resources.UIStrings.Betaalwijzen
                If varBetaalwijzen Is Nothing Then
                    varBetaalwijzen = New usrBetaalwijzes()
                    varBetaalwijzen.Dock = DockStyle.Fill
                    varBetaalwijzen.Visible = False
                    SplitContainerControl1.Panel2.Controls.Add(varBetaalwijzen)
                End If
                Me.ActiveControl = varBetaalwijzen
                mnubtnNieuw.Tag = "bet"
                mnubtnNieuw.Glyph = btnNieuweBetaalwijze.Glyph
                mnubtnNieuw.LargeGlyph = btnNieuweBetaalwijze.LargeGlyph
            Case My.Resources.UIStrings.Kenmerken
                If varKenmerken Is Nothing Then
                    varKenmerken = New usrKenmerks(False)
                    varKenmerken.Dock = DockStyle.Fill
                    varKenmerken.Visible = False
                    SplitContainerControl1.Panel2.Controls.Add(varKenmerken)
                End If
                Me.ActiveControl = varKenmerken
                mnubtnNieuw.Tag = "ken"
                mnubtnNieuw.Glyph = btnNieuwKenmerk.Glyph
                mnubtnNieuw.LargeGlyph = btnNieuwKenmerk.LargeGlyph
            Case My.Resources.UIStrings.KenmerkenObjecten
                If varKenmerkenOjbecten Is Nothing Then
                    ' Like accommodations and objects, the two feature lists share usrKenmerks and
                    ' differ only by the Boolean constructor argument, each held in its own field.
                    varKenmerkenOjbecten = New usrKenmerks(True)
                    varKenmerkenOjbecten.Dock = DockStyle.Fill
                    varKenmerkenOjbecten.Visible = False
                    SplitContainerControl1.Panel2.Controls.Add(varKenmerkenOjbecten)
                End If
                Me.ActiveControl = varKenmerkenOjbecten
                mnubtnNieuw.Tag = "kenobj"
                mnubtnNieuw.Glyph = My.Resources.box
                mnubtnNieuw.LargeGlyph = My.Resources.box1
            Case My.Resources.UIStrings.OpmaakDocumenten
                If varLayouts Is Nothing Then
                    varLayouts = New usrReserveringLayouts()
                    varLayouts.Dock = DockStyle.Fill
                    varLayouts.Visible = False
                    SplitContainerControl1.Panel2.Controls.Add(varLayouts)
                End If
                Me.ActiveControl = varLayouts
                mnubtnNieuw.Tag = "lay"
                mnubtnNieuw.Glyph = btnNieuwDocument.Glyph
                mnubtnNieuw.LargeGlyph = btnNieuwDocument.LargeGlyph
            Case My.Resources.UIStrings.BrievenMailings
                If varLayoutBriefen Is Nothing Then
                    varLayoutBriefen = New usrLayoutBriefs()
                    varLayoutBriefen.Dock = DockStyle.Fill
                    varLayoutBriefen.Visible = False
                    SplitContainerControl1.Panel2.Controls.Add(varLayoutBriefen)
                End If
                Me.ActiveControl = varLayoutBriefen
                mnubtnNieuw.Tag = "brf"
                mnubtnNieuw.Glyph = btnNieuweBrief.Glyph
                mnubtnNieuw.LargeGlyph = btnNieuweBrief.LargeGlyph
            Case Else
                ' Any name that matches none of the labels above is passed on unchanged to
                ' SetNieuwMenuAndControlReserveringen.
                SetNieuwMenuAndControlReserveringen(node)
        End Select
        ' Repaints the form once after the swap and button update, whichever branch ran.
        Refresh()
    End Sub

    ''' <summary>
    ''' Handles focus changes in both treeStamgegevens and TreeOnderhoud, so one navigation path
    ''' serves both trees.
    ''' </summary>
    Private Sub TreeStamgegevens_AfterActivate(ByVal sender As Object, ByVal e As FocusedNodeChangedEventArgs) Handles treeStamgegevens.FocusedNodeChanged, TreeOnderhoud.FocusedNodeChanged
        ' Skips the swap when focus is cleared, when the node has no "Naam" value, or during
        ' initialisation. SetNieuwMenuAndControl therefore never receives a missing node or a
        ' missing name from this handler.
        If e.Node IsNot Nothing AndAlso e.Node.Item("Naam") IsNot Nothing AndAlso Not varInitialising Then
            SetNieuwMenuAndControl(e.Node)
        End If
    End Sub

    ''' <summary>
    ''' Shadows the form's own ActiveControl, so inside this class the name means the control at the
    ''' front of the right panel rather than the focused control. Code that reaches the form through
    ''' a Form or Control reference still gets the base property, because shadowing is not virtual.
    ''' </summary>
    Private Shadows Property ActiveControl As Control
        Get
            ' While varInitialising is set, the getter reports no active control and the setter
            ' below ignores assignments.
            If varInitialising Then Return Nothing

            If SplitContainerControl1.Panel2.Controls.Count = 0 Then
                Return Nothing
            Else
                ' Index 0 of a WinForms Controls collection is the front of the z-order, and the
                ' setter's BringToFront puts the shown control there. This therefore returns the
                ' control currently on display.
                Return SplitContainerControl1.Panel2.Controls(0)
            End If
        End Get
        Set(value As Control)
            If varInitialising Then Return

            ' current is read before BringToFront runs. Reading it afterwards would return value
            ' itself, and the old control would never be hidden or disposed.
            Dim current As Control = Nothing

            If SplitContainerControl1.Panel2.Controls.Count > 0 Then
                current = SplitContainerControl1.Panel2.Controls(0)
            End If

            ' Assigning Nothing, or the control already in front, leaves the panel unchanged,
            ' though BepaalToolbarState and Refresh at the end still run. For example, refocusing
            ' the Klanten node keeps the same usrKlant, which is neither hidden nor disposed.
            If value IsNot Nothing AndAlso value IsNot current Then

                ' The new control is made visible and moved to index 0 before the old one is
                ' hidden. The panel is therefore never left without a visible control during the
                ' swap.
                value.Visible = True
                value.BringToFront()
                value.Refresh()

                If current IsNot Nothing Then

                    ' Every previous control is hidden, but the checks below remove and dispose it
                    ' only if it is the object held in one of the listed fields. A control that
                    ' matches none of them stays in the panel, hidden, and can be shown again
                    ' later.
                    current.Visible = False

                    ' Each check sets current to Nothing once it has disposed a control, so at
                    ' most one of the following blocks runs. Clearing the field also matters:
                    ' SetNieuwMenuAndControl tests these fields for Nothing and would otherwise
                    ' hand a disposed control back to this setter.
                    If current IsNot Nothing AndAlso current Is varAccommodaties Then
                        SplitContainerControl1.Panel2.Controls.Remove(current)
                        varAccommodaties.Dispose()
                        varAccommodaties = Nothing
                        current = Nothing
                    End If

                    If current IsNot Nothing AndAlso current Is varReserveringenAccommodatie Then
                        SplitContainerControl1.Panel2.Controls.Remove(current)
                        varReserveringenAccommodatie?.Dispose()
                        varReserveringenAccommodatie = Nothing
                        current = Nothing
                    End If

                    If current IsNot Nothing AndAlso current Is varObjecten Then
                        SplitContainerControl1.Panel2.Controls.Remove(current)
                        varObjecten.Dispose()
                        varObjecten = Nothing
                        current = Nothing
                    End If

                    If current IsNot Nothing AndAlso current Is varArrangementen Then
                        SplitContainerControl1.Panel2.Controls.Remove(current)
                        varArrangementen.Dispose()
                        varArrangementen = Nothing
                        current = Nothing
                    End If

                    If current IsNot Nothing AndAlso current Is varReviews Then
                        SplitContainerControl1.Panel2.Controls.Remove(current)
                        varReviews.Dispose()
                        varReviews = Nothing
                        current = Nothing
                    End If

                    If current IsNot Nothing AndAlso current Is varRateplans Then
                        SplitContainerControl1.Panel2.Controls.Remove(current)
                        varRateplans.Dispose()
                        varRateplans = Nothing
                        current = Nothing
                    End If

                    If current IsNot Nothing AndAlso current Is varTaken Then
                        SplitContainerControl1.Panel2.Controls.Remove(current)
                        varTaken.Dispose()
                        varTaken = Nothing
                        current = Nothing
                    End If

                    If current IsNot Nothing AndAlso current Is varVakanties Then
                        SplitContainerControl1.Panel2.Controls.Remove(current)
                        varVakanties.Dispose()
                        varVakanties = Nothing
                        current = Nothing
                    End If

                    If current IsNot Nothing AndAlso current Is varTouroperators Then
                        SplitContainerControl1.Panel2.Controls.Remove(current)
                        varTouroperators.Dispose()
                        varTouroperators = Nothing
                        current = Nothing
                    End If

                    If current IsNot Nothing AndAlso current Is varBetaalwijzen Then
                        SplitContainerControl1.Panel2.Controls.Remove(current)
                        varBetaalwijzen.Dispose()
                        varBetaalwijzen = Nothing
                        current = Nothing
                    End If

                    ' Worked example: with varKlanten in front, choosing Eigenaren adds
                    ' varEigenaren at the back. The setter captures varKlanten, brings
                    ' varEigenaren to index 0 and hides varKlanten, and this block removes and
                    ' disposes it. Returning to Klanten then builds a new usrKlant.
                    If current IsNot Nothing AndAlso current Is varKlanten Then
                        SplitContainerControl1.Panel2.Controls.Remove(current)
                        varKlanten.Dispose()
                        varKlanten = Nothing
                        current = Nothing
                    End If

                    If current IsNot Nothing AndAlso current Is varEigenaren Then
                        SplitContainerControl1.Panel2.Controls.Remove(current)
                        varEigenaren.Dispose()
                        varEigenaren = Nothing
                        current = Nothing
                    End If

                    If current IsNot Nothing AndAlso current Is varKosten Then
                        SplitContainerControl1.Panel2.Controls.Remove(current)
                        varKosten.Dispose()
                        varKosten = Nothing
                        current = Nothing
                    End If

                    If current IsNot Nothing AndAlso current Is varActies Then
                        SplitContainerControl1.Panel2.Controls.Remove(current)
                        varActies.Dispose()
                        varActies = Nothing
                        current = Nothing
                    End If

                    If current IsNot Nothing AndAlso current Is varGebruikers Then
                        SplitContainerControl1.Panel2.Controls.Remove(current)
                        varGebruikers.Dispose()
                        varGebruikers = Nothing
                        current = Nothing
                    End If

                    If current IsNot Nothing AndAlso current Is varPrijzen Then
                        SplitContainerControl1.Panel2.Controls.Remove(current)
                        varPrijzen.Dispose()
                        varPrijzen = Nothing
                        current = Nothing
                    End If

                    If current IsNot Nothing AndAlso current Is varKenmerken Then
                        SplitContainerControl1.Panel2.Controls.Remove(current)
                        varKenmerken.Dispose()
                        varKenmerken = Nothing
                        current = Nothing
                    End If

                    If current IsNot Nothing AndAlso current Is varKenmerkenOjbecten Then
                        SplitContainerControl1.Panel2.Controls.Remove(current)
                        varKenmerkenOjbecten.Dispose()
                        varKenmerkenOjbecten = Nothing
                        current = Nothing
                    End If

                    If current IsNot Nothing AndAlso current Is varLayoutBriefen Then
                        SplitContainerControl1.Panel2.Controls.Remove(current)
                        varLayoutBriefen.Dispose()
                        varLayoutBriefen = Nothing
                        current = Nothing
                    End If

                    If current IsNot Nothing AndAlso current Is varLayouts Then
                        SplitContainerControl1.Panel2.Controls.Remove(current)
                        varLayouts.Dispose()
                        varLayouts = Nothing
                        current = Nothing
                    End If

                    ' For the analysis controls, the current layout is copied into My.Settings
                    ' first, because the control is disposed and its field cleared right after.
                    ' Each control writes to its own settings entry.
                    If current IsNot Nothing AndAlso current Is UrsReserveringenMining1 Then
                        My.Settings.LastAnalyseReserveringen = UrsReserveringenMining1.GetCurrentLayout()
                        SplitContainerControl1.Panel2.Controls.Remove(current)
                        UrsReserveringenMining1.Dispose()
                        UrsReserveringenMining1 = Nothing
                        current = Nothing
                    End If

                    If current IsNot Nothing AndAlso current Is UrsKostenMining1 Then
                        My.Settings.LastAnalsyeKosten = UrsKostenMining1.GetCurrentLayout()
                        SplitContainerControl1.Panel2.Controls.Remove(current)
                        UrsKostenMining1.Dispose()
                        UrsKostenMining1 = Nothing
                        current = Nothing
                    End If

                    ' The daily report controls follow the same save-then-dispose order as the
                    ' analysis controls above, so GetCurrentLayout is always called on a live
                    ' control.
                    If current IsNot Nothing AndAlso current Is varDagRapportage Then
                        My.Settings.LastAnalyeDag = varDagRapportage.GetCurrentLayout()
                        SplitContainerControl1.Panel2.Controls.Remove(current)
                        varDagRapportage.Dispose()
                        varDagRapportage = Nothing
                        current = Nothing
                    End If

                    If current IsNot Nothing AndAlso current Is varKostenDagRapportage Then
                        My.Settings.LastAnalyeDagKosten = varKostenDagRapportage.GetCurrentLayout()
                        SplitContainerControl1.Panel2.Controls.Remove(current)
                        varKostenDagRapportage.Dispose()
                        varKostenDagRapportage = Nothing
                        current = Nothing
                    End If

                    If current IsNot Nothing AndAlso current Is UrsAccommodatieMining1 Then
                        My.Settings.LastAnalsyeAccommodaties = UrsAccommodatieMining1.GetCurrentLayout()
                        SplitContainerControl1.Panel2.Controls.Remove(current)
                        UrsAccommodatieMining1.Dispose()
                        UrsAccommodatieMining1 = Nothing
                        current = Nothing
                    End If

                End If
            End If

            ' Runs after every assignment the setter does not ignore, including ones that change
            ' nothing, and is followed by a repaint of the form.
            BepaalToolbarState()
            Refresh()
        End Set
    End Property

End Class
