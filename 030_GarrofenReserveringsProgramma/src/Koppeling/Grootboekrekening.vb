' A plain holder for a number and an Omschrijving, both set by the constructor and freely
' replaceable through read-write properties without validation.
Namespace Koppeling
	Public Class Grootboekrekening
		Public Sub New(nummer As Integer, omschrijving As String)
			varNummer = nummer
			varOmschrijving = omschrijving
		End Sub

		Private varNummer As Integer
		Public Property Nummer() As Integer
			Get
				Return varNummer
			End Get
			Set(ByVal value As Integer)
				varNummer = value
			End Set
		End Property
		Private varOmschrijving As String
		Public Property Omschrijving() As String
			Get
				Return varOmschrijving
			End Get
			Set(ByVal value As String)
				varOmschrijving = value
			End Set
		End Property
	End Class
End Namespace
