Imports NORLAREL.Framework.Data

' Nomenclature
'           I : interface
'           S : structure
'           As : usable directement avec DotNet 2.0

''' <summary>
''' Adds the Db property to the Id and Info members.
''' </summary>
Public Interface IDbReferencable : Inherits IReferencable

    Property Db() As dBClass

End Interface
