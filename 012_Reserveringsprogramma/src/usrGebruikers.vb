' Shows the user list in a master grid next to a read-only user editor. The editor is bound to
' this view's own management controller. The view registers as an observer of the shared user-list
' controller when its control is created, and reloads the grid on every notification. Selecting a
' row pushes that user into the management controller. Delete and open act on the controller's
' current user or on the given row.
Option Compare Text

Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports DevExpress.XtraEditors


Public Class usrGebruikers
    Implements IObserver(Of List(Of Gebruiker), ViewUpdateArgs)

    Private _inViewUpdate As Boolean = False
    Private _control As usrGebruikerEditor
    Private _controller As Garrofen.ReserveringsProgramma.Controllers.GebruikerBeheerController


    Public Sub New()
        InitializeComponent()
        _controller = New Garrofen.ReserveringsProgramma.Controllers.GebruikerBeheerController()
        ' The editor gets the same controller instance, so SetGebruiker calls made here change
        ' what the editor displays.
        _control = New usrGebruikerEditor(_controller) With {.IsReadOnly = True, .Dock = DockStyle.Fill}
        Me.Panel1.Controls.Add(_control)
        Me.SplitContainer1.Horizontal = My.Settings.frmAccNavHorizontal

    End Sub

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()

        ' Registration happens only once the control is created, and is followed by an initial
        ' fetch-all load, so notifications never reach a view that has no handle.
        Garrofen.ReserveringsProgramma.Controllers.GebruikerLijstController.InstanceGet.AddObserver(Me)
        SetDatasource(Garrofen.ReserveringsProgramma.Controllers.GebruikerLijstController.InstanceGet.FetchAll, True)
    End Sub

    Public Sub UpdateView(observable As List(Of Gebruiker), viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of List(Of Gebruiker), ViewUpdateArgs).UpdateView
        ' After the grid is reloaded, the controller's current user is pushed back into it so the
        ' editor reflects refreshed data. When no user is selected, nothing is pushed.
        SetDatasource(observable, False)
        If _controller.GetObservableObject() IsNot Nothing Then
            _controller.SetGebruiker(_controller.GetObservableObject())
        End If
    End Sub

    Public Overrides Sub Delete()

        Dim helpstring As String
        helpstring = My.Resources.UIStrings.WeetUZekerDatUDezeGebruikerWiltVerwijderen1

        ' Button2 (No) is the default button, so pressing Enter does not delete.
        If XtraMessageBox.Show(Me, helpstring, Garrofen.Dto.Resources.ResourceStrings.DeleteUser, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then

            Try
                ' The current user is re-read by ID before Delete acts on it. Only SqlException is
                ' caught and shown; any other exception propagates to the caller.
                _controller.Read(_controller.GetObservableObject.ID)
                _controller.Delete()
            Catch ex As SqlClient.SqlException
                XtraMessageBox.Show(Me, ex.ToString, My.Resources.UIStrings.KanGebruikerNietVerwijderen, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

        End If
    End Sub

    Public Overrides Sub OpenItem(ByVal listObject As Object)

        Dim id = CType(listObject, Garrofen.Data.Models.Gebruiker).ID


        Dim openedItem As frmGebruiker

        ' If a user form with the same Id is already open, it is activated and restored from
        ' minimized instead of opening a second copy.
        For Each frm As Object In My.Application.OpenForms
            openedItem = TryCast(frm, frmGebruiker)
            If openedItem IsNot Nothing Then
                If openedItem.Id = id Then
                    openedItem.BringToFront()
                    openedItem.Activate()
                    If openedItem.WindowState = FormWindowState.Minimized Then openedItem.WindowState = FormWindowState.Normal
                    Exit Sub
                End If
            End If
        Next

        ' Als nog niet geopend, openen dan
        Dim frmEdit = New frmGebruiker
        frmEdit.Read(id)
        frmEdit.StartPosition = FormStartPosition.CenterParent
        frmEdit.Show()


    End Sub

    Public Overrides Function GetName() As String
        Return "usrGebruikersv429"
    End Function

    Public Overrides Sub InitializeMasterGrid(ByVal layout As DevExpress.XtraGrid.Columns.GridColumnCollection)
        Dim col As DevExpress.XtraGrid.Columns.GridColumn
        For Each col In layout
            ' Option Compare Text makes these field-name matches case-insensitive.
            Select Case col.FieldName
            Case "Naam"
                col.VisibleIndex = 0
                col.Caption = My.Resources.UIStrings.Naam
                ' The 120-pixel width goes through PixelsToScreen before being set as both the
                ' minimum and the current width.
                col.MinWidth = Garrofen.Utils.DrawingUtils.PixelsToScreen(120)
                col.Width = Garrofen.Utils.DrawingUtils.PixelsToScreen(120)
            Case "GarrofenAccountName"
                col.VisibleIndex = 1
                col.Caption = "Garrofen account name"
                col.MinWidth = Garrofen.Utils.DrawingUtils.PixelsToScreen(120)
                col.Width = Garrofen.Utils.DrawingUtils.PixelsToScreen(120)
            Case "LastLogin"
                col.VisibleIndex = 2
                col.Caption = "Last login"
                col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                col.DisplayFormat.FormatString = "dd-MM-yyyy HH:mm:ss"

                col.MinWidth = Garrofen.Utils.DrawingUtils.PixelsToScreen(120)
                col.Width = Garrofen.Utils.DrawingUtils.PixelsToScreen(120)
            ' Every other column is hidden and removed from the customization form, so users
            ' cannot show it again.
            Case Else
                col.Visible = False
                col.OptionsColumn.ShowInCustomizationForm = False

            End Select

        Next

    End Sub

    Public Overrides Sub ActiveRowChanged(ByVal listObject As Object)
        ' Null rows are ignored, and no selection is forwarded while _inViewUpdate is True.
        If Not _inViewUpdate AndAlso listObject IsNot Nothing Then
            _controller.SetGebruiker(CType(listObject, Gebruiker))
        End If
    End Sub

#Region "IObserver"

    Public Property DisableNotify As Boolean Implements IObserver(Of List(Of Gebruiker), ViewUpdateArgs).DisableNotify

#End Region

End Class
