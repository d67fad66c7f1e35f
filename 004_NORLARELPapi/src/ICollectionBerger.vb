' An ICollection whose default integer indexer returns IFicheBerger records, plus a readable and
' writable dBClass property.
Imports NORLAREL.Framework.Data

Public Interface ICollectionBerger
    Inherits ICollection

    Default ReadOnly Property Fiche(ByVal index As Integer) As IFicheBerger
    Property Db() As dBClass

End Interface
