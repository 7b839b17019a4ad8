Imports Garrofen.Data.Models

''' <summary>
''' Temp view class voor berichten met properties voor icoon en naam (voor optimaliseren performance data.
''' </summary>
Public Class GarrofenMessageView
    Inherits GarrofenMessage

    ''' <summary>
    ''' Display-only values added on top of the inherited message fields.
    ''' </summary>
    Public Property CurrentIcon As Image

    Public Property UserName As String
End Class
