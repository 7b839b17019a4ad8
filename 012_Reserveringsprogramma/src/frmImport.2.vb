' Imports Excel data into the application. The user picks a workbook and the first worksheet
' becomes a DataView. Its column names fill SourceCombo, and import mappings are pre-filled where
' a column carries the name of the target field. CanImportKlanten and CanImportReserveringen check
' the required mappings before an import. ImportReviews turns each row into a review result with
' question answers and commits them in one unit of work. The form-level _dataTable, _dataTable2
' and _importMapping are shared by all of these, so a file must be loaded before FindByName,
' GetEmptyList or ImportReviews run. Option Compare Text makes the = string comparisons below
' ignore case.
Option Compare Text

Imports System.ComponentModel
Imports System.Data.Entity
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.DataAccess.Excel
Imports DevExpress.DataAccess.Native.Excel
Imports DevExpress.SpreadsheetSource
Imports DevExpress.XtraEditors

Partial Public Class frmImport
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Excel"

    ''' <summary>
    ''' Builds and fills a data source for the zero-based worksheet index. It gets the sheet name by
    ''' opening the file a second time through GetWorkSheetNameByIndex. An index past the last sheet
    ''' fails inside that lookup, before anything is filled. The caller owns the result and disposes
    ''' it.
    ''' </summary>
    Private Function GetExcelDataSource(fileName As String, sheet As Integer) As ExcelDataSource
        Dim excelDataSource1 As New ExcelDataSource With {.FileName = fileName}

        Dim vExcelSourceOption As New ExcelSourceOptions
        Dim wIMportpSettings As New ExcelWorksheetSettings()
        wIMportpSettings.WorksheetName = GetWorkSheetNameByIndex(sheet, fileName)
        vExcelSourceOption.ImportSettings = wIMportpSettings
        excelDataSource1.SourceOptions = vExcelSourceOption

        excelDataSource1.Fill()
        Return excelDataSource1
    End Function

    ''' <summary>
    ''' Opens the workbook only to read one sheet's name and releases it at once through Using.
    ''' </summary>
    Private Function GetWorkSheetNameByIndex(p As Integer, filename As String) As String
        Dim wName As String = ""
        Using vSpreadsheetSource = SpreadsheetSourceFactory.CreateSource(filename)
            wName = vSpreadsheetSource.Worksheets(p).Name
        End Using
        Return wName
    End Function

#End Region

    ''' <summary>
    ''' Lets the user browse to a workbook, then loads sheet 0 into _dataTable and optionally sheet
    ''' 1 into _dataTable2. Afterwards it auto-maps targets to columns whose header equals the
    ''' target's enum name.
    ''' </summary>
    Private Sub TextEdit1_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles TextEdit1.ButtonClick
        TextEdit1.Text = ""

        Using openFileDialog1 = New OpenFileDialog()
            openFileDialog1.Filter = "Excel 97-2007 formats(*.xls, *.xlsx)|*.xls;*.xlsx"
            If openFileDialog1.ShowDialog() = DialogResult.OK Then
                TextEdit1.Text = openFileDialog1.FileName

                Using excelDataSource1 = GetExcelDataSource(openFileDialog1.FileName, 0)
                    ' The Excel data source exposes its rows through IListSource. The resulting
                    ' DataView's ViewColumn list supplies the header names used for every mapping
                    ' lookup.
                    _dataTable = TryCast(DirectCast(excelDataSource1, IListSource).GetList(), DataView)

                    'Fill in the combobox
                    For Each column As ViewColumn In _dataTable.Columns
                        SourceCombo.Items.Add(column.Name)
                    Next
                End Using


                ' The second sheet is optional. If it is missing or unreadable, the exception is
                ' swallowed and _dataTable2 keeps whatever value it had before.
                Try
                    Using excelDataSource1 = GetExcelDataSource(openFileDialog1.FileName, 1)
                        _dataTable2 = TryCast(DirectCast(excelDataSource1, IListSource).GetList(), DataView)
                    End Using
                Catch ex As Exception

                End Try
            End If

        End Using

        ' These are language entries ordered by ID, used only in the last branch below. OrderBy is
        ' deferred, so each Skip/Take there enumerates and sorts the list again.
        Dim lands = TaalLijstController.InstanceGet().FetchAll().OrderBy(Function(t) t.ID)

        ' The selected import type decides which enum interprets the integer TargetField: 0
        ' reservations, 1 customers, 2 accommodations, any other value actions. A mapping is
        ' filled only when SourceCombo holds exactly that enum name; unmatched mappings keep their
        ' previous SourceField.
        If grp.SelectedIndex = 0 Then
            For Each item In _importMapping
                If SourceCombo.Items.Contains(DirectCast(item.TargetField, TargetFieldsReservering).ToString()) Then


                    item.SourceField = DirectCast(item.TargetField, TargetFieldsReservering).ToString
                End If
            Next
        ElseIf grp.SelectedIndex = 1 Then
            For Each item In _importMapping
                If SourceCombo.Items.Contains(DirectCast(item.TargetField, TargetFieldsKlant).ToString()) Then

                    item.SourceField = DirectCast(item.TargetField, TargetFieldsKlant).ToString
                End If
            Next
        ElseIf grp.SelectedIndex = 2 Then
            For Each item In _importMapping
                If SourceCombo.Items.Contains(DirectCast(item.TargetField, TargetFieldsAccommodatie).ToString()) Then

                    item.SourceField = DirectCast(item.TargetField, TargetFieldsAccommodatie).ToString
                End If
            Next
        Else
            For Each item In _importMapping
                If SourceCombo.Items.Contains(DirectCast(item.TargetField, TargetFieldsActie).ToString()) Then


                    ' For action targets 10 to 14, a column must still exist under the enum name.
                    ' However, the mapping is then set to the description of the language at
                    ' positions 0 to 4 of the ID-ordered list. For example, target 12 gets the
                    ' third language. With fewer languages, FirstOrDefault yields Nothing and ?.
                    ' leaves SourceField Nothing.
                    If item.TargetField = 10 Then
                        item.SourceField = lands.Skip(0).Take(1).FirstOrDefault?.Omschrijving
                    ElseIf item.TargetField = 11 Then
                        item.SourceField = lands.Skip(1).Take(1).FirstOrDefault?.Omschrijving
                    ElseIf item.TargetField = 12 Then
                        item.SourceField = lands.Skip(2).Take(1).FirstOrDefault?.Omschrijving
                    ElseIf item.TargetField = 13 Then
                        item.SourceField = lands.Skip(3).Take(1).FirstOrDefault?.Omschrijving
                    ElseIf item.TargetField = 14 Then
                        item.SourceField = lands.Skip(4).Take(1).FirstOrDefault?.Omschrijving
                    Else
                        item.SourceField = DirectCast(item.TargetField, TargetFieldsActie).ToString()
                    End If


                End If
            Next
        End If
        ' Redraws the mapping grid so the SourceField values assigned above become visible.
        GridControlImport.RefreshDataSource()
        GridControlImport.Refresh()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Does a linear search of _importMapping, where the first mapping with the target number wins.
    ''' When there is no match it returns a fresh ImportMapping instead of Nothing, so callers can
    ''' read SourceField without a null check.
    ''' </summary>
    Private Function FindImportMapping(targetfield As Integer) As ImportMapping
        For Each val As ImportMapping In _importMapping
            If val.TargetField = targetfield Then
                Return val
            End If
        Next
        Return New ImportMapping()
    End Function

    ''' <summary>
    ''' Only land (13) and taal (19) are required for a customer import. The first missing one is
    ''' reported and stops the check.
    ''' </summary>
    Private Function CanImportKlanten() As Boolean
        If String.IsNullOrWhiteSpace(FindImportMapping(13).SourceField) Then
            XtraMessageBox.Show(Me, "Kan geen import uitvoren zonder land", "Garrofen", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        If String.IsNullOrWhiteSpace(FindImportMapping(19).SourceField) Then
            XtraMessageBox.Show(Me, "Kan geen import uitvoren zonder taal", "Garrofen", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Reports only the first missing mapping, in the order 0, 3, 4, 1, and returns False at that
    ''' point.
    ''' </summary>
    Private Function CanImportReserveringen() As Boolean
        If String.IsNullOrWhiteSpace(FindImportMapping(0).SourceField) Then
            XtraMessageBox.Show(Me, "Kan geen import uitvoren zonder accommodatie", "Garrofen", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        If String.IsNullOrWhiteSpace(FindImportMapping(3).SourceField) Then
            XtraMessageBox.Show(Me, "Kan geen import uitvoren zonder aankomstdatum", "Garrofen", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        If String.IsNullOrWhiteSpace(FindImportMapping(4).SourceField) Then
            XtraMessageBox.Show(Me, "Kan geen import uitvoren zonder vertrekdatum", "Garrofen", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        If String.IsNullOrWhiteSpace(FindImportMapping(1).SourceField) Then
            XtraMessageBox.Show(Me, "Kan geen import uitvoren zonder Klant", "Garrofen", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Resolves a mapped header to a column of _dataTable, ignoring case under Option Compare Text.
    ''' An unmatched name gets a placeholder String column backed by one empty string per row, so
    ''' reading an unmapped field needs no special case.
    ''' </summary>
    Private Function FindByName(name As String) As ViewColumn

        Dim column = _dataTable.Columns.
            FirstOrDefault(Function(c) c.Name = name)

        If column Is Nothing Then
            Return New ViewColumn("NOTFOUND", "".GetType, GetEmptyList())
        End If
        Return column
    End Function


    ''' <summary>
    ''' Holds one entry per row of _dataTable, so a row index valid for the sheet is valid here too.
    ''' A sheet with zero rows gives an empty list.
    ''' </summary>
    Private Function GetEmptyList() As List(Of String)
        Dim l As New List(Of String)
        For i = 0 To _dataTable.Count - 1 Step 1
            l.Add("")
        Next
        Return l
    End Function

    ''' <summary>
    ''' Imports every row of the loaded sheet as a result of a single review. Rows with an unknown
    ''' accommodation are collected as errors, and nothing is committed unless all rows succeed.
    ''' </summary>
    Private Sub ImportReviews()
        Using vController = New UnitOfWork(DatabaseController.ConnectionStringEF)

            ' The review ID comes only from row 0, in the column mapped to target 0. Every row is
            ' added to that same review.
            Dim wReviewID = CInt(FindByName(FindImportMapping(0).SourceField).GetValue(_dataTable(0)))


            ' Eager-loads the existing results and the questions with their language titles, which
            ' AddReviewQuestionResult searches in memory.
            Dim vReview = (From a In vController.Review.FindAll().Include("ReviewResult.QuestionResults").Include("ReviewQuestion.ReviewQuestionLanguage")
                           Where a.ID = wReviewID).FirstOrDefault


            ' Accommodations are loaded once with their per-country names, so the name matching
            ' per row runs in memory.
            Dim vAccommodaties = (From a In vController.Accommodatie.FindAll().Include(Function(a) a.AccommodatieLand)
                                  Where a.IsDeleted = Nothing).ToList


            Dim errorstrings As New List(Of String)
            Dim totalrecords = _dataTable.Count
            ' In this import the target numbers mean: 1 accommodation name, 2 reviewer name, 3
            ' reservation, 4 city, 5 title, 6 description, 7 date, 8 hidden flag. Numbers 9 to 23
            ' are question columns.
            For i = 0 To _dataTable.Count - 1 Step 1

                Dim AccommodatieNaam = CStr(FindByName(FindImportMapping(1).SourceField).GetValue(_dataTable(i)))
                Dim Naam = CStr(FindByName(FindImportMapping(2).SourceField).GetValue(_dataTable(i)))

                Dim wReservering As System.Nullable(Of Integer)
                ' Only the reservation field is checked for a mapping first. When it is unmapped,
                ' it stays Nothing rather than converting the placeholder's empty value.
                If Not String.IsNullOrWhiteSpace(FindImportMapping(3).SourceField) Then
                    wReservering = CInt(FindByName(FindImportMapping(3).SourceField).GetValue(_dataTable(i)))
                Else
                    wReservering = Nothing
                End If


                Dim City = CStr(FindByName(FindImportMapping(4).SourceField).GetValue(_dataTable(i)))
                Dim Title = CStr(FindByName(FindImportMapping(5).SourceField).GetValue(_dataTable(i)))
                Dim Omschrijving = CStr(FindByName(FindImportMapping(6).SourceField).GetValue(_dataTable(i)))
                Dim Datum = CDate(FindByName(FindImportMapping(7).SourceField).GetValue(_dataTable(i)))
                Dim Onzichtbaar = CBool(FindByName(FindImportMapping(8).SourceField).GetValue(_dataTable(i)))



                Dim Q1, Q2, Q3, Q4, Q5, Q6,
                    Q7, Q8, Q9, Q10, Q11, Q12,
                    Q13, Q14, Q15 As String

                ' Each Q is the header of a mapped question column, which must equal a question's
                ' language title. Each v below is that column's cell value for the current row.
                Q1 = FindImportMapping(9).SourceField
                Q2 = FindImportMapping(10).SourceField
                Q3 = FindImportMapping(11).SourceField
                Q4 = FindImportMapping(12).SourceField
                Q5 = FindImportMapping(13).SourceField
                Q6 = FindImportMapping(14).SourceField
                Q7 = FindImportMapping(15).SourceField
                Q8 = FindImportMapping(16).SourceField
                Q9 = FindImportMapping(17).SourceField
                Q10 = FindImportMapping(18).SourceField
                Q11 = FindImportMapping(19).SourceField

                Q12 = FindImportMapping(20).SourceField
                Q13 = FindImportMapping(21).SourceField
                Q14 = FindImportMapping(22).SourceField
                Q15 = FindImportMapping(23).SourceField

                Dim v1 As String = CStr(FindByName(FindImportMapping(9).SourceField).GetValue(_dataTable(i)))
                Dim v2 As String = CStr(FindByName(FindImportMapping(10).SourceField).GetValue(_dataTable(i)))
                Dim v3 As String = CStr(FindByName(FindImportMapping(11).SourceField).GetValue(_dataTable(i)))
                Dim v4 As String = CStr(FindByName(FindImportMapping(12).SourceField).GetValue(_dataTable(i)))
                Dim v5 As String = CStr(FindByName(FindImportMapping(13).SourceField).GetValue(_dataTable(i)))
                Dim v6 As String = CStr(FindByName(FindImportMapping(14).SourceField).GetValue(_dataTable(i)))
                Dim v7 As String = CStr(FindByName(FindImportMapping(15).SourceField).GetValue(_dataTable(i)))
                Dim v8 As String = CStr(FindByName(FindImportMapping(16).SourceField).GetValue(_dataTable(i)))
                Dim v9 As String = CStr(FindByName(FindImportMapping(17).SourceField).GetValue(_dataTable(i)))
                Dim v10 As String = CStr(FindByName(FindImportMapping(18).SourceField).GetValue(_dataTable(i)))
                Dim v11 As String = CStr(FindByName(FindImportMapping(19).SourceField).GetValue(_dataTable(i)))
                Dim v12 As String = CStr(FindByName(FindImportMapping(20).SourceField).GetValue(_dataTable(i)))
                Dim v13 As String = CStr(FindByName(FindImportMapping(21).SourceField).GetValue(_dataTable(i)))
                Dim v14 As String = CStr(FindByName(FindImportMapping(22).SourceField).GetValue(_dataTable(i)))
                Dim v15 As String = CStr(FindByName(FindImportMapping(23).SourceField).GetValue(_dataTable(i)))


                ' Matches the accommodation first by Naam, then by any of its country-specific
                ' descriptions. The inner Exit For leaves only the inner loop, so the HasValue
                ' check is what stops the outer search. For example, a row naming the Omschrijving
                ' of the second accommodation's country entry yields that accommodation's ID.
                Dim accommodatieID As System.Nullable(Of Integer) = Nothing
                For Each acc In vAccommodaties
                    If acc.Naam = AccommodatieNaam Then
                        accommodatieID = acc.ID
                        Exit For
                    End If
                    For Each ac In acc.AccommodatieLand
                        If ac.Omschrijving = AccommodatieNaam Then
                            accommodatieID = acc.ID
                            Exit For
                        End If
                    Next
                    If accommodatieID.HasValue Then Exit For
                Next
                ' An unknown accommodation skips the row but not the import. This way every such
                ' row is reported together at the end.
                If Not accommodatieID.HasValue Then
                    errorstrings.Add(String.Format("Accommodatie '{0}' niet gevonden.", AccommodatieNaam))
                    Continue For
                End If

                Dim vReviewResult = vReview.ReviewResult.AddNew()

                vReviewResult.AccommodationID = accommodatieID.Value
                vReviewResult.Name = Naam
                vReviewResult.DateTime = Datum
                vReviewResult.Title = Title
                vReviewResult.Description = Omschrijving
                vReviewResult.City = City
                vReviewResult.HideOnline = Onzichtbaar
                vReviewResult.ReservationID = wReservering


                ' Only question columns that have a mapping produce an answer. An unmapped Q is
                ' Nothing or blank and is skipped.
                If Not String.IsNullOrWhiteSpace(Q1) Then AddReviewQuestionResult(vReview, vReviewResult, Q1, v1)
                If Not String.IsNullOrWhiteSpace(Q2) Then AddReviewQuestionResult(vReview, vReviewResult, Q2, v2)
                If Not String.IsNullOrWhiteSpace(Q3) Then AddReviewQuestionResult(vReview, vReviewResult, Q3, v3)
                If Not String.IsNullOrWhiteSpace(Q4) Then AddReviewQuestionResult(vReview, vReviewResult, Q4, v4)
                If Not String.IsNullOrWhiteSpace(Q5) Then AddReviewQuestionResult(vReview, vReviewResult, Q5, v5)
                If Not String.IsNullOrWhiteSpace(Q6) Then AddReviewQuestionResult(vReview, vReviewResult, Q6, v6)
                If Not String.IsNullOrWhiteSpace(Q7) Then AddReviewQuestionResult(vReview, vReviewResult, Q7, v7)
                If Not String.IsNullOrWhiteSpace(Q8) Then AddReviewQuestionResult(vReview, vReviewResult, Q8, v8)
                If Not String.IsNullOrWhiteSpace(Q9) Then AddReviewQuestionResult(vReview, vReviewResult, Q9, v9)
                If Not String.IsNullOrWhiteSpace(Q10) Then AddReviewQuestionResult(vReview, vReviewResult, Q10, v10)
                If Not String.IsNullOrWhiteSpace(Q11) Then AddReviewQuestionResult(vReview, vReviewResult, Q11, v11)
                If Not String.IsNullOrWhiteSpace(Q12) Then AddReviewQuestionResult(vReview, vReviewResult, Q12, v12)
                If Not String.IsNullOrWhiteSpace(Q13) Then AddReviewQuestionResult(vReview, vReviewResult, Q13, v13)
                If Not String.IsNullOrWhiteSpace(Q14) Then AddReviewQuestionResult(vReview, vReviewResult, Q14, v14)
                If Not String.IsNullOrWhiteSpace(Q15) Then AddReviewQuestionResult(vReview, vReviewResult, Q15, v15)

                ' The result is also registered with the unit of work, alongside being attached to
                ' the review, so Commit saves it.
                vController.ReviewResult.Add(vReviewResult)

                lblStatus.Text = String.Format("Importeren {0}", Naam)
                ' Shows a percentage. For example, with 50 rows, row index 9 gives 10 / (50 / 100)
                ' = 20. DoEvents lets the label and progress bar repaint during the loop.
                ProgressBarControl1.EditValue = ((i + 1) / (totalrecords / 100))
                Application.DoEvents()
            Next

            ' Throwing here skips Commit, so no result from this file is saved when any
            ' accommodation was unresolved.
            If errorstrings.Count > 0 Then
                Throw New Exception(String.Join(Environment.NewLine, errorstrings))
            End If

            Call vController.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Finds the question whose language title equals the column header, ignoring case, with the
    ''' first match across all questions winning. It then attaches an answer carrying the raw cell
    ''' text. An unknown title throws, which ends ImportReviews before its Commit.
    ''' </summary>
    Private Sub AddReviewQuestionResult(vReview As Review, vReviewResult As ReviewResult, fieldname As String, value As String)

        Dim quesLanguage As ReviewQuestionLanguage = Nothing

        For Each q1 As ReviewQuestion In vReview.ReviewQuestion
            For Each q2 As ReviewQuestionLanguage In q1.ReviewQuestionLanguage
                If q2.Title = fieldname Then
                    quesLanguage = q2
                    Exit For
                End If
            Next
            If quesLanguage IsNot Nothing Then Exit For
        Next

        If quesLanguage Is Nothing Then
            Throw New Exception(String.Format("vraag met titel '{0}' niet gevonden", fieldname))
        End If

        ' The answer is created through the result's QuestionResults collection and linked by the
        ' question's ID, not by the language row that matched.
        Dim qResult As ReviewQuestionResult = vReviewResult.QuestionResults.AddNew()
        qResult.Resultvalue = value
        qResult.ReviewQuestionID = quesLanguage.ReviewQuestionID

    End Sub

End Class
