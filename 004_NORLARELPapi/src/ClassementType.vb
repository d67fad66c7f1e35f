Option Explicit On
Option Strict On

''' <summary>
''' Pairs a ClassementsMethodesEnum value with its display text by passing both to the base item
''' constructor.
''' </summary>
Public Class ClassementMethodeClass
    Inherits Framework.Items.ItemBaseClass(Of ClassementsMethodesEnum)

    Public Sub New(ByVal index As ClassementsMethodesEnum, ByVal texte As String)
        MyBase.New(index, texte)
    End Sub

End Class

Public Class ClassementsMethodesCollection
    Inherits Framework.ListeRegistrable(Of ClassementMethodeClass, ClassementsMethodesEnum)

    ''' <summary>
    ''' Builds an item from the index and text and appends it to this list, so callers add entries
    ''' without constructing the item class themselves.
    ''' </summary>
    Public Sub Create(ByVal index As ClassementsMethodesEnum, ByVal texte As String)

        Dim Nouveau As New ClassementMethodeClass(index, texte)
        Me.Add(Nouveau)
    End Sub
End Class

Public Class ClassementMethodesPapi
    Inherits ClassementsMethodesCollection

    '----------------------------------------
    ' Les Methodes de classement entre Equipes
    Public Sub New()
        ' Entries are appended in call order, so SommeDesPoints comes first and xPremiers last.
        Call Create(ClassementsMethodesEnum.SommeDesPoints, "Somme des Points")
        Call Create(ClassementsMethodesEnum.MoyenneDesPoints, "Moyenne des Points")
        Call Create(ClassementsMethodesEnum.ALaPlace, "A la Place")
        Call Create(ClassementsMethodesEnum.xPremiers, "Dans les x Premiers")
    End Sub
End Class
