' Part of a user control that observes Reservering, Klant list, BtwPercentage and
' ReserveringLijstItem updates, with StartTimer and StopTimer managing a repeating one-second
' System.Timers.Timer.
Partial Public Class usrReserveringEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements Garrofen.ReserveringsProgramma.IObserver(Of Garrofen.Data.Models.Reservering, ViewUpdateArgs)
    Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of Garrofen.Data.Models.Klant), ViewUpdateArgs)
    Implements Garrofen.ReserveringsProgramma.IObserver(Of Garrofen.Data.Models.BtwPercentage, ViewUpdateArgs)
    Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

    Private WithEvents timer As System.Timers.Timer

    Public Sub StartTimer()
        timer = New System.Timers.Timer()
        ' Interval is in milliseconds, so Elapsed fires every second; AutoReset keeps it
        ' repeating.
        timer.Interval = 1000
        timer.AutoReset = True
        timer.Enabled = True
    End Sub

    Public Sub StopTimer()
        ' Guards against calling StopTimer before StartTimer has ever created a timer.
        If Not timer Is Nothing Then
            timer.Enabled = False
            ' The field still points at the disposed timer; a later StartTimer replaces it with a
            ' new one.
            timer.Dispose()
        End If
    End Sub

End Class
