' Fills the XML layout fields added in 6.75 by converting each stored binary layout with
' DevExpress XtraReport, leaving the original Rapport and Layout bytes untouched. Reservation
' layout IDs are first read with Entity Framework through a UnitOfWork. Each layout is then read
' through ReserveringLayoutBeheerController: every non-empty language Rapport is loaded, saved
' with SaveLayoutToXml and handed to WijzigLayoutXml, and Update stores the layout. Analyses of
' all but five types are converted the same way into LayoutXml and saved with SaveAnalyse. Unlike
' Update_V671, this update writes no backup files.
Imports System.IO
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Models


Namespace Controllers
Public Class Update_V676
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection,
                                                     trans As SqlClient.SqlTransaction,
                                                     isBackup As Boolean)
        Try
            Dim reserveringsLayoutBeheerController = New ReserveringLayoutBeheerController()
            ' Set once before any Read or Update, so it is in effect for the whole run.
            reserveringsLayoutBeheerController.DisableNotify = True
            Dim reserveringLayoutLijst = New List(Of Integer)()
            Using unitofwork = New UnitOfWork(DatabaseController.ConnectionStringEF)
                ' Only IDs are fetched, without tracking, and the unit of work is disposed before
                ' the controller reads each layout itself. The filter keeps rows whose IsDeleted
                ' compares equal to Nothing.
                reserveringLayoutLijst = unitofwork.ReserveringLayout.AsNoTracking().Where(Function(a) a.IsDeleted = Nothing).Select(Function(a) a.ID).ToList()
            End Using
            For Each reserveringLayoutLijstItem In reserveringLayoutLijst
                reserveringsLayoutBeheerController.Read(reserveringLayoutLijstItem)
                If reserveringsLayoutBeheerController.ReserveringLayout IsNot Nothing Then
                    For i = 0 To reserveringsLayoutBeheerController.ReserveringLayout.ReserveringLayoutTaals.Count - 1
                        Dim reserveringLayoutTaal = reserveringsLayoutBeheerController.ReserveringLayout.ReserveringLayoutTaals(i)
                        Dim report = New DevExpress.XtraReports.UI.XtraReport()
                        Try
                            ' Languages with no Rapport bytes get no XML. A layout that fails to
                            ' load is caught and dropped, and the loop moves on to the next
                            ' language.
                            If reserveringLayoutTaal.Rapport IsNot Nothing AndAlso reserveringLayoutTaal.Rapport.Length > 0 Then
                                Using stream = New MemoryStream(reserveringLayoutTaal.Rapport)
                                    report.LoadLayout(stream)
                                End Using
                                Using stream = New MemoryStream()
                                    report.SaveLayoutToXml(stream)
                                    reserveringsLayoutBeheerController.WijzigLayoutXml(reserveringLayoutTaal.TaalID, stream)
                                End Using
                            End If
                        Catch ex As Exception
                        End Try
                    Next
                    reserveringsLayoutBeheerController.Update()
                End If
            Next

            Dim analyseBeheerController = New AnalyseBeheerController()
            ' Analyses are loaded once here, before the per-type GetAnalyses calls below.
            analyseBeheerController.FillAnalyses(Nothing)
            For Each typeAnalyse As AnalyseType In [Enum].GetValues(GetType(AnalyseType))
                ' Skips the same five types as the earlier conversion updates.
                If typeAnalyse <> AnalyseType.Overboekingslijst AndAlso typeAnalyse <> AnalyseType.Verzonden_Bevestigingen AndAlso typeAnalyse <> AnalyseType.Bookingcom_Status AndAlso typeAnalyse <> AnalyseType.Bookingdotcom_Facturen AndAlso typeAnalyse <> AnalyseType.Taak_Lijst Then
                    Dim itemLijst = analyseBeheerController.GetAnalyses(typeAnalyse)
                    For Each analyseItem In itemLijst
                        Dim analyse = analyseBeheerController.GetAnalyse(analyseItem.ID)
                        Dim report = New DevExpress.XtraReports.UI.XtraReport()
                        Try
                            Using stream = New MemoryStream(analyse.Layout)
                                report.LoadLayout(stream)
                            End Using
                            Using stream = New MemoryStream()
                                report.SaveLayoutToXml(stream)
                                ' Only LayoutXml is assigned, so the binary Layout saved next
                                ' stays as it was. A null Layout throws in the MemoryStream
                                ' constructor, and that analysis is skipped.
                                analyse.LayoutXml = stream.ToArray()
                                analyseBeheerController.SaveAnalyse(analyse)
                            End Using
                        Catch ex As Exception
                        End Try
                    Next
                End If
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.76D
    End Function

End Class

End Namespace
