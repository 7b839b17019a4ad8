' Lists Vakantie records in the master grid and shows the selected one read-only in a
' usrVakantieEditor docked into Panel1, with both sides driven through one private
' VakantieBeheerController. When the control is created it registers as an observer of the shared
' VakantieLijstController and binds its FetchAll result. Later list changes arrive through
' UpdateView, which rebinds the grid and hands the controller's current object back to it. Row
' selection, deletion and opening are overrides that the MasterSlaveControlGrid base calls. Option
' Compare Text makes string comparisons here, including the Select Case on column field names,
' case-insensitive.
Option Compare Text

Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraTab
Imports Garrofen.Data.Models

Public Class usrVakanties
    Inherits MasterSlaveControlGrid
    Implements IObserver(Of List(Of Vakantie), ViewUpdateArgs)

    ''' <summary>
    ''' While True, ActiveRowChanged ignores row changes.
    ''' </summary>
    Private _inViewUpdate As Boolean = False
    Private _control As usrVakantieEditor
    Private _controller As VakantieBeheerController
    ''' <summary>
    ''' Backing field for the IObserver DisableNotify property.
    ''' </summary>
    Private varDisableNotify As Boolean

    Public Sub New()
        MyBase.New()

        'Deze aanroep is vereist door de Windows Form Designer.
        InitializeComponent()

        'Voeg eventueel initialisaties toe na de aanroep van InitializeComponent().
        _controller = New VakantieBeheerController
        ' The editor gets the same controller instance that the grid events below call
        ' SetVakantie, Read and Delete on.
        _control = New usrVakantieEditor(_controller)
        _control.IsReadOnly = True
        _control.Dock = DockStyle.Fill
        Panel1.Controls.Add(_control)

        ' The split orientation is restored from the frmAccNavHorizontal user setting.
        SplitContainer1.Horizontal = My.Settings.frmAccNavHorizontal
    End Sub

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()

        ' Observing starts once the control is created, and FetchAll supplies the first list; this
        ' call passes True as the second argument, while UpdateView passes False.
        VakantieLijstController.InstanceGet().AddObserver(Me)
        Me.SetDatasource(VakantieLijstController.InstanceGet.FetchAll(), True)
    End Sub

    Public Sub UpdateView(observable As List(Of Vakantie), viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of List(Of Vakantie), ViewUpdateArgs).UpdateView
        Me.SetDatasource(observable, False)

        'De current object moet hier opnieuw ingevuld worden aangezien we
        'een nieuwe Fetch doen via van de controllers naar de Anders zou de
        'opgehaalde informatie van de current object niet up to date zijn.
        If Not Me._controller.GetObservableObject Is Nothing Then
            ' The controller gets its own current object back; when nothing is selected yet, this
            ' step is skipped.
            Me._controller.SetVakantie(Me._controller.GetObservableObject)
        End If
    End Sub

    Public Overrides Sub Delete()
        ' Button2 makes No the default answer, so pressing Enter does not delete.
        If DevExpress.XtraEditors.XtraMessageBox.Show(Me, My.Resources.UIStrings.WeetUZekerDatUDezeActieWiltVerwijderen, My.Resources.UIStrings.ActieVerwijderen,
            MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Try
                ' This requires a current object; its ID is used to reload it before Delete.
                Me._controller.Read(Me._controller.GetObservableObject.ID)
                Me._controller.Delete()
            Catch ex As SqlClient.SqlException
                ' Only SqlException is caught and reported as the record being in use; other
                ' exceptions propagate to the caller.
                DevExpress.XtraEditors.XtraMessageBox.Show(Me, My.Resources.UIStrings.KanDeActieNietVerwijderenOmdatDezeGebruikt, My.Resources.UIStrings.KanAccmmodatieNietVerwijderen, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    Public Overrides Sub OpenItem(listObject As Object)
        Dim id As Integer = DirectCast(listObject, Vakantie).ID
        Dim form As frmVakantie

        ' At most one frmVakantie per ID is kept: if the form for ID 7 is open but minimized, it
        ' is restored and activated, and no new form is created.
        For Each openForm As Object In My.Application.OpenForms
            form = TryCast(openForm, frmVakantie)
            If form IsNot Nothing AndAlso form.Id = id Then
                form.BringToFront()
                form.Activate()
                If form.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
                    form.WindowState = System.Windows.Forms.FormWindowState.Normal
                End If
                Return
            End If
        Next

        Dim frm As New frmVakantie
        frm.Read(id)
        frm.StartPosition = FormStartPosition.CenterParent
        frm.Show()
    End Sub

    Public Overrides Function GetName() As String
        Return "usrVakantie"
    End Function

    Public Overrides Sub InitializeMasterGrid(layout As DevExpress.XtraGrid.Columns.GridColumnCollection)
        For Each columns As DevExpress.XtraGrid.Columns.GridColumn In layout
            ' Only these three columns are shown, in this order; every other column is hidden and
            ' left out of the customization form, so users cannot show it again.
            Select Case columns.FieldName
                Case "Omschrijving"
                    columns.VisibleIndex = 0
                    columns.Caption = My.Resources.UIStrings.Omschrijving
                Case "Vanaf"
                    columns.VisibleIndex = 1
                    columns.Caption = My.Resources.UIStrings.Vanaf
                Case "TotEnMet"
                    columns.VisibleIndex = 2
                    columns.Caption = My.Resources.UIStrings.TotEnMet
                Case Else
                    columns.Visible = False
                    columns.OptionsColumn.ShowInCustomizationForm = False
            End Select
        Next
    End Sub

    Public Overrides Sub ActiveRowChanged(listObject As Object)
        ' Null rows, such as an empty grid, are ignored.
        If Not Me._inViewUpdate AndAlso Not listObject Is Nothing Then
            Me._controller.SetVakantie(listObject)
        End If
    End Sub

    Public Property DisableNotify As Boolean Implements IObserver(Of List(Of Vakantie), ViewUpdateArgs).DisableNotify
        Get
            Return varDisableNotify
        End Get
        Set(value As Boolean)
            varDisableNotify = value
        End Set
    End Property
End Class
