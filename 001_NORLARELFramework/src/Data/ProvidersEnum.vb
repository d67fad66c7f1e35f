' Lists the database providers, numbered from zero for Access.
Namespace Data
	Public Enum ProvidersEnum
		Access = 0
		SqlServer
		dBase

	End Enum
End Namespace
