' Ribbon button handlers of the main form. The largest one collects filter choices from a dialog,
' asks for confirmation, and passes them to ReserveringBeheerController to recalculate provisies
' while a wait form is shown. Other handlers open the park info dialog, open web pages in the
' default browser, and set how alert forms appear when they load.
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Helpers
Imports DevExpress.XtraEditors
Imports DevExpress.XtraScheduler
Imports System.Drawing.Design
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Managers
Imports Garrofen.Data.Queries
Imports Garrofen.Gateways.Interfaces
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Reserveringsprogramma.My.Resources
Imports CatControlSystems
Imports Garrofen.Shared
Imports DevExpress.XtraSplashScreen
Imports ExactOnline.Client.Sdk.Helpers

Partial Public Class frmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of Garrofen.Data.Models.Accommodatie), ViewUpdateArgs)
    Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of Garrofen.Data.Models.ReserveringGroep), Garrofen.ReserveringsProgramma.Controllers.ReserveringGroepViewUpdateArgs)
    Implements IReportProgress

    ''' <summary>
    ''' The run needs two confirmations in order: the filter dialog must return OK, then the Yes/No
    ''' question must return Yes. Any other answer leaves the method without calling the controller.
    ''' </summary>
    Private Sub btnProvisiesHerberekenen_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnProvisiesHerberekenen.ItemClick
        Try
            ' The controller call sits inside this Using block because it reads the dialog's
            ' controls after ShowDialog returns. Disposal happens only after that call finishes.
            Using frmProvisies = New frmInReserveringenHerberekenen("Provisies herberekenen")
                If frmProvisies.ShowDialog(Me) <> DialogResult.OK Then
                    Exit Sub
                End If

                If XtraMessageBox.Show(Me, "Weet u zeker dat u de provisies in de reserveringen wilt herberekenen?", "Reserveringen herberekenen?", MessageBoxButtons.YesNo) <> DialogResult.Yes Then
                    Exit Sub
                End If

                ' Statuses are added in checkbox order. If no box is checked, the empty list is
                ' still passed to the controller unchanged.
                Dim toeTeVoegenStatussen = New List(Of Garrofen.Data.Models.ReserveringStatus)
                If frmProvisies.chkReservering.Checked Then
                    toeTeVoegenStatussen.Add(Garrofen.Data.Models.ReserveringStatus.Reservering)
                End If
                If frmProvisies.chkBevestiging.Checked Then
                    toeTeVoegenStatussen.Add(Garrofen.Data.Models.ReserveringStatus.Bevestiging)
                End If
                If frmProvisies.chkFactuur.Checked Then
                    toeTeVoegenStatussen.Add(Garrofen.Data.Models.ReserveringStatus.Factuur)
                End If
                If frmProvisies.chkAnnulering.Checked Then
                    toeTeVoegenStatussen.Add(Garrofen.Data.Models.ReserveringStatus.Annulering)
                End If
                If frmProvisies.chkGeannuleerdeFactuur.Checked Then
                    toeTeVoegenStatussen.Add(Garrofen.Data.Models.ReserveringStatus.GeannuleerdeFactuur)
                End If
                If frmProvisies.chkAanvullendeOrder.Checked Then
                    toeTeVoegenStatussen.Add(Garrofen.Data.Models.ReserveringStatus.AanvullendeOrder)
                End If
                If frmProvisies.chkAanvullendeFactuur.Checked Then
                    toeTeVoegenStatussen.Add(Garrofen.Data.Models.ReserveringStatus.AanvullendeFactuur)
                End If

                ' The wait form opens just before the long controller call. The inner Finally
                ' closes it after both success and failure.
                SplashScreenManager.ShowForm(GetType(WaitForm1), True, True)
                Try
                    ' CInt converts each number field's EditValue. For example, "12" becomes 12
                    ' and Nothing becomes 0, while non-numeric text throws. Because that
                    ' conversion runs inside the inner Try, such an error is reported by the
                    ' message below.
                    ReserveringBeheerController.ProvisiesInReserveringenHerberekenen(toeTeVoegenStatussen,
                                                                                     frmProvisies.dtAankomstVanaf.DateTime,
                                                                                     frmProvisies.dtAankomstTotEnMet.DateTime,
                                                                                     frmProvisies.dtVertrekVanaf.DateTime,
                                                                                     frmProvisies.dtVertrekTotEnMet.DateTime,
                                                                                     CInt(frmProvisies.txtReserveringsnummerVanaf.EditValue),
                                                                                     CInt(frmProvisies.txtReserveringsnummerTotEnMet.EditValue),
                                                                                     frmProvisies.Accommodations)
                Catch ex As Exception
                    ' Only the exception message is shown here. Errors raised outside the inner
                    ' Try, such as while building the dialog or reading its checkboxes, reach the
                    ' outer handler, which shows the full ToString text.
                    XtraMessageBox.Show(Me, ex.Message, "Fout bij verwerken", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    SplashScreenManager.CloseForm(False)
                End Try
            End Using
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.ToString)
        End Try
    End Sub

    Private Sub btnParkBeheer_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnParkBeheer.ItemClick
        ' The dialog's result is ignored. Using disposes the form once the modal window closes.
        Using parkInfoForm = New frmParkInfo
            parkInfoForm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub btnChangelog_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnChangelog.ItemClick
        OpenWebpage("https://changelog.example/changelog/nl?label=11246")
    End Sub

    Private Sub btnGarrofenWeb_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnGarrofenWeb.ItemClick
        ' GarrofenServices.DatabaseId is inserted as a path segment, so the page opened depends on
        ' the current database.
        OpenWebpage($"https://web.example/{Garrofen.ReserveringsProgramma.GarrofenServices.DatabaseId}/")
    End Sub

    ''' <summary>
    ''' With UseShellExecute set to True, the shell opens the string with its registered handler, so
    ''' a URL goes to the default browser. Without the shell, Process.Start would try to run the URL
    ''' as an executable file.
    ''' </summary>
    Private Sub OpenWebpage(webpage As String)
        Dim ps = New ProcessStartInfo(webpage) With {
            .UseShellExecute = True
        }
        System.Diagnostics.Process.Start(ps)
    End Sub

    Private Sub AlertControl1_FormLoad(sender As Object, e As DevExpress.XtraBars.Alerter.AlertFormLoadEventArgs) Handles AlertControl1.FormLoad
        ' The pin button's pressed state is set as each alert form loads, so every alert appears
        ' pinned.
        e.Buttons.PinButton.SetDown(True)
    End Sub
End Class
