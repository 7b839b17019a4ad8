' Keeps a set of holiday date ranges and builds a caption for any date span from the descriptions
' of the holidays that overlap it. SetHolidays fills the shared collection, and FormatCaption then
' reads it.
Imports Garrofen.Data.Models

Public Class HolidayTimescaleHelper

    Private _holidays As DateRangeCollection = New DateRangeCollection()

    Public Sub SetHolidays(range As List(Of Vakantie))
        ' An empty list gets one unnamed range spanning a year either side of now, added to the
        ' caller's own list.
        If Not range.Any() Then
            range.Add(New Vakantie() With {
                .Vanaf = DateTime.Now.AddDays(-365),
                .TotEnMet = DateTime.Now.AddDays(365),
                .Omschrijving = ""
            })
        End If
        _holidays.Clear()
        For Each h In range
            Dim dr As DateRange = New DateRange(h.Vanaf, h.TotEnMet, False)
            dr.Tag = h.Omschrijving
            _holidays.Add(dr)
        Next
    End Sub

    Public Function FormatCaption(start As Date, [end] As Date) As String
        Dim formattedCaption As String
        For Each info In _holidays
            If info.IntersectsWith(New DateRange(start.Date, [end].Date, False)) Then
                ' Descriptions are joined with commas. A blank first description lets the next one
                ' join without a comma.
                If String.IsNullOrWhiteSpace(formattedCaption) Then
                    formattedCaption += CStr(info.Tag)
                Else
                    formattedCaption = formattedCaption + "," + CStr(info.Tag)
                End If
            End If
        Next
        Return formattedCaption
    End Function

End Class
