' Holds a global, keyed table of protection options, each pairing a strength (absolute or
' relative) with the player field to group on. ProtectionInitialize fills Protections in
' ProtectionType order, so each entry's position equals its ProtectionType value and can be
' reached by that number or by its display key. ProtectionClass turns the target code into a
' column name (Club, Ligue, Federation or Nom), the family target mapping to Nom.
Option Strict Off
Option Explicit On 


Module Protection

    'Protection Collection est une collection de classes protection dans laquelle
    'on peut acceder en faisant :
    '<ccollection>.item(<indexinteger>) ou <indexint> va de 0 a N-1
    'Ou en <ccollection>(<Key>) ou <Key> est le champ copiable du combobox
    Public Class ProtectionCollection
        Inherits CollectionBase

        Public Sub New()
        End Sub

        Public Sub Add(ByVal value As ProtectionClass)
            InnerList.Add(value)
        End Sub

        ''' <summary>
        ''' An index above Count makes InnerList throw, so Create calls must come in ascending order
        ''' from 0.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As ProtectionClass)
            InnerList.Insert(index, value)
        End Sub


        Default Public Property Item(ByVal index As Integer) As ProtectionClass
            Get
                Return CType(InnerList(index), ProtectionClass)
            End Get
            Set(ByVal Value As ProtectionClass)
                InnerList(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Linear search returning the first entry whose Key matches exactly, or Nothing when none
        ''' does; an Integer argument selects the other default property, by position.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal key As String) As ProtectionClass
            Get
                For Each Protect As ProtectionClass In InnerList
                    If Protect.Key = key Then
                        Return Protect
                    End If
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' The index is both stored in the entry and used as its list position; the two stay equal
        ''' only while entries are created in order and nothing is inserted ahead of them.
        ''' </summary>
        Public Sub Create(ByVal index As Integer, ByVal key As String, ByVal force As Integer, ByVal cible As Integer)
            Dim Protect As ProtectionClass = New ProtectionClass(index, key, force, cible)
            Insert(index, Protect)
        End Sub


    End Class

    Public Class ProtectionClass

        Private _Index As Integer 'Position ds la collection
        Private _Key As String 'clef d'appel de la collection
        Private _Force As Integer 'Force : 0 = Absolu ; 1 = Relatif
        Private _Cible As Integer
        Private _GroupField As String

        Public ReadOnly Property Index() As Integer
            Get
                Return _Index
            End Get
        End Property

        Public ReadOnly Property Key() As String
            Get
                Return _Key
            End Get
        End Property

        Public ReadOnly Property Force() As Integer
            Get
                Return _Force
            End Get
        End Property

        Public ReadOnly Property Cible() As Integer
            Get
                Return _Cible
            End Get
        End Property

        Public ReadOnly Property GroupField() As String
            Get
                Return _GroupField
            End Get
        End Property

        ''' <summary>
        ''' Cible follows ProtectionCibleType numbering: 1 Club, 2 Ligue, 3 Federation, 4 Famille
        ''' grouped by Nom; any other value, None included, gives an empty GroupField.
        ''' </summary>
        Public Sub New(ByVal index As Integer, ByVal key As String, ByVal force As Integer, ByVal cible As Integer)
            Me._Index = index
            Me._Key = key
            Me._Force = force
            Me._Cible = cible
            Select Case cible
                Case 1
                    Me._GroupField = "Club"
                Case 2
                    Me._GroupField = "Ligue"
                Case 3
                    Me._GroupField = "Federation"
                Case 4
                    Me._GroupField = "Nom"
                Case Else
                    Me._GroupField = ""
            End Select
        End Sub

    End Class

    ''' <summary>
    ''' Empty until ProtectionInitialize runs; a second call would insert a second full set of
    ''' entries.
    ''' </summary>
    Public Protections As New ProtectionCollection

    ''' <summary>
    ''' ProtectionType runs 0 to 8 in call order, so each Insert lands at the end of the list.
    ''' </summary>
    Public Sub ProtectionInitialize()
        Protections.Create(ProtectionType.None, "Aucune", ProtectionForceType.Absolu, ProtectionCibleType.None)
        Protections.Create(ProtectionType.ClubAbsolu, "Club Absolue", ProtectionForceType.Absolu, ProtectionCibleType.Club)
        Protections.Create(ProtectionType.ClubRelatif, "Club Faible", ProtectionForceType.Relatif, ProtectionCibleType.Club)
        Protections.Create(ProtectionType.LigueAbsolu, "Ligue Absolue", ProtectionForceType.Absolu, ProtectionCibleType.Ligue)
        Protections.Create(ProtectionType.LigueRelatif, "Ligue Faible", ProtectionForceType.Relatif, ProtectionCibleType.Ligue)
        Protections.Create(ProtectionType.FederationAbsolu, "Fédération Absolue", ProtectionForceType.Absolu, ProtectionCibleType.Federation)
        Protections.Create(ProtectionType.FederationRelatif, "Fédération faible", ProtectionForceType.Relatif, ProtectionCibleType.Federation)
        Protections.Create(ProtectionType.FamilleAbsolu, "Famille Absolue", ProtectionForceType.Absolu, ProtectionCibleType.Famille)
        Protections.Create(ProtectionType.FamilleRelatif, "Famille Faible", ProtectionForceType.Relatif, ProtectionCibleType.Famille)
    End Sub

    Public Enum ProtectionType
        None
        ClubAbsolu
        ClubRelatif
        LigueAbsolu
        LigueRelatif
        FederationAbsolu
        FederationRelatif
        FamilleAbsolu
        FamilleRelatif
    End Enum


    ''' <summary>
    ''' Numbered so Relatif and Absolu match the codes stored in ProtectionClass.Force.
    ''' </summary>
    Public Enum ProtectionForceType
        Relatif = 1
        Absolu = 0
    End Enum


    Public Enum ProtectionCibleType
        None
        Club
        Ligue
        Federation
        Famille
    End Enum

End Module
