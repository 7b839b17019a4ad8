Option Compare Text

Imports System.Windows.Forms
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Reserveringsprogramma.BaseClasses

Public Class usrReview
    Inherits MasterSlaveControlGrid
    Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of Review), ViewUpdateArgs)
    Private _inViewUpdate As Boolean = False
    Private _control As usrReviewEditor
    Private _controller As ReviewBeheerController

#Region "Ctor"

    Sub New()
        ' Dit gedeelte is vereist voor de Windows Form-Designer.
        InitializeComponent()

        _controller = New ReviewBeheerController()

        _control = New usrReviewEditor(_controller) With {
            .IsReadOnly = True,
            .Dock = DockStyle.Fill
        }
        Panel1.Controls.Add(_control)

        SplitContainer1.Horizontal = My.Settings.frmAccNavHorizontal

    End Sub
#End Region

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        ReviewLijstController.InstanceGet.AddObserver(Me)
        SetDatasource(ReviewLijstController.InstanceGet.FetchAll(), True)
    End Sub

    Public Sub UpdateView(observable As List(Of Review), viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of List(Of Review), ViewUpdateArgs).UpdateView
        SetDatasource(observable, False)

        If _controller.GetObservableObject() IsNot Nothing Then
            _controller.SetReview(_controller.GetObservableObject())
        End If
    End Sub

    Public Overrides Sub Delete()
        Dim result As DialogResult

        result = XtraMessageBox.Show(Me, "Weet u zeker dat u dit Review wilt verwijderen?", "Review verwijderen", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If result = DialogResult.Yes Then
            Try
                _controller.Read(_controller.GetObservableObject.ID)
                _controller.Delete()
            Catch ex As SqlClient.SqlException
                XtraMessageBox.Show(Me, My.Resources.UIStrings.AccommodatieInGebruik, My.Resources.UIStrings.KanAccmmodatieNietVerwijderen, MessageBoxButtons.OK, MessageBoxIcon.Information)

            End Try
        End If
    End Sub


    Public Overloads Shared Sub OpenItem(listObject As Object, asDialog As Boolean)
        Dim id As Integer
        Dim frm As frmReview

        id = CType(listObject, Review).ID

        For Each f In My.Application.OpenForms
            frm = TryCast(f, frmReview)
            If frm IsNot Nothing AndAlso frm.Id = id Then
                frm.BringToFront()
                frm.Activate()
                If frm.WindowState = FormWindowState.Minimized Then
                    frm.WindowState = FormWindowState.Normal
                End If
                Exit Sub
            End If
        Next

        frm = New frmReview
        frm.Read(id)
        frm.StartPosition = FormStartPosition.CenterParent

        If asDialog Then
            frm.ShowDialog()
            frm.Close()
        Else
            frm.Show()
        End If
    End Sub

    Public Overrides Sub OpenItem(listObject As Object)
        Dim id As Integer
        Dim frm As frmReview

        id = CType(listObject, Review).ID

        For Each f In My.Application.OpenForms
            frm = TryCast(f, frmReview)
            If frm IsNot Nothing AndAlso frm.Id = id Then
                frm.BringToFront()
                frm.Activate()
                If frm.WindowState = FormWindowState.Minimized Then
                    frm.WindowState = FormWindowState.Normal
                End If
                Exit Sub
            End If
        Next

        frm = New frmReview
        frm.Read(id)
        frm.StartPosition = FormStartPosition.CenterParent
        frm.Show()
    End Sub

    Public Overrides Function GetName() As String
        Return "usrReview"
    End Function

    Public Overrides Sub InitializeMasterGrid(layout As GridColumnCollection)
        For Each column As GridColumn In layout
            If column.FieldName = "Name" Then
                column.VisibleIndex = 0
                column.Caption = My.Resources.UIStrings.Naam
            Else
                column.Visible = False
                column.OptionsColumn.ShowInCustomizationForm = False
            End If
        Next
    End Sub

    Public Overrides Sub ActiveRowChanged(listObject As Object)
        If Not _inViewUpdate AndAlso listObject IsNot Nothing Then
            ' In de actuele situatie worden model en view gewoon synchroon gehouden
            _controller.SetReview(CType(listObject, Review))
        End If
    End Sub

    Public Property DisableNotify As Boolean Implements IObserver(Of List(Of Review), ViewUpdateArgs).DisableNotify

End Class
