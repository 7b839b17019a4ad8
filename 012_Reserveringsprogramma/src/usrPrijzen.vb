' A list view of all prices, observing PrijsLijstController, with a read-only usrPrijsEditor that
' shows the selected price. The editor has its own PrijsBeheerController, and this control drives
' it by calling SetPrijs when the active row changes or the list is refreshed. Deleting goes
' through that controller, and opening an item shows a separate frmPrijs window, with at most one
' per price ID.
Option Compare Text
Imports Garrofen.ReserveringsProgramma.Controllers
Imports System.ComponentModel
Imports DevExpress.XtraGrid.Columns
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.Data.Models
Imports DevExpress.XtraEditors

Public Class usrPrijzen
    Implements IObserver(Of List(Of Prijs), ViewUpdateArgs)

    Dim _inViewUpdate As Boolean = False

    Private _control As usrPrijsEditor
    Private _controller As PrijsBeheerController


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        _controller = New PrijsBeheerController()
        ' The editor gets the same controller instance kept in _controller, so SetPrijs calls made
        ' here change what the embedded editor shows.
        _control = New usrPrijsEditor(_controller) With {.IsReadOnly = True, .Dock = DockStyle.Fill}
        Panel1.Controls.Add(_control)
        SplitContainer1.Horizontal = My.Settings.frmAccNavHorizontal

    End Sub

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        ' The control registers as an observer only once it is actually created, and then loads
        ' the full list from the shared list controller.
        PrijsLijstController.InstanceGet.AddObserver(Me)
        SetDatasource(PrijsLijstController.InstanceGet.FetchAll, True)
    End Sub


    Public Sub UpdateView(observable As List(Of Prijs), viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of List(Of Prijs), ViewUpdateArgs).UpdateView
        ' After the list is reloaded, the price already held by the editor's controller is passed
        ' to SetPrijs again, so the editor reflects any changed data. When nothing is selected,
        ' nothing is set.
        SetDatasource(observable, False)

        If _controller.GetObservableObject IsNot Nothing Then
            _controller.SetPrijs(_controller.GetObservableObject, True)
        End If
    End Sub

    Public Overrides Sub Delete()
        ' The confirmation defaults to No (Button2). The price is read again by ID before Delete
        ' is called. Only SqlException is caught and shown, so other exceptions reach the caller.
        If XtraMessageBox.Show(Me, My.Resources.UIStrings.WeetUZekerDatUDezePrijsWiltVerwijderen1, My.Resources.UIStrings.PrijsVerwijderen1, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Try
                _controller.Read(_controller.GetObservableObject.ID)
                _controller.Delete()
            Catch ex As SqlClient.SqlException
                XtraMessageBox.Show(Me, ex.ToString, My.Resources.UIStrings.KanPrijsNietVerwijderen, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    Public Overrides Sub OpenItem(listObject As Object)
        Dim accId As Integer = CType(listObject, Prijs).ID
        ' An existing frmPrijs for the same ID is reused: it is brought to the front and restored
        ' if minimized, rather than a second window being opened.
        For Each frmOpen In My.Application.OpenForms
            Dim frmMaster As frmPrijs = TryCast(frmOpen, frmPrijs)
            If frmMaster IsNot Nothing AndAlso frmMaster.Id = accId Then
                frmMaster.BringToFront()
                frmMaster.Activate()
                If frmMaster.WindowState = FormWindowState.Minimized Then
                    frmMaster.WindowState = FormWindowState.Normal
                End If
                Exit Sub
            End If
        Next
        Dim frmItem As New frmPrijs
        frmItem.Read(accId)
        frmItem.StartPosition = FormStartPosition.CenterParent
        frmItem.Show()
    End Sub

    Public Overrides Function GetName() As String
        Return "usrPrijzen4277"
    End Function

    Public Overrides Sub InitializeMasterGrid(layout As GridColumnCollection)
        ' Sets the column order and captions for the master grid. VisibleIndex 4 is not given to
        ' any column here. The minimum-night columns keep their existing captions. Any unnamed
        ' column is hidden and also removed from the customization form, so users cannot show it
        ' again.
        For Each Column As GridColumn In layout
            Select Case Column.FieldName
                Case "Naam"
                    Column.VisibleIndex = 0
                    Column.Caption = My.Resources.UIStrings.Naam
                Case "Vanaf"
                    Column.VisibleIndex = 1
                    Column.Caption = My.Resources.UIStrings.Vanaf
                Case "Tot"
                    Column.VisibleIndex = 2
                    Column.Caption = My.Resources.UIStrings.Tot

                Case "AantalNachten"
                    Column.VisibleIndex = 3
                    Column.Caption = My.Resources.UIStrings.AantalNachten
                Case "MinimumAantalNachten"
                    Column.VisibleIndex = 5
                Case "MinAantalNachtenMa"
                    Column.VisibleIndex = 6
                Case "MinAantalNachtenDi"
                    Column.VisibleIndex = 7
                Case "MinAantalNachtenWo"
                    Column.VisibleIndex = 8
                Case "MinAantalNachtenDo"
                    Column.VisibleIndex = 9
                Case "MinAantalNachtenVr"
                    Column.VisibleIndex = 10
                Case "MinAantalNachtenZa"
                    Column.VisibleIndex = 11
                Case "MinAantalNachtenZo"
                    Column.VisibleIndex = 12

                Case "PrijsMa"
                    Column.VisibleIndex = 13
                Case "PrijsDi"
                    Column.VisibleIndex = 14
                Case "PrijsWo"
                    Column.VisibleIndex = 15
                Case "PrijsDo"
                    Column.VisibleIndex = 16
                Case "PrijsVr"
                    Column.VisibleIndex = 17
                Case "PrijsZa"
                    Column.VisibleIndex = 18
                Case "PrijsZo"
                    Column.VisibleIndex = 19
                Case Else
                    Column.Visible = False
                    Column.OptionsColumn.ShowInCustomizationForm = False
            End Select
        Next

    End Sub

    Public Overrides Sub ActiveRowChanged(listObject As Object)
        ' Null rows are ignored, and so are row changes while _inViewUpdate is set. Otherwise the
        ' selected price is shown in the embedded editor.
        If Not _inViewUpdate AndAlso listObject IsNot Nothing Then
            _controller.SetPrijs(CType(listObject, Prijs), True)
        End If
    End Sub


    Public Property DisableNotify As Boolean Implements IObserver(Of List(Of Prijs), ViewUpdateArgs).DisableNotify
End Class
