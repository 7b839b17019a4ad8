' Restores the pre-conversion layouts saved by Update_V671 by reading each .repx file back from
' the per-database folder and writing its bytes unchanged into the same reservation layouts and
' analyses. The loops match those of V671: reservation layouts by ID, with each language passed to
' WijzigLayout and one Update per layout, then analyses of all types except the same five, stored
' through SaveAnalyse. It needs the files from V671 on this machine. A missing or unreadable file
' makes ReadAllBytes throw, the exception is dropped, and that record keeps its current layout.
Imports System.IO
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Models


Namespace Controllers
Public Class Update_V672
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection,
                                                     trans As SqlClient.SqlTransaction,
                                                     isBackup As Boolean)
        Try
            Dim reserveringsLayoutBeheerController = New ReserveringLayoutBeheerController()
            Dim reserveringLayoutLijst = ReserveringLayoutLijstController.InstanceGet().FetchAll().ToList()
            For Each reserveringLayoutLijstItem In reserveringLayoutLijst
                reserveringsLayoutBeheerController.Read(reserveringLayoutLijstItem.ID)
                If reserveringsLayoutBeheerController.ReserveringLayout IsNot Nothing Then
                    For i = 0 To reserveringsLayoutBeheerController.ReserveringLayout.ReserveringLayoutTaals.Count - 1
                        Dim reserveringLayoutTaal = reserveringsLayoutBeheerController.ReserveringLayout.ReserveringLayoutTaals(i)
                        Try
                            ' The check is on the database bytes, not the file, so a language with
                            ' an empty Rapport is left alone even if a file exists for it.
                            If reserveringLayoutTaal.Rapport IsNot Nothing AndAlso reserveringLayoutTaal.Rapport.Length > 0 Then
                                Using stream = New MemoryStream(File.ReadAllBytes($"c:\\beforeconvert\{connection.Database}\reserveringlayout_{reserveringLayoutLijstItem.ID}_{reserveringLayoutTaal.ID}.repx"))
                                    stream.Position = 0
                                    reserveringsLayoutBeheerController.WijzigLayout(reserveringLayoutTaal.TaalID, stream)
                                End Using
                            End If
                        Catch ex As Exception
                        End Try
                    Next
                    reserveringsLayoutBeheerController.Update()
                End If
            Next

            Dim analyseBeheerController = New AnalyseBeheerController()
            analyseBeheerController.FillAnalyses(Nothing)
            For Each typeAnalyse As AnalyseType In [Enum].GetValues(GetType(AnalyseType))
                If typeAnalyse <> AnalyseType.Overboekingslijst AndAlso typeAnalyse <> AnalyseType.Verzonden_Bevestigingen AndAlso typeAnalyse <> AnalyseType.Bookingcom_Status AndAlso typeAnalyse <> AnalyseType.Bookingdotcom_Facturen AndAlso typeAnalyse <> AnalyseType.Taak_Lijst Then
                    Dim itemLijst = analyseBeheerController.GetAnalyses(typeAnalyse)
                    For Each analyseItem In itemLijst
                        Dim analyse = analyseBeheerController.GetAnalyse(analyseItem.ID)
                        Try
                            ' The file bytes replace Layout as they are, without loading them
                            ' through XtraReport; a missing analyse_<ID>.repx leaves the analysis
                            ' unchanged.
                            analyse.Layout = File.ReadAllBytes($"c:\\beforeconvert\{connection.Database}\analyse_{analyse.ID}.repx")
                            analyseBeheerController.SaveAnalyse(analyse)
                        Catch ex As Exception
                        End Try
                    Next
                End If
            Next
        Catch ex As Exception
            ' Throw without an argument rethrows with the original stack trace, so a failure
            ' outside the per-item handlers aborts this update.
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.72D
    End Function

End Class

End Namespace
