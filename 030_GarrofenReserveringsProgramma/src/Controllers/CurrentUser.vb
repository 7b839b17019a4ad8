' Gives the data layer the name of the logged-in user, or String.Empty when no user is set, so the
' value is never Nothing.
Imports Garrofen.Data.Interfaces

Namespace Controllers
    Public Class CurrentUser
        Implements IProvideCurrentUser

        Public ReadOnly Property CurrentUsername As String Implements IProvideCurrentUser.CurrentUsername
            Get
                If GebruikerBeheerController.CurrentUser Is Nothing Then
                    Return String.Empty
                Else
                    Return GebruikerBeheerController.CurrentUser.Naam
                End If
            End Get
        End Property
    End Class
End Namespace
