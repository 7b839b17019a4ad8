' Converts every stored report layout to DevExpress XML format in place, after saving each
' original as a .repx file in a folder named after the connected database. Reservation layouts are
' read one at a time through ReserveringLayoutBeheerController. For each language, the Rapport
' bytes are loaded into an XtraReport, saved again with SaveLayoutToXml and passed back through
' WijzigLayout, and Update then stores the whole layout. Analyses of all but five types go through
' AnalyseBeheerController the same way, with the XML written into Layout. Update_V672 reads the
' saved files back.
Imports System.IO
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Models


Namespace Controllers
Public Class Update_V671
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection,
                                                     trans As SqlClient.SqlTransaction,
                                                     isBackup As Boolean)
        Try
            Dim reserveringsLayoutBeheerController = New ReserveringLayoutBeheerController()
            Dim reserveringLayoutLijst = ReserveringLayoutLijstController.InstanceGet().FetchAll().ToList()
            ' Only the database name is taken from connection; the controllers below receive
            ' neither connection nor trans. CreateDirectory does nothing if the folder already
            ' exists, so a rerun overwrites earlier backup files.
            Directory.CreateDirectory($"c:\\beforeconvert\{connection.Database}")
            For Each reserveringLayoutLijstItem In reserveringLayoutLijst
                ' Read replaces the controller's current ReserveringLayout, and the language edits
                ' below apply to that instance until Update stores it.
                reserveringsLayoutBeheerController.Read(reserveringLayoutLijstItem.ID)
                If reserveringsLayoutBeheerController.ReserveringLayout IsNot Nothing Then
                    For i = 0 To reserveringsLayoutBeheerController.ReserveringLayout.ReserveringLayoutTaals.Count - 1
                        Dim reserveringLayoutTaal = reserveringsLayoutBeheerController.ReserveringLayout.ReserveringLayoutTaals(i)
                        Dim report = New DevExpress.XtraReports.UI.XtraReport()
                        Try
                            If reserveringLayoutTaal.Rapport IsNot Nothing AndAlso reserveringLayoutTaal.Rapport.Length > 0 Then
                                ' The backup is written before conversion, so a layout that then
                                ' fails to load still has its original bytes on disk. The name
                                ' combines layout ID and language-row ID, for example
                                ' reserveringlayout_12_34.repx.
                                File.WriteAllBytes($"c:\\beforeconvert\{connection.Database}\reserveringlayout_{reserveringLayoutLijstItem.ID}_{reserveringLayoutTaal.ID}.repx", reserveringLayoutTaal.Rapport)
                                Using stream = New MemoryStream(reserveringLayoutTaal.Rapport)
                                    report.LoadLayout(stream)
                                End Using
                                Using stream = New MemoryStream()
                                    report.SaveLayoutToXml(stream)
                                    reserveringsLayoutBeheerController.WijzigLayout(reserveringLayoutTaal.TaalID, stream)
                                End Using
                            End If
                        Catch ex As Exception
                        End Try
                    Next
                    ' Update runs once per layout, after all its languages, even when every
                    ' language was skipped or failed.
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
                        Dim report = New DevExpress.XtraReports.UI.XtraReport()
                        Try
                            ' A null Layout makes WriteAllBytes throw, so the exception is caught
                            ' and that analysis keeps its stored layout.
                            File.WriteAllBytes($"c:\\beforeconvert\{connection.Database}\analyse_{analyse.ID}.repx", analyse.Layout)
                            Using stream = New MemoryStream(analyse.Layout)
                                report.LoadLayout(stream)
                            End Using
                            Using stream = New MemoryStream()
                                report.SaveLayoutToXml(stream)
                                analyse.Layout = stream.ToArray()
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
        ' Identifies this update as database version 6.71.
        Return 6.71D
    End Function

End Class

End Namespace
