' Describes federations as picture items with two flags, FIDE membership and CEE membership, both
' fixed at construction. The collection builds and adds them but has no predefined set here.
Imports NORLAREL.Framework

Namespace Basic.Federation

Public Class FederationClass
  Inherits Items.ItemPictureClass(Of FederationsEnum)

  Protected zIsFide As Boolean
  Protected zIsCEE As Boolean

  Public Sub New(ByVal index As FederationsEnum, ByVal texte As String, ByVal estFide As Boolean, ByVal estCEE As Boolean)
    MyBase.New(index, texte)

    zIsFide = estFide
    zIsCEE = estCEE
  End Sub
  ReadOnly Property IsCEE() As Boolean
    Get
      Return zIsCEE
    End Get
  End Property
  ''' <summary>
  ''' Non-FIDE federations are shown in brackets, so a text X becomes "[X]".
  ''' </summary>
  Public ReadOnly Property TexteWithFide() As String
    Get
      If zIsFide Then Return zTexte
      Return "[" & zTexte & "]"
    End Get
  End Property

End Class

Public Class FederationsCollection
  Inherits ListeBase(Of FederationClass, FederationsEnum)

  Public Overloads Sub Create(ByVal index As FederationsEnum, ByVal texte As String, ByVal estFide As Boolean, ByVal estCEE As Boolean)
    Dim item As New FederationClass(index, texte, estFide, estCEE)
    MyBase.Add(item)
  End Sub

End Class

End Namespace
