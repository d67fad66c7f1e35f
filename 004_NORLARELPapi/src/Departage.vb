''' <summary>
''' Describes tie-break methods, each with an enum index, a display text, an abbreviation and a
''' legacy key. DepartagesCollection builds entries through Create and finds one by its legacy key.
''' DepartagesNORLAREL fills the fixed list, with None first. That order matters: the lookup falls
''' back to the element at position 0.
''' </summary>
Public Class DepartageClass
    Inherits Framework.Items.ItemBaseClass(Of DepartagesEnum)

    Private zAbreviation As String
    Public ReadOnly Property Abreviation() As String
        Get
            Return zAbreviation
        End Get
    End Property

    Private zOldPapiKey As String
    Public ReadOnly Property GetOldPapiKey() As String
        Get
            Return zOldPapiKey
        End Get
    End Property

    Public Sub New(ByVal index As DepartagesEnum, ByVal texte As String, ByVal abreviation As String, ByVal oldPapiKey As String)
        MyBase.New(index, texte)
        zAbreviation = abreviation
        zOldPapiKey = oldPapiKey
    End Sub
End Class

Public Class DepartagesCollection
    Inherits Framework.ListeRegistrable(Of DepartageClass, DepartagesEnum)

    Public Sub Create(ByVal index As DepartagesEnum, ByVal texte As String, ByVal abreviation As String, ByVal oldPapiKey As String)
        Dim Nouveau As New DepartageClass(index, texte, abreviation, oldPapiKey)
        Me.Add(Nouveau)
    End Sub

    ''' <summary>
    ''' Returns the first entry whose legacy key equals the argument. When nothing matches, it
    ''' returns the element at position 0, so the fallback needs at least one entry to exist.
    ''' </summary>
    Public Function FindByOldPapiKey(ByVal oldPapiKey As String) As DepartageClass
        For Each child As DepartageClass In Me
            If child.GetOldPapiKey = oldPapiKey Then Return child
        Next
        Return DirectCast(Me, List(Of DepartageClass))(0)
    End Function
End Class

Public Class DepartagesNORLAREL
    Inherits DepartagesCollection

    Public Sub New()
        ' None is created first so that it sits at position 0 and is what FindByOldPapiKey returns
        ' for an unknown key.
        Call Create(DepartagesEnum.None, "Aucun", String.Empty, String.Empty)
        ' The legacy key can differ from the display text. For example, the key "Solkoff" maps to
        ' the entry shown as "Buchholz".
        Call Create(DepartagesEnum.Solkoff, "Buchholz", "Bu.", "Solkoff")
        Call Create(DepartagesEnum.Harkness, "Buchholz Median", "Me.", "Harkness")
        Call Create(DepartagesEnum.Bresilien, "Buchholz Tronqué", "Tr.", "Brésilien")
        Call Create(DepartagesEnum.Cumulatif, "Cumulatif", "Cu.", "Cumulatif")
        Call Create(DepartagesEnum.Performance, "Performance", "Perf", "Performance")
        Call Create(DepartagesEnum.SommeDesBuchholz, "Somme des Buchholz", "SBh", "SommeDesBuchholz")
        Call Create(DepartagesEnum.Kashdan, "Kashdan", "Ka.", "Kashdan")
        Call Create(DepartagesEnum.NbrVictoires, "Nombre de Victoires", "NV", "Nombre de Victoires")
        Call Create(DepartagesEnum.SB, "Sonnenborn-Berger", "SB", "Sonnenborn-Berger")
        Call Create(DepartagesEnum.Koya, "Koya", "Ko.", "Koya")
        Call Create(DepartagesEnum.Manuel, "Manuel", "Ma.", "Manuel")
    End Sub
End Class
