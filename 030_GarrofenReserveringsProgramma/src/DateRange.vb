''' <summary>
''' Holds an inclusive span of days and a free Tag. The two-argument constructor, and the
''' three-argument one with withTime False, drop the times and order the dates, so 3 May and 1 May
''' give StartDate 1 May and EndDate 3 May; with withTime True the dates are kept as given and may
''' be reversed. Contains compares only the date part with both ends. IntersectsWith is true when
''' each range starts on or before the other's end. GetAllDays returns every day from StartDate to
''' EndDate in ascending order, stepping backwards first when the ends are reversed.
''' </summary>
Public Class DateRange
    Public StartDate As Date
    Public EndDate As Date

    Public Tag As Object

    Public Sub New(ByVal date1 As Date, ByVal date2 As Date)
        CreateWithoutTime(date1, date2)
    End Sub

    Public Sub New(ByVal date1 As Date, ByVal date2 As Date, ByVal withTime As Boolean)
        If withTime = True Then
            Me.StartDate = date1
            Me.EndDate = date2
        Else
            CreateWithoutTime(date1, date2)
        End If
    End Sub

    Private Sub CreateWithoutTime(ByVal date1 As Date, ByVal date2 As Date)
        If date1 < date2 Then
            Me.StartDate = date1.Date
            Me.EndDate = date2.Date
        Else
            Me.StartDate = date2.Date
            Me.EndDate = date1.Date
        End If
    End Sub

    Public Function Contains(ByVal dateToCheck As Date) As Boolean

        Dim value As Boolean
        If dateToCheck.Date >= Me.StartDate AndAlso dateToCheck.Date <= Me.EndDate Then
            value = True
        Else
            value = False
        End If
        Return value
    End Function

    Public Function IntersectsWith(ByVal dateRange As DateRange) As Boolean
        Return (Me.StartDate <= dateRange.EndDate) AndAlso Not (dateRange.StartDate > Me.EndDate)
    End Function

    Public Function GetAllDays() As IEnumerable(Of Date)
        Dim result As New List(Of Date)()
        Dim counter As Date = Me.StartDate
        Dim step1 As Integer = If(Me.StartDate < Me.EndDate, 1, -1)
        result.Add(Me.EndDate)
        Do While counter <> Me.EndDate
            result.Add(counter)
            counter = counter.AddDays(step1)
        Loop
        result.Sort(Function(a, b) a.CompareTo(b))
        Return result
    End Function
End Class
