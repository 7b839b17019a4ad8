' Shows Kenmerk items in a master grid beside a read-only editor, and keeps both in step with the
' shared list controller through the observer interface. When the control is created it registers
' itself and loads every item. Each notification reloads the grid and pushes the current item back
' into the editor's controller. Selecting a row feeds the editor, opening an item reuses a form
' already open for that ID, and deleting asks for confirmation first. Option Compare Text makes
' the column-name Select Case below case-insensitive.
Option Compare Text
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.Dto.Resources
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Data.Models
Imports DevExpress.XtraGrid.Columns
Public Class usrKenmerks
    Implements IObserver(Of List(Of Kenmerk), ViewUpdateArgs)
    ''' <summary>
    ''' While True, ActiveRowChanged ignores row selections.
    ''' </summary>
    Private _inViewUpdate As Boolean = False
    Private _control As usrKenmerkEditor 'masterGrid
    Private _controller As KenmerkenBeheerController
    Private ReadOnly _isObject As Boolean

    Public Sub New(isObject As Boolean)

        InitializeComponent()

        _controller = New KenmerkenBeheerController(isObject)
        ' The editor gets the same controller instance, so row selection and deletion act on the
        ' item it displays.
        _control = New usrKenmerkEditor(_controller) With {.IsReadOnly = True, .Dock = DockStyle.Fill}
        Panel1.Controls.Add(_control)
        Me.SplitContainer1.Horizontal = My.Settings.frmAccNavHorizontal


        Me._isObject = isObject
    End Sub


    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        ' The shared singleton calls UpdateView on later list changes, so registration must come
        ' before the first load.
        KenmerkenLijstController.InstanceGet.AddObserver(Me)

        SetDatasource(KenmerkenLijstController.InstanceGet.FetchAll, True)
    End Sub

    ''' <summary>
    ''' The observable argument is ignored. The full list is fetched again, then the current item is
    ''' reapplied so the editor shows refreshed data.
    ''' </summary>
    Public Sub UpdateView(observable As List(Of Kenmerk), viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of List(Of Kenmerk), ViewUpdateArgs).UpdateView
        SetDatasource(KenmerkenLijstController.InstanceGet.FetchAll, True)
        If _controller.GetObservableObject IsNot Nothing Then
            _controller.Setkenmerken(_controller.GetObservableObject)
        End If

    End Sub

    Public Overrides Sub Delete()

        ' Button2 (No) is the default, so pressing Enter does not delete.
        If DevExpress.XtraEditors.XtraMessageBox.Show(Me, ResourceStrings.AreYouSureDeleteFacility, ResourceStrings.DeleteFacility, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then

            Try
                ' If no item is current, .ID throws inside the Try and the user sees the error
                ' message instead.
                _controller.Read(CLng(_controller.GetObservableObject.ID))
                _controller.Delete()
            Catch ex As Exception
                DevExpress.XtraEditors.XtraMessageBox.Show(Me, ResourceStrings.ErrorDeletingFacility, ResourceStrings.DeleteFacility, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

        End If
    End Sub

    Public Overrides Sub OpenItem(listObject As Object)
        ' A listObject that is not a Kenmerk throws InvalidCastException here.
        Dim id = CType(listObject, Kenmerk).ID
        Dim frmKenmerk As frmKenmerk
        For Each frm In My.Application.OpenForms
            frmKenmerk = TryCast(frm, frmKenmerk)
            If frmKenmerk IsNot Nothing AndAlso frmKenmerk.Id = id Then

                frmKenmerk.BringToFront()
                frmKenmerk.Activate()
                If frmKenmerk.WindowState = FormWindowState.Minimized Then frmKenmerk.WindowState = FormWindowState.Normal
                Return
            End If
        Next
        frmKenmerk = New frmKenmerk(Me._isObject)
        frmKenmerk.Read(id)
        frmKenmerk.StartPosition = FormStartPosition.CenterParent

        frmKenmerk.Show()

    End Sub

    Public Overrides Function GetName() As String
        Return "usrKenmerken"
    End Function

    ''' <summary>
    ''' Only Naam, Groep and Sortering are shown, in positions 0, 1 and 2. Every other column is
    ''' hidden and removed from the customization form, so users cannot show it again.
    ''' </summary>
    Public Overrides Sub InitializeMasterGrid(layout As GridColumnCollection)
        For Each col As GridColumn In layout
            Select Case col.FieldName
                Case "Naam"
                    col.VisibleIndex = 0
                    col.Caption = My.Resources.UiStrings.Naam

                Case "Groep"
                    col.VisibleIndex = 1
                    col.Caption = My.Resources.UiStrings.Groep
                Case "Sortering"
                    col.VisibleIndex = 2
                    col.Caption = My.Resources.UiStrings.Sortering
                Case Else
                    col.Visible = False
                    col.OptionsColumn.ShowInCustomizationForm = False
            End Select
        Next
    End Sub

    Public Overrides Sub ActiveRowChanged(listObject As Object)
        If Not _inViewUpdate AndAlso listObject IsNot Nothing Then
            ' Null rows, such as an emptied grid, leave the editor unchanged.
            _controller.Setkenmerken(CType(listObject, kenmerk))
        End If

    End Sub

#Region "#####################|VariabeleDisableNotify|###################################"

    Private varDisableNotify As Boolean

    Property DisableNotify As Boolean Implements IObserver(Of List(Of Kenmerk), ViewUpdateArgs).DisableNotify
        Get
            Return Me.varDisableNotify

        End Get
        Set(value As Boolean)
            Me.varDisableNotify = value
        End Set
    End Property

#End Region


End Class
