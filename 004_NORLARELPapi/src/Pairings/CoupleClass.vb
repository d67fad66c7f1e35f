' Pair-level checks and colour assignment for the Swiss system. Shared Boolean functions each
' decide whether two fiches may meet, on repeat opponent, colour preferences, up floaters,
' protection or exemption. When refusing, they pass a reason message to SuisseClass.Break;
' CompatibiliteDejaJoue does so only when avecMessage is set. AttribuerCouleur writes opposite
' colours into both fiches' game for a round. The class keeps no state: everything is read and
' written through the IFicheSuisse records passed in, so the caller chooses which checks to run
' and in what order before assigning colours.
Option Compare Text
Option Explicit On
Option Strict On
Imports NORLAREL.Papi.Pairings
Imports NORLAREL.Basic.PairingColor
Imports NORLAREL.Basic.Resultat

' Créé le 26/12/05
Namespace Pairings
''' <summary>
''' Functions to check if two Fiche can be paired
''' or to define colour for two Fiche
''' </summary>
Public Class CoupleClass

    ''' <summary>
    ''' Returns True when Jr1's record for a round before Round shows Jr2 as opponent with a played
    ''' (won, drawn, lost) or forfeit result (won, lost or double forfeit). Only Jr1's games are
    ''' read, and a Round of 1 or less always gives False.
    ''' </summary>
    Public Shared Function CompatibiliteDejaJoue(ByVal Jr1 As IFicheSuisse, ByVal Jr2 As IFicheSuisse, ByVal Round As Integer, ByVal avecMessage As Boolean) As Boolean
        ' The bound Round-1 keeps the round being paired out of the scan. Results other than the
        ' six listed (an exempt game, for example) never count as a meeting, even when Adv equals
        ' Jr2.Id.
        For r As Integer = 1 To Round - 1
            With Jr1.GetPartie(r)
                If (.Res = ResEnum.PapiGain) Or (.Res = ResEnum.PapiNulle) Or (.Res = ResEnum.PapiDefaite) Or (.Res = ResEnum.PapiGainForfait) Or (.Res = ResEnum.PapiDefaiteForfait) Or (.Res = ResEnum.PapiDoubleForfait) Then
                    If (.Adv.ToInt = Jr2.Id) Then
                        If avecMessage Then SuisseClass.Break(DebugInfoType.Message, 0, LevelNiveauType.Principal, True, Jr1.Info & " - " & Jr2.Info & " se sont déjà rencontrés", BreakPointType.Essai)
                        Return True
                    End If
                End If
            End With
        Next
        Return False
    End Function

    ''' <summary>
    ''' Rules are tested in a fixed order and the first matching combination decides. The Absolue
    ''' level accepts at once. Stronger preferences are recognised by their numeric PrefCl value
    ''' (magnitude 2 or more, sign giving the side), weak ones by the named weak values. The
    ''' counters xBl/xNr, xBlF/xNrF and yBl/yNr decide whether a same-side pair may be forced.
    ''' </summary>
    Public Shared Function CompatibiliteCouleur(ByVal Jr1 As IFicheSuisse, ByVal Jr2 As IFicheSuisse, ByVal xBl As Integer, ByVal xNr As Integer, ByVal yBl As Integer, ByVal yNr As Integer, ByVal xBlF As Integer, ByVal xNrF As Integer, ByVal compatCl As CompatibiliteType) As Boolean
        ' A0 Si l'on n'a pas de compatibilité couleur forte
        ' on valide ----------------------------------------
        If compatCl = CompatibiliteType.Absolue Then Return True

        ' A1 Absolue avec Absolue ---------------------------
        If (Jr1.PrefCl = PrefClType.BlancAbsolu And Jr2.PrefCl = PrefClType.BlancAbsolu) _
            Or (Jr1.PrefCl = PrefClType.NoirAbsolu And Jr2.PrefCl = PrefClType.NoirAbsolu) Then
            ' Two identical absolute preferences are refused whatever the counters say, because
            ' neither fiche can take the other colour.
            SuisseClass.Break(DebugInfoType.Message, 0, LevelNiveauType.Principal, True, Jr1.Info & " - " & Jr2.Info & " impossible blocage couleurs obligatoires", BreakPointType.Essai)
            Return False
        End If

        ' A2 Absolue avec Forte contraire -------------------
        If ((CInt(Jr1.PrefCl) >= 2 And CInt(Jr2.PrefCl) <= -2) _
            Or (CInt(Jr1.PrefCl) <= -2 And CInt(Jr2.PrefCl) >= 2)) Then
            ' Checked after A1, so opposite preferences of magnitude 2 or more always pass. For
            ' example, PrefCl values 2 and -3 are compatible without looking at any counter.
            Return True
        End If

        ' A3 Forte --------------------------------------
        ' ----------------------------------------
        If (CInt(Jr1.PrefCl) >= 2 And CInt(Jr2.PrefCl) >= 2) Then
            ' Both on the white side with magnitude 2 or more. A zero xBl refuses. Under Standard
            ' any positive xBl accepts. Otherwise the pair is accepted only when xBl exceeds xBlF:
            ' xBl 3 with xBlF 2 passes, xBl 2 with xBlF 2 is refused.
            If (compatCl = CompatibiliteType.Absolue) Then Return True
            If (xBl > 0) Then
                If (compatCl = CompatibiliteType.Standard) Then Return True
                If (xBl > xBlF) Then Return True
                SuisseClass.Break(DebugInfoType.Message, 0, LevelNiveauType.Principal, True, Jr1.Info & " - " & Jr2.Info & " préférences fortes conservées car il existe des faibles", BreakPointType.Essai)
                Return False
            Else
                SuisseClass.Break(DebugInfoType.Message, 0, LevelNiveauType.Principal, True, Jr1.Info & " - " & Jr2.Info & " Blocage couleur sans autorisation de x", BreakPointType.Essai)
                Return False
            End If
        End If

        ' A3 Forte --------------------------------------
        ' ----------------------------------------
        If (CInt(Jr1.PrefCl) <= -2 And CInt(Jr2.PrefCl) <= -2) Then
            ' Black-side counterpart of the block above, using xNr and xNrF with the same
            ' thresholds: a zero xNr refuses, Standard accepts any positive xNr, and otherwise xNr
            ' must exceed xNrF.
            If (compatCl = CompatibiliteType.Absolue) Then Return True
            If (xNr > 0) Then
                If (compatCl = CompatibiliteType.Standard) Then Return True
                If xNr > xNrF Then Return True
                SuisseClass.Break(DebugInfoType.Message, 0, LevelNiveauType.Principal, True, Jr1.Info & " - " & Jr2.Info & " préférences fortes conservées car il existe des faibles", BreakPointType.Essai)
                Return False
            Else
                SuisseClass.Break(DebugInfoType.Message, 0, LevelNiveauType.Principal, True, Jr1.Info & " - " & Jr2.Info & " Blocage couleur sans autorisation de x", BreakPointType.Essai)
                Return False
            End If
        End If

        ' A4 Faible contraire -------------------------------

        ' a) faible contraire
        If ((Jr1.PrefCl = PrefClType.BlancFaible And Jr2.PrefCl = PrefClType.NoirFaible)) Or ((Jr1.PrefCl = PrefClType.NoirFaible And Jr2.PrefCl = PrefClType.BlancFaible)) Then
            ' Opposite weak preferences are accepted under Standard. At any other level they are
            ' refused when either side's counter is positive and at least its F counterpart. For
            ' example, xBl 1 with xBlF 1 refuses, while xBl 0, xNr 2 and xNrF 3 accepts.
            If (compatCl = CompatibiliteType.Absolue) Or (compatCl = CompatibiliteType.Standard) Then Return True
            If ((xBl > 0 And xBl >= xBlF) Or (xNr > 0 And xNr >= xNrF)) Then
                SuisseClass.Break(DebugInfoType.Message, 0, LevelNiveauType.Principal, True, Jr1.Info & " - " & Jr2.Info & " préférence faible conservée pour table perturbée", BreakPointType.Essai)
                Return False
            Else
                Return True
            End If
        End If

        ' b) forte contraire avec faible
        If ((Jr1.PrefCl = PrefClType.BlancFaible And CInt(Jr2.PrefCl) < -1) Or (Jr2.PrefCl = PrefClType.BlancFaible And CInt(Jr1.PrefCl) < -1)) Then
            ' Weak white against a black-side value below -1, in either argument order. Only the
            ' white counters are consulted here. The next block handles weak black against a
            ' white-side value above 1 in the same way, using xNr and xNrF.
            If (compatCl = CompatibiliteType.Absolue) Or (compatCl = CompatibiliteType.Standard) Then Return True
            If (xBl > 0 And xBl >= xBlF) Then
                SuisseClass.Break(DebugInfoType.Message, 0, LevelNiveauType.Principal, True, Jr1.Info & " - " & Jr2.Info & " préférence faible conservée pour table perturbée", BreakPointType.Essai)
                Return False
            Else
                Return True
            End If
        End If
        If ((Jr1.PrefCl = PrefClType.NoirFaible And CInt(Jr2.PrefCl) > 1) Or (Jr2.PrefCl = PrefClType.NoirFaible And CInt(Jr1.PrefCl) > 1)) Then
            If (compatCl = CompatibiliteType.Absolue) Or (compatCl = CompatibiliteType.Standard) Then Return True
            If (xNr > 0 And xNr >= xNrF) Then
                SuisseClass.Break(DebugInfoType.Message, 0, LevelNiveauType.Principal, True, Jr1.Info & " - " & Jr2.Info & " préférence faible conservée pour table perturbée", BreakPointType.Essai)
                Return False
            Else
                Return True
            End If
        End If

        ' A5 Faible identique -------------------------------
        If (Jr1.PrefCl = PrefClType.BlancFaible And Jr2.PrefCl = PrefClType.BlancFaible) Then
            ' Both fiches weakly prefer white. A zero xBl refuses. Under Standard a positive xBl
            ' accepts. Otherwise the comparison runs the opposite way to A3: xBl above xBlF
            ' refuses and xBl at or below it accepts. For example, xBl 2 with xBlF 1 refuses,
            ' while xBl 1 with xBlF 1 accepts.
            If (compatCl = CompatibiliteType.Absolue) Then Return True
            If (xBl > 0) Then
                If (compatCl = CompatibiliteType.Standard) Then Return True
                If (xBl > xBlF) Then
                    SuisseClass.Break(DebugInfoType.Message, 0, LevelNiveauType.Principal, True, Jr1.Info & " - " & Jr2.Info & " préférence faible conservée pour table perturbée", BreakPointType.Essai)
                    Return False
                Else
                    Return True
                End If
            Else
                SuisseClass.Break(DebugInfoType.Message, 0, LevelNiveauType.Principal, True, Jr1.Info & " - " & Jr2.Info & " Blocage couleur sans autorisation de x", BreakPointType.Essai)
                Return False
            End If
        End If
        If (Jr1.PrefCl = PrefClType.NoirFaible And Jr2.PrefCl = PrefClType.NoirFaible) Then
            ' Weak black on both sides, judged with xNr and xNrF exactly as the weak white case
            ' above.
            If (compatCl = CompatibiliteType.Absolue) Then Return True
            If (xNr > 0) Then
                If (compatCl = CompatibiliteType.Standard) Then Return True
                If (xNr > xNrF) Then
                    SuisseClass.Break(DebugInfoType.Message, 0, LevelNiveauType.Principal, True, Jr1.Info & " - " & Jr2.Info & " préférence faible conservée pour table perturbée", BreakPointType.Essai)
                    Return False
                Else
                    Return True
                End If
            Else
                SuisseClass.Break(DebugInfoType.Message, 0, LevelNiveauType.Principal, True, Jr1.Info & " - " & Jr2.Info & " Blocage couleur sans autorisation de x", BreakPointType.Essai)
                Return False
            End If
        End If

        ' A6 Forte identique --------------------------------
        If CInt(Jr1.PrefCl) >= 1 And CInt(Jr2.PrefCl) >= 1 Then
            ' Reached by same-side pairs (both values at least 1) that no earlier rule matched.
            ' Any positive xBl accepts with no comparison against xBlF, and a zero xBl refuses.
            If (compatCl = CompatibiliteType.Absolue) Then Return True
            If (xBl > 0) Then
                Return True
            Else
                SuisseClass.Break(DebugInfoType.Message, 0, LevelNiveauType.Principal, True, Jr1.Info & " - " & Jr2.Info & " Blocage couleur sans autorisation de x", BreakPointType.Essai)
                Return False
            End If
        End If
        ' Black-side counterpart of the block above: both values at most -1, and any positive xNr
        ' accepts.
        If (CInt(Jr1.PrefCl) <= -1 And CInt(Jr2.PrefCl) <= -1) Then
            If (compatCl = CompatibiliteType.Absolue) Then Return True
            If (xNr > 0) Then
                Return True
            Else
                SuisseClass.Break(DebugInfoType.Message, 0, LevelNiveauType.Principal, True, Jr1.Info & " - " & Jr2.Info & " Blocage couleur sans autorisation de x", BreakPointType.Essai)
                Return False
            End If
        End If

        ' A7 Avec préférence nulle --------------------------
        If (Jr1.PrefCl = PrefClType.None Or Jr2.PrefCl = PrefClType.None) Then
            ' With a fiche that has no preference, the y counters decide. If Jr1 has none, Jr2's
            ' side needs a positive y counter on that side, and two fiches without preference need
            ' both yBl and yNr positive. The ElseIf covers the case where only Jr2 has none.
            If (compatCl = CompatibiliteType.Absolue) Then Return True
            If (Jr1.PrefCl = PrefClType.None) Then
                If (yBl > 0 And CInt(Jr2.PrefCl) > 0) _
                    Or (yNr > 0 And CInt(Jr2.PrefCl) < 0) _
                    Or (yBl > 0 And yNr > 0 And Jr2.PrefCl = PrefClType.None) Then
                    Return True
                Else
                    SuisseClass.Break(DebugInfoType.Message, 0, LevelNiveauType.Principal, True, Jr1.Info & " - " & Jr2.Info & " préférence nulle conservée pour couleur majoritaire", BreakPointType.Essai)
                    Return False
                End If
            ElseIf (Jr2.PrefCl = PrefClType.None) Then
                If (yBl > 0 And CInt(Jr1.PrefCl) > 0) _
                    Or (yNr > 0 And CInt(Jr1.PrefCl) < 0) Then
                    Return True
                Else
                    SuisseClass.Break(DebugInfoType.Message, 0, LevelNiveauType.Principal, True, Jr1.Info & " - " & Jr2.Info & " préférence nulle conservée pour couleur majoritaire", BreakPointType.Essai)
                    Return False
                End If
            End If
        End If

        ' Every combination that no rule above caught is accepted.
        Return True
    End Function

    ''' <summary>
    ''' Refuses only when Jr1 has strictly more points, so argument order matters. An Up mark on Jr1
    ''' is never examined, and equal points always pass. The B6 test runs only when FlMontantB6 is
    ''' Autorise, and the B5 test only when FlMontantB5 is.
    ''' </summary>
    Public Shared Function CompatibiliteFlotteurMontant(ByVal Jr1 As IFicheSuisse, ByVal Jr2 As IFicheSuisse, ByVal FlMontantB6 As PairingAutorisationType, ByVal FlMontantB5 As PairingAutorisationType) As Boolean
        If Jr1.Points > Jr2.Points And (FlMontantB6 = PairingAutorisationType.Autorise) AndAlso Jr2.FlotteurB6 = FlotteurType.Up Then
            SuisseClass.Break(DebugInfoType.Message, 0, LevelNiveauType.Principal, True, Jr1.Info & " - " & Jr2.Info & " blocage Flotteur B6", BreakPointType.Essai)
            Return False
        End If
        If Jr1.Points > Jr2.Points And (FlMontantB5 = PairingAutorisationType.Autorise) AndAlso Jr2.FlotteurB5 = FlotteurType.Up Then
            SuisseClass.Break(DebugInfoType.Message, 0, LevelNiveauType.Principal, True, Jr1.Info & " - " & Jr2.Info & " blocage Flotteur B5", BreakPointType.Essai)
            Return False
        End If
        Return True
    End Function
    Public Shared Function CompatibiliteProtection(ByVal Jr1 As IFicheSuisse, ByVal Jr2 As IFicheSuisse, ByVal flagProtection As PairingAutorisationType) As Boolean
        ' Refuses only when the flag is at least 1 and both fiches carry the same nonzero
        ' Protection value. Values 3 and 3 refuse, while 0 and 0, or 3 and 4, pass.
        If (CInt(flagProtection) >= 1) AndAlso (Jr1.Protection = Jr2.Protection) And (Jr1.Protection <> 0 Or Jr2.Protection <> 0) Then
            SuisseClass.Break(DebugInfoType.Message, 0, LevelNiveauType.Principal, True, Jr1.Info & " - " & Jr2.Info & " blocage Protection", BreakPointType.Essai)
            Return False
        End If
        Return True
    End Function

    Public Shared Function CompatibiliteExempt(ByVal Jr1 As IFicheSuisse, ByVal round As Integer) As Boolean
        ' The scan starts at round itself, so the game being paired now is checked as well as all
        ' earlier ones.
        For i As Integer = round To 1 Step -1
            ' Opponent Id 1 is the Id that AttribuerCouleur handles as its exempt case, so any
            ' such game blocks another exemption.
            If Jr1.GetPartie(i).Adv.ToInt = 1 Then
                SuisseClass.Break(DebugInfoType.Message, 0, LevelNiveauType.Principal, True, Jr1.Info & " ne peut pas être exempt", BreakPointType.Essai)
                Return False
            End If
            ' A PapiExempt result counts only on a game that is not in the VirtualPairing state.
            If (Not Jr1.GetPartie(i).State = PairingStateEnum.VirtualPairing) And Jr1.GetPartie(i).Res = ResEnum.PapiExempt Then
                SuisseClass.Break(DebugInfoType.Message, 0, LevelNiveauType.Principal, True, Jr1.Info & " ne peut pas être exempt", BreakPointType.Essai)
                Return False
            End If
        Next
        Return True
    End Function

    ' ******************************************
    Public Shared Sub AttribuerCouleur(ByVal Jr1 As IFicheSuisse, ByVal Jr2 As IFicheSuisse, ByVal round As Integer, ByVal defaultColorR1 As PairingsColorEnum)
        ' attribution des couleurs
        ' A0 Gestion de la ronde 1 --------------------------
        ' C'est un cas très spécifique qui n'est traité que dans ce cas
        ' attribution alternativement les couleurs blanc et noir
        ' avec les numéros d'appariement ...

        ' HO Cas Exempt --------------------------
        If Jr1.Id = 1 Then
            ' The exempt case comes before any round-1 or preference rule: the fiche with Id 1
            ' always gets black and its partner white.
            Jr1.GetPartie(round).Cl = PairingsColorEnum.Noir
            Jr2.GetPartie(round).Cl = PairingsColorEnum.Blanc
        ElseIf Jr2.Id = 1 Then
            Jr1.GetPartie(round).Cl = PairingsColorEnum.Blanc
            Jr2.GetPartie(round).Cl = PairingsColorEnum.Noir
        ElseIf round = 1 Then
            ' Round 1 --------------------------
            ' attribution alternativement les couleurs blanc et noirs
            ' avec les numéros d'appariement ...
            If Jr1.NrApp Mod 2 = 1 Then
                ' Round 1 alternates by pairing number. An odd NrApp takes defaultColorR1 (white
                ' unless it is Noir), and an even NrApp takes the other colour. With default
                ' Blanc, NrApp 3 gets white and NrApp 4 gets black.
                If defaultColorR1 = PairingsColorEnum.Noir Then
                    Jr1.GetPartie(round).Cl = PairingsColorEnum.Noir
                Else
                    Jr1.GetPartie(round).Cl = PairingsColorEnum.Blanc
                End If
            Else
                If defaultColorR1 = PairingsColorEnum.Noir Then
                    Jr1.GetPartie(round).Cl = PairingsColorEnum.Blanc
                Else
                    Jr1.GetPartie(round).Cl = PairingsColorEnum.Noir
                End If
            End If

            If Jr1.GetPartie(round).Cl = PairingsColorEnum.Blanc Then
                Jr2.GetPartie(round).Cl = PairingsColorEnum.Noir
            Else
                Jr2.GetPartie(round).Cl = PairingsColorEnum.Blanc
            End If
        Else

            ' From round 2 on, the fiche with the larger PrefCl value gets black. Jr1 at 2 and Jr2
            ' at -1 give delta 3, so Jr1 is black and Jr2 white. Equal values fall through to the
            ' colour history.
            Dim delta As Integer = CInt(Jr1.PrefCl) - CInt(Jr2.PrefCl)
            If delta > 0 Then
                Jr1.GetPartie(round).Cl = PairingsColorEnum.Noir
            ElseIf delta < 0 Then
                Jr1.GetPartie(round).Cl = PairingsColorEnum.Blanc
            ElseIf delta = 0 Then
                ' I1 Recherche de l'historique des couleurs --
                Dim dossier1 As String = String.Empty
                Dim dossier2 As String = String.Empty
                Dim i As Integer
                ' Histories keep only played games, B for white and N for black, in round order.
                ' Unplayed rounds are dropped rather than left as gaps.
                For i = 1 To round - 1
                    If Jr1.GetPartie(i).IsPlayed Then
                        If Jr1.GetPartie(i).Cl = PairingsColorEnum.Blanc Then
                            dossier1 &= "B"
                        End If
                        If Jr1.GetPartie(i).Cl = PairingsColorEnum.Noir Then
                            dossier1 &= "N"
                        End If
                    End If
                    If Jr2.GetPartie(i).IsPlayed Then
                        If Jr2.GetPartie(i).Cl = PairingsColorEnum.Blanc Then
                            dossier2 &= "B"
                        End If
                        If Jr2.GetPartie(i).Cl = PairingsColorEnum.Noir Then
                            dossier2 &= "N"
                        End If
                    End If
                Next
                ' Left padding with X aligns both strings on their most recent games. A fiche with
                ' a single white game before round 4 becomes XXB.
                dossier1 = dossier1.PadLeft(round - 1, "X"c)
                dossier2 = dossier2.PadLeft(round - 1, "X"c)

                ' I2 Recherche de la date de la couleur vide --
                For i = round - 1 To 1 Step -1
                    If dossier1.Substring(i - 1, 1) <> dossier2.Substring(i - 1, 1) Then
                        Exit For
                    End If
                Next
                If i > 0 Then
                    ' At a differing position at least one side has a real colour. If Jr1 has one,
                    ' Jr1 takes its opposite: BNB against BBB differs at position 2, where Jr1 had
                    ' N, so Jr1 gets white. If Jr1 shows X, Jr1 takes Jr2's colour there, so Jr2
                    ' gets the opposite of its own.
                    If dossier1.Substring(i - 1, 1) <> "X" Then
                        If dossier1.Substring(i - 1, 1) = "B" Then
                            Jr1.GetPartie(round).Cl = PairingsColorEnum.Noir
                        Else
                            Jr1.GetPartie(round).Cl = PairingsColorEnum.Blanc
                        End If
                    Else
                        If dossier2.Substring(i - 1, 1) = "B" Then
                            Jr1.GetPartie(round).Cl = PairingsColorEnum.Blanc
                        Else
                            Jr1.GetPartie(round).Cl = PairingsColorEnum.Noir
                        End If
                    End If
                Else
                    ' Identical histories are decided by rank. The higher fiche (more points, or
                    ' lower NrApp on equal points) gets black when Jr1's PrefCl is positive and
                    ' white otherwise. Because delta is 0, both fiches share that PrefCl.
                    If Jr1.Points > Jr2.Points Then
                        If CInt(Jr1.PrefCl) > 0 Then
                            Jr1.GetPartie(round).Cl = PairingsColorEnum.Noir
                        Else
                            Jr1.GetPartie(round).Cl = PairingsColorEnum.Blanc
                        End If
                    End If
                    If Jr1.Points < Jr2.Points Then
                        If CInt(Jr1.PrefCl) > 0 Then
                            Jr1.GetPartie(round).Cl = PairingsColorEnum.Blanc
                        Else
                            Jr1.GetPartie(round).Cl = PairingsColorEnum.Noir
                        End If
                    End If
                    If Jr1.Points = Jr2.Points Then
                        If Jr1.NrApp < Jr2.NrApp Then
                            If CInt(Jr1.PrefCl) > 0 Then
                                Jr1.GetPartie(round).Cl = PairingsColorEnum.Noir
                            Else
                                Jr1.GetPartie(round).Cl = PairingsColorEnum.Blanc
                            End If
                        Else
                            If CInt(Jr1.PrefCl) > 0 Then
                                Jr1.GetPartie(round).Cl = PairingsColorEnum.Blanc
                            Else
                                Jr1.GetPartie(round).Cl = PairingsColorEnum.Noir
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' Jr2 is set to the opposite of Jr1 after every branch, including the branches that
        ' already set it.
        If Jr1.GetPartie(round).Cl = PairingsColorEnum.Blanc Then
            Jr2.GetPartie(round).Cl = PairingsColorEnum.Noir
        Else
            Jr2.GetPartie(round).Cl = PairingsColorEnum.Blanc
        End If
    End Sub

    ' ******************************************
    Public Shared Sub Exchange(ByRef Jr1 As FicheClass, ByRef Jr2 As FicheClass)

        ' Only the callers' two variables are swapped through ByRef. Neither fiche's data changes.
        Dim f As FicheClass = Jr1
        Jr1 = Jr2
        Jr2 = f
    End Sub

End Class
End Namespace
