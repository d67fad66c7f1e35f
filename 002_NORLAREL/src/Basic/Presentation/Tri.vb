Imports NORLAREL.Framework

Namespace Basic.Presentation.Tri

''' <summary>
''' A sort order of the player lists, with its SQL ORDER BY fragment.
''' </summary>
Public Class TriClass
  Inherits Items.ItemBaseClass(Of TrisEnum)

  Private zSql As String

  Public Sub New(ByVal index As TrisEnum, ByVal texte As String, ByVal sql As String)
    MyBase.New(index, texte)
    zSql = sql
  End Sub

  Public ReadOnly Property Sql() As String
    Get
      Return zSql
    End Get
  End Property

End Class

Public Class TrisCollection
  Inherits ListeBase(Of TriClass, TrisEnum)

  Public Overloads Sub Create(ByVal index As TrisEnum, ByVal texte As String, ByVal sql As String)
    Dim item As New TriClass(index, texte, sql)
    MyBase.Add(item)
  End Sub

End Class

Public Class TrisNORLAREL
  Inherits TrisCollection

  Public Sub New()
    Create(TrisEnum.Nom, "Alphabétique", "JOUEUR.Nom, JOUEUR.Prenom")
    Create(TrisEnum.Elo, "Elo", "JOUEUR.[Elo] DESC")
    Create(TrisEnum.Ref, "N° Inscription", "JOUEUR.Ref")
    Create(TrisEnum.Classement, "Classement", "JOUEUR.Place")
    Create(TrisEnum.Appariement, "N° Appariement", "JOUEUR.Nr")
    Create(TrisEnum.Federation, "Fédération", "JOUEUR.Federation, JOUEUR.Nom")
    Create(TrisEnum.Ligue, "Ligue", "JOUEUR.Ligue, JOUEUR.Nom")
  End Sub

End Class

End Namespace
