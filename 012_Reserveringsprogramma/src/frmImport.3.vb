' Imports price lists from Excel workbooks into the reservation data. ImportPrijzen loads the
' sheets into _dataTable (first sheet) and _dataTable2 (second sheet) and chooses an importer from
' the third column header: "periode…" leads to ImportPeriodePrijzen and "maandag…" leads to
' ImportNachtPrijzen. ImportPeriodePrijzen works out night counts and arrival days from the column
' headers and reads accommodation IDs from the second sheet. After the user confirms, it creates
' or reloads one price per row and night count through a single PrijsBeheerController and sets a
' per-accommodation, per-weekday amount. Option Compare Text makes string "=" and Select Case
' comparisons below case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports DevExpress.DataAccess
Imports DevExpress.DataAccess.Excel
Imports ServiceStack
Imports Garrofen.ReserveringsProgramma

Partial Public Class frmImport
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Needs _dataTable to be loaded already; the directory of the path in TextEdit1 decides
    ''' whether one file or a whole folder is imported.
    ''' </summary>
    Private Sub ImportPrijzen()
        If _dataTable Is Nothing Then
            Throw New Exception("Nog geen bestand gekozen")
        End If

        Dim dir = IO.Path.GetDirectoryName(TextEdit1.Text)

        ' If importall.ini sits next to the chosen file, every .xlsx in that folder is imported in
        ' turn, and each one replaces both tables.
        If IO.File.Exists($"{dir}\importall.ini") Then
            For Each file In My.Computer.FileSystem.GetFiles(dir)
                If file.EndsWith(".xlsx") Then
                    ' Each file's first-sheet column names are appended to SourceCombo, so the
                    ' list grows with every file.
                    Using ds As ExcelDataSource = GetExcelDataSource(file, 0)
                        _dataTable = TryCast(TryCast(ds, IListSource).GetList(), Native.Excel.DataView)

                        For Each column In _dataTable.Columns
                            SourceCombo.Items.Add(column.Name)
                        Next
                    End Using

                    ' A second sheet is optional here; if loading it fails, _dataTable2 keeps its
                    ' previous value.
                    Try
                        Using ds As ExcelDataSource = GetExcelDataSource(file, 1)
                            _dataTable2 = TryCast(TryCast(ds, IListSource).GetList(), Native.Excel.DataView)
                        End Using
                    Catch ex As Exception

                    End Try

                    ' In folder mode a file with an unrecognised third header is skipped, while
                    ' the single-file branch below throws.
                    If _dataTable.Columns(2).Name.ToLower.StartsWith("periode") Then
                        ImportPeriodePrijzen()
                    ElseIf _dataTable.Columns(2).Name.ToLower.StartsWith("maandag") Then
                        ImportNachtPrijzen()
                    End If
                End If
            Next
        Else
            If _dataTable.Columns(2).Name.ToLower.StartsWith("periode") Then
                ImportPeriodePrijzen()
            ElseIf _dataTable.Columns(2).Name.ToLower.StartsWith("maandag") Then
                ImportNachtPrijzen()
            Else
                Throw New Exception("Ongeldig bestandsformaat, periode kolom of nachtprijzen dag kolommen niet gevonden")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Joins each string's hash code as text and hashes the result, so the order of the list
    ''' changes the outcome. It is used as a name suffix when several accommodations are involved.
    ''' </summary>
    Function GenerateUniqueHashCode(strings As List(Of String)) As Integer
        Dim combinedString As New System.Text.StringBuilder
        For Each s In strings
            combinedString.Append(s.GetHashCode)
        Next

        Return combinedString.ToString.GetHashCode
    End Function

    ''' <summary>
    ''' Headers look like "periode ma;7". Splitting on ";" gives the night count 7, and splitting on
    ''' " " then ";" gives the day "ma". The dictionary maps each night count to OR'd day flags. For
    ''' example "periode ma;7", "periode vr;7" and "periode vr;3" give {7: Maandag|Vrijdag, 3:
    ''' Vrijdag}.
    ''' </summary>
    Private Sub ImportPeriodePrijzen()
        Dim dagVanDeWeekPeriodes As New Dictionary(Of Integer, Controllers.DagenVanDeWeek)
        For Each column In _dataTable.Columns
            If column.Name.ToLower.StartsWith("periode") Then
                Dim no As Integer = Integer.Parse(column.Name.Split(";")(1))
                If Not dagVanDeWeekPeriodes.ContainsKey(no) Then
                    ' A count starts with no days; flags are OR'd in afterwards.
                    dagVanDeWeekPeriodes.Add(no, 0)
                End If

                Select Case column.Name.Split(" ")(1).Split(";")(0)
                    Case "ma"
                        dagVanDeWeekPeriodes(no) = dagVanDeWeekPeriodes(no) Or Controllers.DagenVanDeWeek.Maandag
                    Case "di"
                        dagVanDeWeekPeriodes(no) = dagVanDeWeekPeriodes(no) Or Controllers.DagenVanDeWeek.Dinsdag
                    Case "wo"
                        dagVanDeWeekPeriodes(no) = dagVanDeWeekPeriodes(no) Or Controllers.DagenVanDeWeek.Woensdag
                    Case "do"
                        dagVanDeWeekPeriodes(no) = dagVanDeWeekPeriodes(no) Or Controllers.DagenVanDeWeek.Donderdag
                    Case "vr"
                        dagVanDeWeekPeriodes(no) = dagVanDeWeekPeriodes(no) Or Controllers.DagenVanDeWeek.Vrijdag
                    Case "za"
                        dagVanDeWeekPeriodes(no) = dagVanDeWeekPeriodes(no) Or Controllers.DagenVanDeWeek.Zaterdag
                    Case "zo"
                        dagVanDeWeekPeriodes(no) = dagVanDeWeekPeriodes(no) Or Controllers.DagenVanDeWeek.Zondag
                    ' An unknown day abbreviation stops the import before anything is saved.
                    Case Else
                        Throw New Exception("Ongeldig bestandsformaat, Aankomstdag niet gevonden")
                End Select
            End If
        Next

        Dim _idcolumn As Native.Excel.ViewColumn = Nothing
        If _dataTable2 Is Nothing Then
            Throw New Exception("Ongeldig bestandsformaat, Blad 2 ontbreekt")
        End If
        ' If several columns are named id, the last one is used.
        For Each col In _dataTable2.Columns
            If col.Name.ToLower = "id" Then
                _idcolumn = col
            End If
        Next
        If _idcolumn Is Nothing Then
            Throw New Exception("Ongeldig bestandsformaat, ID kolom op Blad 2 ontbreekt")
        End If

        ' The progress total is rows times distinct night counts, one step per inner iteration
        ' below.
        Dim totalLoops As Integer = _dataTable.Count * dagVanDeWeekPeriodes.Count
        Dim currentLoop As Integer = 0, loopCnt As Integer = 1

        Dim namen As New List(Of String)
        Dim list = Controllers.AccommodatieLijstController.InstanceGet.FetchAll

        ' Only IDs that match a fetched accommodation add a name. The later price loop still uses
        ' every ID on sheet 2.
        For i As Integer = 0 To _dataTable2.Count - 1
            Dim accom = (From x In list Where x.ID = _dataTable2(i)(_idcolumn)).FirstOrDefault
            If accom IsNot Nothing Then
                namen.Add(accom.Naam)
            End If
        Next

        ' Only an explicit Yes continues; No and Cancel import nothing.
        If DevExpress.XtraEditors.XtraMessageBox.Show(Me, $"Er worden prijzen geimporteerd voor de volgende accommodaties:{Environment.NewLine}{namen.Join(",")}, wilt u doorgaan?", "Prijzen importeren?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
            Using prijscontroller As New Controllers.PrijsBeheerController
                prijscontroller.DisableNotify = True
                For i As Integer = 0 To _dataTable.Count - 1
                    ' Import mappings 0 and 1 name the columns holding the start and end date of
                    ' row i.
                    Dim vanaf As Date = FindByName(FindImportMapping(0).SourceField).GetValue(_dataTable(i))
                    Dim tot As Date = FindByName(FindImportMapping(1).SourceField).GetValue(_dataTable(i))

                    ' Equal dates are accepted. Rows handled before a failing row have already
                    ' been passed to Update.
                    If tot < vanaf Then
                        Throw New Exception("Einddatum mag niet voor de startdatum liggen.")
                    End If

                    For Each x In dagVanDeWeekPeriodes
                        ' The name is "<start> <end> - <nights>n - <suffix>" with short dates. It
                        ' is the lookup key, so importing the same rows again reloads the existing
                        ' price instead of creating a new one.
                        Dim prijsNaam As String = String.Format("{0:d} {1:d} - {2}n", vanaf, tot, x.Key)
                        Dim dirty As Boolean = False
                        If namen.Count = 1 Then
                            prijsNaam &= $" - {namen(0)}"
                        Else
                            prijsNaam &= $" - {GenerateUniqueHashCode(namen)}"
                        End If
                        'prijs zoeken
                        Dim prijsid As Integer

                        ' Looks for a non-deleted price with exactly this name; FirstOrDefault
                        ' yields 0 when there is none.
                        Using uow As New Garrofen.Data.UnitOfWork(Controllers.DatabaseController.ConnectionStringEF)
                            With uow.Prijs
                                prijsid = .FindWhere((Function(p) p.Naam = prijsNaam AndAlso p.IsDeleted Is Nothing)).Select(Function(p) p.ID).FirstOrDefault
                            End With
                        End Using


                        If prijsid = 0 Then
                            prijscontroller.Create()

                        Else
                            prijscontroller.Read(prijsid)
                        End If

                        prijscontroller.WijzigNaam(prijsNaam)
                        prijscontroller.WijzigAankomstDagen(x.Value)
                        prijscontroller.WijzigActiefDagen(x.Value)
                        prijscontroller.WijzigAantalNachten(x.Key)

                        ' Only new prices get a period, ending one day after the sheet's end date.
                        ' Existing prices keep their periods.
                        If prijsid = 0 Then
                            prijscontroller.Prijs.PrijsPeriode = New List(Of Garrofen.Data.Models.PrijsPeriode)
                            prijscontroller.Prijs.PrijsPeriode.Add(New Garrofen.Data.Models.PrijsPeriode With {
                                                                       .Vanaf = vanaf,
                                                                       .Tot = tot.AddDays(1)})
                        End If


                        ' Every accommodation ID on sheet 2 gets, for each selected weekday, the
                        ' same amount from row i.
                        For j As Integer = 0 To _dataTable2.Count() - 1
                            Dim prijsId2 As Integer = _idcolumn.GetValue(_dataTable2(j))
                            For Each dngvdwk As Controllers.DagenVanDeWeek In [Enum].GetValues(GetType(Controllers.DagenVanDeWeek))
                                ' Skips the zero enum member and days not set for this night
                                ' count.
                                If dngvdwk = 0 OrElse (dngvdwk And x.Value) <> dngvdwk Then Continue For
                                Dim dagcolom As String = ""
                                Dim dow As System.DayOfWeek
                                Select Case dngvdwk
                                    Case Controllers.DagenVanDeWeek.Maandag
                                        dagcolom = "ma"
                                        dow = DayOfWeek.Monday
                                    Case Controllers.DagenVanDeWeek.Dinsdag
                                        dagcolom = "di"
                                        dow = DayOfWeek.Tuesday
                                    Case Controllers.DagenVanDeWeek.Woensdag
                                        dagcolom = "wo"
                                        dow = DayOfWeek.Wednesday
                                    Case Controllers.DagenVanDeWeek.Donderdag
                                        dagcolom = "do"
                                        dow = DayOfWeek.Thursday
                                    Case Controllers.DagenVanDeWeek.Vrijdag
                                        dagcolom = "vr"
                                        dow = DayOfWeek.Friday
                                    Case Controllers.DagenVanDeWeek.Zaterdag
                                        dagcolom = "za"
                                        dow = DayOfWeek.Saturday
                                    Case Controllers.DagenVanDeWeek.Zondag
                                        dagcolom = "zo"
                                        dow = DayOfWeek.Sunday
                                End Select

                                ' Rebuilds the header, e.g. "periode vr;7", to read this weekday's
                                ' cell in row i.
                                Dim dayName As String = $"periode {dagcolom};{x.Key}"
                                Dim prijs As Decimal?
                                ' An empty or zero cell passes Nothing; only a non-zero amount
                                ' marks the price dirty.
                                If String.IsNullOrWhiteSpace(FindByName(dayName).GetValue(_dataTable(i))) Then
                                    prijs = Nothing
                                Else
                                    Dim val As Decimal = FindByName(dayName).GetValue(_dataTable(i))
                                    If val = 0 Then
                                        prijs = Nothing
                                    Else
                                        prijs = val
                                        dirty = True
                                    End If
                                End If
                                prijscontroller.WijzigAccommodatiePrijs(prijsId2, prijs, dow)

                            Next
                        Next
                        ' Update(True) is called only when at least one non-zero amount was set
                        ' for this name.
                        If dirty Then
                            prijscontroller.Update(True)
                        End If
                        lblStatus.Text = $"Importeren {prijsNaam}"
                        ' The value is a percentage. With 10 rows and 2 night counts, totalLoops
                        ' is 20, so step 5 gives 5 / 0.2 = 25. DoEvents repaints the label and bar
                        ' during the loop.
                        ProgressBarControl1.EditValue = loopCnt / (totalLoops / 100)
                        Application.DoEvents()
                        loopCnt += 1
                    Next
                Next
            End Using
        End If
    End Sub
End Class
