Namespace Controllers
    Public Class ReserveringDownloadItem
        Public Property Contactpersoon As String
        Public Property Aankomstdatum As Date
        Public Property Vertrekdatum As Date
        Public Property Accommodaties As String
        Public Property Status As Integer
        ''' <summary>
        ''' Nullable, so Nothing is a third state distinct from True and False.
        ''' </summary>
        Public Property IsApproved As Boolean?

        ''' <summary>
        ''' A plain public field, not a property like the other members.
        ''' </summary>
        Public Id As Integer
    End Class
End Namespace
