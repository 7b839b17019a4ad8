' Imports the rows of `_dataTable` as promotions (`ImportActies`) or as accommodations
' (`ImportAccommodaties`) through the matching beheer controllers. For each row, every mapped
' column is read through the same chain: `FindImportMapping` gives the configured `SourceField`,
' `FindByName` resolves it, and `GetValue` reads that row. The row is then written with `Create`,
' a series of `Wijzig` setters and `Update`. Controller notifications stay off during the loop and
' one `Notify` with `CrudActie.Alle` is sent afterwards. Rows that fail to save go into `errors`
' with their sheet row number, and the status label and progress bar are refreshed per saved row.
' `Option Compare Text` makes string `=`/`<>` comparisons case-insensitive here.
Option Compare Text

Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Data.Models.Interfaces
Imports Garrofen.Data.Models.Rekening
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.ReserveringsProgramma.Controllers.Extensions
Imports DevExpress.DataAccess.Excel
Imports DevExpress.XtraEditors
Imports System.IO

Partial Public Class frmImport
    Inherits XtraForm

    ''' <summary>
    ''' Builds one promotion per data row on a single `ActieBeheerController`, reusing it for every
    ''' row by calling `Create` again at the start of each iteration.
    ''' </summary>
    Private Sub ImportActies()
        Using ctr = New ActieBeheerController
            ' Suppresses per-row change notifications so listeners are not refreshed for every
            ' imported row; they are re-enabled before disposal and replaced by the single
            ' `Notify` after the `Using` block.
            ctr.DisableNotify = True
            Dim total = _dataTable.Count
            For rijnummer = 0 To _dataTable.Count - 1
                ' Required columns are converted directly, so an empty or wrong-typed cell makes
                ' `CStr`/`CBool`/`CDec` throw here, outside the `Try` around `Update`, which ends
                ' the whole import instead of skipping the row.
                Dim naam = CStr(FindByName(FindImportMapping(ImportMapping.Actie_Naam).SourceField).GetValue(_dataTable(rijnummer)))
                Dim code = CStr(FindByName(FindImportMapping(ImportMapping.Actie_Code).SourceField).GetValue(_dataTable(rijnummer)))
                ' Optional dates: when no source column is mapped for the field, the value is a
                ' null `Date?` rather than a lookup with an empty name.
                Dim aankomstVanaf = If(Not String.IsNullOrWhiteSpace(FindImportMapping(ImportMapping.Actie_AankomstVanaf).SourceField), CDate(FindByName(FindImportMapping(ImportMapping.Actie_AankomstVanaf).SourceField).GetValue(_dataTable(rijnummer))), CType(Nothing, Date?))
                Dim aankomstTotEnMet = If(Not String.IsNullOrWhiteSpace(FindImportMapping(ImportMapping.Actie_AankomstTot).SourceField), CDate(FindByName(FindImportMapping(ImportMapping.Actie_AankomstTot).SourceField).GetValue(_dataTable(rijnummer))), CType(Nothing, Date?))
                Dim actieStart = If(Not String.IsNullOrWhiteSpace(FindImportMapping(ImportMapping.Actie_ActieStart).SourceField), CDate(FindByName(FindImportMapping(ImportMapping.Actie_ActieStart).SourceField).GetValue(_dataTable(rijnummer))), CType(Nothing, Date?))
                Dim actieEind = If(Not String.IsNullOrWhiteSpace(FindImportMapping(ImportMapping.Actie_ActieEind).SourceField), CDate(FindByName(FindImportMapping(ImportMapping.Actie_ActieEind).SourceField).GetValue(_dataTable(rijnummer))), CType(Nothing, Date?))
                Dim magCombineren = CBool(FindByName(FindImportMapping(ImportMapping.Actie_MagCombineren).SourceField).GetValue(_dataTable(rijnummer)))
                Dim opTotaal = CBool(FindByName(FindImportMapping(ImportMapping.Actie_OpTotaal).SourceField).GetValue(_dataTable(rijnummer)))
                ' The column mapped as `Actie_VastePrijs` supplies the number passed to
                ' `WijzigKortingPercentage` further down.
                Dim percentage = CDec(FindByName(FindImportMapping(ImportMapping.Actie_VastePrijs).SourceField).GetValue(_dataTable(rijnummer)))
                Dim isKorting = CStr(FindByName(FindImportMapping(ImportMapping.Actie_IsKorting).SourceField).GetValue(_dataTable(rijnummer)))
                Dim omschrijvingNl = CStr(FindByName(FindImportMapping(ImportMapping.Actie_OmschrijvingNL).SourceField).GetValue(_dataTable(rijnummer)))
                Dim omschrijvingEn = CStr(FindByName(FindImportMapping(ImportMapping.Actie_OmschrijvingEN).SourceField).GetValue(_dataTable(rijnummer)))
                Dim omschrijvingDe = CStr(FindByName(FindImportMapping(ImportMapping.Actie_OmschrijvingDE).SourceField).GetValue(_dataTable(rijnummer)))
                Dim omschrijvingFr = CStr(FindByName(FindImportMapping(ImportMapping.Actie_OmschrijvingFR).SourceField).GetValue(_dataTable(rijnummer)))
                Dim omschrijvingItalie = CStr(FindByName(FindImportMapping(ImportMapping.Actie_OmschrijvingIT).SourceField).GetValue(_dataTable(rijnummer)))

                ' Starts a new promotion record; every `Wijzig` call below applies to this record
                ' until `Update` stores it.
                ctr.Create()
                ctr.WijzigNaam(naam)
                ctr.WijzigActieStart(actieStart)
                ctr.WijzigActieEinde(actieEind)
                ctr.WijzigAankomstVanaf(aankomstVanaf)
                ctr.WijzigAankomstTotEnMet(aankomstTotEnMet)
                ctr.WijzigMagCombineren(magCombineren)
                ' Only the text "Actie" (in any letter case, because of `Option Compare Text`)
                ' marks the row as not a discount; any other text sets `IsKorting` to True.
                ctr.WijzigIsKorting(isKorting <> "Actie")
                ctr.WijzigCouponcode(code)
                ' A blank coupon code makes it a plain promotion; a non-blank code makes it a
                ' discount code that requires the coupon to be entered.
                If String.IsNullOrWhiteSpace(code) Then
                    ctr.WijzigSoort(Garrofen.ReserveringsProgramma.Controllers.Soort.Actie)
                Else
                    ctr.WijzigSoort(Garrofen.ReserveringsProgramma.Controllers.Soort.Kortingscode)
                    ctr.WijzigCouponCodeNodig(True)
                End If

                ' The flag is inverted: `opTotaal` True means no fixed price, and False means
                ' fixed price.
                ctr.WijzigVastePrijs(Not opTotaal)
                ctr.WijzigKortingPercentage(percentage)
                ' Imported promotions accept arrivals on every weekday; the sheet has no column
                ' for this.
                ctr.WijzigAankomstDagen(DagenVanDeWeek.Iedere)


                'Talen
                Dim allTalen = TaalLijstController.InstanceGet.FetchAll.OrderBy(Function(t) t.ID)
                ' Descriptions are matched to languages by position in ID order: the lowest
                ' language ID gets the NL text, the next EN, then DE, FR and IT.
                Dim omschrijvingPerTaal As String() = {omschrijvingNl, omschrijvingEn, omschrijvingDe, omschrijvingFr, omschrijvingItalie}
                ' The upper bound is capped at index 4, so at most five languages are filled. With
                ' three languages, i runs 0 to 2 and the FR and IT texts are unused; with no
                ' languages the loop does not run.
                For i = 0 To Math.Min(allTalen.Count() - 1, 4) '5 Talen
                    ctr.WijzigOmschrijving(allTalen(i).ID, omschrijvingPerTaal(i))
                Next

                ' Every existing accommodation is linked to the imported promotion.
                For Each acc In AccommodatieLijstController.InstanceGet().FetchAll
                    ctr.WijzigAccommodatie(acc, True)
                Next

                ' A failed save records the row and moves on. The reported number is `rijnummer` +
                ' 2 (index 0 is sheet row 2, after the header row). `Continue For` also skips the
                ' status and progress update for that row.
                Try
                    ctr.Update()
                Catch ex As Exception
                    errors.Add($"Fout gevonden, regel {rijnummer + 2} overgeslagen")
                    Continue For
                End Try

                lblStatus.Text = $"Importeren {naam}"
                ' The progress value is a percentage of `total`, computed with floating division.
                ' For example, `total` 200 and index 49 gives 50 / 2 = 25.
                ProgressBarControl1.EditValue = (rijnummer + 1) / (total / 100)
                ' Lets the form repaint and process input between rows, since the import runs on
                ' the UI thread.
                Application.DoEvents()
            Next

            ctr.DisableNotify = False
        End Using
        ' A single refresh for all listeners after the batch, sent through
        ' `AccommodatieLijstController`.
        AccommodatieLijstController.InstanceGet.Notify(Nothing, CrudActie.Alle)
    End Sub

    ''' <summary>
    ''' Creates one accommodation per data row. It resolves or creates reservation groups by name,
    ''' looks up the owner and country, and falls back to the configured arrival and departure
    ''' times.
    ''' </summary>
    Private Sub ImportAccommodaties()
        ' Used only to turn group names from the sheet into group IDs. `Refresh` loads the current
        ' groups before any lookup.
        Dim refresher = New ReserveringGroepBeheerController(False)
        refresher.Refresh()
        ' Caches country name to ID for this run, so each distinct name is looked up only once. -1
        ' marks a name that was not found.
        Dim landen = New Dictionary(Of String, Integer)

        Using ctr = New AccommodatieBeheerController()
            ctr.DisableNotify = True
            Dim total = _dataTable.Count
            For rijnummer = 0 To _dataTable.Count - 1
                Dim renteGroep = CStr(FindByName(FindImportMapping(ImportMapping.ReserveringsGroep_ReserveringsGroep).SourceField).GetValue(_dataTable(rijnummer)))
                Dim naam = CStr(FindByName(FindImportMapping(ImportMapping.Accommodatie_Naam).SourceField).GetValue(_dataTable(rijnummer)))
                Dim min = CInt(FindByName(FindImportMapping(ImportMapping.Accommodatie_Min).SourceField).GetValue(_dataTable(rijnummer)))
                Dim max = CInt(FindByName(FindImportMapping(ImportMapping.Accommodatie_Max).SourceField).GetValue(_dataTable(rijnummer)))
                Dim huisdierenBeschikbaar = CBool(FindByName(FindImportMapping(ImportMapping.Accommodatie_Huisdieren).SourceField).GetValue(_dataTable(rijnummer)))
                Dim huisdierenMax = CInt(FindByName(FindImportMapping(ImportMapping.Accommodatie_HuisdierenMax).SourceField).GetValue(_dataTable(rijnummer)))
                Dim toon = CBool(FindByName(FindImportMapping(ImportMapping.Accommodatie_OnlineTonen).SourceField).GetValue(_dataTable(rijnummer)))
                Dim eigenaarCode = CStr(FindByName(FindImportMapping(ImportMapping.Accommodatie_Eigenaar).SourceField).GetValue(_dataTable(rijnummer)))
                Dim gbrNr = CInt(FindByName(FindImportMapping(ImportMapping.Accommodatie_GrootboekrekeningNr).SourceField).GetValue(_dataTable(rijnummer)))
                Dim specificatieCode = CStr(FindByName(FindImportMapping(ImportMapping.Accommodatie_Specificatiecode).SourceField).GetValue(_dataTable(rijnummer)))
                Dim kleur = CStr(FindByName(FindImportMapping(ImportMapping.Accommodatie_Kleur).SourceField).GetValue(_dataTable(rijnummer)))
                ' Optional decimal fields stay null when their column is not mapped, leaving the
                ' down payment unset.
                Dim aanbetalingPercentage = If(Not String.IsNullOrWhiteSpace(FindImportMapping(ImportMapping.Accommodatie_AanbetalingPercentage).SourceField), CDec(FindByName(FindImportMapping(ImportMapping.Accommodatie_AanbetalingPercentage).SourceField).GetValue(_dataTable(rijnummer))), CType(Nothing, Decimal?))
                Dim aanbetalingBedrag = If(Not String.IsNullOrWhiteSpace(FindImportMapping(ImportMapping.Accommodatie_AanbetalingBedrag).SourceField), CDec(FindByName(FindImportMapping(ImportMapping.Accommodatie_AanbetalingBedrag).SourceField).GetValue(_dataTable(rijnummer))), CType(Nothing, Decimal?))
                Dim aankomstTijd = If(Not String.IsNullOrWhiteSpace(FindImportMapping(ImportMapping.Accommodatie_AankomstTijd).SourceField), CDate(FindByName(FindImportMapping(ImportMapping.Accommodatie_AankomstTijd).SourceField).GetValue(_dataTable(rijnummer))), CType(Nothing, Date?))
                Dim vertrekTijd = If(Not String.IsNullOrWhiteSpace(FindImportMapping(ImportMapping.Accommodatie_VertrekTijd).SourceField), CDate(FindByName(FindImportMapping(ImportMapping.Accommodatie_VertrekTijd).SourceField).GetValue(_dataTable(rijnummer))), CType(Nothing, Date?))
                Dim uitcontrole = If(Not String.IsNullOrWhiteSpace(FindImportMapping(ImportMapping.Accommodatie_ExcludeFromReports).SourceField), CDate(FindByName(FindImportMapping(ImportMapping.Accommodatie_ExcludeFromReports).SourceField).GetValue(_dataTable(rijnummer))), CType(Nothing, Date?))
                ' Optional flags default to False when no column is mapped for them.
                Dim omzet = If(Not String.IsNullOrWhiteSpace(FindImportMapping(ImportMapping.Accommodatie_OmzetTonen).SourceField), CBool(FindByName(FindImportMapping(ImportMapping.Accommodatie_OmzetTonen).SourceField).GetValue(_dataTable(rijnummer))), False)
                Dim ag = If(Not String.IsNullOrWhiteSpace(FindImportMapping(ImportMapping.Accommodatie_PouleAfrekenenMetEigenaar).SourceField), CBool(FindByName(FindImportMapping(ImportMapping.Accommodatie_PouleAfrekenenMetEigenaar).SourceField).GetValue(_dataTable(rijnummer))), False)
                Dim master = If(Not String.IsNullOrWhiteSpace(FindImportMapping(ImportMapping.Accommodatie_IsMaster).SourceField), CBool(FindByName(FindImportMapping(ImportMapping.Accommodatie_IsMaster).SourceField).GetValue(_dataTable(rijnummer))), False)
                Dim postcode = CStr(FindByName(FindImportMapping(ImportMapping.Accommodatie_Postcode).SourceField).GetValue(_dataTable(rijnummer)))
                Dim adres = CStr(FindByName(FindImportMapping(ImportMapping.Accommodatie_Adres).SourceField).GetValue(_dataTable(rijnummer)))
                Dim plaats = CStr(FindByName(FindImportMapping(ImportMapping.Accommodatie_Plaats).SourceField).GetValue(_dataTable(rijnummer)))
                Dim land = CStr(FindByName(FindImportMapping(ImportMapping.Accommodatie_Land).SourceField).GetValue(_dataTable(rijnummer)))
                Dim websiteUrl = CStr(FindByName(FindImportMapping(ImportMapping.Accommodatie_WebsiteURL).SourceField).GetValue(_dataTable(rijnummer)))
                Dim geocode = CStr(FindByName(FindImportMapping(ImportMapping.Accommodatie_GeoCode).SourceField).GetValue(_dataTable(rijnummer)))
                Dim locatie = CStr(FindByName(FindImportMapping(ImportMapping.Accommodatie_Locatie).SourceField).GetValue(_dataTable(rijnummer)))
                Dim memo = CStr(FindByName(FindImportMapping(ImportMapping.Accommodatie_Memo).SourceField).GetValue(_dataTable(rijnummer)))
                Dim vrijVeld1 = CStr(FindByName(FindImportMapping(ImportMapping.Accommodatie_VrijVeld1).SourceField).GetValue(_dataTable(rijnummer)))
                Dim vrijVeld2 = CStr(FindByName(FindImportMapping(ImportMapping.Accommodatie_VrijVeld2).SourceField).GetValue(_dataTable(rijnummer)))
                Dim vrijVeld3 = CStr(FindByName(FindImportMapping(ImportMapping.Accommodatie_VrijVeld3).SourceField).GetValue(_dataTable(rijnummer)))
                Dim vrijVeld4 = CStr(FindByName(FindImportMapping(ImportMapping.Accommodatie_VrijVeld4).SourceField).GetValue(_dataTable(rijnummer)))
                Dim vrijVeld5 = CStr(FindByName(FindImportMapping(ImportMapping.Accommodatie_VrijVeld5).SourceField).GetValue(_dataTable(rijnummer)))

                ' A non-blank group name is read or created through `refresher` and the
                ' accommodation is created inside that group; otherwise it is created without one.
                If Not String.IsNullOrWhiteSpace(renteGroep) Then
                    Dim rgId As Integer = refresher.ReadOrCreateByNaam(renteGroep)
                    ctr.Create(rgId, False)
                Else
                    ctr.Create(False)
                End If

                ctr.WijzigNaam(naam)
                ctr.wijzigMinAantalpersonen(min)
                ctr.wijzigMaxAantalpersonen(max)
                ctr.wijzigHuisdierenBeschikbaar(huisdierenBeschikbaar)
                ctr.WijzigHuisdierenMax(huisdierenMax)
                ctr.wijzigOnlineTonen(toon)
                ' An owner code that matches no customer throws outside any `Try`. This stops the
                ' whole import, while rows already saved by `Update` remain saved.
                If Not String.IsNullOrWhiteSpace(eigenaarCode) Then
                    Dim eigenaar = KlantLijstController.GetByCode(eigenaarCode)
                    If eigenaar Is Nothing Then
                        Throw New Exception($"Eigenaar {eigenaarCode} bestaat niet")
                    End If
                    ctr.WijzigEigenaar(eigenaar.ID)
                End If
                ctr.WijzigGrootboekrekening(gbrNr)
                ctr.WijzigSpecificatieCode(specificatieCode)
                ' The colour is expected as "R;G;B", for example "255;0;0", which stores opaque
                ' red as an ARGB integer. Too few parts, non-numbers or values outside 0-255
                ' throw, are ignored, and leave the colour unset.
                Try
                    If Not String.IsNullOrWhiteSpace(kleur) Then
                        Dim codes = kleur.Split(";"c)
                        ctr.WijzigKleur(Color.FromArgb(CInt(codes(0)), CInt(codes(1)), CInt(codes(2))).ToArgb())
                    End If
                Catch ex As Exception
                    'negeer
                End Try
                ctr.WijzigAanbetalingspercentage(aanbetalingPercentage)
                ctr.WijzigAanbetalingsbedrag(aanbetalingBedrag)
                ' A null time compares as Nothing, which `If` treats as False. Unmapped times and
                ' dates not after 1-1-1900 therefore take the default arrival time from the
                ' settings.
                If aankomstTijd > #1/1/1900# Then
                    ctr.WijzigAankomsttijd(aankomstTijd)
                Else
                    ctr.WijzigAankomsttijd(InstellingenBeheerController.InstanceGet.GetObservableObject.Aankomsttijd)
                End If
                If vertrekTijd > #1/1/1900# Then
                    ctr.WijzigVertrektijd(vertrekTijd)
                Else
                    ctr.WijzigVertrektijd(InstellingenBeheerController.InstanceGet.GetObservableObject.Vertrektijd)
                End If
                ' Dates before 1-1-1900 are cleared to null; a null value stays null.
                If uitcontrole < #1/1/1900# Then
                    uitcontrole = Nothing
                End If
                ctr.WijzigExlcudeFromReports(uitcontrole)
                ctr.WijzigOmzetTonen(omzet)
                ctr.WijzigAfrekenenUitPoule(ag)
                ctr.WijzigIsMaster(master)

                ctr.WijzigPostcode(postcode)
                ctr.WijzigAdres(adres)
                ctr.WijzigPlaats(plaats)
                If Not String.IsNullOrWhiteSpace(land) Then
                    If Not landen.ContainsKey(land) Then
                        Dim bevestigLand = LandLijstController.FindByNaam(land)
                        If bevestigLand Is Nothing Then
                            ' The first row with an unknown country records an error and skips the
                            ' row before `Update`.
                            landen.Add(land, -1)
                            errors.Add($"Land met naam {land} niet gevonden, regel {rijnummer + 2} overgeslagen")
                            Continue For
                        Else
                            landen.Add(land, bevestigLand.ID)
                        End If
                    End If
                    ' The cached ID is used, so only the first occurrence of a country name
                    ' reaches `LandLijstController`.
                    ctr.WijzigLand(landen(land))
                End If
                ctr.WijzigUrlWebsite(websiteUrl)
                ctr.WijzigGeoCode(geocode)
                ctr.WijzigLocatie(locatie)
                ctr.WijzigMemo(memo)
                ctr.WijzigVrijveld1(vrijVeld1)
                ctr.WijzigVrijveld2(vrijVeld2)
                ctr.WijzigVrijveld3(vrijVeld3)
                ctr.WijzigVrijveld4(vrijVeld4)
                ctr.WijzigVrijveld5(vrijVeld5)
                ' As in `ImportActies`, a save failure is logged with the sheet row number
                ' (`rijnummer` + 2) and the row is skipped without a progress update.
                Try
                    ctr.Update()
                Catch ex As Exception
                    errors.Add($"Fout gevonden, regel {rijnummer + 2} overgeslagen")
                    Continue For
                End Try

                lblStatus.Text = $"Importeren {naam}"
                ' Same percentage formula as in `ImportActies`; a row skipped for a missing
                ' country or a failed save does not advance the bar itself.
                ProgressBarControl1.EditValue = (rijnummer + 1) / (total / 100)
                Application.DoEvents()
            Next

            ctr.DisableNotify = False
        End Using
        ' Notifications were suppressed during the loop, so one `CrudActie.Alle` notification
        ' refreshes accommodation listeners once for the whole batch.
        AccommodatieLijstController.InstanceGet.Notify(Nothing, CrudActie.Alle)
    End Sub
End Class
