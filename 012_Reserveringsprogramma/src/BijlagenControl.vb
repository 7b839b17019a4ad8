' A WinForms user control that lists, opens, adds and removes the attachments of one object,
' identified by a business type and an integer id. Read stores that pair, enables the control only
' for a nonzero id and loads the list through the controller. Files are added from a file dialog
' or by dropping them on the add button, and the grid is reloaded after adding or deleting single
' attachments. Double-clicking a row writes the attachment's bytes to the temp folder and opens
' that file with the shell.
Imports System.IO
Imports Garrofen.Dto.Resources
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Shared
Imports DevExpress.Data
Imports DevExpress.XtraBars.Docking2010
Imports DevExpress.XtraEditors.ButtonPanel
Imports DevExpress.XtraGrid.Views.Grid

Public Class BijlagenControl
    ''' <summary>
    ''' Raised by SetBijlagen on the UI thread once the grid has its new data source, so handlers
    ''' can read BijlagenCount.
    ''' </summary>
    Public Event AfterRead As EventHandler
    Dim _controller As BijlagenController

    Public ReadOnly Property BijlagenCount As Integer
        Get
            ' Counts the rows the view currently shows.
            Return GridView1.RowCount
        End Get
    End Property
    Private Sub GridControl1_EmbeddedNavigator_ButtonClick(sender As Object, e As DevExpress.XtraEditors.NavigatorButtonClickEventArgs)
    End Sub

    Public Sub New()
        Me.InitializeComponent()

        _controller = New BijlagenController()

        ' Adds one push button whose text comes from ResourceStrings.Add, paired with the
        ' OrDragAFileHere hint text.
        ToevoegenButton.Buttons.AddRange(New IBaseButton() _
                                         {New WindowsUIButton(
                                               ResourceStrings.Add,
                                               My.Resources.arrow_up_blue,
                                               -1,
                                               DevExpress.XtraBars.Docking2010.ImageLocation.Default,
                                               DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton,
                                               ResourceStrings.OrDragAFileHere,
                                               True,
                                               -1,
                                               True,
                                               Nothing,
                                               True,
                                               False,
                                               True,
                                               Nothing,
                                               Nothing,
                                               -1,
                                               False,
                                               False
                                           )})

        AddHandler GridControl1.EmbeddedNavigator.ButtonClick, AddressOf Me.GridControl1_EmbeddedNavigator_ButtonClick
    End Sub

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()

        ' _id is 0 until Read runs, so a control created before Read stays disabled until Read
        ' supplies a nonzero id.
        Enabled = _id <> 0

        If DesignMode = False Then
            ToevoegenButton.Text = ResourceStrings.Add

            colNaam.Caption = My.Resources.UIStrings.Naam1
            colDatum.Caption = My.Resources.UIStrings.Datum1
        End If
    End Sub

    Private Sub SetBijlagen(bijlagen As List(Of Bijlage))
        Try
            ' The list can arrive from an await continuation, so the call is re-run on the UI
            ' thread before it touches the grid.
            If InvokeRequired Then
                Invoke(Sub() SetBijlagen(bijlagen))
            Else
                GridControl1.DataSource = bijlagen
                GridControl1.Refresh()
                RaiseEvent AfterRead(Me, EventArgs.Empty)
            End If
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub WindowsUIButtonPanel1_DragEnter(sender As Object, e As DragEventArgs) Handles ToevoegenButton.DragEnter
        ' Only file drops are accepted, and they are shown as a copy.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub GridView1_RowClick(sender As Object, e As RowClickEventArgs) Handles GridView1.RowClick
        If e.Clicks = 2 Then
            ' The grid row only supplies the ID; the bytes come from a new controller lookup by
            ' that ID.
            Dim bijlage = _controller.GetBijlageByID(DirectCast(GridView1.GetRow(e.RowHandle), Bijlage).ID)
            Dim filename = bijlage.Naam

            ' Characters not allowed in file names are stripped, so a name like "a/b.pdf" becomes
            ' "ab.pdf", and the result is placed in the temp folder.
            Dim invalidChars = Path.GetInvalidFileNameChars()
            For Each c As Char In invalidChars
                filename = filename.Replace(c, "")
            Next

            filename = Path.Combine(Path.GetTempPath(), filename)

            ' An existing temp file of the same name is deleted and rewritten so it holds this
            ' attachment; if that fails, the old file is left in place and opened.
            If Not File.Exists(filename) Then
                File.WriteAllBytes(filename, bijlage.Bestand)
            Else
                Try
                    File.Delete(filename)

                    File.WriteAllBytes(filename, bijlage.Bestand)
                Catch ex As System.Exception
                End Try
            End If

            Dim startInfo = New ProcessStartInfo(filename)
            ' Shell execution lets the operating system open the file with its associated program.
            startInfo.UseShellExecute = True
            Process.Start(startInfo)
        End If
    End Sub

    Public ReadOnly Property SelectedBijlage As Bijlage
        Get
            Return DirectCast(GridView1.GetRow(GridView1.FocusedRowHandle), Bijlage)
        End Get
    End Property

    Private _businessType As BusinessType
    Private _id As Integer

    ''' <summary>
    ''' As an Async Sub it returns at the first await, so callers cannot wait for the grid to fill;
    ''' Enabled is set before that point.
    ''' </summary>
    Public Async Sub Read(
                      businessType As BusinessType,
                      id As Integer
                  )
        _id = id
        _businessType = businessType

        Enabled = _id <> 0

        Await ReadBijlagen()
    End Sub

    Public Async Sub RemoveForObject()
        ' The grid is not reloaded here.
        Await _controller.RemoveBijlagenForObject(_businessType, _id)
    End Sub

    Private Async Function ReadBijlagen() As Task
        SetBijlagen(Await _controller.GetBijlagen(_businessType, _id))
    End Function

    Private Async Sub WindowsUIButtonPanel1_Click(sender As Object, e As EventArgs) Handles ToevoegenButton.Click
        Using dialog As New OpenFileDialog
            dialog.Multiselect = True

            ' A cancelled dialog ends the handler before any file is read.
            If (dialog.ShowDialog(Me) <> DialogResult.OK) Then Exit Sub

            Dim filenames = dialog.FileNames.ToList()

            ' One file goes through the naming dialog; several are added one after another under
            ' their own file names and the current time, then the grid is reloaded once.
            If filenames.Count = 1 Then
                Await SetFileProperties(dialog.FileName)
            Else
                For Each filename In filenames
                    Await _controller.AddBijlage(
                        IOHelper.ReadAllBytesShared(filename, FileAccess.Read, FileShare.ReadWrite),
                        Path.GetFileName(filename),
                        DateTime.Now,
                        _businessType,
                        _id
                    )
                Next

                Await ReadBijlagen()
            End If
        End Using
    End Sub

    Private Async Function SetFileProperties(fileName As String) As Task
        Using frmdialog As New frmBijlageToevoegen(fileName)
            If frmdialog.ShowDialog(Me) = DialogResult.OK Then
                ' The bytes are read from the path in the dialog's label and stored under the name
                ' typed in its text box.
                Await _controller.AddBijlage(
                    IOHelper.ReadAllBytesShared(frmdialog.lblFilename.Text, FileAccess.Read, FileShare.ReadWrite),
                    frmdialog.txtNaam.Text,
                    DateTime.Now,
                    _businessType,
                    _id
                )

                Await ReadBijlagen()
            End If
        End Using
    End Function

    Private Async Sub WindowsUIButtonPanel1_DragDrop(sender As Object, e As DragEventArgs) Handles ToevoegenButton.DragDrop
        Dim filenames = CType(e.Data.GetData(DataFormats.FileDrop), String())

        ' More than one dropped file skips the naming dialog, as with multiple selection in the
        ' file dialog; a single file goes through SetFileProperties.
        If filenames.Length > 1 Then
            For Each filename In filenames
                Await _controller.AddBijlage(
                    IOHelper.ReadAllBytesShared(filename, FileAccess.Read, FileShare.ReadWrite),
                    Path.GetFileName(filename),
                    DateTime.Now,
                    _businessType,
                    _id
                )
            Next

            Await ReadBijlagen()
        Else
            For Each filename In filenames
                Await SetFileProperties(filename)
            Next
        End If
    End Sub

    Private Async Sub GridView1_RowDeleted(sender As Object, e As RowDeletedEventArgs) Handles GridView1.RowDeleted
        ' The row is already gone from the view; the deletion is stored by ID and the list is then
        ' reloaded from the controller.
        Dim bijlage = DirectCast(e.Row, Bijlage)
        Await _controller.RemoveBijlage(bijlage.ID)

        Await ReadBijlagen()
    End Sub
End Class
