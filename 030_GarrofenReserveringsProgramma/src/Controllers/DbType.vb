' Database kinds the program can run on: Jet (0), MsSQL (1) or Online (2).
Namespace Controllers
Public Enum DbType
	Jet
    MsSQL
    Online
End Enum
End Namespace
