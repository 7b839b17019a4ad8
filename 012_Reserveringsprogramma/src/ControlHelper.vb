' Turns editing off or on across WinForms and DevExpress controls, and pauses window repainting.
' MakeAllReadyOnly and MakeAllEditable gather nested controls through GetAllControls and pass each
' one to SetControlReadOnly, which acts on the first type that matches. BeginControlUpdate and
' EndControlUpdate form a pair around bulk changes: the first stops drawing with WM_SETREDRAW and
' zero, and drawing stays off until the second sends one and forces a repaint.
Imports System.ComponentModel
Imports System.Reflection
Imports System.Windows.Forms
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraTreeList

Public Class ControlHelper
    ''' <summary>
    ''' Win32 message that stops a window from redrawing when wParam is zero and resumes redrawing
    ''' when wParam is nonzero.
    ''' </summary>
    Const WM_SETREDRAW As Integer = &HB

    Public Shared Sub BeginControlUpdate(ByVal control As Control)
        ' Reading Handle creates the window handle if the control does not have one yet.
        Dim msgSuspendUpdate As Message = Message.Create(control.Handle, WM_SETREDRAW, IntPtr.Zero, IntPtr.Zero)
        Dim window As NativeWindow = NativeWindow.FromHandle(control.Handle)
        window.DefWndProc(msgSuspendUpdate)
    End Sub

    Public Shared Sub EndControlUpdate(ByVal control As Control)
        ' Create a C "true" boolean as an IntPtr
        Dim wparam As IntPtr = New IntPtr(1)
        Dim msgSuspendUpdate As Message = Message.Create(control.Handle, WM_SETREDRAW, wparam, IntPtr.Zero)
        ' Send the message to the control window
        Dim window As NativeWindow = NativeWindow.FromHandle(control.Handle)
        window.DefWndProc(msgSuspendUpdate)
        ' Force the control to repaint now
        control.Invalidate()
        control.Refresh()
    End Sub

    ''' <summary>
    ''' Order matters because the first match exits. SearchLookUpEdit derives from BaseEdit, so it
    ''' is checked first and is disabled instead of made read-only. A control that matches none of
    ''' the types is left unchanged.
    ''' </summary>
    Public Shared Sub SetControlReadOnly(ByVal c As Control, ByVal isReadOnly As Boolean)
        Dim searchcontrol = TryCast(c, SearchLookUpEdit)
        If searchcontrol IsNot Nothing Then
            searchcontrol.Enabled = Not isReadOnly
            Exit Sub
        End If
        Dim dxcontrol = TryCast(c, BaseEdit)
        If dxcontrol IsNot Nothing Then
            dxcontrol.Properties.ReadOnly = isReadOnly
            Exit Sub
        End If

        ' Buttons have no read-only state, so disabling them stands in for it.
        Dim buttoncontrol = TryCast(c, BaseButton)
        If buttoncontrol IsNot Nothing Then
            buttoncontrol.Enabled = Not isReadOnly
            Exit Sub
        End If

        Dim xtracontrol = TryCast(c, DevExpress.XtraBars.Docking2010.WindowsUIButtonPanel)
        If xtracontrol IsNot Nothing Then
            xtracontrol.Enabled = Not isReadOnly
            Exit Sub
        End If

        ' Each GridView gets the flag. Removing the click handler and hiding the navigator happen
        ' whatever isReadOnly is. A view that is not a GridView passes Nothing, which fails inside
        ' RemoveClickEvent's Try and is ignored.
        Dim gridControl = TryCast(c, GridControl)
        If gridControl IsNot Nothing Then
            For Each view As Object In gridControl.ViewCollection
                If view IsNot Nothing Then
                    Dim gv = TryCast(view, GridView)
                    If gv IsNot Nothing Then
                        gv.OptionsBehavior.ReadOnly = isReadOnly
                    End If
                    ' Remove click handler
                    RemoveClickEvent(gv)
                End If
            Next

            gridControl.UseEmbeddedNavigator = False
            Exit Sub
        End If

        Dim richEditControl = TryCast(c, RichEditControl)
        If richEditControl IsNot Nothing Then
            richEditControl.ReadOnly = isReadOnly
            Exit Sub
        End If

        Dim checkedListBoxControl = TryCast(c, DevExpress.XtraEditors.CheckedListBoxControl)
        If checkedListBoxControl IsNot Nothing Then
            checkedListBoxControl.ReadOnly = isReadOnly
            Exit Sub
        End If

        Dim treeListControl = TryCast(c, TreeList)
        If treeListControl IsNot Nothing Then
            treeListControl.OptionsBehavior.ReadOnly = isReadOnly
            Exit Sub
        End If

        ' Special case for ribbon control. It has no ReadOnly but we want to disable the edit components
        Dim ribbonControl = TryCast(c, DevExpress.XtraBars.Ribbon.RibbonControl)
        If ribbonControl IsNot Nothing Then
            For Each item As BarItem In ribbonControl.Items
                item.Enabled = Not isReadOnly
            Next
        End If
    End Sub

    ''' <summary>
    ''' Reads GridView's private static rowClick key and the view's non-public Events list, then
    ''' removes the delegate stored under that key, which drops every RowClick subscriber at once.
    ''' Any failure is swallowed, and the view keeps its handlers.
    ''' </summary>
    Private Shared Sub RemoveClickEvent(b As GridView)
        Try
            Dim f As FieldInfo = GetType(GridView).GetField("rowClick", BindingFlags.Static Or BindingFlags.NonPublic)
            Dim obj As Object = f.GetValue(b) ' This is the key event
            Dim pi As PropertyInfo = b.[GetType]().GetProperty("Events", BindingFlags.NonPublic Or BindingFlags.Instance)
            Dim list As EventHandlerList = DirectCast(pi.GetValue(b, Nothing), EventHandlerList)
            list.RemoveHandler(obj, list(obj))
            ' Remove the click event from the grid
        Catch ex As Exception
            ' Couldn't remove
        End Try
    End Sub

    Public Shared Function GetAllControls(ByVal c As Control) As List(Of Control)
        Dim controlList = New List(Of Control)()
        ' Walks c's controls in forward tab order. Any control with children is recursed into, and
        ' its results are added before the control itself. c is not in the list.
        Dim child As Control = c.GetNextControl(c, True)
        While child IsNot Nothing
            If child.Controls.Count > 0 Then
                controlList.AddRange(GetAllControls(child))
            End If
            controlList.Add(child)
            child = c.GetNextControl(child, True)
        End While
        Return controlList
    End Function

    Public Shared Sub MakeAllReadyOnly(ByVal c As Control)
        ' Each collected control goes through SetControlReadOnly with True; MakeAllEditable is the
        ' same with False.
        Dim allControls = GetAllControls(c)
        For Each child As Control In allControls
            SetControlReadOnly(child, True)
        Next
    End Sub

    Public Shared Sub MakeAllEditable(ByVal c As Control)
        Dim allControls = GetAllControls(c)
        For Each child As Control In allControls
            SetControlReadOnly(child, False)
        Next
    End Sub
End Class
