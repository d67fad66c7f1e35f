' Describes licence affiliations as picture items keyed by AffiliationsEnum. AffiliationsNORLAREL
' fills a registrable list with the three fixed entries N, B and A through Create, which builds
' each item and adds it.
Imports NORLAREL.Basic.Categorie
Imports NORLAREL.Framework

Namespace Basic.Affiliation

Public Class AffiliationClass
  Inherits NORLAREL.Framework.Items.ItemPictureClass(Of AffiliationsEnum)

  Public Sub New(ByVal index As AffiliationsEnum, ByVal texte As String)
    MyBase.New(index, texte)
    ' The picture is looked up from the type NORLAREL.Basic.Tools.
    MyBase.GetPicture(GetType(NORLAREL.Basic.Tools))
  End Sub

  ''' <summary>
  ''' Gives the caption for switching between the two licences: A gets the B text, B gets the A
  ''' text, and N or any other index gets an empty string.
  ''' </summary>
  Public ReadOnly Property StrBascule() As String
    Get
      If Index = AffiliationsEnum.A Then Return "Transformer en B"
      If Index = AffiliationsEnum.B Then Return "Transformer en A"
      Return String.Empty
    End Get
  End Property

End Class

Public Class AffiliationsCollection
  Inherits ListeRegistrable(Of AffiliationClass, AffiliationsEnum)

  Public Overloads Sub Create(ByVal index As AffiliationsEnum, ByVal texte As String)
    Dim item As New AffiliationClass(index, texte)
    MyBase.Add(item)
  End Sub

End Class

Public Class AffiliationsNORLAREL
  Inherits AffiliationsCollection

  Public Sub New()
    Create(AffiliationsEnum.N, "Non Licencié")
    Create(AffiliationsEnum.B, "Licence B")
    Create(AffiliationsEnum.A, "Licence A")
  End Sub

End Class

End Namespace
