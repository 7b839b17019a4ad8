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
End Enum
