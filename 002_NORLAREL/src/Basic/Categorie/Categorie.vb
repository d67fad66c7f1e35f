' Defines age and sex categories for participants, each carrying a strength order, an A-licence
' tariff, default standard and rapid ratings and a CHR key. The collection classes share one
' Create that builds a CategorieClass and adds it to a registrable list, and each subclass
' constructor fills its own fixed set. CategoriesNORLAREL can pick a category from a birth date,
' while CategorieClass.CheckNaissance tests a date against its own category, both using the same
' age rule. Tarif combines the stored tariff with the affiliation type passed in.
Imports NORLAREL.Framework
Imports NORLAREL.Framework.NullTypes

Namespace Basic.Categorie
''' <summary>
''' Représente une catégorie d'articipants
''' </summary>
Public Class CategorieClass
  Inherits Items.ItemBaseClass(Of CategoriesEnum)

  ''' <summary>Représente l'ordre des catégories lors des champo, etc.</summary>
  ''' <remarks>La catégorie la plus forte a la plus forte valeur dans l'énumération</remarks>
  Private zForce As Integer
  ''' <summary>Tarif associé à la catégorie</summary>
  ''' <remarks>La valeur définie n'est valable que pour une affiliation
  ''' de type B ou équivalente présélection étrangère.
  ''' Les tarifs officiels des compétitions sont basés sur l'affiliation</remarks>
  Private zTarif As NORLAREL.Basic.Tarif.TarifsEnum
  ''' <summary>
  ''' Rating given to a player with no measured rating; each collection passes it at construction,
  ''' for example 1199 for seniors and 1009 for Poussin.
  ''' </summary>
  Private zDefaultElo As Integer
  ''' <summary>
  ''' Same for rapid play, and lower than the standard default for younger groups: Benjamin gets
  ''' 1199 standard but 999 rapid.
  ''' </summary>
  Private zDefaultRapide As Integer
  'clé dans le fichier des clubs en ligne
  Private zCHRKey As Integer

  ''' <summary>
  ''' Represente la catégorie la plus forte
  ''' </summary>
  Public Property Force() As Integer
    Get
      Return zForce
    End Get
    Set(ByVal value As Integer)
      zForce = value
    End Set
  End Property
  ''' <summary>
  ''' Retourne la cote associée à un joueur sans
  ''' elo mesuré
  ''' </summary>
  Public ReadOnly Property EloDefault() As Integer
    Get
      Return zDefaultElo
    End Get
  End Property
  Public ReadOnly Property RapideDefault() As Integer
    Get
      Return zDefaultRapide
    End Get
  End Property
  ''' <summary>
  ''' Adult categories are Sen, Sep, Vet and their M and F variants; every other index, including
  ''' any not listed here, counts as young.
  ''' </summary>
  Public ReadOnly Property IsJeune() As Boolean
    Get
      If Index = CategoriesEnum.Sen Or Index = CategoriesEnum.Sep Or Index = CategoriesEnum.Vet Then Return False
      If Index = CategoriesEnum.VetF Or Index = CategoriesEnum.SepF Or Index = CategoriesEnum.SenF Then Return False
      If Index = CategoriesEnum.VetM Or Index = CategoriesEnum.SepM Or Index = CategoriesEnum.SenM Then Return False
      Return True
    End Get
  End Property
  ''' <summary>
  ''' Only the A licence uses the per-category tariff. N always gives None, and any other
  ''' affiliation falls to BJun or BSen by IsJeune; for example a Cadet gets ACad with A but BJun
  ''' with B.
  ''' </summary>
  Public ReadOnly Property Tarif(ByVal affType As Affiliation.AffiliationsEnum) As NORLAREL.Basic.Tarif.TarifsEnum
    Get
      If affType = Affiliation.AffiliationsEnum.N Then Return NORLAREL.Basic.Tarif.TarifsEnum.None
      If affType = Affiliation.AffiliationsEnum.A Then Return zTarif
      'licence de type B ou équivalent
      If IsJeune Then Return NORLAREL.Basic.Tarif.TarifsEnum.BJun
      Return NORLAREL.Basic.Tarif.TarifsEnum.BSen
    End Get
  End Property
  ReadOnly Property CHRKey() As Integer
    Get
      Return zCHRKey
    End Get
  End Property

  Public Sub New _
  ( _
    ByVal index As CategoriesEnum, _
    ByVal texte As String, _
    ByVal force As Integer, _
    ByVal tarif As Basic.Tarif.TarifsEnum, _
    ByVal defaultElo As Integer, _
    ByVal defaultRapide As Integer, _
    ByVal chrKEY As Integer _
  )
    MyBase.New(index, texte)

    zForce = force
    zTarif = tarif
    zDefaultElo = defaultElo
    zDefaultRapide = defaultRapide
    zCHRKey = chrKEY

  End Sub

  ''' <summary>
  ''' Returns True when the birth date fits this category, or when no date is known. The age is the
  ''' current year minus the birth year, ignoring month and day, plus one from September to
  ''' December. For someone born ten years before the current year and checked in October, that
  ''' gives 10 + 1 = 11, which fits Pupille.
  ''' </summary>
  Public Function CheckNaissance(ByVal NeLe As NullDateClass) As Boolean
    If Not NeLe.IsDate Then Return True

    Dim age As Long = DateDiff(DateInterval.Year, NeLe.Value, Now)
    If Now.Month > 8 Then age += 1

    Select Case Index
      ' Petit-Poussin has no lower bound, so an age of 0 or below, from a birth date in the
      ' future, also fits.
      Case CategoriesEnum.Ppo, CategoriesEnum.PpoF, CategoriesEnum.PpoM
        If age <= 8 Then Return True
      Case CategoriesEnum.Pou, CategoriesEnum.PouF, CategoriesEnum.PouM
        If age >= 9 And age <= 10 Then Return True
      Case CategoriesEnum.Pup, CategoriesEnum.PupF, CategoriesEnum.PupM
        If age >= 11 And age <= 12 Then Return True
      Case CategoriesEnum.Ben, CategoriesEnum.BenF, CategoriesEnum.BenM
        If age >= 13 And age <= 14 Then Return True
      Case CategoriesEnum.Min, CategoriesEnum.MinF, CategoriesEnum.MinM
        If age >= 15 And age <= 16 Then Return True
      Case CategoriesEnum.Cad, CategoriesEnum.CadF, CategoriesEnum.CadM
        If age >= 17 And age <= 18 Then Return True
      Case CategoriesEnum.Jun, CategoriesEnum.JunF, CategoriesEnum.JunM
        If age >= 19 And age <= 20 Then Return True
      ' Senior, Senior Plus and Vétéran all land here and accept any age of 21 or more, so no
      ' upper bound separates them.
      Case Else
        If age >= 21 Then Return True
    End Select

    Return False

  End Function

End Class

Public Class CategoriesCollection
  Inherits ListeRegistrable(Of CategorieClass, CategoriesEnum)

  Public Overloads Sub Create _
  ( _
    ByVal index As CategoriesEnum, _
    ByVal texte As String, _
    ByVal force As Integer, _
    ByVal tarif As Basic.Tarif.TarifsEnum, _
    ByVal defaultElo As Integer, _
    ByVal defaultRapide As Integer, _
    ByVal chrKEY As Integer _
  )
    Dim item As New CategorieClass(index, texte, force, tarif, defaultElo, defaultRapide, chrKEY)
    MyBase.Add(item)
  End Sub

End Class

Public Class CategoriesNORLAREL
  Inherits CategoriesCollection

  ''' <summary>
  ''' A null key is answered by Item(0) and never reaches the string lookup. Longer keys are cut to
  ''' three characters before the base lookup, so "Senior" is looked up as "Sen".
  ''' </summary>
  Default Public Shadows ReadOnly Property Item(ByVal key As String) As CategorieClass
    Get
      If key Is Nothing Then Return MyBase.Item(0)
      If key.Length > 3 Then key = key.Substring(0, 3)
      Return MyBase.Item(key)
    End Get
  End Property

  ''' <summary>
  ''' Retourne la catégorie en fonction de la date de naissance
  ''' </summary>
  ''' <param name="NeLe">Date de naissance du joueur</param>
  ''' <remarks>La date de naissance est importante pour l'attribution 
  ''' des catégories d'age</remarks>
  Public Function GetCat(ByVal NeLe As NullDateClass) As CategorieClass

    ' An unknown birth date gives Senior. Otherwise the age follows the same rule as
    ' CheckNaissance and maps to unsexed categories only, so Vétéran and Senior Plus are never
    ' returned. An age of 8 or less, including a negative one, gives Petit-Poussin.
    If Not NeLe.IsDate Then Return MyBase.Item(CategoriesEnum.Sen)

    Dim age As Long = DateDiff(DateInterval.Year, NeLe.Value, Now)
    If Now.Month > 8 Then age += 1
    If age <= 8 Then Return MyBase.Item(CategoriesEnum.Ppo)
    If age >= 9 And age <= 10 Then Return MyBase.Item(CategoriesEnum.Pou)
    If age >= 11 And age <= 12 Then Return MyBase.Item(CategoriesEnum.Pup)
    If age >= 13 And age <= 14 Then Return MyBase.Item(CategoriesEnum.Ben)
    If age >= 15 And age <= 16 Then Return MyBase.Item(CategoriesEnum.Min)
    If age >= 17 And age <= 18 Then Return MyBase.Item(CategoriesEnum.Cad)
    If age >= 19 And age <= 20 Then Return MyBase.Item(CategoriesEnum.Jun)
    Return MyBase.Item(CategoriesEnum.Sen)

  End Function

  ''' <summary>
  ''' Creation order sets list order, so Senior comes first. Force runs from 1 for Vétéran up to 10
  ''' for Petit-Poussin, and the CHR key from 0 for Petit-Poussin up to 9 for Vétéran.
  ''' </summary>
  Public Sub New()
    Create _
    ( _
      CategoriesEnum.Sen, "Senior", _
      3, _
      Tarif.TarifsEnum.ASen, _
      1199, 1199, 7 _
    )
    Create _
    ( _
      CategoriesEnum.Jun, "Junior", _
      4, Tarif.TarifsEnum.AJun, _
      1199, 1199, 6 _
    )
    Create _
    ( _
      CategoriesEnum.Cad, "Cadet", _
      5, Tarif.TarifsEnum.ACad, _
      1199, 1199, 5 _
    )
    Create _
    ( _
      CategoriesEnum.Min, "Minime", _
      6, Tarif.TarifsEnum.AMin, _
      1199, 1199, 4 _
    )
    Create _
    ( _
      CategoriesEnum.Ben, "Benjamin", _
      7, Tarif.TarifsEnum.ABen, _
      1199, 999, 3 _
    )
    Create _
    ( _
      CategoriesEnum.Pup, "Pupille", _
      8, Tarif.TarifsEnum.APup, _
      1099, 999, 2 _
    )
    Create _
    ( _
      CategoriesEnum.Pou, "Poussin", _
      9, Tarif.TarifsEnum.APou, _
      1009, 799, 1 _
    )
    Create _
    ( _
       CategoriesEnum.Ppo, "Petit-Poussin", _
      10, Tarif.TarifsEnum.APpo, _
      1009, 799, 0 _
    )
    Create _
    ( _
      CategoriesEnum.Vet, "Vétéran", _
      1, Tarif.TarifsEnum.ASen, _
      1199, 1199, 9 _
    )
    Create _
    ( _
      CategoriesEnum.Sep, "Senior Plus", _
      2, Tarif.TarifsEnum.ASen, _
      1199, 1199, 8 _
    )
  End Sub

End Class

''' <summary>
''' Each age group appears twice, masculine then feminine, sharing tariff, default ratings and CHR
''' key, while force counts up by one per entry from 0. VetM and SepM both get 16, and VetF and SepF
''' both get 17.
''' </summary>
Public Class CategoriesNORLARELSexuees
  Inherits CategoriesCollection

  Public Sub New()
    Create _
    ( _
     CategoriesEnum.SenM, "Senior masculin", _
      0, _
      Tarif.TarifsEnum.ASen, _
      1199, 1199, 7 _
    )
    Create _
    ( _
      CategoriesEnum.SenF, "Senior féminin", _
      1, _
      Tarif.TarifsEnum.ASen, _
      1199, 1199, 7 _
    )
    Create _
    ( _
      CategoriesEnum.JunM, "Junior masculin", _
      2, Tarif.TarifsEnum.AJun, _
      1199, 1199, 6 _
    )
    Create _
    ( _
      CategoriesEnum.JunF, "Junior féminin", _
      3, Tarif.TarifsEnum.AJun, _
      1199, 1199, 6 _
    )
    Create _
    ( _
      CategoriesEnum.CadM, "Cadet", _
      4, Tarif.TarifsEnum.ACad, _
      1199, 1199, 5 _
    )
    Create _
    ( _
      CategoriesEnum.CadF, "Cadette", _
      5, Tarif.TarifsEnum.ACad, _
      1199, 1199, 5 _
    )
    Create _
    ( _
      CategoriesEnum.MinM, "Minime masculin", _
      6, Tarif.TarifsEnum.AMin, _
       1199, 1199, 4 _
    )
    Create _
    ( _
      CategoriesEnum.MinF, "Minime féminin", _
      7, Tarif.TarifsEnum.AMin, _
      1199, 1199, 4 _
    )
    Create _
    ( _
      CategoriesEnum.BenM, "Benjamin", _
      8, Tarif.TarifsEnum.ABen, _
      1199, 999, 3 _
    )
    Create _
    ( _
      CategoriesEnum.BenF, "Benjamine", _
      9, Tarif.TarifsEnum.ABen, _
      1199, 999, 3 _
    )
    Create _
    ( _
      CategoriesEnum.PupM, "Pupille", _
      10, Tarif.TarifsEnum.APup, _
      1099, 999, 2 _
    )
    Create _
    ( _
      CategoriesEnum.PupF, "Pupillette", _
      11, Tarif.TarifsEnum.APup, _
      1099, 999, 2 _
    )
    Create _
    ( _
      CategoriesEnum.PouM, "Poussin", _
      12, Tarif.TarifsEnum.APou, _
      1009, 799, 1 _
    )
    Create _
    ( _
      CategoriesEnum.PouF, "Poussine", _
      13, Tarif.TarifsEnum.APou, _
      1009, 799, 1 _
    )
    Create _
    ( _
       CategoriesEnum.PpoM, "Petit-Poussin", _
      14, Tarif.TarifsEnum.APpo, _
      1009, 799, 0 _
    )
    Create _
    ( _
       CategoriesEnum.PpoF, "Petite-Poussine", _
      15, Tarif.TarifsEnum.APpo, _
      1009, 799, 0 _
    )
    Create _
    ( _
      CategoriesEnum.VetM, "Vétéran", _
      16, Tarif.TarifsEnum.ASen, _
      1199, 1199, 9 _
    )
    Create _
    ( _
     CategoriesEnum.VetF, "Vétéran féminin", _
      17, Tarif.TarifsEnum.ASen, _
      1199, 1199, 9 _
    )
    Create _
    ( _
     CategoriesEnum.SepM, "Sénior Plus", _
      16, Tarif.TarifsEnum.ASen, _
      1199, _
  1199, 8 _
    )
    Create _
    ( _
      CategoriesEnum.SepF, "Sénior Plus féminin", _
      17, Tarif.TarifsEnum.ASen, _
      1199, 1199, 8 _
    )
  End Sub

End Class

''' <summary>
''' Reduces categories to two, adult and young, both with CHR key 0. Jeune is stored under Jun, so
''' IsJeune and the tariff rules treat it as Jun.
''' </summary>
Public Class CategoriesPELRAVIA
  Inherits CategoriesCollection

  Public Sub New()
    Create _
    ( _
      CategoriesEnum.Sen, "Adulte", _
      0, Tarif.TarifsEnum.ASen, _
      1199, 1199, 0 _
    )
    Create _
    ( _
      CategoriesEnum.Jun, "Jeune", _
      1, Tarif.TarifsEnum.AJun, _
      1199, 1199, 0 _
    )
  End Sub
End Class

''' <summary>
''' U14, U12 and U10 share Force 1 and CHR key 0. U14 keeps a rapid default of 1199, unlike
''' Benjamin's 999 in CategoriesNORLAREL.
''' </summary>
Public Class CategoriesPELRAVIAMars
  Inherits CategoriesCollection

  ''' <summary>
  ''' Open is stored as Sen, so it counts as adult in IsJeune and in the B-licence tariff, and the U
  ''' entries reuse Ben, Pup and Pou.
  ''' </summary>
  Public Sub New()
    Create _
    ( _
      CategoriesEnum.Sen, "Open", _
      0, Tarif.TarifsEnum.ASen, _
      1199, 1199, 0 _
    )
    Create _
    ( _
      CategoriesEnum.Ben, "U14", _
      1, Tarif.TarifsEnum.ABen, _
      1199, 1199, 0 _
    )
    Create _
    ( _
      CategoriesEnum.Pup, "U12", _
      1, Tarif.TarifsEnum.APup, _
      1099, 999, 0 _
    )
    Create _
    ( _
      CategoriesEnum.Pou, "U10", _
      1, Tarif.TarifsEnum.APou, _
      1009, 799, 0 _
    )
  End Sub
End Class

End Namespace
