''' <summary>
''' Temp view class voor audit/history data met verwerkte message voor de control en property met afbeelding van icoon.
''' </summary>
Public Class GarrofenAuditView
    Property DatumtijdLaatstGewijzigd As Date

    Property UserName As String

    Property Message As String

    Property AuditID As Integer

    Property IsAudit As Boolean

    ''' <summary>
    ''' Icon image shown per row; this class only holds it, never loads it.
    ''' </summary>
    Property HistoryImage As Image
End Class
