' Shows task definitions in a master grid, with a read-only editor docked in Panel1 beside it. The
' grid and the editor share one TaakDefinitieBeheerController. When the control is created, it
' subscribes to the task-definition list controller and loads every definition. Each later list
' update rebinds the grid and pushes the current definition back into the editor, and row
' selection feeds that same controller. Option Compare Text makes the string matching in this file
' case-insensitive, including the field-name Select Case.
Option Compare Text

Imports Garrofen.Data.Models
Imports Garrofen.Dto.Resources
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers


''' <summary>
''' Klasse voor het beheren van taakdefinities.
''' </summary>
Public Class usrTaken
    Inherits MasterSlaveControlGrid
    Implements IObserver(Of List(Of TaakDefinitie), ViewUpdateArgs)

    Private _inViewUpdate As Boolean = False
    
    Private _control As usrTaakEditor
    Private _controller As TaakDefinitieBeheerController
    Public Sub New()
        MyBase.New()

        ' Dit aanroep is vereist door de Windows Form Designer.
        InitializeComponent()

        ' Voeg eventuele initialisaties na de InitializeComponent() aanroep toe.
        _controller = New TaakDefinitieBeheerController
        ' The editor gets the same controller instance, so a definition set here through
        ' SetTaakDefinitie is what the editor displays.
        _control = New usrTaakEditor(_controller) With {.IsReadOnly = True, .Dock = DockStyle.Fill}
        Panel1.Controls.Add(_control)
        ' The split orientation is taken from a user setting rather than fixed in the designer.
        Me.SplitContainer1.Horizontal = My.Settings.frmAccNavHorizontal
    End Sub

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        ' The control subscribes before the first load, so a list change from this point on
        ' reaches UpdateView.
        TaakDefinitieLijstController.InstanceGet.AddObserver(Me)
        SetDatasource(TaakDefinitieLijstController.InstanceGet.FetchAll, True)
    End Sub

    Public Sub UpdateView(ByVal observable As List(Of TaakDefinitie), ByVal viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of List(Of TaakDefinitie), ViewUpdateArgs).UpdateView
        SetDatasource(observable, False)
        ' After a rebind, the controller's current definition is set again so the editor follows
        ' the refreshed list. This is skipped when nothing has been selected yet.
        If _controller.GetObservableObject IsNot Nothing Then
            _controller.SetTaakDefinitie(_controller.GetObservableObject())
        End If
    End Sub

    Public Overrides Sub Delete()
        ' Button2 (No) is the default button, so pressing Enter does not delete.
        If (DevExpress.XtraEditors.XtraMessageBox.Show(Me, ResourceStrings.AreYouSureDeleteTask, ResourceStrings.DeleteTask, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes) Then
            Try
                ' The record is read again by Id so that Delete acts on the stored version of the
                ' selected definition.
                _controller.Read(_controller.GetObservableObject.Id)
                _controller.Delete()
            Catch sqlEx As System.Data.SqlClient.SqlException
                ' SqlException is caught before the general Exception, so database refusals get a
                ' fixed message instead of the raw exception text.
                DevExpress.XtraEditors.XtraMessageBox.Show(Me, Garrofen.Dto.Resources.ResourceStrings.ErrorDeletingTask, My.Resources.UIStrings.KanAccmmodatieNietVerwijderen, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                DevExpress.XtraEditors.XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetVerwijderenX0, ex.Message), My.Resources.UIStrings.VerwijderenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    Public Overrides Sub OpenItem(ByVal listObject As Object)
        ' The cast throws if the list object is not a TaakDefinitie.
        Dim _id = CType(listObject, Garrofen.Data.Models.TaakDefinitie).ID
        Dim taakFrm As frmTaak
        ' Scans open forms for a task form with the same Id. For example, if task 7 is open and
        ' minimized, it is restored and focused instead of being opened twice.
        For Each frm In My.Application.OpenForms
            taakFrm = TryCast(frm, frmTaak)
            If taakFrm IsNot Nothing AndAlso taakFrm.Id = _id Then
                taakFrm.BringToFront()
                taakFrm.Activate()
                If taakFrm.WindowState = FormWindowState.Minimized Then
                    taakFrm.WindowState = FormWindowState.Normal
                End If
                Exit Sub
            End If
        Next

        ' A new form is created only when no open form matched the Id.
        taakFrm = New frmTaak
        taakFrm.Read(_id)
        taakFrm.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        taakFrm.Show()
    End Sub

    Public Overrides Function GetName() As String
        Return "usrTaken"
    End Function

    Public Overrides Sub InitializeMasterGrid(ByVal layout As DevExpress.XtraGrid.Columns.GridColumnCollection)
        For Each col As DevExpress.XtraGrid.Columns.GridColumn In layout
            Select Case col.FieldName
                Case "Naam"
                    col.VisibleIndex = 0
                Case "TaakSoort"
                    col.VisibleIndex = 1
                    col.Caption = ResourceStrings.Task
                Case "TaakDoel"
                    col.VisibleIndex = 2
                    col.Caption = ResourceStrings.Source
                Case "TaakDoelWaarde"
                    col.VisibleIndex = 3
                    col.Caption = ResourceStrings.TargetOfTask
                Case "ActiefAantal"
                    col.VisibleIndex = 4
                    col.Caption = ResourceStrings.Amount
                Case "ActiefTermijn"
                    col.VisibleIndex = 5
                    col.Caption = ResourceStrings.Interval
                Case "ActiefVoorNa"
                    col.VisibleIndex = 6
                    col.Caption = ResourceStrings.BeforeOrAfter
                Case "ActiefVeld"
                    col.VisibleIndex = 7
                    col.Caption = ResourceStrings.Field
                Case "Herhaling"
                    col.VisibleIndex = 8
                Case "HerhalingAantal", "HerhalingTermijn", "HerhalingTijdstip", _
                     "SluitingAantal", "SluitingTermijn", "SluitingVoorNa", "SluitingVeld", "Bron"
                    ' These fields start hidden but stay in the customization form, so users can
                    ' show them again.
                    col.Visible = False
                Case Else
                    ' Any unlisted field is hidden and also removed from customization.
                    col.Visible = False
                    col.OptionsColumn.ShowInCustomizationForm = False
            End Select
        Next
        Dim gridView As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(layout.View.ParentView, DevExpress.XtraGrid.Views.Grid.GridView)
        If gridView IsNot Nothing Then
            ' Best-fit sizing runs only when the parent view is a GridView.
            gridView.BestFitColumns()
        End If
    End Sub

    Public Overrides Sub ActiveRowChanged(ByVal listObject As Object)
        ' Null rows never reach the controller.
        If Not _inViewUpdate AndAlso listObject IsNot Nothing Then
            _controller.SetTaakDefinitie(CType(listObject, TaakDefinitie))
        End If
    End Sub

    Public Property DisableNotify As Boolean Implements IObserver(Of List(Of TaakDefinitie), ViewUpdateArgs).DisableNotify
End Class
