' Shows rate plans in a grid with a read-only editor panel beside it. When the control is created
' it registers with the shared rate plan list controller. On each list change it rebinds the grid
' and pushes the rate plan its own controller currently holds back into the editor. Selecting a
' row hands that rate plan to the same controller, so the editor follows the grid. Booking.com
' rate codes are loaded once at construction and shown in an unbound column. Because of Option
' Compare Text, the field name checks below ignore case.
Option Compare Text

Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Data.Models
Imports DevExpress.XtraEditors
Imports Resources = Garrofen.Dto.Resources.ResourceStrings

Public Class usrRateplan
    Implements IObserver(Of List(Of Rateplan), ViewUpdateArgs)

    ''' <summary>
    ''' ActiveRowChanged ignores row changes while this is True.
    ''' </summary>
    Private _inViewUpdate As Boolean = False
    Private _control As usrRateplanEditor
    Private _controller As RateplanBeheerController
    ''' <summary>
    ''' Maps a rate plan ID to its Booking.com channel rate code. It is filled only in the
    ''' constructor, so UpdateView does not refresh it.
    ''' </summary>
    Private _bookingcomIds As New Dictionary(Of Integer, String)
    Private varDisableNotify As Boolean

    Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _controller = New RateplanBeheerController
        ' The editor shares _controller, so every SetRateplan call made here changes what the
        ' editor displays.
        _control = New usrRateplanEditor(_controller)
        _control.IsReadOnly = True
        _control.Dock = DockStyle.Fill
        Me.Panel1.Controls.Add(_control)
        SplitContainer1.Horizontal = My.Settings.frmAccNavHorizontal

        Using unit = New Garrofen.Data.UnitOfWork(DatabaseController.ConnectionStringEF)
            ' ToDictionary throws if two Booking.com settings have the same RateplanID. A rate
            ' plan without a setting simply has no entry.
            _bookingcomIds = unit.RateplanChannelSetting _
                    .FindAll _
                    .Where(Function(c) c.ChannelType = Garrofen.Data.Models.ChannelType.BookingCom) _
                    .ToDictionary(Function(a) a.RateplanID, Function(a) a.ChannelRateCode)
        End Using

    End Sub

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        ' Registration and the first load happen when the control is created rather than in the
        ' constructor, and later list changes arrive through UpdateView.
        RateplanLijstController.InstanceGet.AddObserver(Me)
        SetDatasource(RateplanLijstController.InstanceGet.FetchAll, True)
    End Sub

    Public Sub UpdateView(observable As List(Of Rateplan), viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of List(Of Rateplan), ViewUpdateArgs).UpdateView
        SetDatasource(observable, False)
        ' After rebinding, the rate plan the controller already holds is set again so the editor
        ' redraws from it.
        If _controller.GetObservableObject IsNot Nothing Then
            _controller.SetRateplan(_controller.GetObservableObject)
        End If
    End Sub

    Public Overrides Sub CustomUnboundColumnData(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDataEventArgs)
        Dim id As String
        ' Only the unbound Booking.com column is filled here. For rows with no mapped ID the value
        ' stays unset, so the cell shows empty.
        If e.Column.FieldName = "bookingcomid" AndAlso _bookingcomIds.TryGetValue(CType(e.Row, Rateplan).ID, id) Then
            e.Value = id
        End If
    End Sub

    Public Overrides Sub Delete()
        If CType(XtraMessageBox.Show(Me, Resources.AreYouSureDeleteRateplan, Resources.DeleteRateplan,
                                 MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2),
                 DialogResult) = DialogResult.Yes Then
            Try
                ' The selected rate plan is read again by ID before deleting. An SqlException,
                ' such as the plan still being referenced, shows an information message, and other
                ' exceptions propagate.
                _controller.Read(_controller.GetObservableObject.ID)
                _controller.Delete()
            Catch ex As SqlClient.SqlException
                XtraMessageBox.Show(Me, My.Resources.UIStrings.AccommodatieInGebruik, My.Resources.UIStrings.KanAccmmodatieNietVerwijderen, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' If a rate plan form with the same ID is already open, it is brought forward and restored
    ''' from minimized, and asDialog is ignored. Otherwise a new form is read and shown, either
    ''' modal and then closed, or modeless.
    ''' </summary>
    Public Overloads Shared Sub OpenItem(listObject As Object, asDialog As Boolean)

        Dim objectId = CType(listObject, Rateplan).ID
        For Each riof As Object In My.Application.OpenForms
            Dim rip = TryCast(riof, frmRateplan)
            If rip IsNot Nothing Then
                If rip.Id = objectId Then
                    rip.BringToFront()
                    rip.Activate()

                    If rip.WindowState = FormWindowState.Minimized Then
                        rip.WindowState = FormWindowState.Normal
                    End If

                    Return
                End If
            End If
        Next
        Dim frm As New frmRateplan
        frm.Read(objectId)
        frm.StartPosition = FormStartPosition.CenterParent
        If asDialog Then
            frm.ShowDialog()
            frm.Close()
        Else
            frm.Show()
        End If

    End Sub


    ''' <summary>
    ''' Same lookup as the shared overload, but a new form is always shown modeless.
    ''' </summary>
    Public Overrides Sub OpenItem(listObject As Object)
        Dim objectId = CType(listObject, Rateplan).ID
        For Each riof As Object In My.Application.OpenForms
            Dim rip = TryCast(riof, frmRateplan)
            If rip IsNot Nothing Then
                If rip.Id = objectId Then
                    rip.BringToFront()
                    rip.Activate()

                    If rip.WindowState = FormWindowState.Minimized Then
                        rip.WindowState = FormWindowState.Normal
                    End If

                    Return
                End If
            End If
        Next
        Dim frm As New frmRateplan
        frm.Read(objectId)
        frm.StartPosition = FormStartPosition.CenterParent
        frm.Show()
    End Sub

    Public Overrides Function GetName() As String
        Return "usrRateplan v4.03.141"
    End Function

    ''' <summary>
    ''' Known fields get a fixed order and caption. ID is hidden but can be re-shown from the
    ''' customization form. Any other field is hidden and left out of that form.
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
                Case "TotenMet"
                    column.VisibleIndex = 2
                    column.Caption = My.Resources.UIStrings.Tot
                Case "Toeslag"
                    column.VisibleIndex = 3
                    column.Caption = "Toeslag"
                Case "IsPercentage"
                    column.VisibleIndex = 4
                    column.Caption = "Is percentage"
                Case "ID"
                    column.VisibleIndex = 5
                    column.Caption = "ID"
                    column.Visible = False
                    column.OptionsColumn.ShowInCustomizationForm = True
                Case Else
                    column.Visible = False
                    column.OptionsColumn.ShowInCustomizationForm = False
            End Select
        Next
        Dim unboundColumn = layout.AddField("bookingcomid")
        ' The high index places the Booking.com column after the visible columns set above.
        unboundColumn.VisibleIndex = 259
        unboundColumn.Caption = "Booking.com ID"
        unboundColumn.ColumnEdit = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
        unboundColumn.ColumnEdit.ExportMode = DevExpress.XtraEditors.Repository.ExportMode.DisplayText

        unboundColumn.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.Value
        unboundColumn.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        unboundColumn.OptionsFilter.AllowFilter = False
        unboundColumn.UnboundType = DevExpress.Data.UnboundColumnType.String
        unboundColumn.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.Value
        ' The 120-pixel width is converted with PixelsToScreen before being applied.
        unboundColumn.Width = Garrofen.Utils.DrawingUtils.PixelsToScreen(120)

    End Sub


    Public Overrides Sub ActiveRowChanged(listObject As Object)
        ' Null rows, such as when no row is selected, are skipped, so the editor keeps its last
        ' rate plan.
        If Not _inViewUpdate AndAlso listObject IsNot Nothing Then
            _controller.SetRateplan(CType(listObject, Rateplan))
        End If
    End Sub

    Public Property DisableNotify As Boolean Implements IObserver(Of List(Of Rateplan), ViewUpdateArgs).DisableNotify
        Get
            Return varDisableNotify
        End Get
        Set(value As Boolean)
            varDisableNotify = value
        End Set
    End Property

End Class
