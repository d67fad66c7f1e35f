' Holds the settings of a team classement: whether teams are formed by club or by league, which
' scoring method is used, how many players count, how many tournaments, and the maximum place that
' still scores. TeamsPapiCollection reads ClassementType, Methode, NbrJoueurs and PlaceMaxi from
' it to build and score teams. GetJoueurInfo chooses what to show beside a player for the current
' method.
#Region "IMPORTS"

Imports System
Imports System.Drawing
Imports NORLAREL.Framework
Imports NORLAREL.Framework.Abstract
Imports NORLAREL.Framework.NullTypes
Imports NORLAREL.Framework.Dates
Imports NORLAREL.Framework.Data
Imports NORLAREL.Basic

#End Region

#Region "TEAMRULECLASS"

Public Class TeamRuleClass
    Inherits CoreClass

#Region "INITIAL DATA"

    ''' <summary>
    ''' Defaults apply when the short constructor is used: club teams, sum of points, 4 counted
    ''' players, 3 tournaments and scoring down to sixth place.
    ''' </summary>
    Private zClassementType As ClassementTypeEnum = ClassementTypeEnum.ParClub
    Private zMethode As ClassementsMethodesEnum = ClassementsMethodesEnum.SommeDesPoints
    Private zNbrJoueurs As Integer = 4
    Private zNbrTournois As Integer = 3
    Private zPlaceMaxi As Integer = 6

#End Region

#Region "PROPERTIES"

    Public Property Methode() As ClassementsMethodesEnum
        Get
            Return zMethode
        End Get
        Set(ByVal value As ClassementsMethodesEnum)
            zMethode = value
        End Set
    End Property

    Public Property NbrJoueurs() As Integer
        Get
            Return zNbrJoueurs
        End Get
        Set(ByVal value As Integer)
            zNbrJoueurs = value
        End Set
    End Property

    Public Property NbrTournois() As Integer
        Get
            Return zNbrTournois
        End Get
        Set(ByVal value As Integer)
            zNbrTournois = value
        End Set
    End Property

    Public Property PlaceMaxi() As Integer
        Get
            Return zPlaceMaxi
        End Get
        Set(ByVal value As Integer)
            zPlaceMaxi = value
        End Set
    End Property

    ''' <summary>
    ''' ClassementType can only be set through a constructor, so the way teams are grouped is fixed
    ''' for the life of the rule.
    ''' </summary>
    Public ReadOnly Property ClassementType() As ClassementTypeEnum
        Get
            Return zClassementType
        End Get
    End Property

    ''' <summary>
    ''' ALaPlace shows the player's place, because that method scores places; every other method
    ''' shows the points text from GetPtsHtml.
    ''' </summary>
    Public ReadOnly Property GetJoueurInfo(ByVal joueur As JoueurPapiClass) As String
        Get
            Select Case zMethode
                Case ClassementsMethodesEnum.ALaPlace
                    Return joueur.Place.ToString

                Case ClassementsMethodesEnum.MoyenneDesPoints
                    Return joueur.GetPtsHtml

                Case ClassementsMethodesEnum.SommeDesPoints
                    Return joueur.GetPtsHtml
                Case Else
                    Return joueur.GetPtsHtml
            End Select
        End Get
    End Property

#End Region

#Region "CONSTRUCTORS"

    Public Sub New(ByVal classementType As ClassementTypeEnum)
        MyBase.New()
        zClassementType = classementType
    End Sub

    ''' <summary>
    ''' NbrTournois is not taken here and keeps its default of 3.
    ''' </summary>
    Public Sub New(ByVal classementType As ClassementTypeEnum, ByVal methode As ClassementsMethodesEnum, ByVal nbrJoueurs As Integer, ByVal placeMaxi As Integer)
        MyBase.new()
        zClassementType = classementType
        zMethode = methode
        zNbrJoueurs = nbrJoueurs
        zPlaceMaxi = placeMaxi
    End Sub

#End Region

#Region "METHODS"

    Public Sub Check()

    End Sub

#End Region

End Class

#End Region
