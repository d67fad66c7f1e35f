' Describes the tie-break methods a ranking can use. An enum numbers ten of them, DepartageClass
' holds a key, long name, abbreviation and that number, and DepartageCollection keeps the
' descriptors in a list. DepartagesInitialize fills the module-wide Departages list, inserting
' each descriptor at the position equal to its enum value so that Departages(n) matches
' DepartagesType n.
Imports System
Public Module Departage

#Region " Departage "

    Public Enum DepartagesType
        Solkoff = 0
        Harkness = 1
        Bresilien = 2
        Cumulatif = 3
        Performance = 4
        SommeDesBuchholz = 5
        Kashdan = 6
        NbrVictoires = 7
        SB = 8
        Koya = 9
    End Enum

    Public Class DepartageCollection
        Inherits System.Collections.CollectionBase
        ''' <summary>
        ''' Positional access casts the list entry and throws when the index is out of range.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As DepartageClass
            Get
                Return CType(InnerList.Item(index), DepartageClass)
            End Get
            Set(ByVal Value As DepartageClass)
                InnerList.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' A linear search returns the first descriptor whose key matches exactly, or Nothing when
        ''' none does.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal key As String) As DepartageClass
            Get
                Dim Departage As DepartageClass
                For Each Departage In InnerList
                    If Departage.Key = key Then Return Departage
                Next
                Return Nothing
            End Get
        End Property

        Public Sub Add(ByVal value As DepartageClass)
            InnerList.Add(value)
        End Sub

        Public Sub Insert(ByVal index As Integer, ByVal value As DepartageClass)
            InnerList.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Inserts at position index rather than appending, so each index must be at most the
        ''' current count. The initializer's 0 to 9 sequence on an empty list gives position equal
        ''' to index. Calling the initializer again places a second set of ten ahead of the first.
        ''' </summary>
        Public Function Create(ByVal key As String, ByVal nomLong As String, ByVal abreviation As String, ByVal index As Integer) As DepartageClass
            Dim newDepartage As New DepartageClass(key, nomLong, abreviation, index)
            Insert(index, newDepartage)
            Return newDepartage
        End Function

    End Class

    Public Class DepartageClass
        Public ReadOnly Property Key() As String
            Get
                Return _Key
            End Get
        End Property

        Public ReadOnly Property NomLong() As String
            Get
                Return _NomLong
            End Get
        End Property

        Public ReadOnly Property Abreviation() As String
            Get
                Return _Abreviation
            End Get
        End Property

        Public ReadOnly Property Index() As Integer
            Get
                Return _Index
            End Get
        End Property

        Public Sub New(ByVal Key As String, ByVal NomLong As String, ByVal Abreviation As String, ByVal Index As Integer)
            _Key = Key
            _NomLong = NomLong
            _Abreviation = Abreviation
            _Index = Index
        End Sub


        Private _Key As String
        Private _NomLong As String
        Private _Abreviation As String
        Private _Index As Integer
    End Class

    ''' <summary>
    ''' Shared by the whole program and empty until DepartagesInitialize runs.
    ''' </summary>
    Public Departages As New DepartageCollection

    Public Sub DepartagesInitialize()
        ' Keys are what the string lookup matches and differ from the enum names. "Brésilien"
        ' keeps its accent, and the number of wins uses "Nombre de Victoires" rather than
        ' NbrVictoires.
        Departages.Create("Solkoff", "Buchholz", "Bu.", DepartagesType.Solkoff)
        Departages.Create("Harkness", "Buchholz Median", "Me.", DepartagesType.Harkness)
        Departages.Create("Brésilien", "Buchholz Tronqué", "Tr.", DepartagesType.Bresilien)
        Departages.Create("Cumulatif", "Cumulatif", "Cu.", DepartagesType.Cumulatif)
        Departages.Create("Performance", "Performance", "Perf.", DepartagesType.Performance)
        Departages.Create("SommeDesBuchholz", "Somme des Buchholz", "SBh", DepartagesType.SommeDesBuchholz)
        Departages.Create("Kashdan", "Kashdan", "Ka.", DepartagesType.Kashdan)
        Departages.Create("Nombre de Victoires", "Nombre de Victoires", "NV", DepartagesType.NbrVictoires)
        Departages.Create("Sonnenborn-Berger", "Sonnenborn-Berger", "SB", DepartagesType.SB)
        Departages.Create("Koya", "Koya", "Ko.", DepartagesType.Koya)
    End Sub

#End Region

End Module
