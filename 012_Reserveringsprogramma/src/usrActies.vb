' Shows all Actie records in a grid and, beside or below it in a split panel, a read-only editor
' for the selected row. On creation the control subscribes to the shared ActieLijstController and
' loads every record. Later list changes arrive through UpdateView, which rebinds the grid and
' pushes the current selection into the editor again. Row selection and Delete both go through one
' ActieBeheerController that is shared with the embedded editor. OpenItem shows one frmActie
' window per Actie ID, reusing an open one when there is one.
Option Compare Text
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns

Public Class usrActies : Implements IObserver(Of List(Of Actie), ViewUpdateArgs)
    Private _inViewUpdate As Boolean = False
    Private _control As usrActieEditor
    ''' <summary>
    ''' The same controller instance is handed to the editor, so SetActie here changes what the
    ''' editor shows, and Delete acts on that selection.
    ''' </summary>
    Private _controller As ActieBeheerController

    Public Sub New()
        InitializeComponent()
        _controller = New ActieBeheerController
        ' The controller must exist before this line because the editor receives it in its
        ' constructor.
        _control = New usrActieEditor(_controller)
        _control.IsReadOnly = True
        _control.Dock = DockStyle.Fill
        Panel1.Controls.Add(_control)
        SplitContainer1.Horizontal = My.Settings.frmAccNavHorizontal 'We onthouden in de settings of het geneste formulier in de onderste of de zijkant-splitter zit
    End Sub
    ''' <summary>
    ''' Backing field for DisableNotify; the property only stores it and nothing in this class reads
    ''' it.
    ''' </summary>
    Private varDisableNotify As Boolean
    ' Summary:
    '     Enables or disables the notifications.
    '
    ' Returns:
    '     Returns the state of the notification flow. It returns true, if the notification
    '     flow is enabled; otherwise, false.
    Public Property DisableNotify() As Boolean Implements IObserver(Of List(Of Actie), ViewUpdateArgs).DisableNotify
        Get
            Return varDisableNotify
        End Get
        Set(value As Boolean)
            varDisableNotify = value
        End Set
    End Property

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        ' Subscribing before the first fetch means a list change made after the fetch still
        ' reaches UpdateView.
        ActieLijstController.InstanceGet.AddObserver(Me)
        ' The initial load passes True while UpdateView passes False to the same method.
        Me.SetDatasource(ActieLijstController.InstanceGet.FetchAll, True)
    End Sub

    Public Sub UpdateView(observable As List(Of Actie), viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of List(Of Actie), ViewUpdateArgs).UpdateView
        Me.SetDatasource(observable, False)
        'Wegens de IsReadOnly werd de waarde van modelUpdate van de slave niet vernieuwd.
        If Not _controller.GetObservableObject Is Nothing Then
            _controller.SetActie(_controller.GetObservableObject)
        End If
    End Sub

    Public Overrides Sub Delete()
        If XtraMessageBox.Show(Me, My.Resources.UIStrings.WeetUZekerDatUDezeActieWiltVerwijderen, My.Resources.UIStrings.ActieVerwijderen, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Try
                ' The selected Actie is reloaded by its ID before Delete. If nothing is selected,
                ' reading ID throws, and the generic handler below shows that error.
                _controller.Read(_controller.GetObservableObject.ID)
                _controller.Delete()
            Catch SqlE As System.Data.SqlClient.SqlException
                XtraMessageBox.Show(Me, My.Resources.UIStrings.KanDeActieNietVerwijderenOmdatDezeGebruikt, My.Resources.UIStrings.KanAccmmodatieNietVerwijderen, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch E As Exception
                XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetVerwijderenX0, E.Message), My.Resources.UIStrings.VerwijderenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    Public Overrides Sub OpenItem(listObject As Object)
        Dim soort As Integer = DirectCast(listObject, Actie).ID
        Dim frm As frmActie
        For Each openForm As Object In My.Application.OpenForms
            frm = TryCast(openForm, frmActie)
            ' For example, if Actie 12 is already open and minimized, it is restored and brought
            ' forward, and no second window is created.
            If frm IsNot Nothing AndAlso frm.Id = soort Then
                frm.BringToFront()
                frm.Activate()
                If frm.WindowState = FormWindowState.Minimized Then
                    frm.WindowState = FormWindowState.Normal
                End If
                Exit Sub
            End If
        Next
        frm = New frmActie
        ' The record is read before Show, so the form opens with its data already loaded.
        frm.Read(soort)
        frm.StartPosition = FormStartPosition.CenterParent
        frm.Show()
    End Sub

    Public Overrides Function GetName() As String
        Return "usrActies4.3.73"
    End Function

    Public Overrides Sub InitializeMasterGrid(layout As GridColumnCollection)
        For Each col As DevExpress.XtraGrid.Columns.GridColumn In layout
            ' Under Option Compare Text this match ignores case, so a field named "naam" still
            ' gets the Naam caption.
            Select Case col.FieldName
                ' The first six cases set column order 0 to 5. The later named cases start hidden
                ' but stay in the customization form, and all other fields are hidden and left out
                ' of it.
                Case "Naam"
                    col.VisibleIndex = 0
                    col.Caption = My.Resources.UIStrings.Naam
                Case "ActieVanaf"
                    col.VisibleIndex = 1
                    col.Caption = "Actie start op"
                Case "ActieTotEnMet"
                    col.VisibleIndex = 2
                    col.Caption = "Actie eindigt op"
                Case "CouponCodeVereist"
                    col.VisibleIndex = 3
                    col.Caption = My.Resources.UIStrings.CouponcodeVereist
                Case "CouponCode"
                    col.VisibleIndex = 4
                    col.Caption = My.Resources.UIStrings.Couponcode
                Case "AantalKerenToegepast"
                    col.VisibleIndex = 5
                    col.Caption = My.Resources.UIStrings.Aantal
                Case "GeldigVanaf"
                    col.Visible = False
                    col.Caption = "Aankomst vanaf"
                    col.OptionsColumn.ShowInCustomizationForm = True
                Case "GeldigTotEnMet"
                    col.Visible = False
                    col.Caption = "Aankomst tot en met"
                    col.OptionsColumn.ShowInCustomizationForm = True
                Case "AantalNachtenVoorAankomst"
                    col.Visible = False
                    col.OptionsColumn.ShowInCustomizationForm = True
                Case "MinAantalNachtenVoorAankomst"
                    col.Visible = False
                    col.OptionsColumn.ShowInCustomizationForm = True
                Case "MinAantalNachten"
                    col.Visible = False
                    col.OptionsColumn.ShowInCustomizationForm = True
                Case "MaxAantalNachten"
                    col.Visible = False
                    col.OptionsColumn.ShowInCustomizationForm = True
                Case "MagCombineren"
                    col.Visible = False
                    col.OptionsColumn.ShowInCustomizationForm = True
                Case Else
                    col.Visible = False  'Other colomns not visible
                    col.OptionsColumn.ShowInCustomizationForm = False
            End Select
        Next
    End Sub

    Public Overrides Sub ActiveRowChanged(listObject As Object)
        If _inViewUpdate = True Then Exit Sub
        If listObject Is Nothing Then Exit Sub
        ' DirectCast throws if the grid hands over an object that is not an Actie.
        _controller.SetActie(DirectCast(listObject, Actie))
    End Sub
End Class
