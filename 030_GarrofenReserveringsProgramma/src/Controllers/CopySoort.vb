' Ten choices of what a copy covers, numbered 0 to 9 in declaration order.
Namespace Controllers
Public Enum CopySoort
	Prijzen
	ExtraKosten
	Kenmerken
	Foto
	Omschrijvingen
	Instellingen
	Adres
	Blokkering
	OmschrijvingenZonderNaam
	VrijeVelden
End Enum
End Namespace
