''' <summary>
''' Error codes numbered from one, with Inconnue as the first.
''' </summary>
Public Enum ErreursEnum
	Inconnue = 1
	DbAcces
	DbCantOpen
	XmlAcces
	RegistryAccess
End Enum
