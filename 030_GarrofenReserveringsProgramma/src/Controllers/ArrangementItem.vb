' Bundles an arrangement, a reservation line and an accommodation into one value. From these it
' builds a display name and an ArrangementAccommodatie key. Widening conversions let it be used in
' place of a three-item tuple in either direction. Equality and hashing cover all three bundled
' objects.
Imports Garrofen.Data.Models

Namespace Controllers
	Public Structure ArrangementItem

		Public Arrangement As Arrangement
		Public ReserveringRegel As ReserveringRegel
		Public Accommodatie As Accommodatie

		Public Sub New(ByVal item1 As Data.Models.Arrangement, ByVal item2 As Data.Models.ReserveringRegel, ByVal item3 As Data.Models.Accommodatie)
			Arrangement = item1
			ReserveringRegel = item2
			Accommodatie = item3
		End Sub

		''' <summary>
		''' Only Arrangement is checked, so a default item (all fields Nothing) counts as empty even
		''' though the other fields are ignored.
		''' </summary>
		Public ReadOnly Property IsEmpty As Boolean
			Get
				Return (Arrangement Is Nothing)
			End Get
		End Property


		Public ReadOnly Property Naam As String
			Get
				' A Code of 0 drops the suffix. For example, Code 12 gives "A - B (12)" and Code 0
				' gives "A - B".
				If Accommodatie.Code <> 0 Then
					Return $"{Arrangement.Naam} - {Accommodatie.Naam} ({Accommodatie.Code})"
				Else
					Return $"{Arrangement.Naam} - {Accommodatie.Naam}"
				End If
			End Get
		End Property

		Public ReadOnly Property ID As ArrangementAccommodatie
			Get
				' The accommodation id is read from ReserveringRegel.Accommodatie.Value, not from
				' the Accommodatie field. The line itself is passed along, so it also takes part
				' in the key's equality.
				Return New ArrangementAccommodatie(Arrangement.ID, ReserveringRegel.Accommodatie.Value, ReserveringRegel)
			End Get
		End Property

		Public Overrides Function Equals(obj As Object) As Boolean
			If Not TypeOf obj Is ArrangementItem Then
				Return False
			Else
				Dim avlItem As ArrangementItem = obj

				Return EqualityComparer(Of Data.Models.Arrangement).Default.Equals(Me.Arrangement, avlItem.Arrangement) AndAlso
						 EqualityComparer(Of Data.Models.ReserveringRegel).Default.Equals(Me.ReserveringRegel, avlItem.ReserveringRegel) AndAlso
						 EqualityComparer(Of Data.Models.Accommodatie).Default.Equals(Me.Accommodatie, avlItem.Accommodatie)
			End If
		End Function

		Public Overrides Function GetHashCode() As Integer
			' Hashes the same three fields that Equals compares, so items that compare equal also
			' hash alike.
			Return (Arrangement, ReserveringRegel, Accommodatie).GetHashCode
		End Function

		''' <summary>
		''' Copies the fields out through the ByRef parameters in the same order the constructor
		''' takes them.
		''' </summary>
		Public Sub Deconstruct(ByRef item1 As Data.Models.Arrangement, ByRef item2 As Data.Models.ReserveringRegel, ByRef item3 As Data.Models.Accommodatie)
			item1 = Arrangement
			item2 = ReserveringRegel
			item3 = Accommodatie
		End Sub


		''' <summary>
		''' These two conversions let a tuple and an ArrangementItem be assigned to each other
		''' without a cast. Item1, Item2 and Item3 map to Arrangement, ReserveringRegel and
		''' Accommodatie.
		''' </summary>
		Public Shared Widening Operator CType(ByVal value As ArrangementItem) As (Data.Models.Arrangement, Data.Models.ReserveringRegel, Data.Models.Accommodatie)
			Return (value.Arrangement, value.ReserveringRegel, value.Accommodatie)
		End Operator
		Public Shared Widening Operator CType(ByVal value As (Data.Models.Arrangement, Data.Models.ReserveringRegel, Data.Models.Accommodatie)) As ArrangementItem
			Return New ArrangementItem(value.Item1, value.Item2, value.Item3)
		End Operator

	End Structure
End Namespace
