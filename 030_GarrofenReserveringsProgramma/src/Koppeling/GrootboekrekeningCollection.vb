Namespace Koppeling
	''' <summary>
	''' Named list of ledger accounts. Every constructor only forwards to List(Of
	''' Grootboekrekening), so it behaves exactly like that list.
	''' </summary>
	Public Class GrootboekrekeningCollection
		Inherits List(Of Grootboekrekening)


		''' <summary>
		''' Create a new <see cref="Garrofen.ReserveringsProgramma.Koppeling.GrootboekrekeningCollection"/>
		''' </summary>
		Public Sub New()
			MyBase.New()
		End Sub

		''' <summary>
		''' Create a new <see cref="Garrofen.ReserveringsProgramma.Koppeling.GrootboekrekeningCollection"/>
		''' </summary>
		''' <param name="capacity">The number of elements that the new list can initially store.</param>
		Public Sub New(ByVal capacity As Integer)
			' capacity only reserves space, so the new list is still empty.
			MyBase.New(capacity)
		End Sub

		''' <summary>
		''' Create a new <see cref="Garrofen.ReserveringsProgramma.Koppeling.GrootboekrekeningCollection"/>
		''' </summary>
		''' <param name="collection">The collection whose elements are copied to the new list.</param>
		Public Sub New(ByVal collection As IEnumerable(Of Grootboekrekening))
			MyBase.New(collection)
		End Sub

	End Class
End Namespace
