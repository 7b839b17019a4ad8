' Builds DevExpress editors, chosen either by a CLR type or by a characteristic kind, and restores
' a form's saved position and size within the available screens. Alongside sit event-argument
' classes that carry a date range, a cell date and colour, or a caption, and a list of date ranges
' with lookups by containing date, next or previous range, and month. Every editor factory creates
' a new object on each call, so a caller can adjust one without touching another. Option Compare
' Text makes string comparisons here, such as the base type name check, case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.Skins
Imports DevExpress.LookAndFeel

''' <summary>
''' Holds only shared members; the private constructor prevents instances.
''' </summary>
Public NotInheritable Class UIHelper


    ''' <summary>
    ''' Ends in a backslash so value or subkey names can be appended directly.
    ''' </summary>
    Public Const REGISTER_SETTINGS As String = "Software\Garrofen\Reserveringen\"

    Private Sub New()
    End Sub
    ''' <summary>
    ''' The order of checks matters: Decimal is tested before IsNumericType because Decimal also
    ''' falls in the numeric range and would otherwise get the plain "n" mask. For example, Integer
    ''' reports TypeCode.Int32 and gets the numeric editor. Enums and any type not covered return
    ''' Nothing.
    ''' </summary>
    Public Shared Function GetEditorForType(type As Type) As DevExpress.XtraEditors.Repository.RepositoryItem
        If (Type.GetTypeCode(type) = TypeCode.DateTime) Then
            Return GetDateEdit()
        ElseIf type.BaseType.Name = "Enum" Then
            Return Nothing
        ElseIf (Type.GetTypeCode(type) = TypeCode.Decimal) Then
            Return getCurrencyCalcEdit()
        ElseIf (Type.GetTypeCode(type) = TypeCode.Boolean) Then
            Return GetCheckEdit()
        ElseIf IsNumericType(type) Then
            Return getNumericCalcEdit("n")
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' TypeCode values from SByte to Decimal are the contiguous numeric codes; Char lies just below
    ''' and DateTime just above. A Nullable(Of Integer) reports TypeCode.Object and is not counted.
    ''' </summary>
    Public Shared Function IsNumericType(type As Type) As Boolean
        Dim code As TypeCode = Type.GetTypeCode(type)
        Return code >= TypeCode.SByte AndAlso code <= TypeCode.Decimal
    End Function
    ''' <summary>
    ''' "C2" edits and shows currency with two decimals, using the mask for display as well.
    ''' </summary>
    Public Shared Function getCurrencyCalcEdit() As DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
        Dim res As New DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit()
        res.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        res.Mask.EditMask = "C2"
        res.Mask.UseMaskAsDisplayFormat = True
        Return res
    End Function
    ''' <summary>
    ''' Edits with the "C2" mask but displays with the caller's format string, because the mask is
    ''' not used as the display format.
    ''' </summary>
    Public Shared Function getCurrencyCalcEdit(displayformat As String) As DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
        Dim res As New DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit()
        res.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        res.Mask.EditMask = "C2"
        res.DisplayFormat.FormatString = displayformat
        res.Mask.UseMaskAsDisplayFormat = False
        Return res
    End Function
    ''' <summary>
    ''' "d" is the short date pattern, and the calendar offers no time part.
    ''' </summary>
    Public Shared Function GetDateEdit() As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
        Dim res As New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        res.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.DateTime
        res.Mask.EditMask = "d"
        res.CalendarTimeEditing = DevExpress.Utils.DefaultBoolean.False
        res.Mask.UseMaskAsDisplayFormat = True
        Return res
    End Function
    ''' <summary>
    ''' "g" is general date with short time, and the calendar allows editing the time.
    ''' </summary>
    Public Shared Function GetDateTimeEdit() As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
        Dim res As New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        res.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.DateTime
        res.Mask.EditMask = "g"
        res.CalendarTimeEditing = DevExpress.Utils.DefaultBoolean.True
        res.Mask.UseMaskAsDisplayFormat = True
        Return res
    End Function
    Public Shared Function GetCheckEdit() As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
        Return New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
    End Function
    ''' <summary>
    ''' Returns a text editor with a numeric mask, not a calculator editor.
    ''' </summary>
    Public Shared Function getNumericCalcEdit(editMask As String) As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
        Dim res As New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        res.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        res.Mask.EditMask = editMask
        res.Mask.UseMaskAsDisplayFormat = True
        Return res
    End Function
    Public Shared Sub PositionForm(form As Form, x As Integer, y As Integer, width As Integer, height As Integer, maximized As Boolean)

        ' In a terminal server session the saved values are ignored and the form opens maximized.
        If SystemInformation.TerminalServerSession Then
            form.StartPosition = FormStartPosition.CenterParent
            form.WindowState = FormWindowState.Maximized
            form.BringToFront()
            Exit Sub
        End If

        Dim desktopWidth As Integer
        ' Any exception is swallowed, leaving the form with whatever was set before the failure.
        Try
            If ((x = -1) AndAlso (y = -1)) Then
                'form wasn't open last time user closed, so use default StartPosition
                Exit Sub
            End If
            form.StartPosition = FormStartPosition.Manual
            ' A saved size below 700 by 500 is raised to that minimum.
            form.Width = Math.Max(width, 700)
            form.Height = Math.Max(height, 500)
            ' Adds the working-area widths of all screens to get a right limit for Left.
            For Each scr As Screen In Screen.AllScreens
                desktopWidth += scr.WorkingArea.Width
            Next
            form.Left = Math.Max(0, x)
            ' Left is clamped to between 0 and total width minus the passed width, not the raised
            ' width. For example, x = 3000 on two 1920-pixel screens with width 1000 gives
            ' Min(3000, 2840) = 2840.
            form.Left = Math.Min(form.Left, desktopWidth - width)
            form.Top = Math.Max(0, y)
            ' Top is capped at the height of the working area of the screen holding the form, not
            ' that height minus the form height.
            form.Top = Math.Min(form.Top, Screen.GetWorkingArea(form).Height)
            If maximized Then
                form.WindowState = FormWindowState.Maximized
            Else
                form.WindowState = FormWindowState.Normal
            End If
            ' A fallback moves the form to the origin and shrinks it to 100 pixels less than the
            ' primary screen bounds.
            If Not UIHelper.IsOnScreen(form) Then
                form.Left = 0
                form.Top = 0
                form.Width = Math.Min(form.Width, My.Computer.Screen.Bounds.Width - 100)
                form.Height = Math.Min(form.Height, My.Computer.Screen.Bounds.Height - 100)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only if the whole form fits inside a single screen's working area, so a form
    ''' spanning two monitors counts as off-screen.
    ''' </summary>
    Public Shared Function IsOnScreen(form As Form) As Boolean
        Dim formRectangle = New Rectangle(form.Left, form.Top, form.Width, form.Height)
        For Each scr As Screen In Screen.AllScreens
            If scr.WorkingArea.Contains(formRectangle) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Returns standalone controls rather than repository items. Decimal and Currency both get a
    ''' plain CalcEdit, and unknown kinds fall back to a TextEdit like Text.
    ''' </summary>
    Public Shared Function GetEditorForKenmerkSoort(kenmerksoort As Garrofen.Data.Models.KenmerkSoort) As DevExpress.XtraEditors.BaseEdit
        Select Case kenmerksoort
            Case Garrofen.Data.Models.KenmerkSoort.Boolean
                Dim res As New DevExpress.XtraEditors.CheckEdit()
                ' Turns off hotkey prefixes and clears the text so the check box shows no caption.
                res.Properties.Appearance.TextOptions.HotkeyPrefix = DevExpress.Utils.HKeyPrefix.None
                res.Text = ""
                Return res
            Case Garrofen.Data.Models.KenmerkSoort.Decimal
                Dim res As New DevExpress.XtraEditors.CalcEdit()
                ' AllowNullInput lets the user clear the value instead of being forced to enter
                ' zero.
                res.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.True
                Return res
            Case Garrofen.Data.Models.KenmerkSoort.Currency
                Dim res As New DevExpress.XtraEditors.CalcEdit()
                res.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.True
                Return res
            Case Garrofen.Data.Models.KenmerkSoort.Integer
                Dim res As New DevExpress.XtraEditors.SpinEdit()
                res.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.True
                Return res
            Case Garrofen.Data.Models.KenmerkSoort.Text
                Return New DevExpress.XtraEditors.TextEdit()
            Case Else
                Return New DevExpress.XtraEditors.TextEdit()
        End Select

    End Function

End Class


Public Class CustomDrawRangeArgs
    Inherits EventArgs
    ''' <summary>
    ''' Settable after construction, so whoever receives the arguments can change the colour.
    ''' </summary>
    Public Property Color As Color
    Public Property Range As DateRange
    Public Sub New(range As DateRange, color As Color)
        Me.Color = color
        Me.Range = range
    End Sub
End Class
Public Class CustomDrawCellArgs
    Inherits EventArgs

    Public Property CurrentDate As DateTime
    Public Property CellColor As Color

    Public Sub New(currentDate As DateTime, cellColor As Color)
        Me.CurrentDate = currentDate
        Me.CellColor = cellColor
    End Sub
    ''' <summary>
    ''' Leaves CurrentDate at DateTime.MinValue and CellColor at Color.Empty.
    ''' </summary>
    Public Sub New()
    End Sub
End Class
Public Class DateRangeCollection
    Inherits List(Of DateRange)

    ''' <summary>
    ''' Returns the first range in list order whose Contains accepts the date, or Nothing.
    ''' </summary>
    Public Function FindFirst(containsDate As DateTime) As DateRange
        For Each range As DateRange In Me
            If (range.Contains(containsDate)) Then
                Return range
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Compares only the date part of the argument. By default the end date is exclusive: for a
    ''' range of 1 to 5 March, 5 March returns Nothing, but it returns the range when
    ''' inclusiveEnddate is True.
    ''' </summary>
    Public Function ContainsDate(dateToCheck As System.DateTime, Optional inclusiveEnddate As Boolean = False) As DateRange
        For Each range As DateRange In Me
            If (inclusiveEnddate = False) Then
                If (dateToCheck.Date >= range.StartDate AndAlso dateToCheck.Date < range.EndDate) Then
                    Return range
                End If
            Else
                If (dateToCheck.Date >= range.StartDate AndAlso dateToCheck.Date <= range.EndDate) Then
                    Return range
                End If
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' A range containing the date (exclusive end) wins, because its start cannot be after a
    ''' later-starting range's start. Otherwise it picks the range with the earliest start after the
    ''' date; with ranges 10–12 and 20–25, the 15th gives 20–25. On equal starts the earlier list
    ''' entry stays.
    ''' </summary>
    Public Function FindNearest(dateToCheck As DateTime) As DateRange
        Dim result As DateRange = ContainsDate(dateToCheck)

        For Each range As DateRange In Me
            If (dateToCheck < range.StartDate) Then
                If ((result Is Nothing) OrElse _
                     (result.StartDate > range.StartDate AndAlso range.StartDate > dateToCheck)) Then
                    result = range
                End If
            End If
        Next

        Return result
    End Function
    ''' <summary>
    ''' Works as the mirror of FindNearest: a containing range wins, otherwise it takes the range
    ''' with the latest end before the date. With ranges 10–12 and 20–25, the 15th gives 10–12.
    ''' </summary>
    Public Function FindLast(dateToCheck As DateTime) As DateRange
        Dim result As DateRange = ContainsDate(dateToCheck)

        For Each range As DateRange In Me
            If (dateToCheck > range.EndDate) Then
                If ((result Is Nothing) OrElse _
                     (result.EndDate < range.EndDate AndAlso range.EndDate < dateToCheck)) Then
                    result = range
                End If
            End If
        Next

        Return result
    End Function
    ''' <summary>
    ''' Collects every matching range, in list order, into a new collection; it is empty if none
    ''' match.
    ''' </summary>
    Public Function FindAll(containsDate As DateTime) As DateRangeCollection
        Dim result As DateRangeCollection = New DateRangeCollection()

        For Each range As DateRange In Me
            If (range.Contains(containsDate)) Then
                result.Add(range)
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' A range is included if it starts or ends in the month, and ElseIf keeps one that does both
    ''' from being added twice. A range starting before and ending after the month is not included.
    ''' </summary>
    Public Function FindAllInMonth(year As Integer, month As Maanden) As DateRangeCollection
        Dim result As DateRangeCollection = New DateRangeCollection()

        For Each range As DateRange In Me
            If (range.StartDate.Year = year AndAlso range.StartDate.Month = month) Then
                result.Add(range)
            ElseIf (range.EndDate.Year = year AndAlso range.EndDate.Month = month) Then
                result.Add(range)
            End If
        Next
        Return result
    End Function

End Class
Public Class DateRangeEventArgs
    Inherits System.ComponentModel.CancelEventArgs

    ''' <summary>
    ''' Stays 0 when the constructor used takes no index.
    ''' </summary>
    Public Property Index As Integer
    Public Property Range As DateRange
    ''' <summary>
    ''' Free slot for extra data that the arguments do not otherwise carry.
    ''' </summary>
    Public Property Tag As Object


    Public Sub New(dateRange As DateRange)
        Me.Range = dateRange
    End Sub
    Public Sub New(dateRange As DateRange, index As Integer)
        Me.Range = dateRange
        Me.Index = index
    End Sub
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Passes the initial cancel state to CancelEventArgs.
    ''' </summary>
    Public Sub New(cancel As Boolean)
        MyBase.New(cancel)
    End Sub

End Class

Public Class DisplayTextEventArgs

    Inherits EventArgs

    ''' <summary>
    ''' Settable, so whoever receives the arguments can replace the text to show.
    ''' </summary>
    Public Property Caption() As String
        Get
            Return m_Caption
        End Get
        Set(value As String)
            m_Caption = value
        End Set
    End Property
    Private m_Caption As String

    Public Sub New(caption As String)
        Me.Caption = caption
    End Sub
End Class
