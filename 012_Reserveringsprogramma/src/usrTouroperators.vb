' Lists touroperators in a master grid, with a read-only editor panel that shows the selected row.
' On creation the control registers with the shared TouroperatorLijstController instance and loads
' every record from it. Later list changes arrive through UpdateView, which rebinds the grid and
' reloads the current touroperator. The editor is built around the same
' TouroperatorBeheerController that receives grid selections, so the editor follows the selected
' row. Opening an item reuses an open frmTouroperator with the same ID, or else reads the record
' into a new one.
Option Compare Text

Imports Garrofen.Data
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Data.Models
Imports System.Data.SqlClient
Imports Garrofen.Dto.Resources
Imports Garrofen.Dto.Enums
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors

Public Class usrTouroperators
    Inherits MasterSlaveControlGrid
    Implements IObserver(Of List(Of Touroperator), ViewUpdateArgs)

    ''' <summary>
    ''' When True, ActiveRowChanged ignores grid row changes.
    ''' </summary>
    Private _inViewUpdate As Boolean = False
    Private _control As usrTouroperatorEditor
    ''' <summary>
    ''' This one controller instance is passed to the editor in New, so SetTouroperator calls made
    ''' here change what the editor displays.
    ''' </summary>
    Private _controller As TouroperatorBeheerController
    ''' <summary>
    ''' Backing field for DisableNotify, False until set from outside.
    ''' </summary>
    Private varDisableNotify As Boolean

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        _controller = New TouroperatorBeheerController()
        ' The controller must exist before this line, because the editor is constructed around it.
        _control = New usrTouroperatorEditor(_controller)
        _control.IsReadOnly = True

        _control.Dock = DockStyle.Fill
        Panel1.Controls.Add(_control)

        ' The split orientation is taken from a stored user setting.
        SplitContainer1.Horizontal = My.Settings.frmAccNavHorizontal


    End Sub

    ''' <summary>
    ''' Shared overload that opens a touroperator by ID without needing a grid object. Unlike the
    ''' instance overload, it does not restore a matching form that is minimized.
    ''' </summary>
    Public Overloads Shared Sub OpenItem(id As Integer)
        Dim frm As frmTouroperator
        For Each myfrm In My.Application.OpenForms
            If TypeOf myfrm Is frmTouroperator Then
                frm = myfrm
                If frm.Id = id Then
                    frm.BringToFront()
                    frm.Activate()
                    Return
                End If
            End If
        Next
        frm = New Reserveringsprogramma.frmTouroperator
        frm.Read(id)
        frm.StartPosition = FormStartPosition.CenterParent
        frm.Show()
    End Sub

    ''' <summary>
    ''' Vlak na de creatie van UserControle opstarten venster
    ''' </summary>
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        ' The control becomes an observer before the first fetch, so list changes reported by the
        ' shared controller after this point reach UpdateView.
        TouroperatorLijstController.InstanceGet.AddObserver(Me)
        ' The initial load passes True as the second argument, while updates from UpdateView pass
        ' False.
        SetDatasource(TouroperatorLijstController.InstanceGet.FetchAll(), True)
    End Sub

    Public Sub UpdateView(observable As List(Of Touroperator), viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of List(Of Touroperator), ViewUpdateArgs).UpdateView
        SetDatasource(observable, False)

        'Controls herladen indien touroperator waarop gestaan wordt gewijzigd is
        If _controller.GetObservableObject IsNot Nothing Then
            ' Passing the controller's current object back into SetTouroperator reloads the editor
            ' after the list has changed.
            _controller.SetTouroperator(_controller.GetObservableObject)
        End If
    End Sub

    Public Overrides Sub Delete()
        If XtraMessageBox.Show(Me, ResourceStrings.AreYouSureDeleteTouroperator, ResourceStrings.DeleteTouroperator, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Try
                ' The record is read again by the selected ID, so Delete works on a freshly loaded
                ' copy rather than on the grid object.
                _controller.Read(_controller.GetObservableObject.ID)
                _controller.Delete()
            Catch ex As SqlException
                XtraMessageBox.Show(Me, My.Resources.UIStrings.KanDeActieNietVerwijderenOmdatDezeGebruikt, My.Resources.UIStrings.KanAccmmodatieNietVerwijderen, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    Public Overrides Sub OpenItem(listObject As Object)
        ' The grid row object is cast to Touroperator, so any other type raises an
        ' InvalidCastException.
        Dim personId = CType(listObject, Touroperator).ID

        Dim frm As frmTouroperator
        For Each myfrm In My.Application.OpenForms
            If TypeOf myfrm Is frmTouroperator Then
                frm = myfrm
                If frm.Id = personId Then
                    frm.BringToFront()
                    frm.Activate()
                    ' A matching form that is minimized is restored before returning, so it
                    ' becomes visible.
                    If frm.WindowState = FormWindowState.Minimized Then
                        frm.WindowState = FormWindowState.Normal
                    End If
                    Return
                End If
            End If
        Next
        frm = New Reserveringsprogramma.frmTouroperator
        frm.Read(personId)
        frm.StartPosition = FormStartPosition.CenterParent
        frm.Show()
    End Sub

    Public Overrides Function GetName() As String
        Return "usrTouroperators3"
    End Function

    ''' <summary>
    ''' Known fields get a fixed column order and localized captions. Vrijveld1 to Vrijveld5 and
    ''' Disabled keep a position but start hidden, so the user can still show them through
    ''' customization.
    ''' </summary>
    Public Overrides Sub InitializeMasterGrid(layout As GridColumnCollection)

        For Each column As GridColumn In layout
            Select Case column.FieldName
                Case "Naam"
                    column.VisibleIndex = 0
                    column.Caption = My.Resources.UIStrings.Naam
                Case "Adres"
                    column.VisibleIndex = 1
                    column.Caption = My.Resources.UIStrings.Adres
                Case "Postcode"
                    column.VisibleIndex = 2
                    column.Caption = My.Resources.UIStrings.Postcode
                Case "Plaats"
                    column.VisibleIndex = 3
                    column.Caption = My.Resources.UIStrings.Plaats
                Case "Provisie"
                    column.VisibleIndex = 4
                    column.Caption = My.Resources.UIStrings.Provisie
                Case "Vrijveld1"
                    column.VisibleIndex = 5
                    column.Caption = My.Resources.UIStrings.VrijVeld1
                    column.Visible = False
                Case "Vrijveld2"
                    column.VisibleIndex = 6
                    column.Caption = My.Resources.UIStrings.VrijVeld2
                    column.Visible = False
                Case "Vrijveld3"
                    column.VisibleIndex = 7
                    column.Caption = My.Resources.UIStrings.VrijVeld3
                    column.Visible = False
                Case "Vrijveld4"
                    column.VisibleIndex = 8
                    column.Caption = My.Resources.UIStrings.VrijVeld4
                    column.Visible = False
                Case "Vrijveld5"
                    column.VisibleIndex = 9
                    column.Caption = My.Resources.UIStrings.VrijVeld5
                    column.Visible = False
                Case "Disabled"
                    column.VisibleIndex = 10
                    column.Caption = My.Resources.UIStrings.Uitgeschakeld
                    column.Visible = False
                Case Else
                    ' Unrecognized fields are hidden and also removed from the customization form,
                    ' so they cannot be shown at all.
                    column.Visible = False
                    column.OptionsColumn.ShowInCustomizationForm = False
            End Select

        Next
    End Sub

    Public Overrides Sub ActiveRowChanged(listObject As Object)
        If _inViewUpdate Then Return
        ' A Nothing row, for example an empty grid, leaves the controller on its previous
        ' touroperator.
        If listObject Is Nothing Then
            Return
        End If

        _controller.SetTouroperator(listObject)
    End Sub

    ''' <summary>
    ''' Required by IObserver. This class only stores the value and never reads it itself.
    ''' </summary>
    Public Property DisableNotify As Boolean Implements IObserver(Of List(Of Touroperator), ViewUpdateArgs).DisableNotify
        Get
            Return varDisableNotify
        End Get
        Set(value As Boolean)
            varDisableNotify = value
        End Set
    End Property

End Class
