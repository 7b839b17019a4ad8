' Copies country names in three languages from a workbook in the program's resources into
' LandOmschrijving. Three Taal IDs are first looked up by Omschrijving, and then
' GetExcelDataSource loads Sheet1 of the workbook. Each sheet row supplies a country code in
' column 0 and names in columns 6, 7 and 8, one per looked-up language. A row is inserted only
' when LandOmschrijving has none for that country and language, so existing names are kept. Option
' Strict Off lets the Object results of ExecuteScalar be assigned to Integer variables without
' casts.
Option Strict Off
Imports DevExpress.DataAccess.Excel

Public Class Update_V587
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' Each language ID stays 0 when its Taal row is missing, and the loop treats 0 as a
            ' language to skip.
            Dim taalnl As Integer
            Dim taalde As Integer
            Dim taaleng As Integer

            Dim obj As Object

            Using cmd As New SqlClient.SqlCommand("
                    SELECT ID FROM Taal WHERE Omschrijving = 'Nederlands' Or Omschrijving = 'Nederland'
                ", connection, trans)
                ' ExecuteScalar returns the first column of the first row, or Nothing when no row
                ' matches. Nothing passes the IsDBNull test but converts to 0, so a missing
                ' language still ends as 0. If both descriptions match, the first returned ID is
                ' taken.
                obj = cmd.ExecuteScalar
                If Not IsDBNull(obj) Then taalnl = obj
            End Using
            Using cmd As New SqlClient.SqlCommand("
                    SELECT ID FROM Taal WHERE Omschrijving = 'Duits'
                ", connection, trans)
                obj = cmd.ExecuteScalar
                If Not IsDBNull(obj) Then taalde = obj
            End Using
            Using cmd As New SqlClient.SqlCommand("
                    SELECT ID FROM Taal WHERE Omschrijving = 'Engels'
                ", connection, trans)
                obj = cmd.ExecuteScalar
                If Not IsDBNull(obj) Then taaleng = obj
            End Using

            Dim talen = New Integer() {taalnl, taalde, taaleng}

            Using src As ExcelDataSource = GetExcelDataSource()
                ' The filled source exposes its sheet through IListSource as a DataView. Cells are
                ' read by passing a row to a column's GetValue, with columns addressed by position
                ' rather than by header.
                Dim dv As DevExpress.DataAccess.Native.Excel.DataView = TryCast(DirectCast(src, ComponentModel.IListSource).GetList(), DevExpress.DataAccess.Native.Excel.DataView)
                Dim cnt As Integer = dv.Count
                Dim code As Integer
                For c As Integer = 0 To dv.Count - 1
                    ' CInt throws on an empty or non-numeric cell, which aborts the whole update
                    ' through the rethrow below.
                    code = CInt(dv.Columns(0).GetValue(dv(c)))
                    If taalnl > 0 Then
                        Using cmd As New SqlClient.SqlCommand("
                            SELECT COUNT(1) FROM LandOmschrijving WHERE Land = @Land AND Taal = @Taal
                        ", connection, trans)
                            cmd.Parameters.AddWithValue("@Land", code)
                            cmd.Parameters.AddWithValue("@Taal", taalnl)
                            obj = cmd.ExecuteScalar
                        End Using
                        ' The count and the insert run in the same transaction. A count of 0 means
                        ' the country has no name in this language yet, and any other count leaves
                        ' the existing text untouched.
                        If CInt(obj) = 0 Then
                            Using cmd As New SqlClient.SqlCommand("
                           INSERT INTO LandOmschrijving (Land, Taal, Omschrijving) VALUES (@Land, @Taal, @Omschrijving) 
                        ", connection, trans)
                                cmd.Parameters.AddWithValue("@Land", code)
                                cmd.Parameters.AddWithValue("@Taal", taalnl)
                                ' The name comes from column 6 for the first language, 7 for the
                                ' second and 8 for the third, so a shifted column layout in the
                                ' workbook would store names under the wrong language.
                                cmd.Parameters.Add(New SqlClient.SqlParameter("@Omschrijving", CStr(dv.Columns(6).GetValue(dv(c)))))
                                cmd.ExecuteNonQuery()
                            End Using
                        End If
                    End If

                    If taalde > 0 Then
                        Using cmd As New SqlClient.SqlCommand("
                            SELECT COUNT(1) FROM LandOmschrijving WHERE Land = @Land AND Taal = @Taal
                        ", connection, trans)
                            cmd.Parameters.AddWithValue("@Land", code)
                            cmd.Parameters.AddWithValue("@Taal", taalde)
                            obj = cmd.ExecuteScalar
                        End Using
                        If CInt(obj) = 0 Then
                            Using cmd As New SqlClient.SqlCommand("
                           INSERT INTO LandOmschrijving (Land, Taal, Omschrijving) VALUES (@Land, @Taal, @Omschrijving) 
                        ", connection, trans)
                                cmd.Parameters.AddWithValue("@Land", code)
                                cmd.Parameters.AddWithValue("@Taal", taalde)
                                cmd.Parameters.Add(New SqlClient.SqlParameter("@Omschrijving", CStr(dv.Columns(7).GetValue(dv(c)))))
                                cmd.ExecuteNonQuery()
                            End Using
                        End If
                    End If

                    If taaleng > 0 Then
                        Using cmd As New SqlClient.SqlCommand("
                            SELECT COUNT(1) FROM LandOmschrijving WHERE Land = @Land AND Taal = @Taal
                        ", connection, trans)
                            cmd.Parameters.AddWithValue("@Land", code)
                            cmd.Parameters.AddWithValue("@Taal", taaleng)
                            obj = cmd.ExecuteScalar
                        End Using
                        If CInt(obj) = 0 Then
                            Using cmd As New SqlClient.SqlCommand("
                           INSERT INTO LandOmschrijving (Land, Taal, Omschrijving) VALUES (@Land, @Taal, @Omschrijving) 
                        ", connection, trans)
                                cmd.Parameters.AddWithValue("@Land", code)
                                cmd.Parameters.AddWithValue("@Taal", taaleng)
                                cmd.Parameters.Add(New SqlClient.SqlParameter("@Omschrijving", CStr(dv.Columns(8).GetValue(dv(c)))))
                                cmd.ExecuteNonQuery()
                            End Using
                        End If
                    End If
                Next

            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fill runs while the MemoryStream over the resource bytes is still open, because the Using
    ''' block disposes the stream on return. The returned source already holds the data and is
    ''' disposed by the caller's Using.
    ''' </summary>
    Private Function GetExcelDataSource() As ExcelDataSource
        Dim src = New ExcelDataSource()
        Using ms As New IO.MemoryStream(My.Resources.Vertalingen_Landen)
            src.Stream = ms
            src.StreamDocumentFormat = ExcelDocumentFormat.Xlsx
            Dim options = New ExcelSourceOptions
            Dim settings = New ExcelWorksheetSettings
            settings.WorksheetName = "Sheet1"
            options.ImportSettings = settings
            src.SourceOptions = options
            src.Fill()
            Return src
        End Using
    End Function

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.87D
    End Function
End Class
