' Shows the extra-cost records (ExtraKosten) in a grid with a read-only editor panel beside it.
' The grid stays in sync with the shared KostenLijstController as an observer. The constructor
' builds the editor around its own KostenBeheerController and registers with the list controller.
' The grid is filled from FetchAll when the control is created, and later list changes arrive
' through UpdateView. Selecting a row hands that record to the editor's controller, while Delete
' and OpenItem act on it through that controller and frmKosten. Option Compare Text makes string
' comparisons, including the field-name Select Case, case-insensitive.
Option Compare Text

Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors.Repository
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.ReserveringsProgramma

Public Class usrKosten
    Inherits MasterSlaveControlGrid
    Implements IObserver(Of List(Of ExtraKosten), ViewUpdateArgs)
    ''' <summary>
    ''' True while the constructor runs, so ActiveRowChanged ignores selection events raised while
    ''' the grid is being built.
    ''' </summary>
    Dim varInViewupdate As Boolean
    Dim varControl As usrKostenEditor
    Dim varController As KostenBeheerController
    Dim varDisableNotify As Boolean

    Public Sub New()
        Try
            ' Reset in Finally, so row selection is not left permanently ignored if initialisation
            ' throws.
            varInViewupdate = True
            InitializeComponent()
            varController = New KostenBeheerController()

            ' The editor shares varController, so SetKosten calls made here change what the editor
            ' panel displays.
            varControl = New usrKostenEditor(varController)
            varControl.IsReadOnly = True
            varControl.Dock = System.Windows.Forms.DockStyle.Fill

            Panel1.Controls.Add(varControl)

            ' From here on, list changes arrive through UpdateView.
            KostenLijstController.InstanceGet.AddObserver(Me)
        Finally
            varInViewupdate = False
        End Try
        ' Restores the saved split orientation after initialisation, outside the guarded block.
        SplitContainer1.Horizontal = My.Settings.frmKostNavHorizontal
    End Sub

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        SetDatasource(KostenLijstController.InstanceGet.FetchAll(), True)
    End Sub

    Public Overrides Function GetName() As String
        Return "usrKosten104"
    End Function

    ''' <summary>
    ''' Gives each known field a caption and a VisibleIndex spaced by 100, so the order is Code,
    ''' Omschrijving, Eenheid and so on up to KortingOvernemen. Any other field is hidden.
    ''' </summary>
    Public Overrides Sub InitializeMasterGrid(ByVal layout As DevExpress.XtraGrid.Columns.GridColumnCollection)
        For Each col As GridColumn In layout
            Select Case col.FieldName
                Case "Code"
                    col.VisibleIndex = 0
                    col.Visible = True
                    col.Caption = My.Resources.UIStrings.Code
                Case "Omschrijving"
                    col.VisibleIndex = 100
                    col.Visible = True
                    col.Caption = My.Resources.UIStrings.Omschrijving
                Case "Eenheid"
                    col.VisibleIndex = 200
                    col.Visible = True
                    col.Caption = My.Resources.UIStrings.Eenheid
                Case "ActuelePrijs"
                    col.Caption = My.Resources.UIStrings.PrijsInclBtw
                    col.ColumnEdit = UIHelper.getCurrencyCalcEdit
                    col.Visible = True
                    col.VisibleIndex = 300
                Case "PrijsSoort"
                    col.Caption = My.Resources.UIStrings.Soort
                    col.Visible = True
                    col.VisibleIndex = 400

                Case "Leeftijdgroepen"
                    col.Caption = My.Resources.UIStrings.Leeftijd
                    col.Visible = True
                    col.VisibleIndex = 500
                Case "BtwPercentage"
                    col.Caption = My.Resources.UIStrings.BtwPercentage
                    ' The cell stores the rate's ID and displays its Omschrijving. The choices are
                    ' the rates valid at the moment the layout is built.
                    Dim repoItem As New RepositoryItemLookUpEdit
                    col.ColumnEdit = repoItem
                    repoItem.ValueMember = "ID"
                    repoItem.DisplayMember = "Omschrijving"
                    repoItem.DataSource = BtwPercentageBeheerController.InstanceGet.GeldigeTarieven(Date.Now())
                    col.Visible = True
                    col.VisibleIndex = 600


                Case "AltijdToevoegen"
                    col.Caption = My.Resources.UIStrings.AutoToevoegen
                    col.Visible = True
                    col.VisibleIndex = 700
                Case "KortingOvernemen"
                    col.Visible = True
                    col.Caption = My.Resources.UIStrings.KortingOvernemen
                    col.VisibleIndex = 800

                Case Else
                    col.Visible = False
            End Select
        Next


        ' Runs after visibility is set, so widths are fitted only for the shown columns.
        GridView1.BestFitColumns()
    End Sub

    Public Overrides Sub LayoutUpgrade(ByVal sender As Object, ByVal e As LayoutUpgradeEventArgs)
        MyBase.LayoutUpgrade(sender, e)
    End Sub

    Public Overrides Sub ActiveRowChanged(ByVal listObject As Object)
        If varInViewupdate = False Then
            If listObject IsNot Nothing AndAlso varController IsNot Nothing Then
                ' Saves the split orientation to settings before the selected record is passed to
                ' the editor's controller.
                My.Settings.frmKlantNavHorizontal = Me.SplitContainer1.Horizontal
                varController.SetKosten(CType(listObject, ExtraKosten))
            End If
        End If
    End Sub

    Public Overrides Sub Delete()
        If XtraMessageBox.Show(Me, My.Resources.UIStrings.WeetUZekerDatUDezeKostenWiltVerwijderen, My.Resources.UIStrings.KostenVerwijderen, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            Try
                ' Reloads the current record by its ID so the delete works on the stored version.
                ' A KostenUsedException means the code is used in reservations, and only an
                ' information message is shown. The confirmation dialog defaults to No.
                varController.Read(CType(varController.Kosten.ID, Long))
                varController.Delete()
            Catch ex As KostenUsedException
                XtraMessageBox.Show(Me, My.Resources.UIStrings.DezeCodeIsGebruiktInReserveringenEnKanNiet, My.Resources.UIStrings.ItemMagNietWordenVerwijderd, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Rebinds the grid to the new list. If the controller still holds a record, it is pushed again
    ''' so the editor reflects the refreshed data.
    ''' </summary>
    Public Sub UpdateView(observable As List(Of ExtraKosten), viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of List(Of ExtraKosten), ViewUpdateArgs).UpdateView
        SetDatasource(observable, True)
        If varController.GetObservableObject() IsNot Nothing Then
            varController.SetKosten(varController.GetObservableObject())
        End If
    End Sub


    Public Overrides Sub OpenItem(listObject As Object)
        Dim kostId = CType(listObject, ExtraKosten).ID

        Dim frm As frmKosten
        ' If a frmKosten for this ID is already open, it is brought forward instead of a second
        ' window being opened. Otherwise a new form is read and centred.
        For Each openForm As Object In My.Application.OpenForms()
            frm = TryCast(openForm, frmKosten)
            If frm IsNot Nothing AndAlso frm.Id = kostId Then
                frm.BringToFront()
                frm.Activate()
                Return
            End If
        Next

        Dim myForm As New frmKosten()
        myForm.Read(kostId)
        myForm.StartPosition = FormStartPosition.CenterParent
        myForm.Show()
    End Sub

    ''' <summary>
    ''' Backed by varDisableNotify.
    ''' </summary>
    Public Property DisableNotify As Boolean Implements IObserver(Of List(Of ExtraKosten), ViewUpdateArgs).DisableNotify
        Get
            Return varDisableNotify
        End Get
        Set(value As Boolean)
            varDisableNotify = value
        End Set
    End Property
End Class
