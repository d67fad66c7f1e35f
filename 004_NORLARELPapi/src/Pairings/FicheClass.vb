' Holds one player's pairing data: identity, pairing number, points, colour preference, float
' marks, protection and a per-round array of games. It is exposed through IFicheSuisse so the
' pairing routines can read and write it. Read loads a snapshot of another IFicheSuisse up to a
' given round. The nested comparer orders fiches for PairingGroupe.SortByNr.
Option Explicit On
Option Strict On

Imports NORLAREL.Papi.Pairings

Namespace Pairings
''' <summary>
''' Player data used by the pairing system
''' </summary>
Public Class FicheClass
    Implements ICloneable, IFicheSuisse

    Private zId As Integer
    Private zNrApp As Integer
    Private zInfo As String
    Private zFlotteurB5 As FlotteurType = FlotteurType.None
    Private zFlotteurB6 As FlotteurType = FlotteurType.None
    Private zPrefCl As PrefClType
    Private zPoints As Integer
    Private zProtection As Integer
    ''' <summary>
    ''' 25 slots indexed directly by round number. GetPartie outside 0 to 24 throws
    ''' IndexOutOfRangeException. Slot 0 is filled by the constructor, while Read starts at 1.
    ''' </summary>
    Private zRd(24) As PartieBaseClass

    ''' <summary>
    ''' Shared comparer instance that PairingGroupe.SortByNr passes to List.Sort.
    ''' </summary>
    Public Shared CompareByNr As New CompareByNrClass

    Public Property Id() As Integer Implements IFicheSuisse.Id
        Get
            Return zId
        End Get
        Set(ByVal value As Integer)
            zId = value
        End Set
    End Property

    Public ReadOnly Property Info() As String Implements IFicheSuisse.Info
        Get
            Return zInfo
        End Get
    End Property

    Public Property NrApp() As Integer Implements IFicheSuisse.NrApp
        Get
            Return zNrApp
        End Get
        Set(ByVal value As Integer)
            zNrApp = value
        End Set
    End Property

    Public Property PrefCl() As PrefClType Implements IFicheSuisse.PrefCl
        Get
            Return zPrefCl
        End Get
        Set(ByVal value As PrefClType)
            zPrefCl = value
        End Set
    End Property

    Public Property FlotteurB5() As FlotteurType Implements IFicheSuisse.FlotteurB5
        Get
            Return zFlotteurB5
        End Get
        Set(ByVal value As FlotteurType)
            zFlotteurB5 = value
        End Set
    End Property

    Public Property FlotteurB6() As FlotteurType Implements IFicheSuisse.FlotteurB6
        Get
            Return zFlotteurB6
        End Get
        Set(ByVal value As FlotteurType)
            zFlotteurB6 = value
        End Set
    End Property

    Public Property Points() As Integer Implements IFicheSuisse.Points
        Get
            Return zPoints
        End Get
        Set(ByVal value As Integer)
            zPoints = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the same stored points as Points.
    ''' </summary>
    Public ReadOnly Property PointsPourElo() As Integer Implements IFicheSuisse.PointsPourElo
        Get
            Return zPoints
        End Get
    End Property

    Public ReadOnly Property GetPartie(ByVal rd As Integer) As IRonde Implements IFicheSuisse.GetPartie
        Get
            Return zRd(rd)
        End Get
    End Property

    Public Property Protection() As Integer Implements IFicheSuisse.Protection
        Get
            Return zProtection
        End Get
        Set(ByVal value As Integer)
            zProtection = value
        End Set
    End Property

    Public ReadOnly Property GetRating() As NORLAREL.Basic.Elo.EloClass Implements IFicheSuisse.GetRating
        Get
            Return Nothing
        End Get
    End Property

    Friend Sub New()
        ' Every slot gets a game built with argument 1 whatever its index, so GetPartie never
        ' returns Nothing for 0 to 24. Read later rebuilds earlier rounds with their own index.
        For i As Integer = 0 To zRd.GetUpperBound(0)
            zRd(i) = New PartieBaseClass(1)
        Next
    End Sub

    Private Function Clone() As Object Implements ICloneable.Clone
        ' MemberwiseClone is shallow: the clone shares the same zRd array, and therefore the same
        ' game objects, with the original.
        Return MemberwiseClone()
    End Function

    Public Sub Read(ByVal fiche As IFicheSuisse, ByVal round As Integer)
        zId = fiche.Id
        zPoints = fiche.Points
        zNrApp = fiche.NrApp
        zInfo = fiche.Info
        zProtection = fiche.Protection
        zFlotteurB5 = fiche.FlotteurB5
        zFlotteurB6 = fiche.FlotteurB6
        zPrefCl = fiche.PrefCl
        ' Copies colour, opponent, state and result for rounds round-1 down to 1 into new
        ' PartieBaseClass objects. Slots from round upward keep what this fiche already held. Info
        ' has no setter and is assigned only here.
        For i As Integer = round - 1 To 1 Step -1
            zRd(i) = New PartieBaseClass(i)
            zRd(i).Cl = fiche.GetPartie(i).Cl
            zRd(i).Adv = fiche.GetPartie(i).Adv
            zRd(i).State = fiche.GetPartie(i).State
            zRd(i).Res = fiche.GetPartie(i).Res
        Next
        zPrefCl = fiche.PrefCl
    End Sub

    ''' <summary>
    ''' Compares two fiches by points, then by pairing number
    ''' </summary>
    Public Class CompareByNrClass
        Implements IComparer(Of FicheClass)

        Public Function Compare(ByVal x As FicheClass, ByVal y As FicheClass) As Integer Implements IComparer(Of FicheClass).Compare
            ' Nothing sorts after any fiche. Otherwise more points come first, then lower NrApp,
            ' giving the order (5 pts, Nr 7), (5 pts, Nr 9), (4 pts, Nr 1).
            If x Is Nothing And y Is Nothing Then Return 0
            If x Is Nothing Then Return 1
            If y Is Nothing Then Return -1
            If x.Points > y.Points Then Return -1
            If x.Points < y.Points Then Return 1
            If x.NrApp > y.NrApp Then Return 1
            If x.NrApp < y.NrApp Then Return -1
            Return 0
        End Function
    End Class

End Class
End Namespace
