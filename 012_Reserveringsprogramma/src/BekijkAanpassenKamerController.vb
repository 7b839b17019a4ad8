Imports Garrofen.Data.Models

''' <summary>
''' Finds the accommodation (room) behind a planning-board row to view or change it.
''' </summary>
Public NotInheritable Class BekijkAanpassenKamerController
    ''' <summary>
    ''' The accommodation whose ID is the given resource ID, or Nothing when the ID is empty or no number.
    ''' </summary>
    Public Shared Function TryGetAccommodatie(resourceId As Object) As Accommodatie
        Dim id As Integer
        If resourceId Is Nothing OrElse Not Integer.TryParse(resourceId.ToString(), id) Then Return Nothing
        Return AccommodatieLijstController.InstanceGet().GetById(id)
    End Function
End Class
