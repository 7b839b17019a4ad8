' Shows reservations fetched for download, plus failed channel-reservation log entries, in a tree
' grouped under status headers. A refresh can come from an observer notification from
' ReserveringLijstController, from the five-minute timer, from an outside FillTree call, or from
' closing the channel item viewer. Each refresh goes through FillTree to FillTreeAsync, which
' loads the reservations and then the log entries with status 3, and hands both lists to
' FillTreeView to rebuild the tree on the UI thread. Clicking a reservation raises
' ActiveReserveringChanged, and double-clicking opens either the reservation or the log viewer.
' ReserveringenCount and ReserveringenChanged report the outcome of each successful rebuild.
Imports System.Data.Entity
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.Data.Filtering
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes

Public Class usrDownloadReserveringen
    Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

    Public Event ActiveReserveringChanged As EventHandler(Of ReserveringChangedEventArgs)
    Public Event ReserveringenChanged As EventHandler

    Private dragStartHitInfo As TreeListHitInfo

    ''' <summary>
    ''' Declared WithEvents so that _timer_Tick can handle Tick through its Handles clause.
    ''' </summary>
    Dim WithEvents _timer As New Timer()

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Column captions come from resources and are set after InitializeComponent, because the
        ' designer creates these columns.
        Contactpersoon.Caption = My.Resources.UIStrings.Contactpersoon
        Aankomst.Caption = My.Resources.UIStrings.Aankomst
        Vertrek.Caption = My.Resources.UIStrings.Vertrek
        Accommodatie.Caption = My.Resources.UIStrings.Accommodatie

        ' Add any initialization after the InitializeComponent() call.
        ReserveringLijstController.InstanceGet().AddObserver(Me)

        'refresh automatically every 5 minutes
        _timer.Interval = 300000
        ' 300000 ms is 5 minutes. Nothing is loaded here, so the tree stays empty until a
        ' notification, an outside FillTree call or the first tick.
        _timer.Start()
    End Sub

    ''' <summary>
    ''' Set by FillTreeView to reservations plus log items. For example, 12 reservations and 3
    ''' failed log entries give 15.
    ''' </summary>
    Public Property ReserveringenCount As Integer
        Get
            Return m_ReserveringenCount
        End Get
        Set
            m_ReserveringenCount = Value
        End Set
    End Property

    Private m_ReserveringenCount As Integer
    ''' <summary>
    ''' May be called from any thread. Off the UI thread it re-enters itself through Invoke, which
    ''' blocks the caller until the rebuild is done.
    ''' </summary>
    Friend Sub FillTreeView(solverenReserveringen As List(Of ReserveringDownloadItem), channelReservationitems As List(Of ChannelReservationLogItem))
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Sub()
                                     FillTreeView(solverenReserveringen, channelReservationitems)
                                 End Sub))
            Return
        End If
        Try
            ' BeginUnboundLoad is paired with EndUnboundLoad in the Finally block, so the tree
            ' leaves load mode even when filling throws. The empty Catch then leaves whatever was
            ' appended so far and skips ReserveringenChanged.
            TreeList1.BeginUnboundLoad()
            TreeList1.ForceInitialize()
            TreeList1.Nodes.Clear()
            ' A Nothing parent makes each header a root node.
            Dim parentNode As TreeListNode = Nothing

            ' Each header gets its own ImageIndex, which its children copy later.
            Dim nodeNieuw = TreeList1.AppendNode(New Object() {My.Resources.UIStrings.NieuweReserveringen},
                                                 parentNode)
            nodeNieuw.ImageIndex = 0

            Dim nodeGeaccepteerd = TreeList1.AppendNode(New Object() {"Geaccepteerd"},
                                                           parentNode)
            nodeGeaccepteerd.ImageIndex = 3

            Dim nodeAfgewezen = TreeList1.AppendNode(New Object() {"Afgewezen"},
                                                           parentNode)
            nodeAfgewezen.ImageIndex = 4

            Dim nodeNietToegekend = TreeList1.AppendNode(New Object() {My.Resources.UIStrings.NietToegekendAanAccommodatie},
                                                               parentNode)
            nodeNietToegekend.ImageIndex = 1

            Dim nodeFout = TreeList1.AppendNode(New Object() {My.Resources.UIStrings.FoutenOpgetreden},
                                                    parentNode)
            nodeFout.ImageIndex = 2

            'add log items to fouten node
            For Each channelResItem In channelReservationitems
                ' The third argument becomes the node's Tag, and DoubleClick checks it to open the
                ' log viewer. The fourth column is left blank.
                TreeList1.AppendNode(New Object() {channelResItem.Source, channelResItem.Start, channelResItem.End, ""},
                                     nodeFout,
                                     channelResItem)
            Next

            ' Counts every item, including items that end up under any header, not only new
            ' reservations.
            ReserveringenCount = solverenReserveringen.Count + channelReservationitems.Count

            For Each item In solverenReserveringen
                Dim parentNodeNew As TreeListNode = Nothing
                ' Status 5 and 6 take priority over approval. Otherwise True goes to Geaccepteerd
                ' and False to Afgewezen, and any remaining value, such as Nothing, lands under
                ' the new-reservations header.
                If item.Status = 5 Then
                    parentNodeNew = nodeFout
                ElseIf item.Status = 6 Then
                    parentNodeNew = nodeNietToegekend
                Else
                    If item.IsApproved = True Then
                        parentNodeNew = nodeGeaccepteerd
                    ElseIf item.IsApproved = False Then
                        parentNodeNew = nodeAfgewezen
                    Else
                        parentNodeNew = nodeNieuw
                    End If
                End If

                Dim node = TreeList1.AppendNode(
                            New Object() {
                                item.Contactpersoon,
                                        item.Aankomstdatum,
                                        item.Vertrekdatum,
                                        item.Accommodaties
                            }, parentNodeNew, item)

                ' The Tag is also set here, and Click and DoubleClick rely on it being a
                ' ReserveringDownloadItem.
                node.Tag = item
                node.ImageIndex = parentNodeNew.ImageIndex
            Next

            ' Headers that received no children are hidden, so an empty refresh shows nothing.
            nodeNieuw.Visible = nodeNieuw.Nodes.Count > 0
            nodeNietToegekend.Visible = nodeNietToegekend.Nodes.Count > 0
            nodeFout.Visible = nodeFout.Nodes.Count > 0
            nodeAfgewezen.Visible = nodeAfgewezen.Nodes.Count > 0
            nodeGeaccepteerd.Visible = nodeGeaccepteerd.Nodes.Count > 0

            RaiseEvent ReserveringenChanged(Me, EventArgs.Empty)
        Catch ex As Exception

        Finally
            ' Runs whether or not filling succeeded: columns are resized, every group is expanded
            ' and the load ends.
            TreeList1.BestFitColumns()
            TreeList1.ExpandAll()
            TreeList1.EndUnboundLoad()

        End Try
    End Sub

    Friend Sub FillTree()

        ' Returns at once. FillTreeAsync is an Async Sub, so callers cannot await the reload or
        ' see its errors.
        FillTreeAsync()

    End Sub

    Private Sub TreeList1_Click(sender As Object, e As EventArgs) Handles TreeList1.Click
        Dim focusedNode = TreeList1.FocusedNode

        ' Header nodes and log nodes are ignored. Only reservation nodes raise the event.
        If focusedNode IsNot Nothing AndAlso TypeOf focusedNode.Tag Is ReserveringDownloadItem Then
            Try
                Dim reservering As Garrofen.Data.Models.ReserveringenGroupedView

                ' The event carries a new view with only Aankomstdatum set. Its other properties
                ' keep their defaults.
                reservering = New Garrofen.Data.Models.ReserveringenGroupedView
                reservering.Aankomstdatum = CType(focusedNode.Tag, ReserveringDownloadItem).Aankomstdatum
                RaiseEvent ActiveReserveringChanged(Me, New ReserveringChangedEventArgs With {.Reservering = reservering})
            Catch ex As Exception
                ' Errors are passed to RayGun.SendException instead of being shown.
                RayGun.SendException(ex)
            End Try
        End If

    End Sub

    Private Sub TreeList1_DoubleClick(sender As Object, e As EventArgs) Handles TreeList1.DoubleClick

        Try
            ' When no node is focused, reading Tag throws, and the empty Catch ends the handler
            ' silently.
            Dim item = TreeList1.FocusedNode

            If TypeOf item.Tag Is ReserveringDownloadItem Then
                ' Opens the reservation by Id with the parent form. No refresh follows this
                ' branch.
                usrReservering.OpenItem(CType(item.Tag, ReserveringDownloadItem).Id, Me.ParentForm, False)
            ElseIf TypeOf item.Tag Is ChannelReservationLogItem Then
                Dim channelItem As Garrofen.Data.Models.ChannelReservationLog

                ' The full log record is loaded by ID in a short-lived UnitOfWork that is disposed
                ' before the dialog opens.
                Using uow As New Garrofen.Data.UnitOfWork(DatabaseController.ConnectionStringEF)
                    channelItem = uow.ChannelReservationLog.FindById(CType(item.Tag, ChannelReservationLogItem).ID)
                End Using

                If channelItem IsNot Nothing Then
                    Using frmChannelRes As New frmChannelItemViewer(channelItem, Nothing)
                        frmChannelRes.StartPosition = FormStartPosition.CenterParent
                        frmChannelRes.ShowDialog(Me)
                    End Using
                End If
                ' Reloads after the viewer closes, even when no record was found.
                FillTree()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Public Property DisableNotify As Boolean Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs).DisableNotify

    ''' <summary>
    ''' Ignores both arguments and reloads everything.
    ''' </summary>
    Public Sub UpdateView(observable As List(Of ReserveringLijstItem), viewUpdateArgs As ViewUpdateArgs) Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs).UpdateView
        FillTree()
    End Sub

    Private Sub _timer_Tick(sender As Object, e As EventArgs) Handles _timer.Tick
        FillTree()
    End Sub

    ''' <summary>
    ''' Nothing stops overlapping runs from the timer and notifications. Each run rebuilds the whole
    ''' tree, so the one that finishes last decides what is shown.
    ''' </summary>
    Friend Async Sub FillTreeAsync()
        Dim solverenReserveringen As List(Of ReserveringDownloadItem) = Nothing
        Try
            ' Sorted ascending by arrival date, so earlier arrivals appear first within each
            ' header. If the fetch fails, the list stays Nothing and the refresh is skipped,
            ' leaving the old tree in place.
            solverenReserveringen = Await ReserveringLijstController.GetByForDownloads()
            solverenReserveringen.Sort(Function(x, y) x.Aankomstdatum.CompareTo(y.Aankomstdatum))
        Catch ex As Exception

        End Try


        Dim channelReservationitems As List(Of ChannelReservationLogItem)

        If solverenReserveringen IsNot Nothing Then
            Try
                Using _db As New Garrofen.Data.UnitOfWork(DatabaseController.ConnectionStringEF)

                    ' Takes the newest 1000 entries with status 3 by ReceivedAt, untracked, and
                    ' projects them to the fields the tree uses. FillTreeView runs inside the
                    ' Using block, and its InvokeRequired check covers whichever thread the
                    ' continuation resumes on.
                    channelReservationitems = Await _db.ChannelReservationLog.AsNoTracking.Where(Function(c) c.Status = 3).OrderByDescending(Function(c) c.ReceivedAt).Take(1000).Select(Function(c) New ChannelReservationLogItem With {
                    .Status = c.Status,
                    .ChannelReservationId = c.ChannelReservationId,
                    .Start = c.Start,
                    .End = c.End,
                    .ReceivedAt = c.ReceivedAt,
                    .ChannelType = c.ChannelType,
                    .ID = c.ID,
                    .Source = c.Source,
                    .CreationDate = c.CreationDate
                    }).ToListAsync()

                    FillTreeView(solverenReserveringen, channelReservationitems)

                End Using
            Catch ex As Exception

            End Try
        End If


    End Sub

End Class
