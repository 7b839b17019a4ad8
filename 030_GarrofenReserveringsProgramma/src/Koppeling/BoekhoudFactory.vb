' Picks the accounting controller from the active licence modules, checking Exact first, then
' Cash, then a non-empty access code for SnelStart.
Imports Garrofen.Business.Interfaces
Imports Garrofen.ReserveringsProgramma.Controllers

Namespace Koppeling
Public Class BoekhoudFactory
    Private Sub New()

    End Sub

    Public Shared Function StartActions(ByVal accesscode As Object) As IBoekhoudController
        Dim controller As IBoekhoudController

        If LicentiecodeController.IsModuleActive(GarrofenModule.Exact) Then
            ' accesscode must be a CustomExactOnlineClient here, or DirectCast throws; if no
            ' branch matches, Nothing is returned.
            controller = New ExactController(DirectCast(accesscode, CustomExactOnlineClient))
        ElseIf LicentiecodeController.IsModuleActive(GarrofenModule.Cash) Then
            controller = New CashController()
        ElseIf CStr(accesscode) <> "" Then
            controller = New SnelStartAPIController("")
        End If

        Return controller
    End Function
End Class
End Namespace
