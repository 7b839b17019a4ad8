''' <summary>
''' Reports touch-device support; the check unconditionally returns False.
''' </summary>
Public Class DeviceInfo

    Friend Shared Function IsTouchDevice() As Boolean
        Return False
    End Function
End Class
