' Fills the reservation editor's history grid with audit records and refreshes the Keyplan tasks
' tab for the current reservation. FillHistory reads audit entries through AuditBeheerController,
' wraps each as a GarrofenAuditView row with an icon, sorts them and hands them to SetDataSource.
' KeyplanTakenBijwerken runs several guard checks, then blocks on an async Keyplan call and binds
' the result to the tasks grid. Both methods read Controller.Reservering, so the controller must
' be set before either is called.
Imports System.Drawing
Imports System.Linq
Imports System.Net.Http
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Data.Models
Imports Garrofen.Keyplan
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.Utils.Svg
Imports ServiceStack
Imports Unity

Partial Public Class usrReserveringEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements Garrofen.ReserveringsProgramma.IObserver(Of Garrofen.Data.Models.Reservering, ViewUpdateArgs)
    Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of Garrofen.Data.Models.Klant), ViewUpdateArgs)
    Implements Garrofen.ReserveringsProgramma.IObserver(Of Garrofen.Data.Models.BtwPercentage, ViewUpdateArgs)
    Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

    Private Async Sub FillHistory()
        ' An unsaved reservation (ID 0) has no history yet, so the grid is cleared instead of
        ' queried.
        If Controller Is Nothing OrElse Controller.Reservering Is Nothing OrElse Controller.Reservering.ID = 0 Then
            SetDataSource(Nothing)
            Exit Sub
        End If


        Dim showAudits As Boolean = False
        If Garrofen.Shared.Container.RootContainer.Resolve(Of IFeatureFlagValidator).IsFeatureFlagEnabled("Systeemberichten") Then
            showAudits = True
        End If


        Dim auditRecords As New List(Of GarrofenAuditView)
        toggleAudit.Visible = showAudits

        Dim palette = DevExpress.Utils.Svg.SvgPaletteHelper.GetSvgPalette(Me.LookAndFeel, DevExpress.Utils.Drawing.ObjectState.Normal)

        ' With the feature flag off, the toggle is hidden and audits always load. With it on, they
        ' load only while the toggle is on; otherwise the grid gets an empty list.
        If toggleAudit.IsOn OrElse showAudits = False Then
            Dim aaa = AuditBeheerController.GetAuditRecords(BusinessType.Reservering, Controller.Reservering.ID)
            For Each audit In aaa
                Dim message = New GarrofenAuditView With {.DatumtijdLaatstGewijzigd = audit.Datum, .Message = audit.Info, .UserName = audit.Gebruiker1.Naam, .AuditID = audit.ID, .IsAudit = True, .HistoryImage = Me.SvgImageCollection1.GetImage("bo_audit_changehistory", palette, New Size(40, 40))}
                auditRecords.Add(message)
            Next
        End If

        ' Newest change first.
        auditRecords = auditRecords.OrderByDescending(Function(m) m.DatumtijdLaatstGewijzigd).ToList

        SetDataSource(auditRecords)
    End Sub

    Private Sub KeyplanTakenBijwerken()
        ' Any exception here, including a failed Keyplan call, is swallowed, which leaves the grid
        ' and tab caption as they were.
        Try

            If Not LicentiecodeController.IsModuleActive(GarrofenModule.IsActiveKeyplan) Then Exit Sub

            If Controller.Reservering Is Nothing Then Exit Sub

            If String.IsNullOrWhiteSpace(varInstellingen.KeyplanUsername) OrElse String.IsNullOrWhiteSpace(varInstellingen.KeyplanPassword) Then Exit Sub

            If tabKeyplan Is Nothing Then Exit Sub


            ' The client is resolved once, kept in _keyplanHttpClient, and reused on later
            ' refreshes.
            If _keyplanHttpClient Is Nothing Then _keyplanHttpClient = Garrofen.Shared.Container.RootContainer.Resolve(Of IProvideHttpClient).GetClient(HttpClientType.Keyplan)


            ' RunSync blocks this thread until the Keyplan login and task fetch finish, so the
            ' grid is bound to the complete list.
            Dim mytasks = AsyncHelpers.RunSync(
                                                Async Function() As Task(Of List(Of KeyplanHelper.Tasks))
                                                    Dim keyplanClient As JsonHttpClient = Await KeyplanHelper.GetKeyplanClient(varInstellingen, _keyplanHttpClient)
                                                    Dim keyplanTasks As List(Of KeyplanHelper.Tasks) = Await KeyplanHelper.GetTasksByReservation(keyplanClient, Controller.Reservering.KeyplanId())
                                                    Return keyplanTasks
                                                End Function)


            GridControlKeplanTaken.DataSource = mytasks
            GridViewKeyplanTaken.BestFitColumns()
            ' For example, three tasks give the caption "Keyplan taken (3)".
            tabKeyplan.Text = $"Keyplan taken ({mytasks.Count})"

        Catch ex As Exception
        End Try




    End Sub

End Class
