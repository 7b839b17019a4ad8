''' <summary>
''' None is 0, so an unset CrudActie field defaults to None.
''' </summary>
Public Enum CrudActie
	None
	Create
	Read
	Update
	Delete
	Wijzigen = Update
	Aanmaken = Create
	Insert = Create
	Toevoegen = Create
	Bewerken = Update
	Bijwerken = Update
	Verwijderen = Delete
	' The whole list changed: observers reload it.
	Alle = Delete + 1
End Enum
