' Holds scheduler helpers: an empty partial declaration that makes usrReserveringenAccommodaties a
' UserControl, an abstract resource comparer, a caption-or-code comparer built on it, and a
' mouse-handler wrapper. ResourceBaseComparer routes both the generic and the non-generic Compare
' into CompareCore, which filters out null and empty resources before deferring to
' CompareResources. ResourceCaptionComparer implements that step using either the caption or the
' Accommodatie Code from the storage's object row. VerticalMouseHandlerService wraps an inner
' IMouseHandlerService: in Timeline view the mouse wheel scrolls through the resource rows instead
' of being passed on, and the other events are forwarded with their exceptions swallowed.
Imports Garrofen.Data
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Linq
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports System.Windows.Forms
Imports DevExpress.XtraScheduler
Imports DevExpress.XtraScheduler.Localization
Imports DevExpress.XtraReports.UI
Imports Garrofen.Data.Models
Imports DevExpress.XtraPivotGrid
Imports Garrofen.Reserveringsprogramma.Controllers
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet.Commands
Imports DevExpress.XtraSpreadsheet.Menu
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraReports.UserDesigner
Imports DevExpress.XtraReports.Web
Imports DevExpress.XtraReports.Parameters
Imports DevExpress.XtraScheduler.Outlook
Imports Garrofen.Reserveringsprogramma.Helpers
Imports DevExpress.XtraGrid
Imports Garrofen.Reserveringsprogramma.Api.Messages
Imports Garrofen.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.Shared.Extensions.Core
Imports Garrofen.Shared
Imports Garrofen.Reserveringsprogramma.Reports.Reports
Imports Garrofen.Reserveringsprogramma.Dialogs
Imports DevExpress.Office.Model
Imports DevExpress.Utils
Imports Garrofen.Dto.Accommodaties.Enums
Imports DevExpress.Services
Imports DevExpress.Portable.Input

Partial Public Class usrReserveringenAccommodaties
    Inherits System.Windows.Forms.UserControl
End Class

''' <summary>
''' Subclasses supply only CompareResources; the null and empty-resource handling stays in
''' CompareCore.
''' </summary>
Public MustInherit Class ResourceBaseComparer
    Implements IComparer(Of DevExpress.XtraScheduler.Resource), IComparer

    Protected MustOverride Function CompareResources(xRes As DevExpress.XtraScheduler.Resource, yRes As DevExpress.XtraScheduler.Resource) As Integer

    Protected Sub New()
    End Sub

    ''' <summary>
    ''' The explicit private implementation lets non-generic sort callers reach the same logic as
    ''' the typed Compare.
    ''' </summary>
    Private Function IComparer_Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
        Return CompareCore(x, y)
    End Function

    Public Function Compare(x As DevExpress.XtraScheduler.Resource, y As DevExpress.XtraScheduler.Resource) As Integer Implements IComparer(Of DevExpress.XtraScheduler.Resource).Compare
        Return CompareCore(x, y)
    End Function

    Protected Overridable Function CompareCore(x As Object, y As Object) As Integer
        Dim result As Integer
        ' CType throws InvalidCastException if the non-generic path receives an object that is not
        ' a Resource.
        Dim xRes As DevExpress.XtraScheduler.Resource = CType(x, DevExpress.XtraScheduler.Resource)
        Dim yRes As DevExpress.XtraScheduler.Resource = CType(y, DevExpress.XtraScheduler.Resource)
        ' Null arguments and the placeholder EmptyResourceId compare as equal to anything, so they
        ' are never ordered against real resources.
        If xRes Is Nothing OrElse yRes Is Nothing Then
            result = 0
        ElseIf EmptyResourceId.Id.Equals(xRes.Id) OrElse EmptyResourceId.Id.Equals(yRes.Id) Then
            result = 0
        Else
            result = CompareResources(xRes, yRes)
        End If
        Return result
    End Function
End Class

''' <summary>
''' Replaces wheel handling for the Timeline view and delegates everything else to the wrapped
''' service.
''' </summary>
Friend Class VerticalMouseHandlerService
    Implements IMouseHandlerService

    Private m_Inner As IMouseHandlerService
    Private m_SchedulerControl As DevExpress.XtraScheduler.SchedulerControl

    Private Property Inner As IMouseHandlerService
        Get
            Return m_Inner
        End Get
        Set(value As IMouseHandlerService)
            m_Inner = value
        End Set
    End Property

    Private Property SchedulerControl As DevExpress.XtraScheduler.SchedulerControl
        Get
            Return m_SchedulerControl
        End Get
        Set(value As DevExpress.XtraScheduler.SchedulerControl)
            m_SchedulerControl = value
        End Set
    End Property

    Public Sub New(schedulerControl__1 As DevExpress.XtraScheduler.SchedulerControl, inner__2 As IMouseHandlerService)
        SchedulerControl = schedulerControl__1
        Inner = inner__2
    End Sub

    Public Sub OnMouseWheel(e As PortableMouseEventArgs) Implements IMouseHandlerService.OnMouseWheel
        Try
            If SchedulerControl.ActiveView.Type = SchedulerViewType.Timeline Then
                Try
                    ' Scrolling up stops at index 0; for example, with WheelScrollLines 3 and
                    ' FirstVisibleResourceIndex 2, the new index is 2 - Min(3, 2) = 0.
                    If e.Delta > 0 AndAlso SchedulerControl.TimelineView.FirstVisibleResourceIndex > 0 Then
                        SchedulerControl.TimelineView.FirstVisibleResourceIndex -= Math.Min(My.Computer.Mouse.WheelScrollLines, SchedulerControl.TimelineView.FirstVisibleResourceIndex)
                    ElseIf e.Delta < 0 Then
                        ' Scrolling down is clamped so the last page stays full; for example, with
                        ' 20 resources, 8 per page and index 10, the result is Max(0, Min(12, 13))
                        ' = 12.
                        SchedulerControl.TimelineView.FirstVisibleResourceIndex = Math.Max(0, Math.Min(SchedulerControl.Storage.Resources.Count - SchedulerControl.TimelineView.ResourcesPerPage, SchedulerControl.TimelineView.FirstVisibleResourceIndex + My.Computer.Mouse.WheelScrollLines))
                    End If
                Catch ex As Exception
                End Try
            Else
                ' Views other than Timeline keep the default wheel behaviour of the inner service.
                Inner.OnMouseWheel(e)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub OnMouseDown(e As PortableMouseEventArgs) Implements IMouseHandlerService.OnMouseDown
        Try
            ' Forwarded unchanged; any exception from the inner handler is discarded.
            Inner.OnMouseDown(e)
        Catch ex As Exception
        End Try
    End Sub

    Public Sub OnMouseMove(e As PortableMouseEventArgs) Implements IMouseHandlerService.OnMouseMove
        Try
            Inner.OnMouseMove(e)
        Catch ex As Exception
        End Try
    End Sub

    Public Sub OnMouseUp(e As PortableMouseEventArgs) Implements IMouseHandlerService.OnMouseUp
        Try
            Inner.OnMouseUp(e)
        Catch ex As Exception
        End Try
    End Sub
End Class

''' <summary>
''' Orders scheduler resources either by caption or by the numeric Code of their Accommodatie
''' object.
''' </summary>
Public Class ResourceCaptionComparer
    Inherits ResourceBaseComparer

    Private _SortByName As Boolean
    Private _storage As SchedulerStorage

    Public Property SortByName As Boolean
        Get
            Return _SortByName
        End Get
        Set(value As Boolean)
            _SortByName = value
        End Set
    End Property

    Protected Overrides Function CompareResources(xRes As DevExpress.XtraScheduler.Resource, yRes As DevExpress.XtraScheduler.Resource) As Integer
        Dim result As Integer
        If SortByName Then
            ' String.Compare here is culture-sensitive and case-sensitive.
            result = String.Compare(xRes.Caption, yRes.Caption)
        Else
            ' Each resource's object row must be an Accommodatie, or DirectCast throws; a missing
            ' Code counts as 0, so those resources sort together with Code 0.
            result = DirectCast(_storage.GetObjectRow(xRes), Garrofen.Data.Models.Accommodatie).Code.GetValueOrDefault().CompareTo(DirectCast(_storage.GetObjectRow(yRes), Garrofen.Data.Models.Accommodatie).Code.GetValueOrDefault())
        End If
        Return result
    End Function

    ''' <summary>
    ''' The storage is only used when sortByName is False.
    ''' </summary>
    Public Sub New(sortByName As Boolean, storage As SchedulerStorage)
        Me.SortByName = sortByName
        _storage = storage
    End Sub
End Class
