' An ICollection whose default integer indexer returns IFicheSuisse records, plus a readable and
' writable dBClass property.
Imports NORLAREL.Framework.Data
Imports NORLAREL.Papi.Pairings

Public Interface ICollectionSuisse
    Inherits ICollection

    Default ReadOnly Property Fiche(ByVal index As Integer) As IFicheSuisse
    Property Db() As dBClass

End Interface
