' Defines rating types as indexed items with a text, plus several fixed lists of them for
' different uses, each filled through Create. GetByTexte maps a displayed text back to its item.
Imports NORLAREL.Framework

Namespace Basic.Elo

Public Class EloTypeClass
  Inherits Items.ItemBaseClass(Of ElosTypesEnum)

  Sub New(ByVal index As ElosTypesEnum, ByVal texte As String)
    MyBase.New(index, texte)
  End Sub

End Class

Public Class ElosTypesCollection
  Inherits ListeRegistrable(Of EloTypeClass, ElosTypesEnum)

  Public Overloads Sub Create(ByVal index As ElosTypesEnum, ByVal texte As String)
    Dim item As New EloTypeClass(index, texte)
    MyBase.Add(item)
  End Sub

  ''' <summary>
  ''' Walks the list in creation order and returns the first item whose text matches exactly. With
  ''' no match it returns Item(0) rather than Nothing, so an unknown text still yields an item when
  ''' the list is not empty.
  ''' </summary>
  Public Overloads Function GetByTexte(ByVal Texte As String) As EloTypeClass
    For Each itm As EloTypeClass In Me
      If itm.Texte = Texte Then Return itm
    Next
    Return Item(0)
  End Function

End Class

Public Class ElosTypesNORLAREL
  Inherits ElosTypesCollection

  Public Sub New()
    Create(ElosTypesEnum.S, "Aucun")
    Create(ElosTypesEnum.E, "Estimé")
    Create(ElosTypesEnum.N, "National")
    Create(ElosTypesEnum.F, "Fide")
    Create(ElosTypesEnum.R, "Rapide")
    Create(ElosTypesEnum.B, "Blitz")
  End Sub

End Class

''' <summary>
''' Keeps only E, N and F; with no S entry, a type of S has no text in this list.
''' </summary>
Public Class ElosTypesENF
  Inherits ElosTypesCollection

  Public Sub New()
    Create(ElosTypesEnum.E, "Estimé")
    Create(ElosTypesEnum.N, "National")
    Create(ElosTypesEnum.F, "Fide")
  End Sub

End Class

''' <summary>
''' Texts differ from ElosTypesNORLAREL: N is "Elo" and B is "Fide Blitz", so GetByTexte needs these
''' exact strings. There is no E entry.
''' </summary>
Public Class ElosTypesExportation
  Inherits ElosTypesCollection

  Public Sub New()
    Create(ElosTypesEnum.S, "Aucun")
    Create(ElosTypesEnum.N, "Elo")
    Create(ElosTypesEnum.F, "Fide")
    Create(ElosTypesEnum.R, "Rapide")
    Create(ElosTypesEnum.B, "Fide Blitz")
    Create(ElosTypesEnum.FideRapide, "Fide Rapide")
    Create(ElosTypesEnum.Fide1600, "Fide 1600")
  End Sub

End Class

''' <summary>
''' N is labelled "Elo" here too, as in ElosTypesExportation.
''' </summary>
Public Class ElosTypesPapi
  Inherits ElosTypesCollection

  Public Sub New()
    Create(ElosTypesEnum.N, "Elo")
    Create(ElosTypesEnum.R, "Rapide")
    Create(ElosTypesEnum.B, "Blitz")
  End Sub

End Class

End Namespace
