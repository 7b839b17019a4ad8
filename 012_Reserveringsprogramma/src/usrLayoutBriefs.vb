' Shows all layout letters in a master grid beside a read-only preview editor, and both are driven
' by one LayoutBriefBeheerController. When the control is created, it registers as an observer of
' the shared LayoutBriefLijstController and loads the full list. After that, each list
' notification refills the grid and rereads the current letter so the preview stays in step.
' Selecting a row reads that letter into the controller. Opening a row reuses or creates a
' frmLayoutBrief window, and deleting asks for confirmation first.
Option Compare Text

Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraEditors
Imports Reserveringsprogramma.My.Resources

Public Class usrLayoutBriefs
    Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of LayoutBrief), ViewUpdateArgs)

    Private _inViewUpdate As Boolean = False 'blokkeert sync. achtergrond met parent
    Private _control As usrLayoutBriefEditor
    Private _controller As LayoutBriefBeheerController
    Private varDisableNotify As Boolean

    Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        _controller = New LayoutBriefBeheerController
        ' The editor receives this same controller, so every Read in this class changes what the
        ' preview shows.
        _control = New usrLayoutBriefEditor(_controller)
        _control.IsReadOnly = True
        _control.Dock = DockStyle.Fill
        Panel1.Controls.Add(_control)

        ' The splitter orientation comes from a user setting.
        SplitContainer1.Horizontal = My.Settings.frmAccNavHorizontal

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()

        ' Registering before the first load means later list changes reach UpdateView.
        LayoutBriefLijstController.InstanceGet.AddObserver(Me)
        SetDatasource(LayoutBriefLijstController.InstanceGet().FetchAll, True)

    End Sub


    Public Sub UpdateView(observable As List(Of LayoutBrief), viewUpdateArgs As ViewUpdateArgs) Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of LayoutBrief), ViewUpdateArgs).UpdateView
        SetDatasource(observable, False)
        ' This is skipped when no letter has been read yet; otherwise it reloads the same ID after
        ' the list changed.
        If _controller.GetObservableObject IsNot Nothing Then
            _controller.Read(_controller.GetObservableObject.ID)
        End If
    End Sub

    Public Overrides Sub Delete()
        If XtraMessageBox.Show(Me, UIStrings.WeetUZekerDatUDezeBriefWiltVerwijderen, UIStrings.BriefVerwijderen, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Try
                ' Reloads the selected letter just before deleting it, and any error is shown to
                ' the user instead of propagating.
                _controller.Read(_controller.GetObservableObject().ID)
                _controller.Delete()
            Catch ex As Exception
                XtraMessageBox.Show(Me, ex.Message, "Fout bij verwijderen", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    Public Overrides Sub OpenItem(listObject As Object)
        Dim id As Integer = DirectCast(listObject, LayoutBrief).ID

        Dim f As frmLayoutBrief
        ' An open window for the same ID is reused and restored if minimized, so one letter never
        ' gets a second window from here.
        For Each openForm As Object In My.Application.OpenForms
            f = TryCast(openForm, frmLayoutBrief)
            If f IsNot Nothing AndAlso f.Id = id Then
                f.BringToFront()
                f.Activate()
                If f.WindowState = FormWindowState.Minimized Then
                    f.WindowState = FormWindowState.Normal
                End If
                Exit Sub
            End If
        Next
        Dim frm As New frmLayoutBrief
        frm.Read(id)
        frm.StartPosition = FormStartPosition.CenterParent

        frm.Show()
    End Sub


    Public Overrides Function GetName() As String
        Return "usrLayoutBrief"
    End Function

    Public Overrides Sub InitializeMasterGrid(layout As DevExpress.XtraGrid.Columns.GridColumnCollection)
        For Each col As DevExpress.XtraGrid.Columns.GridColumn In layout
            ' Because of Option Compare Text this test ignores case, and every other column is
            ' hidden and kept out of the customization form.
            If col.FieldName = "Naam" Then
                col.VisibleIndex = 0
                col.Caption = UIStrings.Naam
            Else
                col.Visible = False
                col.OptionsColumn.ShowInCustomizationForm = False
            End If
        Next
    End Sub

    Public Overrides Sub ActiveRowChanged(listObject As Object)
        If (_inViewUpdate = False AndAlso listObject IsNot Nothing) Then
            _controller.Read(DirectCast(listObject, LayoutBrief).ID)
        End If
    End Sub

    Public Property DisableNotify As Boolean Implements IObserver(Of List(Of LayoutBrief), ViewUpdateArgs).DisableNotify
        Get
            Return varDisableNotify
        End Get
        Set(value As Boolean)
            varDisableNotify = value
        End Set
    End Property
End Class
