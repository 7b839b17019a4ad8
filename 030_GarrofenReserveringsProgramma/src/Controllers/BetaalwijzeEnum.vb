' Seven payment methods, numbered 0 to 6 in declaration order because no values are given.
Namespace Controllers
Public Enum BetaalwijzeEnum
	Bank
	Contant
	Creditcard
	Factuur
	Online
	Pin
	Betalingsverschillen
End Enum
End Namespace
