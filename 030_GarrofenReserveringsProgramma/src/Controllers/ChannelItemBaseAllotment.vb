Namespace Controllers

    ''' <summary>
    ''' A room as a channel knows it: its code on the channel and how many accommodations it stands
    ''' for (the availability before corrections).
    ''' </summary>
    Public Class ChannelItemBaseAllotment
        Public Property Code As String
        Public Property Name As String
        Public Property Allotment As Integer

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class
End Namespace
