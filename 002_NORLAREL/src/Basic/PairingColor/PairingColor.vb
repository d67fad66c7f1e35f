' Represents a player's preferred colour (none, white or black) as an indexed item, with its
' opposite colour and short and HTML texts. PairingColorsNORLAREL fills a list with the three
' values, None first with an empty text.
Imports NORLAREL.Framework

Namespace Basic.PairingColor

''' <summary>
''' Couleur préférentielles d'un joueur
''' </summary>
Public Class PairingColorClass
  Inherits Items.ItemBaseClass(Of PairingsColorEnum)

  Public Sub New(ByVal index As PairingsColorEnum, ByVal texte As String)
    MyBase.New(index, texte)
  End Sub

  ''' <summary>
  ''' Swaps white and black; None or any other value stays None.
  ''' </summary>
  Public ReadOnly Property Reverse() As PairingsColorEnum
    Get
      Select Case zIndex
        Case PairingsColorEnum.Blanc : Return PairingsColorEnum.Noir
        Case PairingsColorEnum.Noir : Return PairingsColorEnum.Blanc
        Case Else : Return PairingsColorEnum.None
      End Select
    End Get
  End Property
  Public ReadOnly Property ToLongHtml() As String
    Get
      Select Case zIndex
        Case PairingsColorEnum.Blanc : Return "blancs"
        Case PairingsColorEnum.Noir : Return "noirs"
        ' "&nbsp;" keeps an HTML cell from being empty when no colour is set.
        Case Else : Return "&nbsp;"
      End Select
    End Get
  End Property
  ''' <summary>
  ''' Gives "B", "N" or an empty string. Because it is declared as a property, it shadows ToString
  ''' by name, so a call through an Object or base-class reference reaches the inherited method
  ''' instead of this property.
  ''' </summary>
  Public ReadOnly Property ToString() As String
    Get
      Select Case zIndex
        Case PairingsColorEnum.Blanc : Return "B"
        Case PairingsColorEnum.Noir : Return "N"
        Case Else : Return String.Empty
      End Select
    End Get
  End Property

End Class

Public Class PairingsColorCollection
  Inherits ListeBase(Of PairingColorClass, PairingsColorEnum)

  Public Overloads Sub Create(ByVal index As PairingsColorEnum, ByVal texte As String)
    Dim item As New PairingColorClass(index, texte)
    MyBase.Add(item)
  End Sub

End Class

Public Class PairingColorsNORLAREL : Inherits PairingsColorCollection
  Public Sub New()
    Create(PairingsColorEnum.None, String.Empty)
    Create(PairingsColorEnum.Blanc, "Blanc")
    Create(PairingsColorEnum.Noir, "Noir")
  End Sub
End Class

End Namespace
