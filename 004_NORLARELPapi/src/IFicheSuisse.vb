Imports NORLAREL.Framework.Data
Imports NORLAREL.Papi.Pairings
Imports NORLAREL.Framework.NullTypes

#Region " Classes de gestion des Joueurs"

#Region "Classes de base"

#Region "Interfaces"

''' <summary>
''' What the rating calculations read from a player.
''' </summary>
Public Interface IJoueur
    ReadOnly Property GetRating() As NORLAREL.Basic.Elo.EloClass
End Interface

''' <summary>
''' A player as the round-robin pairing sees it: an id and one game per round.
''' </summary>
Public Interface IFicheBerger
    ReadOnly Property Id() As Integer
    Default ReadOnly Property GetPartie(ByVal rd As Integer) As IRonde
End Interface

''' <summary>
''' A player as the Swiss pairing sees it. Points are in half-points.
''' </summary>
Public Interface IFicheSuisse
    Inherits IJoueur, IFicheBerger
    ReadOnly Property Info() As String
    Property NrApp() As Integer
    Property Points() As Integer
    ReadOnly Property PointsPourElo() As Integer
    Property Protection() As Integer
    Property PrefCl() As PrefClType
    Property FlotteurB5() As FlotteurType
    Property FlotteurB6() As FlotteurType
End Interface

#End Region
#End Region
#End Region
