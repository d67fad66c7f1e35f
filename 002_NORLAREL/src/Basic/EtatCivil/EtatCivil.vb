' Defines civil titles as indexed items with a short text, and a fixed list of the three French
' forms of address, filled through Create in that order.
Imports NORLAREL.Framework

Namespace Basic.EtatCivil

Public Class EtatCivilClass
  Inherits Items.ItemBaseClass(Of EtatsCivilsEnum)


  Public Sub New(ByVal index As EtatsCivilsEnum, ByVal texte As String)
    MyBase.New(index, texte)
  End Sub

End Class

Public Class EtatsCivilsCollection
  Inherits ListeRegistrable(Of EtatCivilClass, EtatsCivilsEnum)

  Public Overloads Sub Create(ByVal index As EtatsCivilsEnum, ByVal texte As String)
    Dim item As New EtatCivilClass(index, texte)
    MyBase.Add(item)
  End Sub

End Class

Public Class EtatsCivilsNORLAREL
  Inherits EtatsCivilsCollection

  Public Sub New()
    Create(EtatsCivilsEnum.Monsieur, "M.")
    Create(EtatsCivilsEnum.Madame, "Mme")
    Create(EtatsCivilsEnum.Mademoiselle, "Mlle")
  End Sub

End Class

End Namespace
