' Extends the daily-cost pivot report control with four extra context-menu entries, loading report
' data for a date range and showing readable names in place of numeric language, country and
' rate-plan codes. Layouts travel as text: GetCurrentLayout saves the full grid layout to a memory
' stream and reads it back as a string, while SetCurrentLayout(String) encodes the text as ASCII
' bytes and hands them to the byte overload, which restores from a stream. Any exception during a
' restore is caught and ignored. Option Compare Text makes the FieldName checks case-insensitive.
Option Compare Text
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraPivotGrid


Partial Public Class ursKostenDagRapportageMining
    Inherits DevExpress.XtraEditors.XtraUserControl

    Private Sub PivotGridControl1_PopupMenuShowing(ByVal sender As Object, ByVal e As PopupMenuShowingEventArgs) Handles PivotGridControl1.PopupMenuShowing
        ' BeginGroup draws a separator above the first added item so it stands apart from the
        ' grid's built-in entries. The toolbar items' own click handlers are reused here.
        Dim SubItem = New DXMenuItem(ToolStripMenuItem1.Text, AddressOf ToolStripMenuItem1_Click, ToolStripMenuItem1.Image) With {.BeginGroup = True}
        e.Menu.Items.Add(SubItem)
        e.Menu.Items.Add(New DXMenuItem(ToolStripMenuItem2.Text, AddressOf ToolStripMenuItem2_Click, ToolStripMenuItem2.Image))


        Dim ExportToClipbord = New DXMenuItem(Garrofen.Dto.Resources.ResourceStrings.ExportLayoutToClipBoard, AddressOf ExportToClipBoard, My.Resources.arrow_right_blue) With {.BeginGroup = True}
        e.Menu.Items.Add(ExportToClipbord)
        e.Menu.Items.Add(New DXMenuItem(Garrofen.Dto.Resources.ResourceStrings.ImportLayoutFromClipBoard, AddressOf ImportFromClipboard, My.Resources.import1))

    End Sub

    Public Function GetCurrentLayout() As String
        Using stream = New System.IO.MemoryStream()
            PivotGridControl1.SaveLayoutToStream(stream, DevExpress.Utils.OptionsLayoutBase.FullLayout)
            ' Saving leaves the stream positioned at its end, so without this rewind ReadToEnd
            ' would return an empty string.
            stream.Position = 0
            Using reader As New System.IO.StreamReader(stream)
                Dim layout = reader.ReadToEnd
                Return layout
            End Using
        End Using

    End Function
    Public Sub SetCurrentLayout(layout() As Byte)
        Try
            Using stream = New System.IO.MemoryStream(layout)

                RestoreLayout(stream)
            End Using
        Catch ex As Exception
        End Try


    End Sub
    Public Sub SetCurrentLayout(layout As String)
        Try
            Dim dLayout = layout
            Dim bytes = System.Text.ASCIIEncoding.ASCII.GetBytes(dLayout)
            Me.SetCurrentLayout(bytes)
        Catch ex As Exception
        End Try


    End Sub
    Private Sub ImportFromClipboard(sender As Object, e As EventArgs)
        ' If the clipboard holds no text, CStr gives Nothing. Encoding it then throws, and the
        ' exception is caught inside SetCurrentLayout, so no layout is applied.
        Me.SetCurrentLayout(CStr(Clipboard.GetData(DataFormats.Text)))
    End Sub
    Private Sub ExportToClipBoard(sender As Object, e As EventArgs)
        Clipboard.SetData(DataFormats.Text, Me.GetCurrentLayout)

    End Sub
    Private Sub BarButtonItem2_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem2.ItemClick
        ' Assigning DataSource replaces the report data with rows built for the dates in the two
        ' bar editors. CDate throws if an editor holds something that is not a date.
        DataSource = ReserveringLijstController.CreateKostenDagRapportage(CDate(BarEditItem1.EditValue), CDate(BarEditItem3.EditValue))

    End Sub

    Private Sub PivotGridControl1_FieldValueDisplayText(ByVal sender As Object, ByVal e As DevExpress.XtraPivotGrid.PivotFieldDisplayTextEventArgs) Handles PivotGridControl1.FieldValueDisplayText
        If e.Field IsNot Nothing Then
            Try
                ' Each lookup is keyed by the integer code. For example, a value of 3 with key 3
                ' in _talen shows that entry's Omschrijving, and a missing key keeps the default
                ' text.
                If e.Field.FieldName = "Taal" AndAlso _talen IsNot Nothing AndAlso _talen.ContainsKey(CInt(e.Value)) Then
                    e.DisplayText = _talen(CInt(e.Value)).Omschrijving

                End If
                If e.Field.FieldName = "Land" AndAlso _landen IsNot Nothing AndAlso _landen.ContainsKey(CInt(e.Value)) Then
                    e.DisplayText = _landen(CInt(e.Value)).Landnaam

                End If

                If e.Field.FieldName = "ToegepasteRateplan" AndAlso _rateplans IsNot Nothing AndAlso _rateplans.ContainsKey(CInt(e.Value)) Then
                    e.DisplayText = _rateplans(CInt(e.Value)).Naam
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub BarButtonItem3_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem3.ItemClick
        If BarEditItem1.EditValue IsNot Nothing Then
            ' The selected cmbLayout entry must be an AnalyseItem, or CType throws.
            Dim item As AnalyseItem = CType(cmbLayout.EditValue, AnalyseItem)
            controller.AddToFavorites(item)
        End If
    End Sub

End Class
