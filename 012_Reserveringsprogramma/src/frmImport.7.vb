' Imports reservations from the rows of _dataTable, using one ReserveringBeheerController that
' holds the reservation being built. Consecutive rows with the same cost description (mapping 18)
' form one reservation. The first of these rows opens it, later rows add accommodation and cost
' lines, and a row with another description saves it and starts the next one. Rows with a blank
' description are each saved as a reservation of their own. An earlier reservation with the same
' Vrijveld5 is either replaced or its rows are skipped. Option Compare Text makes the string =
' tests here case-insensitive, while the HashSet lookups stay ordinal.
Option Compare Text

Imports System.IO
Imports Garrofen.Business.Interfaces.Models
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.Spreadsheet
Imports Garrofen.Dto.ReserveringsProgramma
Imports ServiceStack

Partial Public Class frmImport
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Actions"
    ''' <summary>
    ''' Reads each row, groups rows into reservations and saves them, and collects problems in
    ''' errors. An unknown accommodation or a failed save skips one row only. A missing fallback
    ''' customer or any other exception ends the import at once, which also skips the save after the
    ''' loop and the final Notify.
    ''' </summary>
    Private Sub ImportReserveringen()
        ' One controller serves the whole import, and Create, Read, Delete and Update all act on
        ' its current reservation. The order of these calls below therefore decides which
        ' reservation a row changes.
        Using reservering As New ReserveringBeheerController
            reservering.DisableAddEmptyRegel = True
            reservering.DisableChannelsForDelete = True
            Dim totalCount As Integer = _dataTable.Count
            Dim currentRow As DevExpress.DataAccess.Native.Excel.ViewRow
            ' Holds the cost description of the reservation being built. This marker value means
            ' none is open: before the first grouped row, after a failed save, or while rows have
            ' a blank description.
            Dim currentName As String = "+DITISEENNIEUWID+"
            ' Collects descriptions whose earlier reservation already has the same price, so that
            ' their rows are skipped. A HashSet compares ordinally, so unlike the = tests its
            ' lookups are case-sensitive.
            Dim Ignores As New HashSet(Of String)

            ' Only the time of day of these settings is used, to replace the time on KostenVanaf
            ' and KostenTotEnMet. An unset value gives midnight through GetValueOrDefault.
            Dim AankomstTijd = InstellingenBeheerController.InstanceGet.GetObservableObject.Aankomsttijd
            Dim VertrekTijd = InstellingenBeheerController.InstanceGet.GetObservableObject.Vertrektijd

            ' Running total of adults over the accommodations added to the open reservation.
            ' ZetGasten writes it when no guest tags are given.
            Dim ImportIsVolwassen = 0
            ' The guest tags of the reservation being built, from its own rows.
            Dim ImportGasten As String = Nothing
            ' Sets the guest counts of the reservation being built when it is closed, the last one
            ' after the loop: the adults' total of its rows, or its tags when they are given.
            Dim ZetGasten = Sub()
                                ' With blank tags only Volwassen is set, from the summed adults,
                                ' and Kind and Baby keep the reservation's values.
                                If String.IsNullOrWhiteSpace(ImportGasten) Then
                                    reservering.Reservering.Volwassen = ImportIsVolwassen
                                Else
                                    ' Tags are split on ';' and each tag's suffix picks the count,
                                    ' so "2x1;1x2;1x3" gives 2 adults, 1 child and 1 baby. A tag
                                    ' without a suffix is passed over. A tag whose rest is not a
                                    ' number makes Integer.Parse throw, and the caller's Catch
                                    ' logs it.
                                    Dim tags = ImportGasten.Split(";")
                                    For Each tag As String In tags
                                        If tag.Contains("x1") Then
                                            reservering.Reservering.Volwassen = Integer.Parse(tag.Replace("x1", ""))
                                        End If
                                        If tag.Contains("x2") Then
                                            reservering.Reservering.Kind = Integer.Parse(tag.Replace("x2", ""))
                                        End If
                                        If tag.Contains("x3") Then
                                            reservering.Reservering.Baby = Integer.Parse(tag.Replace("x3", ""))
                                        End If
                                    Next

                                End If
                            End Sub
            For importindex As Integer = 0 To totalCount - 1
                currentRow = _dataTable(importindex)
                ' Rows whose accommodation name cell is DBNull are passed over silently, with no
                ' error, no status text and no progress update.
                If IsDBNull(FindByName(FindImportMapping(0).SourceField).GetValue(currentRow)) = False Then
                    Try
                        ' Name, customer code and the two stay dates (mappings 0, 1, 3 and 4) are
                        ' read without checking that their columns are mapped. A value that does
                        ' not convert throws into the outer Catch, which ends the import.
                        Dim Naam As String = FindByName(FindImportMapping(0).SourceField).GetValue(currentRow)
                        Dim Aankomstdatum As Date = FindByName(FindImportMapping(3).SourceField).GetValue(currentRow)
                        Dim VertrekDatum As Date = FindByName(FindImportMapping(4).SourceField).GetValue(currentRow)
                        ' Optional fields follow one pattern: a blank SourceField gives Nothing,
                        ' otherwise the cell is converted. Wrapping the result in New Date?() or
                        ' New Decimal?() keeps that Nothing from turning into a default value.
                        Dim KostenVanaf As Date? = If(String.IsNullOrWhiteSpace(FindImportMapping(19).SourceField), Nothing, New Date?(CDate(FindByName(FindImportMapping(19).SourceField).GetValue(currentRow))))
                        Dim KostenTotEnMet As Date? = If(String.IsNullOrWhiteSpace(FindImportMapping(20).SourceField), Nothing, New Date?(CDate(FindByName(FindImportMapping(20).SourceField).GetValue(currentRow))))
                        Dim Code As String = FindByName(FindImportMapping(1).SourceField).GetValue(currentRow)
                        ' Here the If operator takes the type Date, so an unmapped column gives a
                        ' Datum holding Date.MinValue rather than no value.
                        Dim Datum As Date? = If(String.IsNullOrWhiteSpace(FindImportMapping(2).SourceField), Nothing, CDate(FindByName(FindImportMapping(2).SourceField).GetValue(currentRow)))
                        Dim Volwassenen As Integer? = If(String.IsNullOrWhiteSpace(FindImportMapping(5).SourceField), Nothing, New Integer?(CInt(FindByName(FindImportMapping(5).SourceField).GetValue(currentRow))))
                        Dim Emailadres As String = If(String.IsNullOrWhiteSpace(FindImportMapping(23).SourceField), Nothing, CStr(FindByName(FindImportMapping(23).SourceField).GetValue(currentRow)))
                        Dim Memo As String = If(String.IsNullOrWhiteSpace(FindImportMapping(6).SourceField), Nothing, CStr(FindByName(FindImportMapping(6).SourceField).GetValue(currentRow)))
                        Dim MemoIntern As String = If(String.IsNullOrWhiteSpace(FindImportMapping(7).SourceField), Nothing, CStr(FindByName(FindImportMapping(7).SourceField).GetValue(currentRow)))
                        Dim Vrijveld1 As String = If(String.IsNullOrWhiteSpace(FindImportMapping(8).SourceField), Nothing, CStr(FindByName(FindImportMapping(8).SourceField).GetValue(currentRow)))
                        Dim Vrijveld2 As String = If(String.IsNullOrWhiteSpace(FindImportMapping(9).SourceField), Nothing, CStr(FindByName(FindImportMapping(9).SourceField).GetValue(currentRow)))
                        Dim Vrijveld3 As String = If(String.IsNullOrWhiteSpace(FindImportMapping(10).SourceField), Nothing, CStr(FindByName(FindImportMapping(10).SourceField).GetValue(currentRow)))
                        Dim Vrijveld4 As String = If(String.IsNullOrWhiteSpace(FindImportMapping(11).SourceField), Nothing, CStr(FindByName(FindImportMapping(11).SourceField).GetValue(currentRow)))
                        Dim Vrijveld5 As String = If(String.IsNullOrWhiteSpace(FindImportMapping(12).SourceField), Nothing, CStr(FindByName(FindImportMapping(12).SourceField).GetValue(currentRow)))
                        Dim Bron As String = If(String.IsNullOrWhiteSpace(FindImportMapping(13).SourceField), Nothing, CStr(FindByName(FindImportMapping(13).SourceField).GetValue(currentRow)))
                        Dim KostenPrijs As Decimal? = If(String.IsNullOrWhiteSpace(FindImportMapping(14).SourceField), Nothing, New Decimal?(CDec(FindByName(FindImportMapping(14).SourceField).GetValue(currentRow))))
                        Dim KostenCode As String = If(String.IsNullOrWhiteSpace(FindImportMapping(15).SourceField), Nothing, CStr(FindByName(FindImportMapping(15).SourceField).GetValue(currentRow)))
                        Dim KostenPerPersoon As Decimal? = If(String.IsNullOrWhiteSpace(FindImportMapping(16).SourceField), Nothing, New Decimal?(CDec(FindByName(FindImportMapping(16).SourceField).GetValue(currentRow))))
                        Dim KostenTermijnen As Decimal? = If(String.IsNullOrWhiteSpace(FindImportMapping(17).SourceField), Nothing, New Decimal?(CDec(FindByName(FindImportMapping(17).SourceField).GetValue(currentRow))))
                        Dim KostenOmschrijving As String = If(String.IsNullOrWhiteSpace(FindImportMapping(18).SourceField), Nothing, CStr(FindByName(FindImportMapping(18).SourceField).GetValue(currentRow)))
                        Dim KostenOpmerking As String = If(String.IsNullOrWhiteSpace(FindImportMapping(21).SourceField), Nothing, CStr(FindByName(FindImportMapping(21).SourceField).GetValue(currentRow)))
                        Dim Kleur As Integer? = If(String.IsNullOrWhiteSpace(FindImportMapping(22).SourceField), Nothing, New Integer?(CInt(FindByName(FindImportMapping(22).SourceField).GetValue(currentRow))))

                        ' DoEvents lets the form repaint the status text during the long loop.
                        lblStatus.Text = $"Importeren {Naam} {Aankomstdatum:d}/{VertrekDatum:d} klant:{Code} "
                        Application.DoEvents()

                        ' A description already marked as imported skips the row before any
                        ' lookups.
                        If Ignores.Contains(KostenOmschrijving) Then
                            Continue For
                        End If

                        ' An unknown accommodation name logs the row number and skips only this
                        ' row, and later rows are still read.
                        Dim accommodatie = AccommodatieLijstController.InstanceGet.GetByNaam(Naam)
                        If accommodatie Is Nothing Then
                            errors.Add($"Accommodatie met naam {Naam} niet gevonden, gestopt bij regel {importindex + 1}")
                            Continue For
                        End If

                        ' An unknown customer code falls back to customer "-1". Only when that
                        ' customer does not exist either does the import stop, leaving the open
                        ' reservation unsaved.
                        Dim klant = KlantLijstController.GetByCode(Code)
                        If klant Is Nothing Then
                            klant = KlantLijstController.GetByCode("-1")
                            If klant Is Nothing Then
                                errors.Add($"Klant met code {Code} niet gevonden, gestopt bij regel {importindex + 1} (maak klant -1 aan om daar onbekende klantnummers aan te koppelen).")
                                Exit Sub
                            End If
                        End If

                        reservering.DisableAddEmptyRegel = True
                        ' A different description while a reservation is open closes that
                        ' reservation: its guest counts are set, it is saved, and a new one starts
                        ' for this row. For example, descriptions A, A, B give reservation A from
                        ' the first two rows, saved when B arrives. Under Option Compare Text "a"
                        ' equals "A", and Nothing equals an empty string.
                        If Not (currentName = "+DITISEENNIEUWID+") AndAlso Not (KostenOmschrijving = currentName) Then
                            Try
                                ZetGasten()

                                reservering.Update(UpdateCheckAction.None, False, True, True)
                            Catch ex As Exception
                                errors.Add($"regel {importindex + 1} niet verwerkt: {ex.Message}")
                                currentName = "+DITISEENNIEUWID+"
                                ' The failed reservation's adults and tags are not the next one's.
                                ImportIsVolwassen = 0
                                ImportGasten = Nothing
                                reservering.Create()
                                Continue For
                            End Try

                            ' When the description equals Vrijveld5, a saved reservation with that
                            ' Vrijveld5 and an accommodation line (RegelSoort 1) for this
                            ' accommodation is looked up. A different price deletes it so that
                            ' this import replaces it. An equal price marks the description
                            ' ignored and skips this row and the later ones. A KostenPrijs of
                            ' Nothing makes the <> test Nothing, which If treats as False, so the
                            ' old reservation is kept.
                            If KostenOmschrijving = Vrijveld5 Then
                                Using uow = New UnitOfWork(DatabaseController.ConnectionStringEF)
                                    Dim entities = (From r In uow.Reservering.AsNoTracking Join rr In uow.ReserveringRegel.AsNoTracking On r.ID Equals rr.Reservering Where r.Vrijveld5 = Vrijveld5 AndAlso rr.RegelSoort = 1 AndAlso rr.Accommodatie.Value = accommodatie.ID Select New With {r.ID, rr.PrijsInclusief}).FirstOrDefault
                                    If entities IsNot Nothing Then
                                        ' ID converts to Boolean here, so a nonzero ID counts as
                                        ' found.
                                        If entities.ID Then
                                            If KostenPrijs <> entities.PrijsInclusief Then
                                                ' Read loads the old reservation into the controller
                                                ' so that Delete removes it, and Create below then
                                                ' replaces it as the current reservation.
                                                reservering.Read(entities.ID)
                                                reservering.Delete()
                                            Else
                                                Ignores.Add(KostenOmschrijving)
                                                Continue For
                                            End If
                                        End If
                                    End If
                                End Using
                            End If
                            ' Restarts the adult total for the new reservation. Each reservation
                            ' receives its own total when it is closed, the last one after the loop.
                            ImportIsVolwassen = 0

                            ' Starts the next reservation with this row's customer, dates, booking
                            ' date and colour.
                            reservering.Create()

                            reservering.WijzigKlant(klant, True)
                            reservering.WijzigAankomstDatum(Aankomstdatum)
                            reservering.WijzigVertrekDatum(VertrekDatum)
                            ' An unmapped booking-date column arrives as Date.MinValue, which is
                            ' replaced by the current date and time.
                            reservering.WijzigDatum(If(Datum = DateTime.MinValue, Date.Now, Datum))
                            reservering.WijzigKleur(Kleur)

                            currentName = KostenOmschrijving
                        End If

                        ' Handles the case where no reservation is open: the first grouped row, a
                        ' row after a failed save, or a row with a blank description. The same
                        ' Vrijveld5 check runs, and then a reservation is created. A blank
                        ' description leaves currentName at the marker, so the row is saved on its
                        ' own further down.
                        If currentName = "+DITISEENNIEUWID+" Then
                            'accommodtie al geboekt zoek naar ID en verweiderar als er iets anders in gezet is.
                            If KostenOmschrijving = Vrijveld5 Then
                                Using uow = New UnitOfWork(DatabaseController.ConnectionStringEF)
                                    Dim entities = (From r In uow.Reservering.AsNoTracking Join rr In uow.ReserveringRegel.AsNoTracking On r.ID Equals rr.Reservering Where r.Vrijveld5 = Vrijveld5 AndAlso rr.RegelSoort = 1 AndAlso rr.Accommodatie.Value = accommodatie.ID Select New With {r.ID, rr.PrijsInclusief}).FirstOrDefault
                                    If entities IsNot Nothing Then
                                        If entities.ID Then
                                            If KostenPrijs <> entities.PrijsInclusief Then
                                                reservering.Read(entities.ID)
                                                reservering.Delete()
                                            Else
                                                Ignores.Add(KostenOmschrijving)
                                                Continue For
                                            End If
                                        End If
                                    End If
                                End Using
                            End If

                            reservering.Create()

                            reservering.WijzigKlant(klant, True)
                            reservering.WijzigAankomstDatum(Aankomstdatum)
                            reservering.WijzigVertrekDatum(VertrekDatum)
                            reservering.WijzigDatum(If(Datum, Date.Now))
                            reservering.WijzigKleur(Kleur)

                            If Not String.IsNullOrWhiteSpace(KostenOmschrijving) Then
                                currentName = KostenOmschrijving
                            End If
                        End If

                        ' The row belongs to the reservation being built: its tags are that
                        ' reservation's, not the one it closed.
                        ImportGasten = Emailadres

                        Dim kostenvanaftotenmet As Boolean = KostenVanaf.HasValue AndAlso KostenTotEnMet.HasValue

                        Dim gevonden = False
                        Dim regeladded As Integer
                        Dim regel As ExtraKosten
                        ' An accommodation line is added once per reservation. A later row of the
                        ' same group for the same accommodation adds no line and no adults, but
                        ' still adds its cost lines and overwrites the reservation fields.
                        If reservering.Reservering.ReserveringRegel.Any(Function(rr) rr.Accommodatie.HasValue AndAlso rr.Accommodatie.Value = accommodatie.ID) = False Then

                            If reservering.Reservering.ReserveringRegel.Any(Function(rr) (rr.RegelSoort = RegelSoort.Accommodatie OrElse rr.RegelSoort = RegelSoort.Terrein) AndAlso (rr.Accommodatie.HasValue AndAlso rr.Accommodatie.Value = accommodatie.ID)) = False Then
                                ' Adults add up over the reservation's accommodations, counting 1
                                ' when the column is unmapped or empty. For example, rows with 2
                                ' and 3 adults give a Volwassen of 5 when no tags are set.
                                ImportIsVolwassen = ImportIsVolwassen + Volwassenen.GetValueOrDefault(1)
                            Else
                                gevonden = True
                            End If

                            regeladded = reservering.AddAccommodatie(accommodatie.ID, False, Nothing, Nothing, False)
                            If KostenVanaf.HasValue Then
                                ' With gevonden set, the start time becomes the departure time
                                ' plus one minute, so 10:00 gives 10:01. Otherwise the arrival
                                ' time of day is used, such as 15:00, with seconds at zero.
                                If gevonden Then
                                    Dim newtime = VertrekTijd.GetValueOrDefault().AddMinutes(1)
                                    KostenVanaf = New Date(KostenVanaf.Value.Year, KostenVanaf.Value.Month, KostenVanaf.Value.Day, newtime.Hour, newtime.Minute, 0)

                                Else
                                    KostenVanaf = New Date(KostenVanaf.Value.Year, KostenVanaf.Value.Month, KostenVanaf.Value.Day, AankomstTijd.GetValueOrDefault().Hour, AankomstTijd.GetValueOrDefault().Minute, 0)
                                End If

                                reservering.WijzigKostenVanaf(regeladded, KostenVanaf)
                            End If
                            ' The end date goes on the first line that refers to this
                            ' accommodation, found again rather than taken from the value
                            ' AddAccommodatie returned.
                            regeladded = reservering.Reservering.ReserveringRegel.IndexOf(reservering.Reservering.ReserveringRegel.Where(Function(rr) rr.Accommodatie.HasValue AndAlso rr.Accommodatie.Value = accommodatie.ID).FirstOrDefault)

                            If KostenTotEnMet.HasValue Then
                                ' Keeps the date of KostenTotEnMet but takes the departure time of
                                ' day, with seconds at zero.
                                KostenTotEnMet = New Date(KostenTotEnMet.Value.Year, KostenTotEnMet.Value.Month, KostenTotEnMet.Value.Day, VertrekTijd.GetValueOrDefault().Hour, VertrekTijd.GetValueOrDefault().Minute, 0)
                                reservering.WijzigKostenTotEnMet(regeladded, KostenTotEnMet)
                            End If
                            ' The description and price go on the accommodation's own line (the
                            ' line whose PrijsInclusief the Vrijveld5 check above compares).
                            regeladded = reservering.Reservering.ReserveringRegel.IndexOf(reservering.Reservering.ReserveringRegel.Where(Function(rr) rr.Accommodatie.HasValue AndAlso rr.Accommodatie.Value = accommodatie.ID AndAlso rr.RegelSoort = RegelSoort.Accommodatie).FirstOrDefault)

                            ' Prefixes the line's description with the row's adults and appends
                            ' the remark. For example, 4 adults, "Chalet" and the remark
                            ' "Zeezicht" give "4 pers. Chalet : Zeezicht". If no line has
                            ' RegelSoort Accommodatie, IndexOf gives -1, the indexer throws and
                            ' the outer Catch ends the import.
                            reservering.WijzigOmschrijving(regeladded, $"{Volwassenen} pers. {reservering.Reservering.ReserveringRegel(regeladded).Omschrijving}")
                            If Not String.IsNullOrWhiteSpace(KostenOpmerking) Then
                                reservering.WijzigOmschrijving(regeladded, $"{reservering.Reservering.ReserveringRegel(regeladded).Omschrijving} : {KostenOpmerking}")
                            End If
                            ' KostenPrijs becomes the unit price of the accommodation line, the
                            ' value a later import's Vrijveld5 check compares against.
                            reservering.WijzigEenheidPrijs(regeladded, KostenPrijs)
                            reservering.LockRow(regeladded, True)
                        End If
                        ' A cost line is added when a cost code is given or the per-person amount
                        ' is nonzero. With the code blank and the amount column unmapped, the <>
                        ' test is Nothing, OrElse yields Nothing, and no line is added.
                        If String.IsNullOrWhiteSpace(KostenCode) = False OrElse KostenPerPersoon <> 0 Then
                            regeladded = reservering.AddReserveringRegel(RegelSoort.Kosten)
                            ' An unknown or blank cost code falls back to the cost "Algemeen".
                            regel = KostenLijstController.GetKostenByCode(KostenCode)
                            If regel Is Nothing Then
                                regel = KostenLijstController.GetKostenByCode("Algemeen")
                            End If
                            reservering.WijzigCode(regeladded, regel)
                            reservering.WijzigEenheidPrijs(regeladded, KostenPerPersoon)
                            ' The quantity is KostenTermijnen, or 1 when unmapped, and the unit
                            ' price is the per-person amount.
                            reservering.WijzigAantal(regeladded, KostenTermijnen.GetValueOrDefault(1))
                            reservering.WijzigTermijn(regeladded, Nothing)
                            ' If the chosen cost leaves the line without a description, the row's
                            ' own code text is used.
                            If String.IsNullOrWhiteSpace(reservering.Reservering.ReserveringRegel(regeladded).Omschrijving) Then
                                reservering.WijzigOmschrijving(regeladded, KostenCode)
                            End If
                            reservering.LockRow(regeladded, True)
                        End If
                        ' Reservation-level fields are written on every row, so within a group the
                        ' last row's values remain.
                        reservering.WijzigMemo(Memo)
                        reservering.WijzigMemoIntern(MemoIntern)
                        reservering.WijzigVrijveld1(Vrijveld1)
                        reservering.WijzigVrijveld2(Vrijveld2)
                        reservering.WijzigVrijveld3(Vrijveld3)
                        reservering.WijzigVrijveld4(Vrijveld4)
                        reservering.WijzigVrijveld5(Vrijveld5)
                        reservering.WijzigBron(Bron)

                        ' Mapping 24 names the first extra-cost column. That column and every
                        ' column to its right are read as costs whose code is the column header,
                        ' matched case-insensitively. A header with no matching cost throws, which
                        ' ends the whole import.
                        If String.IsNullOrWhiteSpace(FindImportMapping(24).SourceField) = False Then
                            Dim startextracosts = _dataTable.Columns.FirstOrDefault(Function(c) c.Name = FindImportMapping(24).SourceField)
                            If startextracosts IsNot Nothing Then
                                Dim startindex = _dataTable.Columns.IndexOf(startextracosts)
                                Dim reservingRegelIndex As Integer = 0
                                While startindex < _dataTable.Columns.Count
                                    reservingRegelIndex = reservering.AddReserveringRegel(RegelSoort.Kosten)
                                    Dim extracost = KostenLijstController.GetKostenByCode(_dataTable.Columns(startindex).Name)

                                    If extracost Is Nothing Then
                                        Throw New Exception($"Extra kosten with code {_dataTable.Columns(startindex).Name} not found")
                                    End If

                                    ' A column whose cell is Nothing or 0 only advances
                                    ' startindex. Any other value sets the code, unit price, a
                                    ' quantity of 1 and no term on the line added for that column.
                                    If _dataTable.Columns(startindex).GetValue(currentRow) Is Nothing Then
                                        startindex = startindex + 1
                                    Else
                                        If CType(_dataTable.Columns(startindex).GetValue(currentRow), Decimal) = 0 Then
                                            startindex = startindex + 1
                                        Else

                                            reservering.WijzigCode(reservingRegelIndex, extracost)
                                            reservering.WijzigEenheidPrijs(reservingRegelIndex, CType(_dataTable.Columns(startindex).GetValue(currentRow), Decimal))
                                            reservering.WijzigAantal(reservingRegelIndex, 1)
                                            reservering.WijzigTermijn(reservingRegelIndex, Nothing)
                                            reservering.LockRow(reservingRegelIndex, True)
                                            startindex = startindex + 1
                                        End If
                                    End If
                                End While

                            End If
                        End If

                        ' Set here and cleared only after the loop, and the list gets a single
                        ' Notify with CrudActie.Alle once the controller is disposed.
                        reservering.DisableNotify = True
                        ' Rows without a group are saved at once, with other Update arguments than
                        ' a closed group, and a failure skips only that row.
                        If currentName = "+DITISEENNIEUWID+" Then
                            Try
                                reservering.Update(UpdateCheckAction.None, True, True, False)
                            Catch ex As Exception
                                errors.Add($"regel {importindex + 1} niet verwerkt: {ex.Message}")
                                Continue For
                            End Try
                        End If
                        lblStatus.Text = $"Importeren {Naam} {Aankomstdatum:d}/{VertrekDatum:d} klant:{Code} "
                        ' Gives the percentage of rows done: with 200 rows, the 50th row gives 50
                        ' / 2 = 25. '/' divides in floating point, and CInt rounds to the nearest
                        ' integer.
                        ProgressBarControl1.EditValue = CInt((importindex + 1) / (totalCount / 100))
                        Application.DoEvents()
                    Catch ex As Exception
                        errors.Add($"Gestopt bij regel {importindex + 1} met verwerken: {ex.Message}")
                        Exit Sub
                    End Try
                End If
            Next


            ' Closes the reservation still open after the last row, as a new description would
            ' inside the loop.
            Try
                ZetGasten()
                reservering.Update(UpdateCheckAction.None, False, True, True)
            Catch ex As Exception
                errors.Add($"laatste regel niet verwerkt: {ex.Message}")
            End Try

            reservering.DisableNotify = False
        End Using

        ' Runs only when the loop has finished, since both early Exit Sub paths leave before
        ' reaching it.
        ReserveringLijstController.InstanceGet.Notify(Nothing, CrudActie.Alle)
    End Sub

#End Region
End Class
