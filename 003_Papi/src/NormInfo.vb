' Hérite de Jr (objet joueur) 
Public Class NormInfo
    Inherits Jr

    ''' <summary>
    ''' These counters start at zero for each instance and ReadNormInfo only adds to them, so it
    ''' should run once per object.
    ''' </summary>
    Friend NbrParties As Integer = 0, NbrMI As Integer = 0, NbrGM As Integer = 0, NbrMF As Integer = 0, NbrGF As Integer = 0, NbrFede As Integer = 0, AutresFede As Integer = 0, NbrTitres As Integer = 0, SumElo As Integer

    ' Création avec paramètre : un Jr hérite tout ce qu'il peut
    Public Sub New(ByVal j As Jr)
        ' Only the name, federation and rounds are copied from j; other inherited fields keep
        ' their defaults.
        Nom = j.Nom : Prenom = j.Prenom
        Federation = j.Federation
        Rd = j.Rd.Clone() ' Par défaut, les rondes valent nothing donc on leur donne les valeurs du joueur.
    End Sub

    ''' <summary>
    ''' J must be indexed by player Ref, because opponents are read as J(AdvRef) for rounds 1 to
    ''' Round.
    ''' </summary>
    Friend Sub ReadNormInfo(ByVal Round As Integer, ByVal J() As Jr, ByVal Norme As General.NormeType)
        Dim AdvRef As Integer, Elo As Integer, Comp As Integer = 0, MaxComp As Integer = 1, NormElo As Integer, Fede As String
        Dim TabFede(0) As String, i As Integer, k As Integer, PtsNorm As Integer = 0

        TabFede(0) = Federation ' défaut

        ' Any other Norme leaves NormElo at 0, and then no opponent's rating is raised.
        Select Case Norme
            Case General.NormeType.GM : NormElo = 2200
            Case General.NormeType.MI : NormElo = 2050
            Case General.NormeType.GF : NormElo = 2000
            Case General.NormeType.MF : NormElo = 1850
        End Select

        For i = 1 To Round
            AdvRef = Rd(i).Adv
            ' Counts only games against a real opponent (Adv > 1) with result codes 1 to 3, so
            ' byes, forfeits and unplayed rounds are left out.
            If AdvRef > 1 And Rd(i).Res >= 1 And Rd(i).Res <= 3 Then ' Match réellement disputé. Pas le choix de la couleur pris en compte..
                NbrParties += 1
                ' Codes 1, 2 and 3 add 0, 1 and 2, so PtsNorm is kept in half-points.
                PtsNorm += Rd(i).Res - 1
                Elo = J(AdvRef).Elo
                ' At most MaxComp (1) opponent below the floor is raised to it. For a GM norm, a
                ' first 2100 opponent counts as 2200, and a later one counts as 2100.
                If NormElo > J(AdvRef).Elo Then
                    If Comp < MaxComp Then
                        Comp += 1 : Elo = NormElo
                    End If
                End If
                ' Both branches add Elo to SumElo; only the inherited NbrFide counter depends on
                ' the Fide flag.
                If J(AdvRef).Fide = "F" Or J(AdvRef).Fide = "A" Then
                    NbrFide += 1 : SumElo += Elo
                Else
                    SumElo += Elo
                End If
                If J(AdvRef).Federation <> "FRA" Then AutresFede += 1
                ' When the federation is not found, the loop ends with k one past the last index,
                ' and the array grows by that slot.
                For k = 0 To TabFede.GetUpperBound(0)
                    If J(AdvRef).Federation = TabFede(k) Then
                        Exit For
                    End If
                Next
                If k > TabFede.GetUpperBound(0) Then
                    ReDim Preserve TabFede(k)
                    TabFede(k) = J(AdvRef).Federation
                End If
                Fede = J(AdvRef).FideTitre
                If Fede = "g" Then
                    NbrGM += 1
                ElseIf Fede = "m" Then
                    NbrMI += 1
                ElseIf Fede = "gf" Then
                    NbrGF += 1
                ElseIf Fede = "mf" Then
                    NbrMF += 1
                End If
                If J(AdvRef).FideTitre <> "" Then NbrTitres += 1
            End If
        Next
        Pts = PtsNorm
        ' The count includes the player's own federation, which seeds TabFede.
        NbrFede = TabFede.GetLength(0)
        ' Pts is overwritten with the norm points, and Perf comes from those points, the game
        ' count and SumElo.
        Perf = PerfElo.CalculerPerfNat(PtsNorm, NbrParties, SumElo, False, 3, False)
    End Sub
End Class
