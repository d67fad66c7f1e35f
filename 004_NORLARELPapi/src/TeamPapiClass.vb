' Groups players into teams by club or by league and scores each team under a rule that sets the
' method, the number of players that count and the maximum place. TeamsPapiCollection first builds
' the teams with GetFromJoueurs, then CalculerClassement fills each team's Pts, then SortByPoints
' orders the teams with one of two shared comparers. A team that has too few players for the
' point-based methods scores -1.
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


#Region "TEAMPAPICLASS"

Public Class TeamPapiClass

#Region "INITIAL DATA"

    Private zNom As String
    Private zJoueurs As JoueursPapiCollection
    Private zPts As Double

#End Region

#Region "COMPARAISON"

    Public Class CompareByPointsClass
        Implements IComparer(Of TeamPapiClass)

#Region "INITIAL DATA"
        Private zSens As Integer = 1
#End Region

#Region "CONSTRUCTORS"

        ''' <summary>
        ''' With sensCroissant True, a lower Pts compares as greater and sorts after a higher one,
        ''' so the list runs from highest to lowest; False reverses this.
        ''' </summary>
        Public Sub New(Optional ByVal sensCroissant As Boolean = False)
            MyBase.New()
            If sensCroissant Then
                zSens = 1
            Else
                zSens = -1
            End If

        End Sub
#End Region

#Region "IMPLEMENTS"

        Public Function Compare(ByVal x As TeamPapiClass, ByVal y As TeamPapiClass) As Integer Implements System.Collections.Generic.IComparer(Of TeamPapiClass).Compare
            ' A Nothing team sorts after real teams with zSens 1 and before them with zSens -1.
            If x Is Nothing And y Is Nothing Then Return 0
            If x Is Nothing Then Return 1 * zSens
            If y Is Nothing Then Return -1 * zSens
            If x.zPts < y.zPts Then Return 1 * zSens
            If x.Pts > y.zPts Then Return -1 * zSens
            Return 0
        End Function


#End Region

    End Class

    Public Shared CompareByPointsCroissant As New CompareByPointsClass(True)
    Public Shared CompareByPointsDecroissant As New CompareByPointsClass(False)

#End Region

#Region "PROPERTIES"

    Public Property Nom() As String
        Get
            Return zNom
        End Get
        Set(ByVal value As String)
            zNom = value
        End Set
    End Property

    Public ReadOnly Property Joueurs() As JoueursPapiCollection
        Get
            Return zJoueurs
        End Get
    End Property

    Public ReadOnly Property Pts() As Double
        Get
            Return zPts
        End Get
    End Property


#End Region

#Region "CONSTRUCTORS"

    Public Sub New(ByVal Nom As String, ByVal db As dBClass)
        MyBase.new()
        zNom = Nom
        zJoueurs = New JoueursPapiCollection(db)
    End Sub

#End Region

#Region "METHODES"

    ''' <summary>
    ''' zPts is added to and never reset here, so a team starts from 0 only on its first call; a
    ''' second call adds to the previous value.
    ''' </summary>
    Public Sub CalculerPts(ByVal methode As ClassementsMethodesEnum, ByVal nbrmini As Integer, ByVal placeMaxi As Integer)
        Select Case methode
            Case ClassementsMethodesEnum.SommeDesPoints
                ' After sorting by tie-breaks, only the first nbrmini players count; with 4
                ' players on 12, 10, 9 and 8 points the sum is 39, halved to 19.5.
                zJoueurs.SortByDepartages()
                For i As Integer = 0 To nbrmini - 1
                    If i < zJoueurs.Count Then zPts += zJoueurs(i).Points
                Next
                zPts = zPts / 2
                If zJoueurs.Count < nbrmini Then zPts = -1

            Case ClassementsMethodesEnum.MoyenneDesPoints
                For i As Integer = 0 To zJoueurs.Count - 1
                    zPts += zJoueurs.Item(i).Points
                Next
                If zJoueurs.Count >= nbrmini Then
                    ' Every player counts, and the sum is divided by 2 × count − 1; 3 players on
                    ' 18 points in all give 18 / 5 = 3.6.
                    zPts = zPts / (2 * zJoueurs.Count - 1)
                Else
                    zPts = -1
                End If

            Case ClassementsMethodesEnum.ALaPlace
                zJoueurs.SortByDepartages()
                For i As Integer = 0 To nbrmini - 1
                    ' Places of the first nbrmini players are summed, so a lower total is a better
                    ' team.
                    If i < zJoueurs.Count Then zPts += zJoueurs(i).Place
                Next
                If zJoueurs.Count < nbrmini Then zPts = -1

            Case ClassementsMethodesEnum.xPremiers
                For i As Integer = 0 To zJoueurs.Count - 1
                    ' Each player placed at or above placeMaxi scores placeMaxi − place + 1; with
                    ' 6, first place gives 6, sixth gives 1 and seventh gives nothing. This method
                    ' has no minimum team size.
                    If zJoueurs(i).Place <= placeMaxi Then zPts += placeMaxi - zJoueurs(i).Place + 1
                Next
        End Select


    End Sub

#End Region

End Class

#End Region

#Region "TEAMSPAPICOLLECTION"

Public Class TeamsPapiCollection
    Inherits List(Of TeamPapiClass)

#Region "INITIAL DATA"

    Private zRule As TeamRuleClass

#End Region

#Region "PROPERTIES"

    Public ReadOnly Property GetRules() As TeamRuleClass
        Get
            Return zRule
        End Get
    End Property

#End Region

#Region "CONSTRUCTORS"

    Public Sub New(ByVal rule As TeamRuleClass)
        MyBase.New()
        zRule = rule
    End Sub

#End Region

#Region "METHODES"

    ''' <summary>
    ''' The players are sorted in place so that equal clubs or leagues sit next to each other; the
    ''' caller's collection keeps that new order.
    ''' </summary>
    Public Sub GetFromJoueurs(ByVal joueurs As JoueursPapiCollection)
        Dim X As String = String.Empty
        Dim Y As String = String.Empty
        Select Case zRule.ClassementType
            Case ClassementTypeEnum.ParClub
                joueurs.SortByClubs()
            Case ClassementTypeEnum.ParLigue
                joueurs.SortByLigues()
            Case Else
                X = String.Empty
        End Select

        For Each joueur As JoueurPapiClass In joueurs
            Select Case zRule.ClassementType
                Case ClassementTypeEnum.ParClub
                    X = joueur.GetClub.Nom.ToString
                Case ClassementTypeEnum.ParLigue
                    X = joueur.GetClub.Ligue
                Case Else
                    X = String.Empty
            End Select

            ' Players with an empty key join no team, and any other classement type leaves the
            ' list empty. A new team starts each time the key changes from the previous player's,
            ' so grouping relies on the sort above.
            If X <> String.Empty Then
                If X <> Y Then
                    Add(New TeamPapiClass(X, joueurs.Db))
                    Y = X
                End If
                Me(Count - 1).Joueurs.Add(joueur)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Must run after GetFromJoueurs, and only once per team, because CalculerPts adds to the
    ''' existing Pts.
    ''' </summary>
    Public Sub CalculerClassement()
        For Each team As TeamPapiClass In Me
            team.CalculerPts(zRule.Methode, zRule.NbrJoueurs, zRule.PlaceMaxi)
        Next
    End Sub

    ''' <summary>
    ''' ALaPlace puts the lowest Pts first; the other methods put the highest
    ''' first.
    ''' </summary>
    Public Sub SortByPoints()
        ' Under ALaPlace, a team scored -1 for having too few players sorts ahead of every other
        ' team.
        Select Case zRule.Methode

            Case ClassementsMethodesEnum.ALaPlace
                Sort(TeamPapiClass.CompareByPointsDecroissant)

            Case ClassementsMethodesEnum.xPremiers
                Sort(TeamPapiClass.CompareByPointsCroissant)

            Case ClassementsMethodesEnum.MoyenneDesPoints
                Sort(TeamPapiClass.CompareByPointsCroissant)

            Case ClassementsMethodesEnum.SommeDesPoints
                Sort(TeamPapiClass.CompareByPointsCroissant)

            Case Else
                Sort(TeamPapiClass.CompareByPointsCroissant)
        End Select
    End Sub

#End Region

End Class


#End Region
