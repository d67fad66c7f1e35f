' Computes chess performance ratings. CalculerPerf adds a bonus to the opponents' average rating,
' interpolated from BMNat by score percentage. The weighting helpers clamp an opponent's rating to
' a band around the player's, and the FIDE subclass adds an expected-score difference and a
' category number. Every method is Shared and keeps no state.
Imports NORLAREL.Basic

Public MustInherit Class PerfEloClass
    Public Const POURCENT_MAXI As Integer = 95
    Public Const ELO_MINI As Integer = 1000
    Public Const PERF_MODERATEUR As Integer = 400
    Public Const FIDE_GAIN_BONUS As Double = 12.5

    ''' <summary>
    ''' Indexed by the whole distance of the score from 50 percent; the repeated last entries keep
    ''' interpolation flat at 677.
    ''' </summary>
    Public Shared BMNat As Integer() = {0, 7, 14, 21, 29, 36, 43, 50, 57, 65, 72, 80, 87, 95, 102, 110, 117, 125, 133, 141, 149, 158, 166, 175, 184, 193, 202, 211, 220, 230, 240, 251, 262, 273, 284, 296, 309, 322, 336, 351, 366, 383, 401, 422, 444, 470, 501, 538, 589, 677, 677, 677}

    Public Shared Function CalculerBonus(ByVal pourcent As Double) As Double
        Dim valeur As Double
        Dim entier As Integer
        Dim dec As Double

        ' Example: 62.5 percent gives val 12.5, entier 12 and 87 + 0.5 * (95 - 87) = 91; 37.5
        ' percent gives -91.
        Dim val As Double = Math.Abs(50 - pourcent)
        entier = CInt(Math.Floor(val))

        valeur = BMNat(entier)
        dec = val - entier

        If dec > 0 Then
            dec = dec * (BMNat(entier + 1) - BMNat(entier))
        End If

        valeur = valeur + dec
        If pourcent < 50 Then
            valeur = -1 * valeur
        End If

        Return valeur
    End Function

    Public Shared Function CalculerPerf(ByVal pts As Integer, ByVal nbr As Integer, ByVal sommeElo As Integer, Optional ByVal nbrMini As Integer = 1) As Integer
        Dim moy As Double, pourcent As Double
        If (nbr < nbrMini) Then
            Return 0
        End If
        moy = sommeElo / nbr
        ' Points count two per game: 6 points in 4 games is 75 percent, so with sommeElo 8000 the
        ' result is 2000 + 193 = 2193. Fewer games than nbrMini return 0, which also avoids a
        ' division by zero.
        pourcent = 100 * (pts / (nbr * 2))
        Return CInt(moy + CalculerBonus(pourcent))
    End Function

    Public Shared Function EloAdvPondere(ByVal eloJoueur As Integer, ByVal eloAdv As Integer) As Integer
        ' Uses the base class limit of 400 even when called through a subclass: 1500 facing 2000
        ' counts as 1900.
        Return Math.Max(Math.Min(eloAdv, eloJoueur + PerfEloClass.PERF_MODERATEUR), eloJoueur - PerfEloClass.PERF_MODERATEUR)
    End Function

End Class

Public Class PerfEloDepartageClass
    Inherits PerfEloClass

End Class

Public Class PerfEloNORLARELClass
    Inherits PerfEloClass

    Public Const POURCENT_MAXI As Integer = 95
    Public Const ELO_MINI As Integer = 0
    Public Const PERF_MODERATEUR As Integer = 350


    ' cette fonction verifie si une partie a un écart compatible avec le match des elos
    Public Shared Function IsCompatible(ByVal EloJr As Integer, ByVal EloAdv As Integer, ByVal Result As Resultat.ResEnum) As Boolean
        ' Uses this class's 350 limit: a PapiGain against a player more than 350 above, or a
        ' PapiDefaite against one more than 350 below, is rejected.
        If EloAdv - EloJr > PerfEloNORLARELClass.PERF_MODERATEUR And Result = Resultat.ResEnum.PapiGain Then Return False
        If EloJr - EloAdv > PerfEloNORLARELClass.PERF_MODERATEUR And Result = Resultat.ResEnum.PapiDefaite Then Return False
        Return True
    End Function

End Class


Public Class PerfEloFIDEClass
    Inherits PerfEloClass

    Public Const ELO_MINI As Integer = 1200
    Public Const PERF_MODERATEUR As Integer = 400

    Public NBR_PARTIES_FIDE_MINI As Integer

    Public Sub New()
        MyBase.New()
        NBR_PARTIES_FIDE_MINI = 3
    End Sub


    Public Shared Function CalculerBonusFide(ByVal points As Integer, ByVal nbrParties As Integer, ByVal sommeElo As Integer, ByVal eloJr As Integer) As Double
        Dim Esp As Double, Bonus As Double
        Dim Xi As Double

        If nbrParties = 0 Then Return 0

        Esp = eloJr - sommeElo / nbrParties
        Xi = 1
        Bonus = 0

        ' Xi holds index factorial, so the sum is the series of (√π/2)·erf(Esp/400), and the next
        ' step turns it into (1 + erf(Esp/400)) / 2 per game.
        For index As Integer = 0 To 19
            If index > 0 Then Xi = index * Xi
            Bonus += (-1) ^ index * (Esp / 400) ^ (2 * index + 1) / ((2 * index + 1) * Xi)
        Next
        Bonus = 1 / 2 + Bonus / Math.Sqrt(Math.PI)
        Bonus = Bonus * nbrParties
        ' With Esp 0 each game expects 0.5, so 6 points in 4 games gives (3 - 2) * 10 = 10.
        CalculerBonusFide = Math.Round(((points / 2) - Bonus) * 10, 2)
    End Function

    Public Shared Function CalculerCat(ByVal moyenneElo As Double) As Integer
        ' CInt rounds: an average of 2300 gives 11, and 2062 gives 1.
        CalculerCat = CInt((moyenneElo - 2050) / 25) + 1
    End Function

    Public Shared Function EloPondere(ByVal eloJr As Integer, ByVal eloAdv As Integer) As Integer
        If eloJr > eloAdv Then
            Return Math.Max(eloJr - PerfEloFIDEClass.PERF_MODERATEUR, eloAdv)
        ElseIf eloJr < eloAdv Then
            Return Math.Min(eloJr + PerfEloFIDEClass.PERF_MODERATEUR, eloAdv)
        Else : Return eloJr
        End If
    End Function

End Class
