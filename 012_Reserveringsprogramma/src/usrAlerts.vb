' User control showing alerts as root nodes of a DevExpress tree list. FillTree rebuilds the list
' from the alerts controller resolved through the Unity container, then raises AlertsChanged. It
' runs on every timer tick and whenever the observed alert list calls UpdateView.
Imports Garrofen.Business.Helpers
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Models
Imports Garrofen.Data
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Shared
Imports DevExpress.XtraBars.Navigation
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports Unity

Public Class usrAlerts
    Implements IObserver(Of List(Of Alert), ViewUpdateArgs)

    Public Event ActiveReserveringChanged As EventHandler(Of ReserveringChangedEventArgs)
    Public Event AlertsChanged As EventHandler
    Sub New()
        InitializeComponent()

        ' Voeg eventuele initialisaties toe na de aanroep van InitializeComponent().
        Bericht.Caption = My.Resources.UIStrings.Bericht

        ' 300000 ms gives five minutes between automatic reloads.
        _timer.Interval = 300000
        _timer.Start()
    End Sub

    Public Property AlertCount As Integer

    Friend Sub FillTree()
        ' The Finally block always pairs BeginUnboundLoad with EndUnboundLoad, and fits and
        ' expands the columns, even when loading throws.
        Try
            ' Add nodes to the tree list
            TreeList1.BeginUnboundLoad()
            TreeList1.ForceInitialize()
            TreeList1.Nodes.Clear()
            Dim HoofdNode As TreeListNode = Nothing


            Dim err As Exception = Nothing
            Try
                ' Loading is handed to Retry.Do with a five-second span and a count of 3. Any
                ' exception still thrown is caught, so AlertsChanged is raised either way.
                Retry.Do(
                        Sub()

                            Using unitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)

                                Dim alerts = Garrofen.Shared.Container.RootContainer.Resolve(Of IAlertsController).GetAllAlerts()
                                For Each alert In alerts
                                    ' HoofdNode stays Nothing, so each alert becomes a root node
                                    ' tagged with its Alert object. Its caption is the short day
                                    ' name, day, abbreviated month and year, then a colon and the
                                    ' description.
                                    TreeList1.AppendNode(New Object() {String.Format("{0:ddd dd MMM yyyy}: {1}",
                                          alert.CreatedOn, alert.Description)}, HoofdNode, alert)
                                Next
                                AlertCount = alerts.Count

                            End Using
                        End Sub, TimeSpan.FromSeconds(5), 3)
            Catch err
            End Try

            'nodig om uitklapikoontje weer te geven
            RaiseEvent AlertsChanged(Me, EventArgs.Empty)
        Catch ex As Exception
        Finally
            TreeList1.BestFitColumns()
            TreeList1.ExpandAll()
            TreeList1.EndUnboundLoad()
        End Try

    End Sub

    Public Property DisableNotify As Boolean Implements IObserver(Of List(Of Alert), ViewUpdateArgs).DisableNotify

    Private WithEvents _timer As New Timer

    Private Sub _timer_Tick(sender As Object, e As EventArgs) Handles _timer.Tick
        FillTree()
    End Sub

    ''' <summary>
    ''' Both arguments are ignored, and the whole tree is reloaded from the controller.
    ''' </summary>
    Public Sub UpdateView(observable As List(Of Alert), viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of List(Of Alert), ViewUpdateArgs).UpdateView
        FillTree()
    End Sub
End Class
