' Shows payment methods in a master grid, with a read-only editor panel for the selected row. On
' creation the control registers with the shared list controller as an observer and loads all
' records. Each later update from that controller rebinds the grid and re-applies the current
' selection to the editor. Selecting a row hands it to the editor's controller. Opening a row
' focuses an existing form for that ID or creates one. Deleting asks for confirmation first.
Option Compare Text

Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers

Imports DevExpress.XtraGrid.Columns

Imports usrBetaalwijzeEditor = Reserveringsprogramma.usrBetaalwijzeEditor

Partial Public Class usrBetaalwijzes
    Inherits Reserveringsprogramma.MasterSlaveControlGrid
    Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of Garrofen.Data.Models.Betaalwijze), ViewUpdateArgs)

    Private _inViewUpdate As Boolean = False
    
    Private _control As usrBetaalwijzeEditor
    Private _controller as BetaalwijzeBeheerController
    Private varDisableNotify As Boolean
    
    Public Sub New()
        InitializeComponent()
        _controller = new BetaalwijzeBeheerController()
        ' The editor receives this same controller instance, so later SetBetaalwijze calls act on
        ' the controller the editor was built with.
        _control = New usrBetaalwijzeEditor(_controller) With {.IsReadOnly = True, .Dock = DockStyle.Fill}
        Panel1.Controls.Add(_control)
        
        ' The split orientation comes from the stored user setting frmAccNavHorizontal.
        SplitContainer1.Horizontal = My.Settings.frmAccNavHorizontal
        
    End Sub
    
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        ' Registration happens after the base creation step rather than in the constructor. The
        ' first load passes True, while observer updates pass False.
        BetaalwijzeLijstController.InstanceGet().AddObserver(Me)
        Me.SetDatasource(BetaalwijzeLijstController.InstanceGet().FetchAll(), True)
                                                          
    End Sub
    
    Public Sub UpdateView(observable As List(Of Garrofen.Data.Models.Betaalwijze), viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of List(Of Garrofen.Data.Models.Betaalwijze), ViewUpdateArgs).UpdateView
        Me.SetDatasource(observable, False)
        ' After a rebind, the previously selected object is re-applied. When nothing has been
        ' selected yet, this step is skipped.
        If Not(_controller.GetObservableObject() is Nothing) Then
            _controller.SetBetaalwijze(_controller.GetObservableObject())
        End If
    End Sub
    
    Public Overrides Sub Delete()
        If DialogResult.Yes = DevExpress.XtraEditors.XtraMessageBox.Show(Me, My.Resources.UIStrings.WeetUZekerDatUDezeActieWiltVerwijderen, My.Resources.UIStrings.ActieVerwijderen, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) Then 
            Try
                ' The record is reloaded by ID so that Delete acts on the stored row. Only
                ' SqlException is caught and shown as an in-use message; any other exception
                ' propagates.
                _controller.Read(_controller.GetObservableObject().ID)
                _controller.Delete()
            Catch ex As System.Data.SqlClient.SqlException
                DevExpress.XtraEditors.XtraMessageBox.Show(Me, My.Resources.UIStrings.KanDeActieNietVerwijderenOmdatDezeGebruikt, My.Resources.UIStrings.KanAccmmodatieNietVerwijderen, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub
    
    Public Overrides Sub OpenItem(listObject As object)
        'Open the form
        
        Dim accomodatieId As Integer = DirectCast(listObject, Garrofen.Data.Models.Betaalwijze).ID
        
        ' This scan prevents duplicate windows. For example, if ID 7 is already open, that form is
        ' restored if minimized and activated, and no new form is created.
        For Each openForm As Object In My.Application.OpenForms
            Dim form As frmBetaalwijze = TryCast(openForm, frmBetaalwijze)
            If Not form Is Nothing AndAlso form.Id = accomodatieId Then
                form.BringToFront()
                form.Activate()
                If form.WindowState = FormWindowState.Minimized Then
                    form.WindowState = FormWindowState.Normal
                End If
                Exit Sub
            End If
        Next
        
        ' The record is read before Show, so the form opens already filled.
        Dim controlForm As New frmBetaalwijze()
        controlForm.Read(accomodatieId)
        controlForm.StartPosition = FormStartPosition.CenterParent
        controlForm.Show()
        
    End Sub
    
    Public Overrides Function GetName() As String
        Return "usrBetaalwijzen"
    End Function
    
    
    Public Overrides Sub InitializeMasterGrid(layout As GridColumnCollection)        
        For Each gridColumn As GridColumn In layout
            ' Because of Option Compare Text, these field names match case-insensitively, so
            ' "naam" would also hit the first case.
            Select Case gridColumn.FieldName
                Case "Naam"
                    gridColumn.VisibleIndex = 0
                    gridColumn.Caption = My.Resources.UIStrings.Naam
                Case "Grootboekrekening"
                    gridColumn.VisibleIndex = 1
                    gridColumn.Caption = My.Resources.UIStrings.Grootboekrekening
                Case "ID"
                    gridColumn.VisibleIndex = 2
                    ' ID keeps a fixed position but stays hidden, while still being listed in the
                    ' customization form.
                    gridColumn.Visible = False
                    
                Case Else
                    ' Any unlisted field is hidden and also removed from the customization form,
                    ' so the user cannot add it back.
                    gridColumn.Visible = False
                    gridColumn.OptionsColumn.ShowInCustomizationForm = False                                        
            End Select                    
            
        Next        
    End Sub
    
    Public Overrides Sub ActiveRowChanged(listObject As object)
        'set the uneditable part of the control with values of selected object
        If _inViewUpdate Then Return
        ' A Nothing row, such as from an empty grid, leaves the editor unchanged.
        If listObject Is Nothing Then Return
        _controller.SetBetaalwijze(DirectCast(listObject, Garrofen.Data.Models.Betaalwijze))
    End Sub
    
    ''' <summary>
    ''' This is a plain flag required by IObserver; nothing in this class reads it beyond the
    ''' getter.
    ''' </summary>
    Public Property DisableNotify As Boolean Implements IObserver(Of List(Of Garrofen.Data.Models.Betaalwijze), ViewUpdateArgs).DisableNotify
        Get
            Return varDisableNotify
        End Get
        Set(value As Boolean)
            varDisableNotify = value
        End Set
    End Property
    
End Class
