' Provides a value key that pairs an arrangement id and an accommodation id, optionally together
' with a reservation line. Equality and hashing cover all three fields. Two keys with the same ids
' therefore differ when only one of them carries a ReserveringRegel.
Imports Garrofen.Data.Models

Namespace Controllers
	<System.Diagnostics.DebuggerDisplay("Accommodatie = {Accommodatie}, Arrangement = {Arrangement}")>
	Public Structure ArrangementAccommodatie
		Implements IEquatable(Of ArrangementAccommodatie)

		''' <summary>
		''' The two-argument constructor leaves this field Nothing. Because Equals and GetHashCode
		''' include it, a key built without a line never equals a key built with one.
		''' </summary>
		Public ReserveringRegel As ReserveringRegel
		Public Arrangement As Integer
		Public Accommodatie As Integer

		Public Sub New(ByVal arrangement As Integer, ByVal accommodatie As Integer)
			Me.Arrangement = arrangement
			Me.Accommodatie = accommodatie
		End Sub

		Public Sub New(ByVal arrangement As Integer, ByVal accommodatie As Integer, ByVal regel As ReserveringRegel)
			Me.Arrangement = arrangement
			Me.Accommodatie = accommodatie
			Me.ReserveringRegel = regel
		End Sub

		Public Overrides Function Equals(ByVal obj As Object) As Boolean
			' The TypeOf check returns False for Nothing and for other types before the cast
			' unboxes the value.
			Return TypeOf obj Is ArrangementAccommodatie AndAlso Equals(CType(obj, ArrangementAccommodatie))
		End Function

		Public Overloads Function Equals(ByVal other As ArrangementAccommodatie) As Boolean Implements IEquatable(Of ArrangementAccommodatie).Equals
			' The default comparer uses ReserveringRegel's own Equals and treats two Nothing
			' values as equal.
			Return Arrangement = other.Arrangement AndAlso
					 Accommodatie = other.Accommodatie AndAlso
					 EqualityComparer(Of ReserveringRegel).Default.Equals(ReserveringRegel, other.ReserveringRegel)
		End Function

		Public Overrides Function GetHashCode() As Integer
			' The value-tuple hash covers the same three fields that Equals compares, so equal
			' keys hash alike, as Dictionary and HashSet require.
			Return (Arrangement, Accommodatie, ReserveringRegel).GetHashCode()
		End Function

		Public Shared Operator =(ByVal left As ArrangementAccommodatie, ByVal right As ArrangementAccommodatie) As Boolean
			Return left.Equals(right)
		End Operator

		Public Shared Operator <>(ByVal left As ArrangementAccommodatie, ByVal right As ArrangementAccommodatie) As Boolean
			Return Not (left = right)
		End Operator

	End Structure
End Namespace
