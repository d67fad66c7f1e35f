Imports NORLAREL.Framework

Namespace Basic.Sexe

''' <summary>
''' The key (M or F) is the value stored in the Sexe column.
''' </summary>
Public Class SexeClass
  Inherits Items.ItemBaseClass(Of SexesEnum)

  Public Sub New(ByVal index As SexesEnum, ByVal texte As String)
    MyBase.New(index, texte)
  End Sub

  ''' <summary>
  ''' Sex column of the FIDE report: "m" or "f".
  ''' </summary>
  Public ReadOnly Property FideKey() As String
    Get
      Return Key.ToLower
    End Get
  End Property

End Class

Public Class SexesCollection
  Inherits ListeBase(Of SexeClass, SexesEnum)

  Public Overloads Sub Create(ByVal index As SexesEnum, ByVal texte As String)
    Dim item As New SexeClass(index, texte)
    MyBase.Add(item)
  End Sub

End Class

Public Class SexesNORLAREL
  Inherits SexesCollection

  Public Sub New()
    Create(SexesEnum.M, "Masculin")
    Create(SexesEnum.F, "Féminin")
  End Sub

End Class

End Namespace
