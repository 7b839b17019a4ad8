Imports Garrofen.Dto

''' <summary>
''' Reads the Tapkey locks of the open database through the company's web API (the accommodation
''' editor's lock lists).
''' </summary>
Public Class TKApiHelper
    ''' <summary>
    ''' The locks bound to the open database's Tapkey account; empty without a sign-in token.
    ''' </summary>
    Public Async Function GetALLLocksAsync() As Task(Of List(Of BoundLock))
        Return (Await Garrofen.ReserveringsProgramma.GarrofenServices.GetTapKeyBoundLocks(Garrofen.ReserveringsProgramma.Controllers.DatabaseController.DatabaseName)).BoundLocks
    End Function
End Class
