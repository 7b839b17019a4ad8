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
	Verwijderen = Delete
	Created = Create
	Updated = Update
	Deleted = Delete
	Opslaan = Update
	Add = Create
	Edit = Update
	' A rate plan copied from another (usrRateplanEditor) and all rights of a user set to their
	' default (usrGebruikerEditor).
	Copy = 5
	AlleRechtenStandaardAan = 6
	Bijwerken = Update
	' The whole list changed: callers pass it with Nothing (frmMain, frmImport), which the list
	' controllers' Notify reads as None: clear the cache and reload.
	Alle = None
	' Unsaved changes of an accommodation (usrAccommodatieEditor).
	Conceptwijzigingen = 8
	' A record was loaded: the customer editor reloads its booking history.
	Status = Read
End Enum
