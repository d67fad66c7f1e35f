''' <summary>
''' Builds three lists of named SQL fragments for players: sort orders, filter conditions and
''' grouping columns. Each list is a TriCollection of TriClass entries, and each entry pairs a
''' display label with raw SQL. The collections start empty, so the Initialize subs must run before
''' anything reads them. Entries are found by position or by label, and TriClass.SQL fills in the
''' round, Elo type and licence placeholders each time it is read.
''' </summary>
Public Module TriModule

    Public Sub InitializeTris()
        ' Create inserts at the given index, so the calls must run in ascending order from 0;
        ' inserting at 3 into a two-item list throws.
        Tris.Create(0, "Alphabétique", "JOUEUR.Nom, JOUEUR.Prenom")
        ' "[Elo]" becomes the EloType argument, so the default gives JOUEUR.Elo DESC.
        Tris.Create(1, "Elo", "JOUEUR.[Elo] DESC")
        Tris.Create(2, "N° Inscription", "JOUEUR.Ref")
        Tris.Create(3, "Classement", "JOUEUR.Place")
        Tris.Create(4, "N° Appariement", "JOUEUR.Nr")
        Tris.Create(5, "Fédération", "JOUEUR.Federation, JOUEUR.Nom")
        Tris.Create(6, "Ligue", "JOUEUR.Ligue, JOUEUR.Nom")
    End Sub

    Public Sub InitializeFiltres()
        Filtres.Create(0, "Tous les joueurs", "")
        ' Each filter starts with " AND " so it can be appended to an existing WHERE clause.
        ' "[Rd]" becomes the round as two digits, so round 3 gives Rd03Cl<>'F'.
        Filtres.Create(1, "Joueurs Actifs", " AND (Rd[Rd]Cl<>'F')")
        Filtres.Create(2, "Joueurs Forfaits", " AND (Rd[Rd]Cl='F')")
        Filtres.Create(3, "Non Pointés", " AND (Pointe = FALSE)")

        Filtres.Create(4, "Sans Code NORLAREL", " AND (NrNORLAREL IS NULL)")
        ' "[Lic]" becomes 'A' when EloType is exactly "Elo", and 'B' for any other value.
        Filtres.Create(5, "Non Licenciés", " AND (AffType > '[Lic]' OR AffType IS Null) AND (Federation = 'FRA')")
        Filtres.Create(6, "Sans référence", " AND ((RefNORLAREL IS NULL) OR (RefNORLAREL > " & 10000000 & "))")
    End Sub

    Public Sub InitializeRuptures()
        ' Ruptures hold a bare column name rather than a clause.
        Ruptures.Create(0, "Sans rupture", "")
        Ruptures.Create(1, "Catégorie", "Cat")
        Ruptures.Create(2, "Tranche elo", "Elo")
        Ruptures.Create(3, "Sexe", "Sexe")
        Ruptures.Create(4, "Type de Elo", "Fide")
        Ruptures.Create(5, "Club", "Club")
        Ruptures.Create(6, "Ligue", "Ligue")
        Ruptures.Create(7, "Fédération", "Federation")
    End Sub

    ''' <summary>
    ''' Calling an Initialize sub a second time inserts a second set of entries at the front.
    ''' </summary>
    Public Tris As New TriCollection
    Public Filtres As New TriCollection
    Public Ruptures As New TriCollection

    ''' <summary>
    ''' The first seven members follow the order of the entries created in InitializeTris.
    ''' </summary>
    Public Enum TriType
        Nom
        Elo
        Ref
        Classement
        Appariement
        Federation
        Ligue
        Club
        Tournoi
    End Enum

    Public Enum FiltreType
        None
        Actifs
        Forfaits
        NonPointe
        SansCodeNORLAREL
        SansLicence
        SansRefBase
    End Enum

    Public Enum RuptureType
        None
        Cat
        Tranche
        Sexe
        TypeElo
        Club
        Ligue
        Fede
        Tournoi
    End Enum

    Public Class TriCollection
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As TriClass
            Get
                Return CType(Me.InnerList(index), TriClass)
            End Get
            Set(ByVal Value As TriClass)
                Me.InnerList(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Searches in order and compares the label exactly, case included. It returns the first
        ''' match, or Nothing if no label matches.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal key As String) As TriClass
            Get
                Dim triCell As TriClass
                For Each triCell In InnerList
                    If triCell.Key = key Then
                        Return triCell
                    End If
                Next
                Return Nothing
            End Get
        End Property

        Public Sub Add(ByVal value As TriClass)
            Me.InnerList.Add(value)
        End Sub

        Public Sub Insert(ByVal index As Integer, ByVal value As TriClass)
            Me.InnerList.Insert(index, value)
        End Sub

        Public Sub Create(ByVal index As Integer, ByVal key As String, ByVal sql As String)
            Dim newItem As New TriClass(index, key, sql)
            Me.Insert(index, newItem)
        End Sub

    End Class

    ''' <summary>
    ''' Index keeps the position passed to Create. It is not updated when entries are later inserted
    ''' before it.
    ''' </summary>
    Public Class TriClass

        Private _Index As Integer
        Private _Key As String
        Private _SQL As String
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
        Public ReadOnly Property SQL(Optional ByVal Rde As Integer = 0, Optional ByVal EloType As String = "Elo") As String
            Get
                Dim s As String
                ' The "[Lic]" replacement runs first, then "[Elo]", then "[Rd]".
                If EloType = "Elo" Then
                    s = Replace(_SQL, "[Lic]", "A")
                Else
                    s = Replace(_SQL, "[Lic]", "B")
                End If
                s = Replace(s, "[Elo]", EloType)
                Return Replace(s, "[Rd]", Format(Rde, "00"))
            End Get
        End Property

        Public Sub New(ByVal Index As Integer, ByVal Key As String, ByVal SQL As String)
            _Index = Index
            _Key = Key
            _SQL = SQL
        End Sub

    End Class

End Module
