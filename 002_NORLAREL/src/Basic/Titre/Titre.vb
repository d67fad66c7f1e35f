Imports NORLAREL.Framework

Namespace Basic.Titre

''' <summary>
''' FIDE title. The key is the code stored in the FideTitre column (g, m, f, gf, mf, ff), and
''' KeyNone gives an empty code for None.
''' </summary>
Public Class TitreClass
  Inherits Items.ItemBaseClass(Of TitresEnum)

  Private zFideKey As String
  Private zForce As Integer

  ''' <param name="force">Rank used to sort by title; the higher, the stronger.</param>
  Public Sub New(ByVal index As TitresEnum, ByVal texte As String, ByVal fideKey As String, ByVal force As Integer)
    MyBase.New(index, texte)
    zFideKey = fideKey
    zForce = force
  End Sub

  ''' <summary>
  ''' Title column of the FIDE report, two characters at most.
  ''' </summary>
  Public ReadOnly Property FideKey() As String
    Get
      Return zFideKey
    End Get
  End Property

  Public ReadOnly Property Force() As Integer
    Get
      Return zForce
    End Get
  End Property

  ''' <summary>
  ''' Grandmaster and International Master titles, men's or women's.
  ''' </summary>
  Public ReadOnly Property IsFort() As Boolean
    Get
      Select Case zIndex
        Case TitresEnum.g, TitresEnum.m, TitresEnum.gf, TitresEnum.mf : Return True
        Case Else : Return False
      End Select
    End Get
  End Property

  ''' <summary>
  ''' "&amp;nbsp;" keeps an HTML cell from being empty when there is no title.
  ''' </summary>
  Public ReadOnly Property ToHtml() As String
    Get
      If zIndex = TitresEnum.None Then Return "&nbsp;"
      Return Key
    End Get
  End Property

End Class

Public Class TitresCollection
  Inherits ListeBase(Of TitreClass, TitresEnum)

  Public Overloads Sub Create(ByVal index As TitresEnum, ByVal texte As String, ByVal fideKey As String, ByVal force As Integer)
    Dim item As New TitreClass(index, texte, fideKey, force)
    MyBase.Add(item)
  End Sub

End Class

Public Class TitresNORLAREL
  Inherits TitresCollection

  Public Sub New()
    Create(TitresEnum.None, "Aucun", String.Empty, 0)
    Create(TitresEnum.g, "Grand Maître", "g", 6)
    Create(TitresEnum.m, "Maître International", "m", 5)
    Create(TitresEnum.gf, "Grand Maître Féminin", "wg", 4)
    Create(TitresEnum.f, "Maître FIDE", "f", 3)
    Create(TitresEnum.mf, "Maître International Féminin", "wm", 2)
    Create(TitresEnum.ff, "Maître FIDE Féminin", "wf", 1)
  End Sub

End Class

End Namespace
