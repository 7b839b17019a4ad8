' Event data that carries a downloaded list of reservations; it stores the list reference itself,
' so sender and handlers share one list.
Imports System
Imports Garrofen.Data.Models
Imports System.Collections.Generic

Namespace Sync
Public Class ReserveringenDownloadedArgs
	Inherits EventArgs
	Private _Reserveringen As List(Of Reservering)

	Public Property Reserveringen() As List(Of Reservering)
		Get
			Return Me._Reserveringen
		End Get
		Set
			Me._Reserveringen = Value
		End Set
	End Property

	Public Sub New(reserveringen As List(Of Reservering))
		Me.Reserveringen = reserveringen
	End Sub
End Class
End Namespace
