' Pairs one sub-level of a Swiss score group. The players are split into an upper half S1 and a
' lower half S2, and a backtracking search looks for pProv compatible pairs S1(i)–S2(i). Players
' left in S2 beyond those pairs become floaters or the bye. The calls depend on shared state:
' CalculerP must set pProv before OrganiserGroupes splits the groups, and the Apparier search
' copies the colour tallies that TablesPerturbees left in xBl, xNr, yBl and yNr. The cursor c, the
' offsets in Pas and the Apparie flag let a later ApparierComplet call resume from the last
' solution. ApparierComplet relaxes criteria step by step after each failure, then
' AttribuerCouleurs and WriteToRecordset act on pair indexes 0 to pProv-1.
Option Compare Text

Imports NORLAREL.Papi.Pairings.SuisseClass
Imports NORLAREL.Basic.PairingColor
Imports NORLAREL.Framework.Data

Namespace Pairings
Public Class SousLevelClass
    ''' <summary>
    ''' Supplies GetPtsNatif (the level's score) and GetRound to every check; Clone keeps this
    ''' reference shared.
    ''' </summary>
    Public Parent As LevelClass
    ''' <summary>
    ''' Upper half; it holds the whole sub-level until OrganiserGroupes moves everything from index
    ''' pProv onward into S2.
    ''' </summary>
    Public S1 As New PairingGroupe
    ''' <summary>
    ''' Lower half; permutations reorder it, and entries at index pProv and above are the unpaired
    ''' players (floaters or bye candidate).
    ''' </summary>
    Public S2 As New PairingGroupe
    Public LevelNiveau As LevelNiveauType
    Public LevelConsistance As LevelConsistanceType
    ''' <summary>
    ''' Authorisation flags handed to the CoupleClass checks; ApparierComplet lowers FlagProtection,
    ''' FlDescendantB6 and FlDescendantB5 to Interdit, one at a time, after failed searches.
    ''' </summary>
    Public FlagProtection As PairingAutorisationType
    ''' <summary>
    ''' Autorise lets EstAppariable accept a PrefCl product of 9; EnCours makes Apparier force
    ''' CompatCl to Absolue.
    ''' </summary>
    Public TriplerCouleur As PairingAutorisationType
    Public FlMontantB5 As PairingAutorisationType
    Public FlMontantB6 As PairingAutorisationType
    Public FlDescendantB5 As PairingAutorisationType
    Public FlDescendantB6 As PairingAutorisationType
    ''' <summary>
    ''' Number of pairs to form; set by CalculerP and raised by one when CompatibiliteExempt adds
    ''' the bye pair.
    ''' </summary>
    Public pProv As Integer
    ''' <summary>
    ''' Fide makes EssaiSuivant use Permuter then Echanger; any other value makes it use NextEngine.
    ''' </summary>
    Public Engine As EngineType
    Public CompatCl As CompatibiliteType
    ''' <summary>
    ''' Tallies from TablesPerturbees; the Prov copies are taken by ApparierJoueurs and given back
    ''' by DefaireJoueurs while the search moves.
    ''' </summary>
    Public xBl, xBlProv As Integer
    ''' <summary>
    ''' Not copied at search start: ApparierJoueurs and DefaireJoueurs change this value in place.
    ''' </summary>
    Private xBlFaible As Integer
    Public xBlFaibleProv As Integer
    Public xNr, xNrProv As Integer
    Private xNrFaible As Integer
    Public xNrFaibleProv As Integer
    ''' <summary>
    ''' Tallies of slots for players without preference, with the same copy/Prov scheme as xBl and
    ''' xNr.
    ''' </summary>
    Private yBl, yBlProv, yNr, yNrProv As Integer
    ''' <summary>
    ''' One-based cursor on the pair being tried; it equals pProv + 1 once every pair is placed, and
    ''' 0 means the arrangements are exhausted.
    ''' </summary>
    Public c As Integer
    ''' <summary>
    ''' Per S2 position, the offset of the current swap partner; Permuter keeps it non-negative,
    ''' NextEngine uses signed values.
    ''' </summary>
    Private Pas() As Integer
    ''' <summary>
    ''' Current single swap made by Echanger, counted from the end of S1 and one-based in S2; kept
    ''' so the next call can swap it back first.
    ''' </summary>
    Private S1Echange, S2Echange As Integer
    ''' <summary>
    ''' True after a successful search, so the next Apparier call backs off the last pair and
    ''' continues from that solution.
    ''' </summary>
    Public Apparie As Boolean = False
    ''' <summary>
    ''' Sums of point gaps computed by CalculerDMinDMax when the groups are organised.
    ''' </summary>
    Public dMin As Integer
    Public dMax As Integer
    ''' <summary>
    ''' Points of the last S1 player minus one, the reference for those gaps.
    ''' </summary>
    Private PtsDown As Integer

    ''' <summary>
    ''' Leaves every field at its default: no Parent, pProv 0 and the first value of each enum.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' FIDE enables every floater rule and protection, Simplifie and Express disable them, and
    ''' Express also selects the Papi engine, which ApparierComplet never changes.
    ''' </summary>
    Public Sub New(ByVal levelNiveau As LevelNiveauType, ByRef parent As LevelClass, ByVal pairingTechnique As PairingTechniqueType)
        Me.Parent = parent
        Me.LevelNiveau = levelNiveau
        Select Case pairingTechnique
            Case PairingTechniqueType.FIDE
                Me.Engine = EngineType.Fide
                Me.CompatCl = CompatibiliteType.FortFaible
                Me.FlagProtection = PairingAutorisationType.Autorise
                Me.FlDescendantB5 = PairingAutorisationType.Autorise
                Me.FlDescendantB6 = PairingAutorisationType.Autorise
                Me.FlMontantB5 = PairingAutorisationType.Autorise
                Me.FlMontantB6 = PairingAutorisationType.Autorise
                ' With no Protect object, or index Aucune, protection stays Autorise; only a force
                ' other than Relatif raises it to Absolu.
                If Not Protect Is Nothing Then
                    If Protect.Index <> ProtectionsEnum.Aucune Then
                        If Protect.Force = ProtectionForcesEnum.Relatif Then
                            Me.FlagProtection = PairingAutorisationType.Autorise
                        Else
                            Me.FlagProtection = PairingAutorisationType.Absolu
                        End If
                    End If
                End If
            Case PairingTechniqueType.Simplifie
                Me.Engine = EngineType.Fide
                Me.CompatCl = CompatibiliteType.Standard
                Me.FlagProtection = PairingAutorisationType.Interdit
                Me.FlDescendantB5 = PairingAutorisationType.Interdit
                Me.FlDescendantB6 = PairingAutorisationType.Interdit
                Me.FlMontantB5 = PairingAutorisationType.Interdit
                Me.FlMontantB6 = PairingAutorisationType.Interdit
                Me.FlagProtection = PairingAutorisationType.Interdit
            Case PairingTechniqueType.Express
                Me.Engine = EngineType.Papi
                Me.CompatCl = CompatibiliteType.Absolue
                Me.FlagProtection = PairingAutorisationType.Interdit
                Me.FlDescendantB5 = PairingAutorisationType.Interdit
                Me.FlDescendantB6 = PairingAutorisationType.Interdit
                Me.FlMontantB5 = PairingAutorisationType.Interdit
                Me.FlMontantB6 = PairingAutorisationType.Interdit
                Me.FlagProtection = PairingAutorisationType.Interdit
        End Select
        ' Interdit for every technique; pProv starts at 0, so the first CalculerP call always
        ' computes it.
        Me.TriplerCouleur = PairingAutorisationType.Interdit
        Me.pProv = 0
    End Sub

    ''' <summary>
    ''' Index of the last pair; -1 when pProv is 0, so the loops that run up to it do nothing.
    ''' </summary>
    Public ReadOnly Property GetPprovIndex() As Integer
        Get
            Return Me.pProv - 1
        End Get
    End Property

    ''' <summary>
    ''' Zero-based form of the cursor c, used to index S1, S2 and Pas.
    ''' </summary>
    Public ReadOnly Property GetcIndex() As Integer
        Get
            Return Me.c - 1
        End Get
    End Property

    ''' <summary>
    ''' True when either half is empty, since the product of the counts is then 0.
    ''' </summary>
    Public ReadOnly Property IsVide() As Boolean
        Get
            If (S1.Count * S2.Count) = 0 Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' S1 holding more than pProv players, or S2 more than pProv + 1, means floaters; with pProv =
    ''' 3, an S2 of 4 gives False (one leftover only) and an S2 of 5 gives True.
    ''' </summary>
    Public ReadOnly Property HasFlotteurs() As Boolean
        Get
            If Me.S1.GetLastIndex > Me.GetPprovIndex Then
                Return True
            End If
            If Me.S2.GetLastIndex > (Me.GetPprovIndex + 1) Then
                Return True
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Message prefixes chosen by the Apparie flag.
    ''' </summary>
    Public ReadOnly Property GetPairingStateInfo() As String
        Get
            If Me.Apparie Then
                Return "Premier "
            Else
                Return "Nouvel "
            End If
        End Get
    End Property

    Public ReadOnly Property GetSousLevelType() As String
        Get
            If LevelNiveau = LevelNiveauType.Principal Then
                Return "Principal"
            Else
                Return "Résiduel"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Value fields such as c, pProv, S1Echange and the Prov tallies are copied by MemberwiseClone,
    ''' so the clone starts at the same search position.
    ''' </summary>
    Public Overridable Function Clone() As SousLevelClass
        ' S1, S2 and Pas are cloned so the copy can be reordered and resumed on its own; Parent stays
        ' shared with the original, since MemberwiseClone copies references.
        Dim sl As SousLevelClass = Me.MemberwiseClone
        MyBase.MemberwiseClone()
        sl.S1 = Me.S1.Clone
        sl.S2 = Me.S2.Clone
        If Me.Pas IsNot Nothing Then sl.Pas = Me.Pas.Clone
        Return sl
    End Function

    ''' <summary>
    ''' Sets LevelConsistance and, unless a Down pass already has pProv, the number of pairs.
    ''' </summary>
    Public Sub CalculerP(ByVal sensPairing As SensPairingType)
        Dim iUp As Integer
        Dim iDown As Integer
        Dim joueur As IFicheSuisse
        For Each joueur In Me.S1
            ' Players scoring above the level's own score count as iUp; all others count as iDown.
            If joueur.Points > Me.Parent.GetPtsNatif Then
                iUp += 1
            Else
                iDown += 1
            End If
        Next
        ' For example, 0 up gives Homogene, 3 up against 3 gives TresHetero, and 2 up against 5
        ' gives Heterogene.
        If iUp = 0 Then
            Me.LevelConsistance = LevelConsistanceType.Homogene
        ElseIf iUp >= iDown Then
            Me.LevelConsistance = LevelConsistanceType.TresHetero
        Else
            Me.LevelConsistance = LevelConsistanceType.Heterogene
        End If

        ' An Up pass is always treated as TresHetero, whatever the counts, so pProv becomes half
        ' the group.
        If sensPairing = SensPairingType.Up Then
            Me.LevelConsistance = LevelConsistanceType.TresHetero
        End If

        ' On a Down pass an existing pProv is kept; the consistency above is still refreshed.
        If Me.pProv > 0 And sensPairing = SensPairingType.Down Then Exit Sub

        ' Heterogene pairs only the higher scorers (2 up, 5 down gives pProv 2); otherwise half
        ' the group, rounded down (7 players gives Floor(3.5) = 3).
        If Me.LevelConsistance = LevelConsistanceType.Heterogene Then
            Me.pProv = iUp
        Else
            Me.pProv = Math.Floor((iUp + iDown) / 2)
        End If
    End Sub

    ''' <summary>
    ''' Returns the index of the first S1 player who has no acceptable partner inside S1, or -1.
    ''' Only the played-before rule, protection and the PrefCl product are checked, and protection
    ''' is tested at Absolu only when the global force is absolute, not with this level's
    ''' FlagProtection.
    ''' </summary>
    Public Function EstAppariable(ByVal Round As Integer) As Integer
        Dim i As Integer
        Dim k As Integer
        'si on autorise le FORCE ou le SPECIAL, on essaie d'abord ceux des groupes qui ont la plus forte déviation
        Dim FlagProtectionModifie As PairingAutorisationType = PairingAutorisationType.Interdit
        If (SuisseClass.Protect.Force = ProtectionForcesEnum.Absolu) Then
            FlagProtectionModifie = PairingAutorisationType.Absolu
        End If
        For i = 0 To Me.S1.GetLastIndex
            For k = 0 To S1.GetLastIndex
                If i <> k Then
                    If Not CoupleClass.CompatibiliteDejaJoue(S1(i), S1(k), Round, False) Then
                        If CoupleClass.CompatibiliteProtection(Me.S1(i), Me.S1(k), FlagProtectionModifie) Then
                            ' A partner whose PrefCl multiplied by this player's gives 9 is
                            ' refused unless TriplerCouleur is Autorise.
                            If (S1(i).PrefCl * S1(k).PrefCl <> 9) Or _
                            TriplerCouleur = PairingAutorisationType.Autorise Then
                                Exit For
                            End If
                        End If
                    End If
                End If
            Next
            ' Exit For leaves k at or below the last index; a loop that ran to the end leaves k
            ' one past it, meaning no partner, so a one-player S1 returns 0.
            If k > Me.S1.GetLastIndex Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Order matters: sorting, then CalculerDMinDMax while S1 still holds every player, then the
    ''' split that needs pProv from CalculerP.
    ''' </summary>
    Public Sub OrganiserGroupes(ByVal sensPairing As SensPairingType)
        Me.S1.SortByNr()
        Me.CalculerDMinDMax(sensPairing)
        Me.S2.Clear()
        ' With 7 players and pProv = 3, S1 keeps indexes 0–2 and S2 receives 4 players, its index
        ' 3 being the leftover.
        SousLevelClass.DeplacerBloc(Me.S1, Me.S2, Me.pProv, Me.S1.GetLastIndex)
    End Sub

    ''' <summary>
    ''' Counts the colour preferences of the players currently in S1 to find how many pairs must
    ''' join two players wanting the same colour. The results are consumed by Apparier.
    ''' </summary>
    Public Sub TablesPerturbees()
        Dim diffCouleur As Integer
        Dim xPr As Integer
        'Initialiser les tables perturbees
        Me.xBlFaible = 0 'x blanc faible
        Me.xNrFaible = 0 'x noir faible
        Me.xBl = 0 'x blanc
        Me.xNr = 0 'x noir
        Me.yBl = 0 'y blanc
        Me.yNr = 0 'y noir


        Dim joueur As IFicheSuisse
        For Each joueur In Me.S1
            Select Case joueur.PrefCl
                Case PrefClType.None
                    xPr += 1
                Case PrefClType.BlancFort
                    xBl += 1
                Case PrefClType.BlancAbsolu
                    xBl += 1
                Case PrefClType.NoirFort
                    xNr += 1
                Case PrefClType.NoirAbsolu
                    xNr += 1
                Case PrefClType.BlancFaible
                    xBl += 1
                    xBlFaible += 1
                Case PrefClType.NoirFaible
                    xNr += 1
                    xNrFaible += 1
            End Select
        Next
        ' Opposite preferences cancel out, so only the surplus of the larger side remains.
        diffCouleur = Me.xBl - Me.xNr
        Select Case Math.Sign(diffCouleur)
            Case 0
                Me.xBl = 0
                Me.xNr = 0
            Case 1
                Me.xBl = Me.xBl - Me.xNr
                Me.xNr = 0
            Case -1
                Me.xNr = Me.xNr - Me.xBl
                Me.xBl = 0
        End Select
        ' Players without preference absorb the surplus first; each one used moves a unit from x
        ' to y.
        If Me.xBl > 0 Then
            Me.yBl = Math.Min(Me.xBl, xPr)
            Me.xBl = Me.xBl - Me.yBl
        End If
        If Me.xNr > 0 Then
            Me.yNr = Math.Min(Me.xNr, xPr)
            Me.xNr = Me.xNr - Me.yNr
        End If
        ' Leftover players without preference are shared between white and black by adding one to
        ' each per pass, so yBl + yNr can exceed xPr by one.
        Do While xPr > (Me.yBl + Me.yNr)
            Me.yBl += 1
            Me.yNr += 1
        Loop
        ' Two same-side players make one pair, so halving (truncated) gives pairs: 5 white, 2
        ' black and 1 none gives surplus 3, yBl 1, then xBl = Fix(2/2) = 1, with xNr and yNr at 0.
        Me.xBl = Fix(Me.xBl / 2)
        Me.xNr = Fix(Me.xNr / 2)
    End Sub

    ''' <summary>
    ''' Ids of the S2 players after the pairs, sorted ascending; with pProv 3 and 5 in S2, the ids
    ''' of S2(3) and S2(4). With no leftover, the array is empty.
    ''' </summary>
    Public Function GetFlotteurs() As Integer()
        Dim idFlotteurs(Me.S2.GetLastIndex - Me.pProv) As Integer
        Dim i As Integer
        For i = 0 To Me.S2.GetLastIndex - Me.pProv
            idFlotteurs(i) = Me.S2(Me.pProv + i).Id
        Next
        Array.Sort(idFlotteurs)
        Return idFlotteurs
    End Function

    ''' <summary>
    ''' Appends all of S2 after S1's current players and empties S2; S1 is not re-sorted.
    ''' </summary>
    Public Sub DeplacerS2ToS1()
        SousLevelClass.DeplacerBloc(Me.S2, Me.S1, 0, Me.S2.GetLastIndex)
    End Sub

    ''' <summary>
    ''' Retries the search while relaxing criteria in a fixed order: protection, the exhaustive
    ''' engine, the B6 descending-floater rule, the B5 rule, then strong/weak colour compatibility.
    ''' It returns the first result that is not Echec.
    ''' </summary>
    Public Function ApparierComplet(ByVal sensPairing As SensPairingType) As PairingResultType
        Dim prt As PairingResultType
        Do
            'Essayer d'apparier
            prt = Me.Apparier(sensPairing)
            ' Ok, or any other non-Echec result such as a time-limit result, ends everything at
            ' once.
            If prt <> PairingResultType.Echec Then Return prt
            ' Protection is dropped first, except under an absolute protection force, where it is
            ' kept.
            If Not (SuisseClass.Protect.Force = ProtectionForcesEnum.Absolu) Then
                If Not Me.FlagProtection = PairingAutorisationType.Interdit Then
                    Me.FlagProtection = PairingAutorisationType.Interdit
                    NORLAREL.Papi.Pairings.SuisseClass.Break(NORLAREL.Papi.Pairings.DebugInfoType.Level, Me.Parent.GetPtsNatif, Me.LevelNiveau, False, "Echec du Niveau " & (Me.Parent.GetPtsNatif / 2).ToString("#0.0") & ": Suppression du la Protection", NORLAREL.Papi.Pairings.BreakPointType.Level)
                    Continue Do
                End If
            End If
            ' For non-Heterogene levels a failure with Fide switches to PapiLastChance and
            ' retries, and a failure with PapiLastChance switches back to Fide before relaxing the
            ' next rule, so each relaxed set of rules is tried with both engines.
            If Not Me.Engine = EngineType.Papi Then
                If Not Me.LevelConsistance = LevelConsistanceType.Heterogene Then
                    If Me.Engine = EngineType.PapiLastChance Then
                        Me.Engine = EngineType.Fide
                    Else
                        Me.Engine = EngineType.PapiLastChance
                        NORLAREL.Papi.Pairings.SuisseClass.Break(NORLAREL.Papi.Pairings.DebugInfoType.Level, Me.Parent.GetPtsNatif, Me.LevelNiveau, False, "Echec du Niveau " & (Me.Parent.GetPtsNatif / 2).ToString("#0.0") & ": Moteur de combinaisons exhaustif", NORLAREL.Papi.Pairings.BreakPointType.Level)
                        Continue Do
                    End If
                End If
            End If
            If prt = PairingResultType.Ok Then Return prt
            ' Each branch that lowers a flag simply reaches Loop and retries.
            If Not Me.FlDescendantB6 = PairingAutorisationType.Interdit Then
                Me.FlDescendantB6 = PairingAutorisationType.Interdit
                NORLAREL.Papi.Pairings.SuisseClass.Break(NORLAREL.Papi.Pairings.DebugInfoType.Level, Me.Parent.GetPtsNatif, Me.LevelNiveau, False, "Echec du Niveau " & (Me.Parent.GetPtsNatif / 2).ToString("#0.0") & ": Suppression du critère Flotteur descendant B6", NORLAREL.Papi.Pairings.BreakPointType.Level)
            ElseIf prt = PairingResultType.Ok Then
                Return prt
            ElseIf Not Me.FlDescendantB5 = PairingAutorisationType.Interdit Then
                Me.FlDescendantB5 = PairingAutorisationType.Interdit
                NORLAREL.Papi.Pairings.SuisseClass.Break(NORLAREL.Papi.Pairings.DebugInfoType.Level, Me.Parent.GetPtsNatif, Me.LevelNiveau, False, "Echec du Niveau " & (Me.Parent.GetPtsNatif / 2).ToString("#0.0") & ": Suppression du critère Flotteur descendant B5", NORLAREL.Papi.Pairings.BreakPointType.Level)
            ElseIf Not prt = PairingResultType.Echec Then
                Return prt
            Else
                ' On a Down pass both descending-floater rules are restored, so after the colour
                ' relaxation they are relaxed again one by one.
                If (sensPairing = SensPairingType.Down) Then Me.FlDescendantB5 = PairingAutorisationType.Autorise
                If (sensPairing = SensPairingType.Down) Then Me.FlDescendantB6 = PairingAutorisationType.Autorise
                ' Colour strictness is the last step; once CompatCl is Standard or Absolue, Echec
                ' is returned. An Express level, with everything already Interdit and Absolue,
                ' fails after a single attempt.
                If Me.CompatCl = CompatibiliteType.FortFaible Then
                    Me.CompatCl = CompatibiliteType.Standard
                    NORLAREL.Papi.Pairings.SuisseClass.Break(NORLAREL.Papi.Pairings.DebugInfoType.Level, Me.Parent.GetPtsNatif, Me.LevelNiveau, False, "Echec du Niveau " & (Me.Parent.GetPtsNatif / 2).ToString("#0.0") & ": Suppression des critères de couleurs fort/faible", NORLAREL.Papi.Pairings.BreakPointType.Level)
                    Continue Do
                End If
                Exit Do
            End If
        Loop
        Return prt
    End Function

    ''' <summary>
    ''' For each pair, CoupleClass.AttribuerCouleur decides the colours for the round.
    ''' </summary>
    Public Sub AttribuerCouleurs(ByVal round As Integer, ByVal defaultColorR1 As PairingsColorEnum)
        Dim i As Integer
        For i = 0 To Me.GetPprovIndex
            CoupleClass.AttribuerCouleur(S1(i), S2(i), round, defaultColorR1)
            ' When the S1 player got black, the two are exchanged, so WriteToRecordset can write
            ' the S1 side as 'B' and the S2 side as 'N'.
            If Me.S1(i).GetPartie(round).Cl = PairingsColorEnum.Noir Then
                CoupleClass.Exchange(S1(i), S2(i))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes each pair to the JOUEUR table as opponent and colour for the round, opening the
    ''' connection if needed and always closing it.
    ''' </summary>
    Public Sub WriteToRecordset(ByVal db As dBClass, ByVal Round As Integer)
        Dim d As New DbCommandClass(db)
        Try
            Dim sSql As String
            If Not db.State = ConnectionState.Open Then db.Open()
            For i As Integer = 0 To Me.GetPprovIndex
                ' Column names embed the two-digit round: round 7 gives Rd07Adv and Rd07Cl.
                sSql = "UPDATE JOUEUR SET Rd" & Round.ToString("00") & "Adv=" & Me.S2(i).Id.ToString
                sSql &= ", Rd" & Round.ToString("00") & "Cl='B'"
                sSql &= " WHERE Ref=" & Me.S1(i).Id.ToString
                d.ExecuteSQL(sSql)
                ' Id 1 is the placeholder opponent added by CompatibiliteExempt; the real player
                ' receives the exempt result for the round.
                If Me.S2(i).Id = 1 Then
                    sSql = "UPDATE JOUEUR SET Rd" & Round.ToString("00") & "Res=" & _
                    NORLAREL.Basic.Tools.ResultatsPapi(NORLAREL.Basic.Resultat.ResEnum.PapiExempt).PapiIndex.ToString & _
                    " WHERE Ref=" & Me.S1(i).Id.ToString
                    d.ExecuteSQL(sSql)
                End If
                sSql = "UPDATE JOUEUR SET Rd" & Round.ToString("00") & "Adv=" & Me.S1(i).Id.ToString
                sSql &= ", Rd" & Round.ToString("00") & "Cl='N'"
                sSql &= " WHERE Ref=" & Me.S2(i).Id.ToString
                d.ExecuteSQL(sSql)
                If Me.S1(i).Id = 1 Then
                    sSql = "UPDATE JOUEUR SET Rd" & Round.ToString("00") & "Res=" & _
                    NORLAREL.Basic.Tools.ResultatsPapi(NORLAREL.Basic.Resultat.ResEnum.PapiExempt).PapiIndex.ToString & _
                    " WHERE Ref=" & Me.S2(i).Id.ToString
                    d.ExecuteSQL(sSql)
                End If
            Next
        Catch ex As Exception
            ' Any failure in the loop surfaces as this one generic exception.
            Throw New Exception("Erreur d'écriture dans la base de donnée")
        Finally
            ' Runs even when the caller had opened the connection, so db is closed on return.
            db.Close()
            d.Dispose()
        End Try
    End Sub

    'Essayer d'appairer le nouvel appariement
    Private Function Apparier(ByVal sensPairing As SensPairingType) As PairingResultType
        ' Backtracking search for pProv compatible pairs. It places pairs left to right at cursor
        ' c and checks the whole arrangement, and when a check fails it asks EssaiSuivant for the
        ' next arrangement.
        Dim defaireJoueur As Boolean
        Dim timerRes As PairingResultType
        'Initialiser les pointeurs
        If Not Me.Apparie Then
            ' Fresh search: the cursor returns to the first pair, the swap offsets are cleared,
            ' and the Prov tallies are reloaded from TablesPerturbees.
            Me.c = 1
            Me.S1Echange = 0
            Me.S2Echange = 2
            ReDim Me.Pas(Me.S2.GetLastIndex)
            Me.xBlProv = Me.xBl
            Me.xNrProv = Me.xNr
            Me.yBlProv = Me.yBl
            Me.yNrProv = Me.yNr
            defaireJoueur = False
        Else
            ' Resuming after a success: c drops from pProv + 1 to the last pair, which is undone,
            ' so the next arrangement follows the previous solution.
            Me.c -= 1
            Me.DefaireJoueurs(Me.GetcIndex)
            defaireJoueur = True
        End If
        Me.Apparie = False
        ' While colour tripling is in progress, colour compatibility is set to Absolue.
        If Me.TriplerCouleur = PairingAutorisationType.EnCours Then
            Me.CompatCl = CompatibiliteType.Absolue
        End If

' Re-entered through GoTo after each new arrangement; the pairs before cursor c are kept.
Apparier:
        'Appariement des joueurs
        If Not defaireJoueur Then

            ' Skipped when pProv is 0, so a level with no pair goes straight to the final checks.
            While Me.pProv > 0
                SuisseClass.NbrEssais += 1


                ' Set before the check so that an incompatible pair leaves the flag True and leads
                ' to the next arrangement.
                defaireJoueur = True

                NORLAREL.Papi.Pairings.SuisseClass.Break(NORLAREL.Papi.Pairings.DebugInfoType.Level, Me.Parent.GetPtsNatif, Me.LevelNiveau, True, "Essai de " & S1(Me.GetcIndex).Info & " - " & S2(Me.GetcIndex).Info, NORLAREL.Papi.Pairings.BreakPointType.Essai)
                'Vérifier la compabilité
                If Not Me.CompatibiliteCurseur() Then Exit While
                defaireJoueur = False
                Me.ApparierJoueurs(Me.GetcIndex)
                Me.c += 1
                ' After the last pair c is pProv + 1, which the resume step relies on.
                If Me.c > Me.pProv Then Exit While

            End While
        End If

        'Vérifier la compatibilité courante
        If defaireJoueur = False Then
            'Vérifier que l'on appaire pas un flotteur descendant avec le dernier joueur
            If Me.CompatibiliteFlotteurB5() = False Then
                ' A failed final check has already moved c back and undone a pair, ready for the
                ' next arrangement.
                defaireJoueur = True
            End If
            If defaireJoueur = False Then
                If Me.CompatibiliteFlotteurB6() = False Then
                    defaireJoueur = True
                End If
                'Determiner les joueurs exempts
            End If
            If defaireJoueur = False Then
                If Me.CompatibiliteExempt() = False Then
                    defaireJoueur = True
                End If
            End If
            ' The final checks brought c to 0, so no earlier pair remains to vary.
            If Me.c = 0 Then
                Return PairingResultType.Echec
            End If
        End If

        If defaireJoueur = False Then

            'Appariement réussi

            Me.Apparie = True
            ' Reached only when every pair and every final check passed; Apparie lets a later call
            ' continue from here.
            NORLAREL.Papi.Pairings.SuisseClass.Break(NORLAREL.Papi.Pairings.DebugInfoType.Level, Me.Parent.GetPtsNatif, Me.LevelNiveau, True, "Appariement du Niveau " & Me.GetSousLevelType & " " & (Me.Parent.GetPtsNatif / 2).ToString("0.0") & " Pts Réussi", NORLAREL.Papi.Pairings.BreakPointType.LevelReussi)
            Return PairingResultType.Ok
        End If

        'Permuter
        If Not Me.EssaiSuivant() Then
            ' No arrangement is left for this level.
            Return PairingResultType.Echec
        End If

        'timer à tester: si trop de temps
        timerRes = Me.GestionTimePairing
        ' A non-Ok time result stops the search and is returned as it is.
        If timerRes <> PairingResultType.Ok Then
            Return timerRes
        End If
        ' The new arrangement is checked from cursor c onward.
        defaireJoueur = False
        GoTo Apparier

    End Function

    ''' <summary>
    ''' Tests the pair at the cursor: not already played this tournament, colour tallies (using the
    ''' Prov counts), ascending floaters, then protection; the first failure rejects the pair.
    ''' </summary>
    Private Function CompatibiliteCurseur() As Boolean
        If CoupleClass.CompatibiliteDejaJoue(S1(GetcIndex), S2(GetcIndex), Parent.GetRound, True) Then Return False
        If Not CoupleClass.CompatibiliteCouleur(S1(GetcIndex), S2(GetcIndex), xBlProv, xNrProv, yBlProv, yNrProv, xBlFaible, xNrFaible, CompatCl) Then Return False
        If Not CoupleClass.CompatibiliteFlotteurMontant(S1(GetcIndex), S2(GetcIndex), FlMontantB6, FlMontantB5) Then Return False
        If Not CoupleClass.CompatibiliteProtection(S1(GetcIndex), S2(GetcIndex), Me.FlagProtection) Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Produces the next arrangement to try. It returns False when the engine's arrangements are
    ''' exhausted.
    ''' </summary>
    Private Function EssaiSuivant() As Boolean
        If Engine = EngineType.Fide Then
            'Algorithme FIDE modifié 6.2
            If Me.Permuter Then Return True
            ' Heterogene levels never exchange players between halves; the permutations of S2 are
            ' all they try.
            If Me.LevelConsistance = LevelConsistanceType.Heterogene Then Return False
            If Me.Echanger = False Then Return False
            ' After an exchange the whole level restarts from the first pair with full tallies;
            ' Permuter has already undone every pair while backing c down to 0.
            Me.c = 1
            Me.xBlProv = Me.xBl
            Me.xNrProv = Me.xNr
            Me.yBlProv = Me.yBl
            Me.yNrProv = Me.yNr
            ReDim Me.Pas(Me.S2.GetLastIndex)
            Return True
            'Fin de l'algorithme FIDE modifié
        Else
            'Algorithme moteur exaustif
            If Not Me.NextEngine() Then Return False
            Return True
        End If
    End Function

    'Algorithme FIDE modifié 6.2
    'Permuter S2 s'il y a besoin
    Private Function Permuter() As Boolean
        ' Steps the S2 player at the cursor through every later S2 slot, going back one cursor
        ' position once the slots run out. For example, with S2 = [a,b,c,d] at cursor 0, the swaps
        ' give [b,a,c,d], [c,a,b,d], then [d,a,b,c]; the rotation then moves d back to the end,
        ' restoring [a,b,c,d].
        Dim i As Integer
        Dim blockProv As New FicheClass

        'nouvelle version de papi: un peu plus vite....
        'boucle tant que (.c + .Pas(.c)) a atteint S2.count
        While Me.GetcIndex + Me.Pas(Me.GetcIndex) = Me.S2.GetLastIndex
            ' Rotation that restores the original order of the tail and clears its offsets, so
            ' positions further left can start again from a known order.
            blockProv = Me.S2(Me.GetcIndex)
            For i = Me.GetcIndex To Me.S2.GetLastIndex - 1
                Me.S2(i) = Me.S2(i + 1)
                Me.Pas(i) = 0
            Next
            Me.S2(Me.S2.GetLastIndex) = blockProv
            Me.Pas(Me.S2.GetLastIndex) = 0
            Me.c -= 1
            ' Every position is exhausted; the pairs have all been undone on the way down.
            If Me.c = 0 Then Return False
            Me.DefaireJoueurs(Me.GetcIndex)
        End While
        'Permuter
        Me.Pas(Me.GetcIndex) += 1
        NORLAREL.Papi.Pairings.SuisseClass.Break(NORLAREL.Papi.Pairings.DebugInfoType.Level, Me.Parent.GetPtsNatif, Me.LevelNiveau, True, "Permutation de " & S2(Me.GetcIndex).Info & " " & S2(Me.GetcIndex + Me.Pas(Me.GetcIndex)).Info, NORLAREL.Papi.Pairings.BreakPointType.Essai)
        ' Swaps the cursor slot with the slot Pas further along.
        CoupleClass.Exchange(Me.S2(Me.GetcIndex), Me.S2(Me.GetcIndex + Me.Pas(Me.GetcIndex)))
        Return True
    End Function

    'Algorithme FIDE modifié 6.2
    'Echanger S1 et S2 si nécessaire
    Private Function Echanger() As Boolean
        ' Tries single exchanges of one S1 player with one S2 player, undoing the previous one
        ' first, in order of increasing distance from the boundary between halves. For example,
        ' starting from S1Echange 0 and S2Echange 2, the calls give S1(last)↔S2(0), then
        ' S1(last)↔S2(1), then S1(last-1)↔S2(0). It returns False once Delta passes the sum of
        ' both last indexes.
        Dim Delta As Integer
        Dim i As Integer
        ' Restores the exchange made by the previous call before choosing the next one.
        If Me.S1Echange > 0 Then CoupleClass.Exchange(Me.S1(Me.S1.Count - Me.S1Echange), Me.S2(Me.S2Echange - 1))
        Delta = Me.S1Echange + Me.S2Echange
        While Delta <= (Me.S1.GetLastIndex + Me.S2.GetLastIndex)
            While (Me.S1Echange <= Me.S1.GetLastIndex) And (Me.S2Echange > 1)
                Me.S1Echange += 1
                Me.S2Echange = Delta - Me.S1Echange
                CoupleClass.Exchange(Me.S1(Me.S1.Count - Me.S1Echange), Me.S2(Me.S2Echange - 1))
                NORLAREL.Papi.Pairings.SuisseClass.Break(NORLAREL.Papi.Pairings.DebugInfoType.Level, Me.Parent.GetPtsNatif, Me.LevelNiveau, True, "Echange de " & S2(Me.S2Echange - 1).Info & " - " & S1(Me.S1.Count - Me.S1Echange).Info, NORLAREL.Papi.Pairings.BreakPointType.Essai)
                Return True
            End While
            Delta += 1
            ' Restarts the S1 count for the new Delta, or starts it higher when S2 is too short
            ' for that sum.
            If (Delta - Me.S2.GetLastIndex) <= 0 Then
                Me.S1Echange = 0
            Else
                Me.S1Echange = Delta - Me.S2.Count
            End If
            Me.S2Echange = 2
        End While
        Return False
    End Function

    'Recherche du joueur à parier suivant
    Private Function NextEngine() As Boolean
        'algorithme moteur exhaustif modifié
        If Me.S1.Count = 0 Then Return False
        ' Exhaustive engine, used when Engine is not Fide. When the offset at the cursor reaches
        ' the end of S2, the swap is reverted, the offset cleared, and the previous pair undone.
        ' Otherwise the previous swap for the current offset is reverted by the branches just
        ' below.
        While Me.GetcIndex + Me.Pas(Me.GetcIndex) = Me.S2.GetLastIndex
            CoupleClass.Exchange(Me.S2(Me.GetcIndex), Me.S2(Me.GetcIndex + Me.Pas(Me.GetcIndex)))
            Me.Pas(Me.GetcIndex) = 0
            Me.c -= 1
            If Me.c = 0 Then Return False
            Me.DefaireJoueurs(Me.GetcIndex)
        End While
        'modification Pascal 6
        If (Me.Pas(Me.GetcIndex) < 0) And ((Me.GetcIndex + Math.Abs(Me.Pas(Me.GetcIndex))) > Me.S1.GetLastIndex) Then
            'réservé aux appariements de point 0 avec l'algorithme de Pascal 6
            'on place le dernier élément de S1 à la place courante de S2
            CoupleClass.Exchange(S1(Me.GetcIndex), S2(Me.GetcIndex + Math.Abs(Me.Pas(Me.GetcIndex))))
        ElseIf Me.Pas(Me.GetcIndex) < 0 Then
            CoupleClass.Exchange(S2(Me.GetcIndex), S1(Me.GetcIndex + Math.Abs(Me.Pas(Me.GetcIndex))))
        Else
            CoupleClass.Exchange(S2(Me.GetcIndex), S2(Me.GetcIndex + Me.Pas(Me.GetcIndex)))
        End If
        'fin modification
        If Me.Pas(Me.GetcIndex) < 0 Then
            ' The offset moves through 0, -1, +1, -2, +2 …, so each step first tries a partner k
            ' places along in S1, then one k places along in S2; when S1 has no such place, the S1
            ' player at the cursor is swapped with the S2 slot instead.
            Me.Pas(Me.GetcIndex) = -1 * Me.Pas(Me.GetcIndex)
        Else
            Me.Pas(Me.GetcIndex) = -1 * (Me.Pas(Me.GetcIndex) + 1)
        End If

        'modification Pascal 6
        If (Me.Pas(Me.GetcIndex) < 0) And ((Me.GetcIndex + Math.Abs(Me.Pas(Me.GetcIndex))) > Me.S1.GetLastIndex) Then
            'réservé aux appariements de point 0 avec l'algorithme de Pascal 6
            'on place le dernier élément de S1 à la place courante de S2
            CoupleClass.Exchange(S1(Me.GetcIndex), S2(Me.GetcIndex + Math.Abs(Me.Pas(Me.GetcIndex))))
            SuisseClass.Break(NORLAREL.Papi.Pairings.DebugInfoType.Level, Me.Parent.GetPtsNatif, Me.LevelNiveau, True, "Echange de " & S1(Me.GetcIndex).Info & " " & S2(Me.GetcIndex + Math.Abs(Me.Pas(Me.c))).Info, NORLAREL.Papi.Pairings.BreakPointType.Essai)
        ElseIf Me.Pas(Me.GetcIndex) > 0 Then
            'modification pascal 6: on échange le pair (même point) et non l'impair (moins d'un pt)
            CoupleClass.Exchange(Me.S2(Me.GetcIndex), Me.S2(Me.GetcIndex + Me.Pas(Me.GetcIndex)))
            NORLAREL.Papi.Pairings.SuisseClass.Break(NORLAREL.Papi.Pairings.DebugInfoType.Level, Me.Parent.GetPtsNatif, Me.LevelNiveau, True, "Echange de " & Me.S2(Me.GetcIndex).Info & " " & Me.S2(Me.GetcIndex + Me.Pas(Me.c)).Info, NORLAREL.Papi.Pairings.BreakPointType.Essai)
        Else
            'modification pascal 6: pas traité dans Pascal 5
            CoupleClass.Exchange(Me.S2(Me.GetcIndex), Me.S1(Me.GetcIndex + Math.Abs(Me.Pas(Me.GetcIndex))))
            NORLAREL.Papi.Pairings.SuisseClass.Break(DebugInfoType.Level, Me.Parent.GetPtsNatif, Me.LevelNiveau, True, "Echange de " & Me.S2(Me.GetcIndex).Info & " " & Me.S1(Me.GetcIndex + Math.Abs(Me.Pas(Me.GetcIndex))).Info, BreakPointType.Essai)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Records the pair at pos as kept by taking the matching tallies: positive PrefCl values count
    ''' on the Bl side, negative on the Nr side, and PrefClType.None on the y tallies. No count goes
    ''' below 0.
    ''' </summary>
    Private Sub ApparierJoueurs(ByVal pos As Integer)
        If Me.yBlProv > 0 And Me.S1(pos).PrefCl = PrefClType.None And Me.S2(pos).PrefCl = PrefClType.None Then Me.yBlProv -= 1
        If Me.yNrProv > 0 And Me.S1(pos).PrefCl = PrefClType.None And Me.S2(pos).PrefCl = PrefClType.None Then Me.yNrProv -= 1
        If Me.yBlProv > 0 And Me.S1(pos).PrefCl = PrefClType.None And Me.S2(pos).PrefCl > 0 Then Me.yBlProv -= 1
        If Me.yNrProv > 0 And Me.S1(pos).PrefCl = PrefClType.None And Me.S2(pos).PrefCl < 0 Then Me.yNrProv -= 1
        If Me.yBlProv > 0 And Me.S2(pos).PrefCl = PrefClType.None And Me.S1(pos).PrefCl > 0 Then Me.yBlProv -= 1
        If Me.yNrProv > 0 And Me.S2(pos).PrefCl = PrefClType.None And Me.S1(pos).PrefCl < 0 Then Me.yNrProv -= 1
        ' Two players leaning to the same side use up one same-colour pair.
        If Me.xBlProv > 0 And Me.S1(pos).PrefCl > 0 And Me.S2(pos).PrefCl > 0 Then Me.xBlProv -= 1
        If Me.xNrProv > 0 And Me.S1(pos).PrefCl < 0 And Me.S2(pos).PrefCl < 0 Then Me.xNrProv -= 1
        ' Each weak preference placed uses one unit of the weak-preference count.
        If Me.xBlFaible > 0 And Me.S1(pos).PrefCl = PrefClType.BlancFaible Then Me.xBlFaible -= 1
        If Me.xNrFaible > 0 And Me.S1(pos).PrefCl = PrefClType.NoirFaible Then Me.xNrFaible -= 1
        If Me.xBlFaible > 0 And Me.S2(pos).PrefCl = PrefClType.BlancFaible Then Me.xBlFaible -= 1
        If Me.xNrFaible > 0 And Me.S2(pos).PrefCl = PrefClType.NoirFaible Then Me.xNrFaible -= 1
        NORLAREL.Papi.Pairings.SuisseClass.Break(NORLAREL.Papi.Pairings.DebugInfoType.Level, Me.Parent.GetPtsNatif, Me.LevelNiveau, True, "Appariement " & Me.S1(pos).Info & " - " & Me.S2(pos).Info & " conservé", NORLAREL.Papi.Pairings.BreakPointType.EssaiReussi)
    End Sub

    ''' <summary>
    ''' Gives back the tallies for the pair at pos; the pair must still sit at that position, so
    ''' callers undo before swapping. The increments are not bounded.
    ''' </summary>
    Private Sub DefaireJoueurs(ByVal pos As Integer)
        ' pos is -1 when c has already reached 0, for example when a level with pProv 0 is
        ' resumed.
        If pos < 0 Then Exit Sub
        If Me.S1(pos).PrefCl = PrefClType.None And Me.S2(pos).PrefCl = PrefClType.None Then Me.yBlProv += 1 : Me.yNrProv += 1
        If Me.S1(pos).PrefCl = PrefClType.None And Me.S2(pos).PrefCl > 0 Then Me.yBlProv += 1
        If Me.S1(pos).PrefCl = PrefClType.None And Me.S2(pos).PrefCl < 0 Then Me.yNrProv += 1
        If Me.S2(pos).PrefCl = PrefClType.None And Me.S1(pos).PrefCl > 0 Then Me.yBlProv += 1
        If Me.S2(pos).PrefCl = PrefClType.None And Me.S1(pos).PrefCl < 0 Then Me.yNrProv += 1
        If Me.S1(pos).PrefCl > 0 And Me.S2(pos).PrefCl > 0 Then Me.xBlProv += 1
        If Me.S1(pos).PrefCl < 0 And Me.S2(pos).PrefCl < 0 Then Me.xNrProv += 1
        If Me.S1(pos).PrefCl = PrefClType.BlancFaible Then Me.xBlFaible += 1
        If Me.S1(pos).PrefCl = PrefClType.NoirFaible Then Me.xNrFaible += 1
        If Me.S2(pos).PrefCl = PrefClType.BlancFaible Then Me.xBlFaible += 1
        If Me.S2(pos).PrefCl = PrefClType.NoirFaible Then Me.xNrFaible += 1
        NORLAREL.Papi.Pairings.SuisseClass.Break(NORLAREL.Papi.Pairings.DebugInfoType.Level, Me.Parent.GetPtsNatif, Me.LevelNiveau, True, "Appariement " & Me.S1(pos).Info & " - " & Me.S2(pos).Info & " annulé", NORLAREL.Papi.Pairings.BreakPointType.EssaiReussi)
    End Sub

    ''' <summary>
    ''' Refuses an arrangement whose single leftover S2 player already floated down under B5 while
    ''' that rule is active. It backs c off and undoes the last pair so the next arrangement varies
    ''' that position.
    ''' </summary>
    Private Function CompatibiliteFlotteurB5() As Boolean
        'Vérifier que l'on appaire pas un flotteur descendant avec le dernier joueur
        If (Me.S2.Count = Me.pProv + 1) AndAlso (Me.FlDescendantB5 = PairingAutorisationType.Autorise) AndAlso (Me.S2(Me.pProv).FlotteurB5 = FlotteurType.Down) Then
            NORLAREL.Papi.Pairings.SuisseClass.Break(NORLAREL.Papi.Pairings.DebugInfoType.Level, Me.Parent.GetPtsNatif, Me.LevelNiveau, True, Me.S2(Me.pProv).Info & " Blocage Flotteur descendant B5", NORLAREL.Papi.Pairings.BreakPointType.Essai)
            Me.c -= 1
            If Me.c > 0 Then Me.DefaireJoueurs(Me.GetcIndex)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Same refusal using FlotteurB6 and FlDescendantB6.
    ''' </summary>
    Private Function CompatibiliteFlotteurB6() As Boolean
        'Vérifier que l'on appaire pas un flotteur descendant avec le dernier joueur
        If (Me.S2.Count = Me.pProv + 1) AndAlso (Me.FlDescendantB6 = PairingAutorisationType.Autorise) AndAlso (Me.S2(Me.pProv).FlotteurB6 = FlotteurType.Down) Then
            NORLAREL.Papi.Pairings.SuisseClass.Break(NORLAREL.Papi.Pairings.DebugInfoType.Level, Me.Parent.GetPtsNatif, Me.LevelNiveau, True, Me.S2(Me.pProv).Info & " Blocage Flotteur descendant B6", NORLAREL.Papi.Pairings.BreakPointType.Essai)
            Me.c -= 1
            If Me.c > 0 Then Me.DefaireJoueurs(Me.GetcIndex)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' With equal halves there is no bye. A single leftover in S2 becomes the bye only on a level
    ''' at or below LevelMin. On other levels, leftovers are accepted and treated as floaters.
    ''' </summary>
    Private Function CompatibiliteExempt() As Boolean
        'Determiner les joueurs exempt
        If Me.S2.Count = Me.S1.Count Then Return True
        ' With more than one leftover, or on a higher level, the arrangement is accepted
        ' unchanged.
        If Me.S2.Count = Me.pProv + 1 And Me.Parent.GetPtsNatif <= SuisseClass.LevelMin Then
            If Not CoupleClass.CompatibiliteExempt(Me.S2.GetLastJoueur, Me.Parent.GetRound) Then
                NORLAREL.Papi.Pairings.SuisseClass.Break(NORLAREL.Papi.Pairings.DebugInfoType.Level, Me.Parent.GetPtsNatif, Me.LevelNiveau, True, Me.S2(Me.pProv).Info & " Ne peut pas être exempt", NORLAREL.Papi.Pairings.BreakPointType.Essai)
                Me.c -= 1
                If Me.c > 1 Then Me.DefaireJoueurs(Me.GetcIndex)
                Return False
            End If
            ' The bye becomes an ordinary pair: pProv grows by one and S1 gains a placeholder with
            ' Id 1 facing the leftover.
            Me.pProv += 1
            Me.S1.Add(New FicheClass)
            Me.S1.GetLastJoueur.Id = 1
            NORLAREL.Papi.Pairings.SuisseClass.Break(NORLAREL.Papi.Pairings.DebugInfoType.Level, Me.Parent.GetPtsNatif, Me.LevelNiveau, True, Me.S2(Me.GetPprovIndex).Info & " est exempt", NORLAREL.Papi.Pairings.BreakPointType.Essai)
            NORLAREL.Papi.Pairings.SuisseClass.Break(NORLAREL.Papi.Pairings.DebugInfoType.Level, Me.Parent.GetPtsNatif, Me.LevelNiveau, True, Me.S2(Me.GetPprovIndex).Info & " est exempt", NORLAREL.Papi.Pairings.BreakPointType.Essai)
        End If
        Return True
    End Function

    Private Function CompatibiliteD(ByVal sensPairing As SensPairingType) As Boolean
        If Not Me.LevelConsistance = LevelConsistanceType.TresHetero Then Return True

        Dim d, i As Integer
        d = 0
        i = 0
        If sensPairing = SensPairingType.Up Then
            For i = 0 To Me.GetPprovIndex
                'positif si S1(i) a plus de points que S2(i)
                If Me.S1(i).Points > Me.S2(i).Points Then
                    d = d + (Me.S1(i).Points - Me.S2(i).Points)
                End If
                If Me.S2(i).Points > Me.S1(i).Points Then
                    d = d + (Me.S2(i).Points - Me.S1(i).Points)
                End If
            Next
        End If
        For i = Me.pProv To Me.S2.GetLastIndex
            d = d + (Me.S2(i).Points - Me.PtsDown)
        Next
        If d > Me.dMin Then
            Me.c -= 1
            NORLAREL.Papi.Pairings.SuisseClass.Break(NORLAREL.Papi.Pairings.DebugInfoType.Level, Me.Parent.GetPtsNatif, Me.LevelNiveau, True, "Blocage d = " & d.ToString & " dMin = " & Me.dMin.ToString, NORLAREL.Papi.Pairings.BreakPointType.Essai)
            Me.DefaireJoueurs(Me.GetcIndex)
            Return False
        End If

    End Function

    ''' <summary>
    ''' Sums point gaps over the S1 players before the split, measured against PtsDown. For example,
    ''' on a Down pass with points 4,4,3,3,2 and pProv 2, PtsDown is 1, dMin stays 0 and dMax is
    ''' |4-1| = 3.
    ''' </summary>
    Private Sub CalculerDMinDMax(ByVal sensPairing As SensPairingType)
        Dim i, d As Integer
        Me.dMin = 0
        Me.dMax = 0
        If Me.S1.Count = 0 Then Exit Sub
        ' Reached only with at least one player, since an empty S1 leaves both sums at 0.
        Me.PtsDown = Me.S1.GetLastJoueur.Points - 1
        If sensPairing = SensPairingType.Up Then
            For i = 0 To Me.GetPprovIndex * 2 Step 2
                d = Math.Abs(Me.S1(i).Points - Me.S1(i + 1).Points)
                Me.dMin += d
            Next
        End If

        For i = Me.pProv * 2 + 1 To Me.S1.GetLastIndex
            d = Math.Abs(Me.S1(i).Points - Me.PtsDown)
            Me.dMin += d
        Next
        For i = 0 To Me.S1.GetLastIndex - Me.pProv * 2
            d = Math.Abs(Me.S1(i).Points - Me.PtsDown)
            Me.dMax += d
        Next

        If sensPairing = SensPairingType.Up Then
            For i = 0 To Me.GetPprovIndex
                '(la différence sera positive)
                d = Me.S1(Me.S1.GetLastIndex - i).Points - Me.S1(Me.S1.GetLastIndex - (Me.pProv * 2) + i + 1).Points
                Me.dMax = Me.dMax + Math.Abs(d)
            Next
        End If
    End Sub

    'Test sur chaque itération du temps de calcul pour éviter les calculs trop longs
    Private Function GestionTimePairing() As PairingResultType
        ' Visual tracing never limits the search. Otherwise, when the elapsed Timer seconds reach
        ' TimePairingMaxi, the clock restarts and NbrAvertissement grows.
        Select Case SuisseClass.Trace
            'si le papi est engager via visual (cas où l'on fait joyeuser papi via l'interface graphique)
            'on n'impose pas de max
            Case TraceType.Visual
                Return PairingResultType.Ok
        End Select

        'si le max n'est pas atteint
        If Timer - SuisseClass.TimeDebutPairing < SuisseClass.TimePairingMaxi Then
            Return PairingResultType.Ok
        End If

        'relancer un chrono
        SuisseClass.TimeDebutPairing = Timer
        'gestion du nombre d'avertissement
        SuisseClass.NbrAvertissement += 1

        'selon la technique demandée 
        Select Case SuisseClass.PairingTechnique
            'on considère que la fide peut prendre le temps dont il a besoin pour mener à bien l'appariement sans empièter sur d'autres appariements
            'on le laisse donc continuer le calcul pour essayer de trouver une solution
            Case PairingTechniqueType.FIDE
                ' Each listed technique returns Ok, so the search goes on; only the clock and the
                ' warning count change.
                Return PairingResultType.Ok
            Case PairingTechniqueType.Simplifie
                Return PairingResultType.Ok
            Case PairingTechniqueType.Express
                'rien à faire, on est en express, on attend simplement les blâmes...
                Return PairingResultType.Ok
        End Select
    End Function

    ''' <summary>
    ''' Moves the entries from indexDebut to indexFin, in order, to the end of groupeArrivee; both
    ''' indexes must be valid for groupeDepart.
    ''' </summary>
    Public Shared Sub DeplacerBloc(ByVal groupeDepart As PairingGroupe, ByVal groupeArrivee As PairingGroupe, ByVal indexDebut As Integer, ByVal indexFin As Integer)
        'Déplacer le bloc de groupeDepart vers groupeArrivee
        Dim i As Integer
        For i = indexDebut To indexFin
            groupeArrivee.Add(groupeDepart(i))
        Next
        ' Removal comes after copying because it shifts the remaining indexes of the source.
        groupeDepart.RemoveRange(indexDebut, indexFin - indexDebut + 1)
    End Sub

End Class
End Namespace
