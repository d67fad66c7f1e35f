Imports NORLAREL.Framework
Imports NORLAREL.Framework.Items

''' <summary>
''' The FIDE title-norm rules for one title: at least 9 games, 80 % of rated opponents, half of
''' them titled, a third (and 3) holding the title sought or a higher one, enough foreign
''' opponents from at least 2 other federations, a minimum rating average and performance. One
''' opponent rated below GetEloAdvMini counts at that floor. Points are in half-points.
''' </summary>
Public Class NormeClass
    Inherits ItemBaseClass(Of NormesEnum)

    ''' <summary>
    ''' The "Next" properties test this same minimum against the game count plus the coming game, so
    ''' a player with 8 games already passes CdtNbrPartiesNext.
    ''' </summary>
    Public Const NBR_PARTIES_MINI As Integer = 9
    ''' <summary>
    ''' The current-state checks return OK when a rule is met. The "Next" checks return
    ''' SANS_CONDITION when the coming opponent need not meet anything for that rule.
    ''' </summary>
    Private Const OK As String = "Condition remplie"
    Private Const SANS_CONDITION As String = "Sans condition"

    ''' <summary>
    ''' All five fields are set only by the constructor and never change afterwards.
    ''' </summary>
    Private zFideTexte As String
    Private zEloAdvMini As Integer
    Private zMoyenneMini As Integer
    Private zPerfMini As Integer
    ''' <summary>
    ''' zTitresForts is the label for the sought title and the titles above it. It is put after the
    ''' count in TitresFortsInfo and into the failure messages.
    ''' </summary>
    Private zTitresForts As String

    Public ReadOnly Property GetFideTexte() As String
        Get
            Return zFideTexte
        End Get
    End Property

    Public ReadOnly Property GetEloAdvMini() As Integer
        Get
            Return zEloAdvMini
        End Get
    End Property

    ''' <summary>
    ''' The lowest score, in half-points, whose performance reaches the norm; 2 * nbrGames + 1 when
    ''' none does.
    ''' </summary>
    Default Public ReadOnly Property PointsMini(ByVal nbrGames As Integer, ByVal sumElo As Integer) As Integer
        Get
            ' Scores are tried in half-points from 0 up to a full score, so the first one found is
            ' the lowest. With 9 games the loop tries 0 to 18 and returns 19 if none reaches
            ' zPerfMini.
            For pts As Integer = 0 To 2 * nbrGames
                If PerfEloClass.CalculerPerf(pts, nbrGames, sumElo) >= zPerfMini Then Return pts
            Next
            Return 2 * nbrGames + 1
        End Get
    End Property

    Private Function NbrTitresForts(ByVal c As CandidatClass) As Integer
        ' Each case adds the next title down to the one above, so an IM norm counts GM plus IM
        ' opponents. Case Else also covers MF and None, which count all four titles.
        Select Case zIndex
            Case NormesEnum.GM
                Return c.NormeNbrGM
            Case NormesEnum.MI
                Return c.NormeNbrGM + c.NormeNbrMI
            Case NormesEnum.GF
                Return c.NormeNbrGM + c.NormeNbrMI + c.NormeNbrWGM
            Case Else
                Return c.NormeNbrGM + c.NormeNbrMI + c.NormeNbrWGM + c.NormeNbrWIM
        End Select
    End Function

    ''' <summary>
    ''' Opponents' federations other than the candidate's.
    ''' </summary>
    Private Function NbrAutresFederations(ByVal c As CandidatClass) As Integer
        ' When NormeJoueursFedeAutre is below the game count, one federation is taken off
        ' NormeNbrFede. For example, 9 games with 8 counted in NormeJoueursFedeAutre and 3
        ' federations gives 2.
        If c.NormeJoueursFedeAutre < c.NormeNbrGames Then Return c.NormeNbrFede - 1
        Return c.NormeNbrFede
    End Function

    Public ReadOnly Property TitresFortsInfo(ByVal c As CandidatClass) As String
        Get
            ' Gives text such as "4 GM/IM" for an IM norm.
            Return NbrTitresForts(c).ToString & " " & zTitresForts
        End Get
    End Property

    Public ReadOnly Property CdtNbrParties(ByVal c As CandidatClass) As String
        Get
            If c.NormeNbrGames >= NBR_PARTIES_MINI Then Return OK
            ' With 7 games this gives "Il manque 2 partie(s)".
            Return "Il manque " & (NBR_PARTIES_MINI - c.NormeNbrGames).ToString & " partie(s)"
        End Get
    End Property

    Public ReadOnly Property CdtNbrPartiesNext(ByVal c As CandidatClass) As String
        Get
            If c.NormeNbrGames + 1 >= NBR_PARTIES_MINI Then Return OK
            Return "Il manquera " & (NBR_PARTIES_MINI - c.NormeNbrGames - 1).ToString & " partie(s)"
        End Get
    End Property

    Public ReadOnly Property CdtNbrFide(ByVal c As CandidatClass) As String
        Get
            ' The 80 % rule is cross-multiplied to stay in integers. With 9 games the right side
            ' is 720, so 8 FIDE-rated opponents pass (800) and 7 fail (700).
            If c.NormeNbrFide * 100 >= 80 * c.NormeNbrGames Then Return OK
            Return "Minimum 80 % d'adversaires classés Fide"
        End Get
    End Property

    Public ReadOnly Property CdtNbrFideNext(ByVal c As CandidatClass) As String
        Get
            ' The FIDE count is not raised but the game count is. This asks whether the coming
            ' opponent may be unrated: 8 rated out of 8 gives 800 ≥ 720, so there is no condition.
            If c.NormeNbrFide * 100 >= 80 * (c.NormeNbrGames + 1) Then Return SANS_CONDITION
            Return "Adversaire classé Fide"
        End Get
    End Property

    Public ReadOnly Property CdtAutresFederations(ByVal c As CandidatClass) As String
        Get
            ' The required percentage comes from the candidate and is cross-multiplied like the 80
            ' % rule. The count tested is NormeJoueursPasFedeHote.
            If c.NormeJoueursPasFedeHote * 100 >= c.GetPourcentEtranger * c.NormeNbrGames Then Return OK
            Return "Minimum " & c.GetPourcentEtranger.ToString & " % d'adversaires étrangers"
        End Get
    End Property

    Public ReadOnly Property CdtAutresFederationsNext(ByVal c As CandidatClass) As String
        Get
            ' As for the rated rule, the coming opponent is assumed not to count, so only the game
            ' count grows.
            If c.NormeJoueursPasFedeHote * 100 >= c.GetPourcentEtranger * (c.NormeNbrGames + 1) Then Return SANS_CONDITION
            Return "Adversaire étranger"
        End Get
    End Property

    Public ReadOnly Property CdtFederationsDifferentes(ByVal c As CandidatClass) As String
        Get
            If NbrAutresFederations(c) >= 2 Then Return OK
            Return "Minimum 2 fédérations autres que celle du joueur"
        End Get
    End Property

    Public ReadOnly Property CdtFederationsDifferentesNext(ByVal c As CandidatClass) As String
        Get
            ' The same test as CdtFederationsDifferentes. If the test fails, the next opponent is
            ' asked to come from a federation not yet met.
            If NbrAutresFederations(c) >= 2 Then Return SANS_CONDITION
            Return "Adversaire d'une nouvelle fédération"
        End Get
    End Property

    Public ReadOnly Property CdtNbrTitres(ByVal c As CandidatClass) As String
        Get
            ' Half titled, in integers: 9 games need 5 titled opponents (10 ≥ 9), and 4 fail (8 <
            ' 9).
            If c.NormeNbrTitres * 2 >= c.NormeNbrGames Then Return OK
            Return "Minimum 50 % d'adversaires titrés"
        End Get
    End Property

    Public ReadOnly Property CdtNbrTitresNext(ByVal c As CandidatClass) As String
        Get
            ' The coming opponent is assumed untitled, so the count must already cover games plus
            ' one.
            If c.NormeNbrTitres * 2 >= c.NormeNbrGames + 1 Then Return SANS_CONDITION
            Return "Adversaire titré"
        End Get
    End Property

    Public ReadOnly Property CdtNbrTitresForts(ByVal c As CandidatClass) As String
        Get
            ' Both bounds apply: 9 games need 3 strong-title opponents, while 12 games need 4.
            If NbrTitresForts(c) >= 3 And NbrTitresForts(c) * 3 >= c.NormeNbrGames Then Return OK
            Return "Minimum 3 et un tiers d'adversaires " & zTitresForts
        End Get
    End Property

    Public ReadOnly Property CdtNbrTitresFortsNext(ByVal c As CandidatClass) As String
        Get
            If NbrTitresForts(c) >= 3 And NbrTitresForts(c) * 3 >= c.NormeNbrGames + 1 Then Return SANS_CONDITION
            Return "Adversaire " & zTitresForts
        End Get
    End Property

    Public ReadOnly Property CdtMoyenneAdverseMini(ByVal c As CandidatClass) As String
        Get
            ' The minimum average depends only on the norm, not on the number of games.
            If c.NormeMoyenneElo >= zMoyenneMini Then Return OK
            Return "Moyenne minimum " & zMoyenneMini.ToString
        End Get
    End Property

    ''' <summary>
    ''' The rating the next opponent needs for the average to reach the minimum.
    ''' </summary>
    Public ReadOnly Property CdtMoyenneAdverseMiniNext(ByVal c As CandidatClass) As String
        Get
            ' This returns a bare rating, not OK or a message. It is floored at 0 once the average
            ' is already safe. For example, for a GM norm with 9 games and a rating sum of 21500:
            ' 2380 × 10 − 21500 = 2300.
            Return Math.Max(zMoyenneMini * (c.NormeNbrGames + 1) - c.NormeSumElo, 0).ToString
        End Get
    End Property

    Public ReadOnly Property CdtPerfElo(ByVal c As CandidatClass) As String
        Get
            If c.NormePerf >= zPerfMini Then Return OK
            Return "Performance minimum " & zPerfMini.ToString
        End Get
    End Property

    ''' <summary>
    ''' The rating the next opponent needs for the performance to reach the norm after a win and
    ''' after a draw.
    ''' </summary>
    Public ReadOnly Property CdtPerfEloNext(ByVal c As CandidatClass) As String
        Get
            ' The two figures are joined with an HTML line break, so the text is meant for an HTML
            ' view. A win adds 2 half-points and a draw adds 1.
            Return "Gain : " & EloAdvPourPerf(c, 2).ToString & "<br />Nulle : " & EloAdvPourPerf(c, 1).ToString
        End Get
    End Property

    Private Function EloAdvPourPerf(ByVal c As CandidatClass, ByVal pts As Integer) As Integer
        ' The coming game is counted before anything else is worked out.
        Dim nbr As Integer = c.NormeNbrGames + 1
        ' The score percentage uses VB's "/", which gives a Double. For example, 12 half-points
        ' out of 9 games gives 66.67, not a truncated integer.
        Dim bonus As Double = PerfEloClass.CalculerBonus(100 * (c.NormePts + pts) / (nbr * 2))
        ' The needed average is the minimum performance less the bonus. That average, times the
        ' new game count and rounded up, is the rating total required. The current sum is taken
        ' off, and the result is floored at 0 when any opponent will do.
        Return Math.Max(CInt(Math.Ceiling((zPerfMini - bonus) * nbr)) - c.NormeSumElo, 0)
    End Function

    ''' <summary>
    ''' The arguments are, in order: FIDE label, opponent rating floor, minimum average, minimum
    ''' performance and strong-title label.
    ''' </summary>
    Public Sub New(ByVal index As NormesEnum, ByVal texte As String, ByVal fideTexte As String, ByVal eloAdvMini As Integer, ByVal moyenneMini As Integer, ByVal perfMini As Integer, ByVal titresForts As String)
        MyBase.New(index, texte)
        zFideTexte = fideTexte
        zEloAdvMini = eloAdvMini
        zMoyenneMini = moyenneMini
        zPerfMini = perfMini
        zTitresForts = titresForts
    End Sub
End Class

Public Class NormesNORLAREL
    Inherits ListeRegistrable(Of NormeClass, NormesEnum)

    Public Sub New()
        ' The None entry has zero limits and empty labels, so its checks have nothing real to
        ' compare against.
        Me.Add(New NormeClass(NormesEnum.None, "Aucune", String.Empty, 0, 0, 0, String.Empty))
        ' From GM to IM, and from WGM to WIM, the floor, average and performance each drop by 150.
        ' From IM to WGM they drop by 50. The strong-title labels follow the same order as the
        ' cases in NbrTitresForts.
        Me.Add(New NormeClass(NormesEnum.GM, "Grand Maître International", "GM", 2200, 2380, 2600, "GM"))
        Me.Add(New NormeClass(NormesEnum.MI, "Maître International", "IM", 2050, 2230, 2450, "GM/IM"))
        Me.Add(New NormeClass(NormesEnum.GF, "Grand Maître Féminin", "WGM", 2000, 2180, 2400, "GM/IM/WGM"))
        Me.Add(New NormeClass(NormesEnum.MF, "Maître International Féminin", "WIM", 1850, 2030, 2250, "GM/IM/WGM/WIM"))
    End Sub
End Class
