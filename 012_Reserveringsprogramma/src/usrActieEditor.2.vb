' Part of the editor control that locks its contents for viewing and releases its controller when
' disposed. Setting IsReadOnly to True walks the control tree once, locking every control in it;
' setting it to False only stores the flag and re-enables nothing.
Partial Class usrActieEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

    'Required by the Windows Form Designer

    Public Property IsReadOnly As Boolean
        Get
            Return varIsReadOnly
        End Get
        Set(value As Boolean)
            varIsReadOnly = value
            If value Then
                SetReadOnly(Me)
            End If
        End Set
    End Property

    Private Sub SetReadOnly(control As System.Windows.Forms.Control)
        ' Editors are made read-only rather than disabled, and their inner child controls are not
        ' visited.
        If TypeOf control Is DevExpress.XtraEditors.BaseEdit Then
            DirectCast(control, DevExpress.XtraEditors.BaseEdit).Properties.ReadOnly = True
            Return
        End If
        If TypeOf control Is GanttViewerPerJaar Then
            DirectCast(control, GanttViewerPerJaar).IsReadOnly = True
            Return
        End If
        If TypeOf control Is DevExpress.XtraGrid.GridControl Then
            control.Enabled = False
            Return
        End If
        If control.Controls.Count > 0 Then
            For Each childControl As System.Windows.Forms.Control In control.Controls
                SetReadOnly(childControl)
            Next
        End If
        ' A container is disabled after its children are handled, so everything beneath it is
        ' disabled as well.
        control.Enabled = False
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            varInViewUpdate = True
            If components IsNot Nothing Then
                components.Dispose()
            End If
            If varController IsNot Nothing Then
                ' The observer is removed before the controller is disposed, so disposing the
                ' controller cannot notify this control.
                varController.RemoveObserver(Me)
                varController.Dispose()
                varController = Nothing
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
