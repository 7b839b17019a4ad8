' Imports spreadsheet rows that are already loaded into _dataTable (sheet 1) and _dataTable2
' (sheet 2) into the database. ImportNachtPrijzen turns each sheet-1 row into a one-night price
' and applies its weekday prices to every accommodation ID listed on sheet 2. ImportBetalingen
' adds one payment per row to a reservation found by number or by name. Both routines locate
' columns through FindImportMapping and FindByName and save row by row. After each row they update
' lblStatus and ProgressBarControl1 and call Application.DoEvents. Option Compare Text makes the
' Select Case day codes below match regardless of case.
Option Compare Text

Imports System.Data.SqlClient
Imports System.IO
Imports DevExpress.Utils
Imports DevExpress.DataAccess.Excel
Imports Garrofen.Reserveringsprogramma.Controllers
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports DevExpress.DataAccess.Native.Excel
Imports DevExpress.XtraEditors
Imports ServiceStack
Imports KellermanSoftware.CompareNetObjects

Partial Public Class frmImport
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Each sheet-1 row gives a period, seven optional day prices, departure days and arrival days.
    ''' A price is looked up by its generated name and reused, so importing the same period again
    ''' overwrites that price instead of adding a second one.
    ''' </summary>
    Private Sub ImportNachtPrijzen()
        Dim aantalRecords As Integer = _dataTable.Count
        Dim prijsIdTemp As Integer = 0
        Dim accIdNr As Integer
        ' Starts at 1 and is incremented after each saved row, so the progress bar reaches 100 on
        ' the last row.
        Dim i As Integer = 1
        Dim accIdPos As ViewColumn = Nothing

        ' Sheet 2 is checked first so that a malformed file fails before any prompt or database
        ' work.
        If _dataTable2 Is Nothing Then
            Throw New Exception("Ongeldig bestandsformaat, Blad 2 ontbreekt")
        End If

        ' The comparison is case-insensitive through ToLower. If several columns are named id, the
        ' last one is used.
        For Each c As ViewColumn In _dataTable2.Columns
            If c.Name.ToLower = "id" Then
                accIdPos = c
            End If
        Next

        If accIdPos Is Nothing Then
            Throw New Exception("Ongeldig bestandsformaat, ID kolom op Blad 2 ontbreekt")
        End If

        Dim accLjst As New List(Of String)

        ' Used only to build the names in the confirmation prompt. Sheet-2 IDs with no matching
        ' accommodation are missing from the prompt but still receive prices in the loop further
        ' down.
        Dim accoms = AccommodatieLijstController.InstanceGet.FetchAll()

        For j As Integer = 0 To _dataTable2.Count - 1
            Dim accom = accoms _
            .Where(Function(x) x.ID = CInt(accIdPos.GetValue(_dataTable2(j)))) _
            .FirstOrDefault

            If accom IsNot Nothing Then
                accLjst.Add(accom.Naam)
            End If
        Next

        ' Only Yes starts the import. No and Cancel both return without changing anything.
        If XtraMessageBox.Show(Me, $"Er worden prijzen geimporteerd voor de volgende accommodaties:{Environment.NewLine}{accLjst.Join(",")}, wilt u doorgaan?", "Prijzen importeren?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
            Using prijsConn As New PrijsBeheerController
                For k As Integer = 0 To _dataTable.Count - 1
                    ' Mappings 0 and 1 supply the period start and end. CDate throws on a cell
                    ' that is not a date, which stops the import; rows before it have already been
                    ' passed to Update.
                    Dim vanaf As DateTime = CDate(FindByName(FindImportMapping(0).SourceField).GetValue(_dataTable(k)))
                    Dim tot As DateTime = CDate(FindByName(FindImportMapping(1).SourceField).GetValue(_dataTable(k)))
                    ' The name is both dates in the current culture's short date format followed
                    ' by " - 1n". Because it is also the lookup key, a different date format
                    ' produces a different name and therefore a new price.
                    Dim prijsNaam As String = $"{vanaf:d} {tot:d} - 1n"

                    ' A short-lived UnitOfWork is used just for this lookup. Only prices with
                    ' IsDeleted = Nothing match, and FirstOrDefault yields 0 when none do.
                    Using uw As New UnitOfWork(DatabaseController.ConnectionStringEF)
                        prijsIdTemp = uw.Prijs.FindWhere(Function(p) p.Naam = prijsNaam AndAlso p.IsDeleted = Nothing _
                        ).Select(Function(p) p.ID).FirstOrDefault
                    End Using

                    ' 0 means no existing price, so Create starts a new one. Otherwise Read loads
                    ' the existing price and the Wijzig calls below overwrite it.
                    If prijsIdTemp = 0 Then
                        'Nieuw
                        prijsConn.Create()
                    Else
                        prijsConn.Read(prijsIdTemp)
                    End If

                    ' An empty cell gives Nothing, which leaves that weekday without a price. A
                    ' non-numeric cell makes CDec throw.
                    Dim maPrijs As Decimal? = If(FindByName("maandag").GetValue(_dataTable(k)) IsNot Nothing, CDec(FindByName("maandag").GetValue(_dataTable(k))), New Decimal?)
                    Dim diPrijs As Decimal? = If(FindByName("dinsdag").GetValue(_dataTable(k)) IsNot Nothing, CDec(FindByName("dinsdag").GetValue(_dataTable(k))), New Decimal?)
                    Dim woPrijs As Decimal? = If(FindByName("woensdag").GetValue(_dataTable(k)) IsNot Nothing, CDec(FindByName("woensdag").GetValue(_dataTable(k))), New Decimal?)
                    Dim doPrijs As Decimal? = If(FindByName("donderdag").GetValue(_dataTable(k)) IsNot Nothing, CDec(FindByName("donderdag").GetValue(_dataTable(k))), New Decimal?)
                    Dim vrPrijs As Decimal? = If(FindByName("vrijdag").GetValue(_dataTable(k)) IsNot Nothing, CDec(FindByName("vrijdag").GetValue(_dataTable(k))), New Decimal?)
                    Dim zaPrijs As Decimal? = If(FindByName("zaterdag").GetValue(_dataTable(k)) IsNot Nothing, CDec(FindByName("zaterdag").GetValue(_dataTable(k))), New Decimal?)
                    Dim zoPrijs As Decimal? = If(FindByName("zondag").GetValue(_dataTable(k)) IsNot Nothing, CDec(FindByName("zondag").GetValue(_dataTable(k))), New Decimal?)

                    ' Each weekday that has a price adds its flag. For example, prices only for
                    ' Friday and Saturday give Vrijdag Or Zaterdag.
                    Dim actiefDagen As DagenVanDeWeek = CType(0, DagenVanDeWeek)
                    If maPrijs.HasValue Then actiefDagen = actiefDagen Or DagenVanDeWeek.Maandag
                    If diPrijs.HasValue Then actiefDagen = actiefDagen Or DagenVanDeWeek.Dinsdag
                    If woPrijs.HasValue Then actiefDagen = actiefDagen Or DagenVanDeWeek.Woensdag
                    If doPrijs.HasValue Then actiefDagen = actiefDagen Or DagenVanDeWeek.Donderdag
                    If vrPrijs.HasValue Then actiefDagen = actiefDagen Or DagenVanDeWeek.Vrijdag
                    If zaPrijs.HasValue Then actiefDagen = actiefDagen Or DagenVanDeWeek.Zaterdag
                    If zoPrijs.HasValue Then actiefDagen = actiefDagen Or DagenVanDeWeek.Zondag

                    ' Departure days are separated by semicolons, for example "vr;zo". Arrival
                    ' days are separated by spaces because each one may carry its own ";minimum"
                    ' part.
                    Dim vertrekdagen() = CStr(FindByName("vertrekdagen").GetValue(_dataTable(k))).Split(";"c)
                    Dim aankomstdagen() = CStr(FindByName("aankomstdagen").GetValue(_dataTable(k))).Split(" "c)

                    Dim vertrekDagenList As DagenVanDeWeek = CType(0, DagenVanDeWeek)
                    For Each vd As String In vertrekdagen
                        ' Any token that is not a day code throws and ends the import. That
                        ' includes an empty cell, which CStr turns into an empty string, and the
                        ' empty token left by a trailing semicolon.
                        Select Case vd
                            Case "ma"
                                vertrekDagenList = vertrekDagenList Or DagenVanDeWeek.Maandag
                            Case "di"
                                vertrekDagenList = vertrekDagenList Or DagenVanDeWeek.Dinsdag
                            Case "wo"
                                vertrekDagenList = vertrekDagenList Or DagenVanDeWeek.Woensdag
                            Case "do"
                                vertrekDagenList = vertrekDagenList Or DagenVanDeWeek.Donderdag
                            Case "vr"
                                vertrekDagenList = vertrekDagenList Or DagenVanDeWeek.Vrijdag
                            Case "za"
                                vertrekDagenList = vertrekDagenList Or DagenVanDeWeek.Zaterdag
                            Case "zo"
                                vertrekDagenList = vertrekDagenList Or DagenVanDeWeek.Zondag
                            Case Else
                                Throw New Exception("Ongeldig bestandsformaat, vertrekdag niet gevonden")
                        End Select
                    Next

                    Dim aankomstDagenList As DagenVanDeWeek = CType(0, DagenVanDeWeek)
                    ' Dictionary.Add throws on a duplicate key, so naming the same arrival day
                    ' twice in one cell stops the import.
                    Dim minAantalNachten As New Dictionary(Of DagenVanDeWeek, Integer?)
                    For Each ad As String In aankomstdagen
                        Dim aankomstDag As String = ""
                        Dim minDagen? As Integer = Nothing

                        ' For example, "za;7 ma" gives Saturday with minimum 7 and Monday with no
                        ' minimum. Integer.Parse throws if the part after the semicolon is not a
                        ' whole number, and anything after a second semicolon is ignored.
                        If ad.Contains(";") Then
                            aankomstDag = ad.Split(";"c)(0)
                            minDagen = Integer.Parse(ad.Split(";"c)(1))
                        Else
                            aankomstDag = ad
                        End If

                        Select Case aankomstDag
                            Case "ma"
                                minAantalNachten.Add(DagenVanDeWeek.Maandag, minDagen)
                                aankomstDagenList = aankomstDagenList Or DagenVanDeWeek.Maandag
                            Case "di"
                                minAantalNachten.Add(DagenVanDeWeek.Dinsdag, minDagen)
                                aankomstDagenList = aankomstDagenList Or DagenVanDeWeek.Dinsdag
                            Case "wo"
                                minAantalNachten.Add(DagenVanDeWeek.Woensdag, minDagen)
                                aankomstDagenList = aankomstDagenList Or DagenVanDeWeek.Woensdag
                            Case "do"
                                minAantalNachten.Add(DagenVanDeWeek.Donderdag, minDagen)
                                aankomstDagenList = aankomstDagenList Or DagenVanDeWeek.Donderdag
                            Case "vr"
                                minAantalNachten.Add(DagenVanDeWeek.Vrijdag, minDagen)
                                aankomstDagenList = aankomstDagenList Or DagenVanDeWeek.Vrijdag
                            Case "za"
                                minAantalNachten.Add(DagenVanDeWeek.Zaterdag, minDagen)
                                aankomstDagenList = aankomstDagenList Or DagenVanDeWeek.Zaterdag
                            Case "zo"
                                minAantalNachten.Add(DagenVanDeWeek.Zondag, minDagen)
                                aankomstDagenList = aankomstDagenList Or DagenVanDeWeek.Zondag
                            Case Else
                                Throw New Exception("Ongeldig bestandsformaat, vertrekdag niet gevonden")
                        End Select
                    Next

                    ' WijzigAantalNachten(1) marks every imported price as a one-night price,
                    ' matching the " - 1n" suffix in the name.
                    prijsConn.WijzigNaam(prijsNaam)
                    prijsConn.WijzigAankomstDagen(aankomstDagenList)
                    prijsConn.WijzigActiefDagen(actiefDagen)
                    prijsConn.WijzigVertrekDagen(vertrekDagenList)
                    prijsConn.WijzigAantalNachten(1)

                    ' Only days listed as arrival days get a minimum. A day listed without ";n"
                    ' gets 0 through GetValueOrDefault, and unlisted days keep whatever the loaded
                    ' price already had.
                    If minAantalNachten.ContainsKey(DagenVanDeWeek.Maandag) Then prijsConn.WijzigMinAantalNachtenMa(minAantalNachten(DagenVanDeWeek.Maandag).GetValueOrDefault)
                    If minAantalNachten.ContainsKey(DagenVanDeWeek.Dinsdag) Then prijsConn.WijzigMinAantalNachtenDi(minAantalNachten(DagenVanDeWeek.Dinsdag).GetValueOrDefault)
                    If minAantalNachten.ContainsKey(DagenVanDeWeek.Woensdag) Then prijsConn.WijzigMinAantalNachtenWo(minAantalNachten(DagenVanDeWeek.Woensdag).GetValueOrDefault)
                    If minAantalNachten.ContainsKey(DagenVanDeWeek.Donderdag) Then prijsConn.WijzigMinAantalNachtenDo(minAantalNachten(DagenVanDeWeek.Donderdag).GetValueOrDefault)
                    If minAantalNachten.ContainsKey(DagenVanDeWeek.Vrijdag) Then prijsConn.WijzigMinAantalNachtenVr(minAantalNachten(DagenVanDeWeek.Vrijdag).GetValueOrDefault)
                    If minAantalNachten.ContainsKey(DagenVanDeWeek.Zaterdag) Then prijsConn.WijzigMinAantalNachtenZa(minAantalNachten(DagenVanDeWeek.Zaterdag).GetValueOrDefault)
                    If minAantalNachten.ContainsKey(DagenVanDeWeek.Zondag) Then prijsConn.WijzigMinAantalNachtenZo(minAantalNachten(DagenVanDeWeek.Zondag).GetValueOrDefault)

                    ' Replacing the list drops any periods the loaded price had. The single new
                    ' period ends one day after the sheet's end date; for example, a sheet end on
                    ' the 7th is stored as the 8th.
                    prijsConn.Prijs.PrijsPeriode = New List(Of PrijsPeriode)
                    prijsConn.Prijs.PrijsPeriode.Add(New PrijsPeriode With {.Vanaf = vanaf, .Tot = (tot.AddDays(1))})

                    ' Every sheet-2 row gets all seven day prices, including Nothing for days
                    ' without a price. The IDs are not checked against accoms here.
                    For rij As Integer = 0 To _dataTable2.Count - 1
                        accIdNr = CInt(accIdPos.GetValue(_dataTable2(rij)))

                        prijsConn.WijzigAccommodatiePrijs(accIdNr, maPrijs, DayOfWeek.Monday)
                        prijsConn.WijzigAccommodatiePrijs(accIdNr, diPrijs, DayOfWeek.Tuesday)
                        prijsConn.WijzigAccommodatiePrijs(accIdNr, woPrijs, DayOfWeek.Wednesday)
                        prijsConn.WijzigAccommodatiePrijs(accIdNr, doPrijs, DayOfWeek.Thursday)
                        prijsConn.WijzigAccommodatiePrijs(accIdNr, vrPrijs, DayOfWeek.Friday)
                        prijsConn.WijzigAccommodatiePrijs(accIdNr, zaPrijs, DayOfWeek.Saturday)
                        prijsConn.WijzigAccommodatiePrijs(accIdNr, zoPrijs, DayOfWeek.Sunday)
                    Next

                    ' Each row is saved on its own, so a later failing row does not undo rows that
                    ' were already imported.
                    prijsConn.Update(True)

                    lblStatus.Text = $"Importeren {prijsNaam}"

                    ' Gives a percentage. For example, with 40 rows, row 10 gives 10 / 0.4 = 25.
                    ' The 100.0 keeps the division in floating point.
                    ProgressBarControl1.EditValue = i / (aantalRecords / 100.0)

                    ' Lets the label and progress bar repaint during the long loop.
                    Application.DoEvents()

                    i += 1
                Next
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Column mappings: 0 is the reservation number, 1 the name used as fallback lookup and status
    ''' text, 2 the amount, 3 the payment date and 4 the standard invoice ID. Rows that cannot be
    ''' processed are added to errors and skipped.
    ''' </summary>
    Private Sub ImportBetalingen()
        Using reserveringConn As New ReserveringBeheerController
            ' These flags apply to every save in the loop. After the loop DisableNotify is reset,
            ' and a single Update notification is sent through AccommodatieLijstController.
            reserveringConn.DisableNotify = True
            reserveringConn.DisableAddEmptyRegel = True
            reserveringConn.DisableChannelsForDelete = True

            Dim aantalRecords As Integer = _dataTable.Count
            Dim transactieID As Integer
            Dim transactieNaam As String
            Dim betaalBedrag As Decimal = 0
            Dim betaalDag As DateTime = DateTime.MinValue
            Dim standaardFactuurID As Integer = 0

            For i As Integer = 0 To _dataTable.Count - 1
                ' Reset on every row so a number found on the previous row never carries over.
                transactieID = 0

                ' A column-0 value that is not a valid integer is caught and leaves transactieID
                ' at 0. The row then falls back to the name lookup, so the name is read in all
                ' three branches.
                If Not String.IsNullOrWhiteSpace(CStr(FindByName(FindImportMapping(0).SourceField).GetValue(_dataTable(i)))) Then
                    Try
                        transactieID = CInt(FindByName(FindImportMapping(0).SourceField).GetValue(_dataTable(i)))
                        transactieNaam = CType(FindByName(FindImportMapping(1).SourceField).GetValue(_dataTable(i)), String)
                    Catch ex As Exception
                        transactieNaam = CType(FindByName(FindImportMapping(1).SourceField).GetValue(_dataTable(i)), String)
                    End Try
                Else
                    transactieNaam = CType(FindByName(FindImportMapping(1).SourceField).GetValue(_dataTable(i)), String)
                End If

                ' These conversions sit outside the Try. A bad amount, date or invoice cell
                ' therefore ends the whole import instead of skipping the row.
                betaalBedrag = CDec(FindByName(FindImportMapping(2).SourceField).GetValue(_dataTable(i)))
                betaalDag = CDate(FindByName(FindImportMapping(3).SourceField).GetValue(_dataTable(i)))
                standaardFactuurID = CInt(FindByName(FindImportMapping(4).SourceField).GetValue(_dataTable(i)))

                Try
                    If transactieID = 0 Then
                        ' A Nothing result from the free-field lookup becomes 0 through
                        ' GetValueOrDefault, which routes the row to the not-found message.
                        transactieID = reserveringConn.GetNumberByFreeField5(transactieNaam).GetValueOrDefault
                    End If

                    If transactieID <> 0 Then
                        reserveringConn.ReadByNumber(transactieID)
                    Else
                        ' The reported row is the data index plus 2; for example, data index 0 is
                        ' reported as regel 2.
                        errors.Add($"Reservering niet gevonden, regel {i + 2} overgeslagen")
                        Continue For
                    End If

                    ' AddBetaling returns the number of the new payment, and WijzigBetaling fills
                    ' it in using that number.
                    Dim betalingNummer As Integer = reserveringConn.AddBetaling
                    reserveringConn.WijzigBetaling(betalingNummer, betaalDag, standaardFactuurID, Nothing, betaalBedrag, "")

                    reserveringConn.Update(UpdateCheckAction.SkipCheck, False, True, True)

                Catch ex As Exception
                    ' Any failure in lookup, read, payment or save lands here with a generic
                    ' message. Skipped rows do not update the status text or the progress bar.
                    errors.Add($"Fout gevonden, regel {i + 2} overgeslagen")
                    Continue For
                End Try

                lblStatus.Text = $"Importeren {transactieNaam}"

                ' Uses i + 1 so the last row gives 100. For example, with 8 rows, index 3 gives 4
                ' / 0.08 = 50.
                ProgressBarControl1.EditValue = (i + 1) / (aantalRecords / 100.0)

                Application.DoEvents()

            Next

            reserveringConn.DisableNotify = False
        End Using

        ' One notification after all rows replaces the per-save notifications that were disabled
        ' for the loop.
        AccommodatieLijstController.InstanceGet.Notify(Nothing, CrudActie.Update)
    End Sub
End Class
