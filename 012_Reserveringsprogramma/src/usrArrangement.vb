' Shows arrangements in a master grid with a read-only editor panel beside it, and keeps that grid
' in step with the shared arrangement list. On creation the control registers as an observer of
' ArrangementLijstController and loads every arrangement; each later notification rebinds the grid
' and re-applies the current selection. Row changes pass the chosen arrangement to a private
' ArrangementBeheerController, which the embedded editor also uses. Option Compare Text makes
' string comparisons case-insensitive, including the column-name matching.
Option Compare Text

Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraEditors

Public Class usrArrangement
    Inherits MasterSlaveControlGrid
    Implements Garrofen.ReserveringsProgramma.IObserver(Of System.Collections.Generic.List(Of Garrofen.Data.Models.Arrangement), ViewUpdateArgs)

    ''' <summary>
    ''' Created here and handed to the editor, so selecting a row in this control changes what the
    ''' editor displays.
    ''' </summary>
    Private _controller As Garrofen.ReserveringsProgramma.Controllers.ArrangementBeheerController

    Private _inViewUpdate As Boolean = False
    Private _control As usrArrangementEditor

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        _controller = New Garrofen.ReserveringsProgramma.Controllers.ArrangementBeheerController

        _control = New usrArrangementEditor(_controller)
        ' The editor panel only previews the selected arrangement; editing happens in
        ' frmArrangement.
        _control.IsReadOnly = True
        _control.Dock = DockStyle.Fill

        Panel1.Controls.Add(_control)
        ' The split orientation comes from a user setting.
        SplitContainer1.Horizontal = My.Settings.frmAccNavHorizontal
    End Sub

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        ' Registration happens before the first fetch, so list changes made after this point reach
        ' UpdateView.
        ArrangementLijstController.InstanceGet.AddObserver(Me)
        SetDatasource(ArrangementLijstController.InstanceGet.FetchAll, True)
    End Sub

    Public Sub UpdateView(observable As System.Collections.Generic.List(Of Arrangement), viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of List(Of Arrangement), ViewUpdateArgs).UpdateView
        SetDatasource(observable, False)

        ' After rebinding, the controller's current arrangement is handed back to SetArrangement
        ' so the detail pane is set again; nothing happens if no arrangement has been selected
        ' yet.
        If _controller.GetObservableObject IsNot Nothing Then
            _controller.SetArrangement(_controller.GetObservableObject)
        End If
    End Sub


    Public Overrides Sub Delete()
        ' Button2 (No) is the default, so pressing Enter does not delete.
        If XtraMessageBox.Show(Me, "Weet u zeker dat u dit arrangement wilt verwijderen?", "Arrangement verwijderen", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            Try
                ' The selected arrangement is read again by ID, so Delete acts on the freshly
                ' loaded record.
                _controller.Read(_controller.GetObservableObject.ID)

                _controller.Delete()
            Catch ex As SqlClient.SqlException
                XtraMessageBox.Show(Me, My.Resources.UIStrings.AccommodatieInGebruik, My.Resources.UIStrings.KanAccmmodatieNietVerwijderen, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' If a frmArrangement for the same ID is already open, it is brought forward and restored from
    ''' minimized instead of opening a second one. For example, opening ID 7 twice only activates
    ''' the first window.
    ''' </summary>
    Public Overloads Shared Sub OpenItem(listObject As Object, asDialog As Boolean)
        Dim id As Integer = DirectCast(listObject, Arrangement).ID

        Dim frm As frmArrangement
        For Each f As Object In My.Application.OpenForms
            frm = TryCast(f, frmArrangement)
            If Not frm Is Nothing AndAlso frm.Id = id Then
                frm.BringToFront()
                frm.Activate()

                If frm.WindowState = FormWindowState.Minimized Then
                    frm.WindowState = FormWindowState.Normal
                End If
                Return
            End If
        Next
        frm = New frmArrangement
        frm.Read(id)
        frm.StartPosition = FormStartPosition.CenterParent
        If asDialog Then
            frm.ShowDialog()
            ' ShowDialog returns once the form is dismissed, and the form is then closed
            ' explicitly because a modal form is only hidden when it is dismissed.
            frm.Close()
        Else
            frm.Show()
        End If
    End Sub

    Public Overrides Sub OpenItem(listObject As Object)
        Dim id As Integer = DirectCast(listObject, Arrangement).ID

        Dim frm As frmArrangement
        For Each f As Object In My.Application.OpenForms
            frm = TryCast(f, frmArrangement)
            If Not frm Is Nothing AndAlso frm.Id = id Then
                frm.BringToFront()
                frm.Activate()

                If frm.WindowState = FormWindowState.Minimized Then
                    frm.WindowState = FormWindowState.Normal
                End If
                Return
            End If
        Next
        frm = New frmArrangement
        frm.StartPosition = FormStartPosition.CenterParent
        frm.Show()
        ' Unlike the shared overload, this shows the form first and loads the data afterwards.
        frm.Read(id)
    End Sub


    Public Overrides Function GetName() As String
        Return "usrArrangement v1"
    End Function

    ''' <summary>
    ''' Naam, Vanaf, Tot, AantalNachten and PrijsWaarde get positions 0 to 4 and localized captions.
    ''' ID keeps the grid's own settings. Every other column is hidden and removed from the
    ''' customization form, so users cannot add it back.
    ''' </summary>
    Public Overrides Sub InitializeMasterGrid(layout As DevExpress.XtraGrid.Columns.GridColumnCollection)
        For Each column As DevExpress.XtraGrid.Columns.GridColumn In layout
            Select Case column.FieldName
                Case "Naam"
                    column.VisibleIndex = 0
                    column.Caption = My.Resources.UIStrings.Naam
                Case "Vanaf"
                    column.VisibleIndex = 1
                    column.Caption = My.Resources.UIStrings.Vanaf
                Case "Tot"
                    column.VisibleIndex = 2
                    column.Caption = My.Resources.UIStrings.Tot
                Case "AantalNachten"
                    column.VisibleIndex = 3
                    column.Caption = My.Resources.UIStrings.AantalNachten
                Case "PrijsWaarde"
                    column.VisibleIndex = 4
                    column.Caption = My.Resources.UIStrings.Prijs
                Case "ID"
                        ' do nothing
                Case Else
                    column.Visible = False
                    column.OptionsColumn.ShowInCustomizationForm = False

            End Select

        Next

    End Sub


    Public Overrides Sub ActiveRowChanged(listObject As Object)
        ' A null row, such as an empty grid, leaves the controller unchanged.
        If Not _inViewUpdate AndAlso Not listObject Is Nothing Then
            _controller.SetArrangement(DirectCast(listObject, Arrangement))
        End If
    End Sub

    Private varDisableNotify As Boolean

    ''' <summary>
    ''' Only stores the flag for the observer interface; this class does not read it.
    ''' </summary>
    Public Property DisableNotify As Boolean Implements IObserver(Of List(Of Arrangement), ViewUpdateArgs).DisableNotify
        Get
            Return varDisableNotify
        End Get
        Set(value As Boolean)
            varDisableNotify = value
        End Set
    End Property
End Class
