' Builds and maintains the reservations tree on the main ribbon form, and opens the entry forms
' for creating new records. RefreshReserveringenNodeSync rebuilds the tree in two branches:
' accommodations go under Nodes(0).Nodes(0), and objects go under Nodes(0).Nodes(1) when the
' Objecten module is active. It keeps the user's collapsed groups collapsed and refocuses a
' requested node. Store notifications through UpdateView and completed drags both end in a
' rebuild. The shared IsDragging flag suppresses rebuilds from the start of a drag until the drop
' has been handled. LastNode carries the dragged node from DragOver to AfterDragNode.
Imports Garrofen.Business.Interfaces
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Data.Models
Imports DevExpress.XtraDataLayout
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports AtLeisureClasses.Reserveringsprogramma
Imports DevExpress.XtraNavBar
Imports Garrofen.ReserveringsProgramma.Utilities
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraBars.Ribbon.ViewInfo
Imports DevExpress.XtraBars.Ribbon
Imports System.IO
Imports Garrofen.Data
Imports DevExpress.UserSkins
Imports DevExpress.Skins
Imports System.Web.Script.Serialization
Imports Garrofen.DTO
Imports Garrofen.Data.Behaviors
Imports DevExpress.XtraReports.UI
Imports System.Environment
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid

Partial Public Class frmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of Accommodatie), ViewUpdateArgs)
    Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of ReserveringGroep), ReserveringGroepViewUpdateArgs)
    Implements IReportProgress

#Region "TreeReserveringen"
    ''' <summary>
    ''' Rebuilds both tree branches from the groups the controllers already hold and focuses the
    ''' node matching selectedGroepId or selectedAccommodatieId. A group match wins over an
    ''' accommodation match in that group, because it is checked after the group's children. Calls
    ''' from other threads are re-run through Invoke, so the tree is only touched on the UI thread.
    ''' </summary>
    Private Sub RefreshReserveringenNodeSync(selectedGroepId As Long?, selectedAccommodatieId As Long?, edit As Boolean)
        If InvokeRequired Then
            Invoke(Sub() RefreshReserveringenNodeSync(selectedGroepId, selectedAccommodatieId, edit))
            Return
        End If

        ' A rebuild while a node is being dragged would replace the node the drag is holding, so
        ' refreshes are skipped until AfterDragNode clears the flag.
        If IsDragging Then Return

        Try
            ' Batches all node changes into one repaint. The matching EndUnboundLoad sits in the
            ' Finally block, so it also runs on the early Return below and on exceptions.
            treeReserveringen.BeginUnboundLoad()

            ' Store expanded status
            Dim expanded As List(Of TreeListNode) = treeReserveringen.GetNodeList().Where(Function(n) Not n.Expanded AndAlso n.Nodes.Count > 0 AndAlso TypeOf n.Tag Is ReserveringGroep).ToList()

            Try
                ' Only the group level under each branch is cleared; the two branch nodes stay and
                ' are reused as parents. Any error while clearing is ignored.
                treeReserveringen.Nodes(0).Nodes(0).Nodes.Clear()
                If LicentiecodeController.IsModuleActive(GarrofenModule.Objecten) Then treeReserveringen.Nodes(0).Nodes(1).Nodes.Clear()
            Catch ex As Exception
            End Try
            Dim rootG As TreeListNode
            Dim rootA1 As TreeListNode

            ' The early return happens after clearing, so a missing controller leaves the branches
            ' empty.
            If varReserveringGroepBeheerController Is Nothing Then Return

            ' Accommodatiegroepen met accommodaties
            Dim groepen As List(Of ReserveringGroep) = varReserveringGroepBeheerController.GetObservableObject()
            ' -1 means no node to focus. It also keeps the editor closed, because ShowTreeEditor
            ' needs a value of 0 or more.
            Dim selectedNodeId As Integer = -1
            For Each groep In groepen
                rootG = treeReserveringen.AppendNode(groep, treeReserveringen.Nodes(0).Nodes(0).Id, 2, 2, 2)
                rootG.SetValue("Naam", groep.Naam)
                rootG.Tag = groep
                ' Accommodations within a group are listed by name.
                Dim aaccommodaties = From a In groep.Accommodatie Order By a.Naam
                ' Accommodaties in groep
                For Each accommodatieItem As Accommodatie In aaccommodaties
                    ' The same filter is used at every level: an accommodation is shown only if
                    ' IsDeleted has no value, its Code is not -9999, and it is not Disabled.
                    If Not accommodatieItem.IsDeleted.HasValue AndAlso accommodatieItem.Code.GetValueOrDefault() <> -9999 AndAlso Not accommodatieItem.Disabled Then
                        rootA1 = treeReserveringen.AppendNode(accommodatieItem, rootG.Id, 1, 1, 1)
                        rootA1.SetValue("Naam", accommodatieItem.Naam)
                        rootA1.Tag = accommodatieItem
                        ' The comparison uses a nullable Long, so a Nothing selectedAccommodatieId
                        ' never matches.
                        If selectedAccommodatieId = accommodatieItem.ID Then
                            selectedNodeId = rootA1.Id
                        End If
                    End If
                Next accommodatieItem
                ' GetValueOrDefault turns a Nothing selectedGroepId into 0, so a group with ID 0
                ' would be selected when no group was requested.
                If selectedGroepId.GetValueOrDefault() = groep.ID Then
                    selectedNodeId = rootG.Id
                End If
            Next groep

            ' Accommodaties zonder groep
            For Each accommodatieItem As Accommodatie In AccommodatieLijstController.InstanceGet.GetAccommodatiesWithoutReservationGroup()
                If Not accommodatieItem.IsDeleted.HasValue AndAlso accommodatieItem.Code.GetValueOrDefault() <> -9999 AndAlso Not accommodatieItem.Disabled Then
                    ' Ungrouped accommodations are appended directly under the accommodations
                    ' branch, after all the groups.
                    rootA1 = treeReserveringen.AppendNode(accommodatieItem, treeReserveringen.Nodes(0).Nodes(0).Id, 1, 1, 1)
                    rootA1.SetValue("Naam", accommodatieItem.Naam)
                    rootA1.Tag = accommodatieItem
                    If selectedAccommodatieId = accommodatieItem.ID Then
                        selectedNodeId = rootA1.Id
                    End If
                End If
            Next accommodatieItem

            ' Failures while building the object branch are swallowed, so the accommodation branch
            ' and the focus restore below still complete.
            Try
                ' Objectgroepen met accommodaties
                If LicentiecodeController.IsModuleActive(GarrofenModule.Objecten) Then

                    ' The object groups are reloaded only when at least one object exists;
                    ' otherwise the object branch stays empty.
                    If AccommodatieLijstController.InstanceGet.FetchAllOjects().Any() Then
                        varReserveringGroepObjectenBeheerController.Refresh()
                        groepen = varReserveringGroepObjectenBeheerController.GetObservableObject()
                        ' Resetting here discards any selection found in the accommodation branch.
                        ' When this block runs, only a match among the object groups or objects
                        ' gets focused.
                        selectedNodeId = -1
                        For Each groep In groepen
                            rootG = treeReserveringen.AppendNode(groep, treeReserveringen.Nodes(0).Nodes(1).Id, 2, 2, 2)
                            rootG.SetValue("Naam", groep.Naam)
                            rootG.Tag = groep
                            Dim oobjecten = From a In groep.Accommodatie Order By a.Naam
                            ' Objecten in groep
                            For Each object1 In oobjecten
                                If Not object1.IsDeleted.HasValue AndAlso object1.Code.GetValueOrDefault() <> -9999 AndAlso Not object1.Disabled Then
                                    ' Object nodes use image index 4 instead of the 1 used for
                                    ' accommodations, which tells them apart visually.
                                    rootA1 = treeReserveringen.AppendNode(object1, rootG.Id, 4, 4, 1)
                                    rootA1.SetValue("Naam", object1.Naam)
                                    rootA1.Tag = object1
                                    If selectedAccommodatieId = object1.ID Then
                                        selectedNodeId = rootA1.Id
                                    End If
                                End If
                            Next object1
                            If selectedGroepId.GetValueOrDefault() = groep.ID Then
                                selectedNodeId = rootG.Id
                            End If
                        Next groep

                        ' Objecten zonder groep
                        For Each object1 In AccommodatieLijstController.InstanceGet.GetObjectsWithoutReservationGroup()
                            If Not object1.IsDeleted.HasValue AndAlso object1.Code.GetValueOrDefault() <> -9999 AndAlso Not object1.Disabled Then
                                rootA1 = treeReserveringen.AppendNode(object1, treeReserveringen.Nodes(0).Nodes(1).Id, 4, 4, 1)
                                rootA1.SetValue("Naam", object1.Naam)
                                rootA1.Tag = object1
                                If selectedAccommodatieId = object1.ID Then
                                    selectedNodeId = rootA1.Id
                                End If
                            End If
                        Next object1
                    End If
                End If
            Catch e3 As Exception
            End Try

            ' Every node starts expanded, and the groups recorded before the rebuild are then
            ' collapsed again. Nodes are matched by group ID because the old TreeListNode
            ' instances were discarded.
            treeReserveringen.ExpandAll()
            'Restore expanded state
            For Each node As TreeListNode In treeReserveringen.GetNodeList()
                For Each collapsedNode As TreeListNode In expanded
                    ' The DirectCast on collapsedNode is valid because the saved list holds only
                    ' nodes tagged with a ReserveringGroep.
                    If TypeOf node.Tag Is ReserveringGroep AndAlso DirectCast(collapsedNode.Tag, ReserveringGroep).ID = DirectCast(node.Tag, ReserveringGroep).ID Then node.Collapse()
                Next
            Next

            treeReserveringen.FocusedNode = treeReserveringen.FindNodeByID(selectedNodeId)
            ' With edit set, the focused node opens directly in its name editor, for example right
            ' after a new group has been created.
            If edit AndAlso selectedNodeId >= 0 Then ShowTreeEditor()
        Finally
            treeReserveringen.EndUnboundLoad()
        End Try

    End Sub

    ''' <summary>
    ''' Reloads the accommodation groups before rebuilding, whereas the Sync method alone reuses the
    ''' groups already loaded. The object groups are reloaded inside the Sync method itself.
    ''' </summary>
    Private Sub RefreshReserveringenNodeEx(selectedGroepId As Long?, selectedAccommodatieId As Long?, edit As Boolean)
        varReserveringGroepBeheerController.Refresh()
        RefreshReserveringenNodeSync(selectedGroepId, selectedAccommodatieId, edit)
    End Sub

    ''' <summary>
    ''' Reloads the accommodation groups and rebuilds the reservations tree; the given group or
    ''' accommodation is selected again, with its name editor open when edit is set.
    ''' </summary>
    Private Sub RefreshReserveringenNode(selectedGroepId As Long?, selectedAccommodatieId As Long?, edit As Boolean)
        RefreshReserveringenNodeEx(selectedGroepId, selectedAccommodatieId, edit)
    End Sub

    ''' <summary>
    ''' The tree must be made editable before ShowTreeEditor can open the in-place editor on the
    ''' focused node.
    ''' </summary>
    Private Sub ShowTreeEditor()
        treeReserveringen.OptionsBehavior.Editable = True
        treeReserveringen.ShowEditor()
    End Sub

#End Region

#Region "OnStoreChanged"

    ''' <summary>
    ''' Observer callback for changes to the accommodation list. The changed list and the update
    ''' arguments are ignored, and the whole tree is reloaded with no node selected.
    ''' </summary>
    Public Sub UpdateView(observable As List(Of Accommodatie), viewUpdateArgs As ViewUpdateArgs) Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of Accommodatie), ViewUpdateArgs).UpdateView
        RefreshReserveringenNode(Nothing, Nothing, False)
    End Sub

#End Region

#Region "Reserveringencontroller Drag & Drop"
    ''' <summary>
    ''' Completes a drop by moving the dragged accommodation to a group in the controller. Every
    ''' path then reloads the tree, so it shows the stored groups rather than the tree's own node
    ''' move.
    ''' </summary>
    Private Sub treeReserveringen_AfterDragNode(sender As Object, e As NodeEventArgs) Handles treeReserveringen.AfterDragNode
        Dim accommodatieNode As TreeListNode = e.Node
        ' LastNode is set in DragOver from the drag data, so it holds the dragged node itself. The
        ' group search starts from it.
        Dim groepNode As TreeListNode = LastNode

        ' The flag is cleared before any refresh, because RefreshReserveringenNodeSync returns
        ' immediately while it is set.
        IsDragging = False
        If groepNode Is Nothing Then
            RefreshReserveringenNode(Nothing, Nothing, False)
            Return
        End If

        ' Walks up the parents to the nearest node tagged with a ReserveringGroep. Without one
        ' there is no target group, and the tree is just reloaded.
        While groepNode IsNot Nothing AndAlso Not TypeOf groepNode.Tag Is ReserveringGroep
            groepNode = groepNode.ParentNode
        End While
        If groepNode Is Nothing Then
            RefreshReserveringenNode(Nothing, Nothing, False)
            Return
        End If

        Dim newGroup As ReserveringGroep = groepNode.Tag
        Dim draggedAccommodatie As Accommodatie = accommodatieNode.Tag

        varReserveringGroepBeheerController.MoveAccommodatieToGroep(draggedAccommodatie.ID, newGroup)

        RefreshReserveringenNode(Nothing, Nothing, False)
    End Sub

    ''' <summary>
    ''' Only users with the "Planbord.Accommodaties Schuiven" permission can drag. Only
    ''' accommodation or object nodes can be dragged; group and branch nodes are refused.
    ''' </summary>
    Private Sub treeReserveringen_BeforeDragNode(sender As Object, e As BeforeDragNodeEventArgs) Handles treeReserveringen.BeforeDragNode
        If Not GebruikerBeheerController.ActieToegestaan("Planbord.Accommodaties Schuiven") Then
            e.CanDrag = False
            Exit Sub
        End If

        If TypeOf (e.Node.Tag) Is Accommodatie Then
            e.CanDrag = True
            ' Set here and cleared in AfterDragNode; it blocks tree rebuilds for the whole drag.
            IsDragging = True
        Else
            e.CanDrag = False
        End If
    End Sub

    Private Sub treeReserveringen_CalcNodeDragImageIndex(sender As Object, e As CalcNodeDragImageIndexEventArgs) Handles treeReserveringen.CalcNodeDragImageIndex
        ' Every dragged node shows the same drag image, index 0.
        e.ImageIndex = 0
    End Sub

    ''' <summary>
    ''' Decides whether dropping dragNode at the current mouse position is allowed. The node under
    ''' the cursor is hit-tested and its ancestors are searched for the nearest group. Move is
    ''' returned only if that group lies in the dragged item's own branch: objects under
    ''' Nodes(0).Nodes(1), accommodations under Nodes(0).Nodes(0). For example, an accommodation
    ''' held over another accommodation inside a group resolves to that group and gets Move, while
    ''' the same accommodation over an object group gets None.
    ''' </summary>
    Private Function GetDragDropEvents(dragNode As TreeListNode) As DragDropEffects
        Dim accommodatieNode As TreeListNode, groepNode As TreeListNode
        Dim pt As Point = treeReserveringen.PointToClient(MousePosition)
        groepNode = treeReserveringen.CalcHitInfo(pt).Node
        accommodatieNode = dragNode

        ' No drop is allowed onto empty space, onto the dragged node itself, or for nodes that do
        ' not hold an Accommodatie.
        If accommodatieNode IsNot Nothing AndAlso groepNode IsNot Nothing AndAlso accommodatieNode IsNot groepNode AndAlso TypeOf dragNode.Tag Is Accommodatie Then
            Do
                If TypeOf groepNode.Tag Is ReserveringGroep Then

                    If DirectCast(dragNode.Tag, Accommodatie).IsObject Then
                        If groepNode.HasAsParent(treeReserveringen.Nodes(0).Nodes(1)) Then Return DragDropEffects.Move
                    Else
                        If groepNode.HasAsParent(treeReserveringen.Nodes(0).Nodes(0)) Then Return DragDropEffects.Move
                    End If
                    ' Only the nearest group decides; the search stops there even if that group is
                    ' in the other branch.
                    Exit Do
                End If
                groepNode = groepNode.ParentNode
            Loop While groepNode IsNot Nothing AndAlso groepNode.RootNode IsNot groepNode
        End If
        Return DragDropEffects.None
    End Function

    ''' <summary>
    ''' Runs repeatedly during a drag. It refreshes LastNode for AfterDragNode and sets the allowed
    ''' effect and cursor.
    ''' </summary>
    Private Sub treeList1_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles treeReserveringen.DragOver
        LastNode = TryCast(e.Data.GetData(GetType(TreeListNode)), TreeListNode)

        'get the drag drop effects
        e.Effect = GetDragDropEvents(LastNode)

        'Set the cursor
        SetDragCursor(e.Effect)
    End Sub

    ''' <summary>
    ''' Only Move and None change the cursor; any other effect leaves the current cursor in place.
    ''' </summary>
    Private Sub SetDragCursor(ByVal e As DragDropEffects)
        If e = DragDropEffects.Move Then
            Me.Cursor = System.Windows.Forms.Cursors.Hand
        End If
        If e = System.Windows.Forms.DragDropEffects.None Then
            Me.Cursor = System.Windows.Forms.Cursors.No
        End If

    End Sub

#End Region

    Private Sub TreeReserveringen_AfterActivate(sender As Object, e As FocusedNodeChangedEventArgs) Handles treeReserveringen.FocusedNodeChanged
        ' Focus changes during form initialisation do not update the "new" menu or the toolbar.
        If varInitialising Then Exit Sub

        Dim node = e.Node
        If node Is Nothing Then Exit Sub

        SetNieuwMenuAndControlReserveringen(node)
        BepaalToolbarState()
    End Sub

#Region "New"

    ''' <summary>
    ''' Opens the accommodation form, or the object form when isObject is set, in create mode with
    ''' the given group preselected. The form is shown before Create is called.
    ''' </summary>
    Private Shared Sub CreateAccommodatie(groep As Int32?, isObject As Boolean)
        Dim frm = New frmAccommodatie(isObject)

        Try
            frm.StartPosition = FormStartPosition.CenterParent
            frm.Show()
            frm.Create(groep)
        Catch Mex As MaxAantalAccommodatiesOverschreden
            XtraMessageBox.Show(My.Resources.UIStrings.FoutBijHetMakenHetMaximumAantalAccommodati, My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Try : frm.Close() : Catch ex As Exception : End Try
        End Try

    End Sub

    ''' <summary>
    ''' A new reservation is prefilled with the focused accommodation when there is one. Otherwise
    ''' it starts empty.
    ''' </summary>
    Private Sub createReservering()

        Dim frm As New frmReservering
        frm.StartPosition = FormStartPosition.CenterParent
        ' Unlike the other create helpers, this form is shown with the main form as its owner.
        frm.Show(Me)
        If treeReserveringen.FocusedNode IsNot Nothing AndAlso treeReserveringen.FocusedNode.Tag IsNot Nothing AndAlso TypeOf (treeReserveringen.FocusedNode.Tag) Is Accommodatie Then
            frm.Create(DirectCast(treeReserveringen.FocusedNode.Tag, Accommodatie).ID)
        Else
            frm.Create()
        End If

    End Sub

    Private Sub CreateGebruiker()
        Dim frm As New frmGebruiker
        frm.StartPosition = FormStartPosition.CenterParent
        frm.Show()
        frm.Create()
    End Sub

    Private Sub CreateRateplan()
        Dim frm As New frmRateplan
        frm.StartPosition = FormStartPosition.CenterParent
        frm.Show()
        frm.Create()
    End Sub

    Private Sub CreateArrangement()
        Dim frm As New frmArrangement
        frm.StartPosition = FormStartPosition.CenterParent
        frm.Show()
        frm.Create()
    End Sub

    Private Sub CreateReview()
        Dim frm As New frmReview
        frm.StartPosition = FormStartPosition.CenterParent
        frm.Show()
        frm.Create()
    End Sub

    Private Sub CreateTaak()
        Dim frm As New frmTaak
        frm.StartPosition = FormStartPosition.CenterParent
        frm.Show()
        frm.Create()
    End Sub

    Private Sub CreateVakantie()
        Dim frm As New frmVakantie
        frm.StartPosition = FormStartPosition.CenterParent
        frm.Show()
        frm.Create()
    End Sub

    Private Sub CreateTouroperator()
        Dim frm As New frmTouroperator
        frm.StartPosition = FormStartPosition.CenterParent
        frm.Show()
        frm.Create()
    End Sub

    Private Sub CreateBetaalwijze()
        Dim frm As New frmBetaalwijze
        frm.StartPosition = FormStartPosition.CenterParent
        frm.Show()
        frm.Create()
    End Sub

    Private Sub CreateKenmerk(isObject As Boolean)
        Dim frm As New frmKenmerk(isObject)
        frm.StartPosition = FormStartPosition.CenterParent
        frm.Show()
        frm.Create()
    End Sub

    Private Sub CreateLayout()
        Dim frm As New frmReserveringLayout
        frm.StartPosition = FormStartPosition.CenterParent
        frm.Show()
        frm.Create()
    End Sub

    Private Sub CreateBrief()
        Dim frm As New frmLayoutBrief
        frm.StartPosition = FormStartPosition.CenterParent
        frm.Show()
        frm.Create()
    End Sub

    Private Sub CreatePrijs()
        Dim frm As New frmPrijs
        frm.StartPosition = FormStartPosition.CenterParent
        frm.Show()
        ' The price form is the only one here whose Create takes an argument, False.
        frm.Create(False)
    End Sub

    Private Sub CreateActie()
        Dim frm As New frmActie
        frm.StartPosition = FormStartPosition.CenterParent
        frm.Show()
        frm.Create()
    End Sub

    ''' <summary>
    ''' Customers and owners share frmKlant; the KlantType passed to Create chooses which kind of
    ''' record is made.
    ''' </summary>
    Private Shared Sub CreateKlant()
        Dim frm As New frmKlant
        frm.StartPosition = FormStartPosition.CenterParent
        frm.Show()
        frm.Create(KlantType.Klant)
    End Sub

    Private Shared Sub CreateEigenaar()
        ' Without the Eigenaren module the call does nothing, and no message is shown.
        If Not LicentiecodeController.IsModuleActive(GarrofenModule.Eigenaren) Then Return
        Dim frm As New frmKlant
        frm.StartPosition = FormStartPosition.CenterParent
        frm.Show()
        frm.Create(KlantType.Eigenaar)
    End Sub

    Private Shared Sub CreateKosten()
        Dim frm As New frmKosten
        frm.StartPosition = FormStartPosition.CenterParent
        frm.Show()
        frm.Create()
    End Sub

#End Region

End Class
