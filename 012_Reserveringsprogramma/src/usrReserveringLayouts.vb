' Master-detail grid listing reservation layouts. The list comes from the shared
' ReserveringLayoutLijstController, which this control observes. The detail panel hosts a
' read-only usrReserveringLayoutEditor built on this control's own
' ReserveringLayoutBeheerController. Selecting a row reads that layout into the controller, and a
' list update rebinds the grid and re-reads the current layout. Opening an item brings forward an
' already open frmReserveringLayout with the same ID or shows a new one. Deleting asks for
' confirmation first.
Option Compare Text

Imports Garrofen.Data.Models
Imports Garrofen.Dto.Resources
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns

Public Class usrReserveringLayouts
    Inherits MasterSlaveControlGrid
    Implements IObserver(Of List(Of ReserveringLayoutLijstItem), ViewUpdateArgs)


    Sub New()

        InitializeComponent()

        _controller = New ReserveringLayoutBeheerController()

        ' The editor gets this same controller instance, which the Read and Delete calls in this
        ' class act on.
        _control = New usrReserveringLayoutEditor(_controller) With {
            .IsReadOnly = True,
            .Dock = DockStyle.Fill
        }
        Me.Panel1.Controls.Add(_control)
        ' Split orientation comes from the frmAccNavHorizontal user setting.
        Me.SplitContainer1.Horizontal = My.Settings.frmAccNavHorizontal
    End Sub

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        ' Observer registration and the first fetch happen here rather than in the constructor.
        ReserveringLayoutLijstController.InstanceGet().AddObserver(Me)
        Me.SetDatasource(ReserveringLayoutLijstController.InstanceGet().FetchAll(), True)
    End Sub

    Private _inViewUpdate As Boolean = False
    Private _control As usrReserveringLayoutEditor
    Public Sub UpdateView(ByVal observable As List(Of ReserveringLayoutLijstItem), ByVal viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of List(Of ReserveringLayoutLijstItem), ViewUpdateArgs).UpdateView
        SetDatasource(observable, False)
        ' After rebinding, reloads the layout the controller currently holds by its ID. This is
        ' skipped when nothing has been loaded yet.
        If _controller.GetObservableObject IsNot Nothing Then
            _controller.Read(Me._controller.GetObservableObject.ID)
        End If
    End Sub

    Private _controller As ReserveringLayoutBeheerController
    Public Overrides Sub Delete()
        ' The default button is No, so pressing Enter does not delete.
        If XtraMessageBox.Show(Me, My.Resources.UIStrings.WeetUZekerDatUDezeLayoutWiltVerwijderen, ResourceStrings.DeleteLayout, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            Try
                ' Re-reads the current layout by ID before deleting. Any failure is shown as an
                ' information message instead of being thrown.
                _controller.Read(Me._controller.GetObservableObject.ID)
                _controller.Delete()
            Catch ex As Exception
                XtraMessageBox.Show(Me, ex.Message, ResourceStrings.DeleteLayout, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    Public Overrides Sub OpenItem(listObject As Object)
        Dim id As Integer = DirectCast(listObject, ReserveringLayoutLijstItem).ID
        ' Reuses an open editor form for the same layout instead of opening a duplicate.
        For Each form As frmReserveringLayout In My.Application.OpenForms.OfType(Of frmReserveringLayout)
            If form.Id = id Then
                form.BringToFront()
                form.Activate()
                ' Restores a minimized window so bringing it forward is visible.
                If form.WindowState = FormWindowState.Minimized Then form.WindowState = FormWindowState.Normal
                Exit Sub
            End If
        Next
        Dim reservering As New frmReserveringLayout
        reservering.Read(id)
        reservering.StartPosition = FormStartPosition.CenterParent
        reservering.Show()
    End Sub

    Public Overrides Function GetName() As String
        Return "usrReserveringLayout"
    End Function

    Public Overrides Sub InitializeMasterGrid(reserveringLayout As GridColumnCollection)
        For Each col As GridColumn In reserveringLayout
            ' Only the Naam column stays visible, at the first position. The other columns are
            ' hidden and also removed from the customization form, so users cannot show them
            ' again.
            If col.FieldName = "Naam" Then
                col.VisibleIndex = 0
                col.Caption = My.Resources.UIStrings.Naam
            Else
                col.Visible = False
                col.OptionsColumn.ShowInCustomizationForm = False
            End If
        Next
    End Sub

    Public Overrides Sub ActiveRowChanged(listObject As Object)
        ' Skips reading when there is no active row, for example when the grid is empty.
        If Not _inViewUpdate AndAlso listObject IsNot Nothing Then
            _controller.Read(DirectCast(listObject, ReserveringLayoutLijstItem).ID)
        End If
    End Sub

    ''' <summary>
    ''' Auto-property required by the observer interface; it is not read in this class.
    ''' </summary>
    Public Property DisableNotify As Boolean Implements IObserver(Of List(Of ReserveringLayoutLijstItem), ViewUpdateArgs).DisableNotify

End Class
