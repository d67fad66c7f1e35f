Option Explicit On 

Imports System.IO
Imports ADODB
Imports Papi.Commun

''' <summary>Moteur de calcul des appariements</summary>
Public Module Pairings

    ''' <summary>
    ''' Levels indexed directly by score (PtF) from 0 to LevelMax, so Lv(Pt - 1) is the next lower
    ''' score. Scores appear in the traces as Pt / 2: level 7 prints "3.5". Entries below LevelMin
    ''' exist but receive no players.
    ''' </summary>
    Public Lv() As SuperLevelClass
    ''' <summary>
    ''' Snapshots for the upper-level retry in Suisse. FirstPairingState and CurrentState hold level
    ''' Pt as it was just before its unpaired players were copied down. InitialState holds level Pt
    ''' - 1 before it received them. The retry restores them through Clone().
    ''' </summary>
    Friend SuperLevelFirstPairingState As SuperLevelClass
    Friend SuperLevelCurrentState As SuperLevelClass
    Friend SuperLevelInitialState As SuperLevelClass
    ''' <summary>
    ''' LevelMin and LevelMax start as the lowest and highest PtF in JOUEUR. During the search,
    ''' Suisse raises LevelMin when it merges the lowest level upward. It lowers LevelMax when the
    ''' top level ends with no pair.
    ''' </summary>
    Friend LevelMax As Integer    '#### Niveau Max d'appariement
    Friend LevelMin As Integer    '#### Niveau Min d'appariement
    ''' <summary>
    ''' Trace callback called directly, with no Nothing check, by every pairing step. It must be
    ''' assigned before Suisse runs; otherwise the first call throws and Suisse returns Erreur.
    ''' </summary>
    Public Info As DelegueInfo
    ''' <summary>
    ''' Read by the constructors of SuperLevelClass and SousLevelClass, so it must be set before
    ''' LireLevels builds the levels. It decides which retries and relaxations are allowed, and
    ''' which engine the sub-levels start with.
    ''' </summary>
    Friend Technique As PairingTechType
    ''' <summary>
    ''' Club protection settings, read only in the SousLevelClass constructor under the FIDE
    ''' technique. A nonzero Index switches protection on: Force 1 keeps it removable, any other
    ''' Force makes it absolute.
    ''' </summary>
    Friend Protect As Protection.ProtectionClass
    Friend FDebug As StreamWriter
    Friend Progress As ProgressBar
    ''' <summary>
    ''' Holds the VB Timer value (seconds since midnight) at the start of the search, or at the last
    ''' time-out warning. GestionTimePairing compares the elapsed time with TimePairingMaxi, 30
    ''' seconds unless changed.
    ''' </summary>
    Friend TimeDebutPairing As Double
    Friend TimePairingMaxi As Double = 30
    'Si le temps est dépassé alors une alerte est lancée
    Public NbrAvertissement As Object = 0
    Friend Trace As TraceType
    Friend MustWait As Boolean
    ''' <summary>
    ''' Count of pair tests made during the current search. SousLevelClass.Apparier increments it;
    ''' Suisse resets it.
    ''' </summary>
    Friend NbrEssais As Integer = 0
    Friend BreakPoint As BreakPointType
    Friend BreakLevel As Integer

    ''' <summary>
    ''' Module-wide swap buffer used by Exchange. Every swap in every sub-level goes through this
    ''' single variable.
    ''' </summary>
    Dim JrTmp As New JoueurApp()

    ''' <summary>
    ''' Works from the highest level down. Each level is paired, its unpaired players are copied
    ''' into the next lower level, and success at the lowest level triggers writing. A failing level
    ''' may first shrink its pair count, then ask the level above for another set of floaters. A
    ''' failing lowest level switches the direction to Up: it takes players from above until a
    ''' pairing is found or nothing is left above. Any exception, including an unset Info, ends with
    ''' Erreur.
    ''' </summary>
    Public Function Suisse(ByVal Round As Integer, ByVal RoundMax As Integer, ByRef Db As DbConnect) As PairingResultType
        Try
            ' #### Lecture de la table Joueur et constitution des groupes
            If Not CBool(LireLevels(Round, RoundMax, True, Db)) Then Return PairingResultType.Erreur

            ' #### Initialisations avant lancement
            TimeDebutPairing = Timer
            ' NbrEssais counts pair tests for this search only, so it is reset here together with
            ' the timer.
            NbrEssais = 0

            If Not Progress Is Nothing Then
                Progress.Minimum = 0
                ' The bar spans the number of levels. SuperLevelClass.Apparier sets it to LevelMax
                ' - PtsNatif, so it fills as the search moves down.
                Progress.Maximum = LevelMax - LevelMin
                Progress.Value = 0
            End If

            ' #### Variables locales
            Dim i As Integer
            ' Pt is the level being paired; it starts at the top. CurrentSens stays Down until the
            ' lowest level fails, and from then on stays Up for the rest of the search.
            Dim Pt As Integer = LevelMax
            Dim res As PairingResultType
            Dim CurrentSens As SensPairingType = SensPairingType.Down

            BreakPoint = BreakPointType.ToEnd
            Info(DebugInfoType.Debut, LevelMax, LvNiveauType.Principal, False, "Niveaux d'appariements constitués", BreakPointType.ToEnd)

            ' Boucle de traitement
            While 1 = 1

                ' Affichage du niveau en cours
                If Lv(Pt).P.Apparie = False Then
                    ' P.Apparie is False until the principal of this level has been paired once.
                    ' When the loop comes back to a level already paired, the second message is
                    ' traced.
                    Info(DebugInfoType.Level, Pt, LvNiveauType.Principal, False, "Premier essai du Niveau Complet " & Format(Pt / 2, "#0.0"), BreakPointType.ToGroupe)
                Else
                    Info(DebugInfoType.Level, Pt, LvNiveauType.Principal, False, "Nouvel essai du Niveau Complet " & Format(Pt / 2, "#0.0"), BreakPointType.Groupe)
                End If

                ' Niveau le plus haut -> on descend tous les joueurs inappariables
                If Pt = LevelMax Then
                    ' At the top level only, players with no possible opponent in their own level
                    ' are moved to the level just below before pairing. Lower levels receive this
                    ' treatment only in the failure branch below.
                    Lv(Pt).DescendreInappariables(Round)
                End If

                ' Appariement du niveau
                res = Lv(Pt).Apparier(CurrentSens)
                ' Annuler and Simplifier come from the time-out dialog in GestionTimePairing. They
                ' abort the whole search at once and are returned unchanged.
                If res = PairingResultType.Annuler Or res = PairingResultType.Simplifier Then Return res

                If res <> PairingResultType.Echec Then 'Niveau apparié
                    Info(DebugInfoType.Level, Pt, LvNiveauType.Principal, False, "Appariement du Niveau Complet " & Format(Pt / 2, "#0.0") & " Réussi", BreakPointType.GroupeReussi)
                ElseIf CurrentSens <> SensPairingType.Up AndAlso Not (Not Pt = LevelMax And Not Lv(Pt).NouvelEssaiNiveauSup = PairingAutorisationType.Interdit) AndAlso Pt <> LevelMin Then
                    'Echec de l'appariement du niveau, on repasse le pProv à Int(P.S1.Count / 2)
                    'sauf pour les grands niveaux
                    i = Lv(Pt).DescendreInappariables(Round)
                    ' This branch runs after a failure going Down, at the top level or where the
                    ' upper retry is forbidden, and never at the lowest level. Unpairable players
                    ' are sent down, then the pair count is cut to at most half the remaining
                    ' players and at least one below its old value. Example: S1 upper bound 7
                    ' after AllJoueurToS1 and pProv 3 gives Min(Int(3.5), 2) = 2. CalculerP keeps
                    ' a nonzero pProv going Down, so the new value holds on the retry.
                    Lv(Pt).P.pProv = CInt(System.Math.Min(Int(Lv(Pt).P.S1.GetUpperBound(0) / 2), Lv(Pt).P.pProv - 1))
                    'Si le niveau ne se retrouve pas vide, on recommence
                    If Not (Lv(Pt).P.pProv = 0 And i = 0) Then
                        ' The level is tried again with the smaller pair count. Only when no pair
                        ' is left and nobody was sent down does the code fall through, and then
                        ' every player of the level goes down.
                        Info(DebugInfoType.Level, Pt, LvNiveauType.Principal, False, "Niveau " & Format(Pt / 2, "#0.0") & "p passe à " & Lv(Pt).P.pProv, BreakPointType.GroupeReussi)
                        Continue While
                    End If

                End If

                ' A lower level that still fails may ask the level just above (Pt + 1) for a
                ' different set of floaters. This happens once, while its NouvelEssaiNiveauSup is
                ' Autorise.
                If res = PairingResultType.Echec Then
                    'Echec de l'appariement du niveau

                    'Echec de l'appariement du plus haut niveau, Nouvel essai
                    If Pt <> LevelMax AndAlso CurrentSens <> SensPairingType.Up Then
                        ' EnCours is written into the current object, which the next line replaces
                        ' with a clone of the saved state. The flag therefore does not survive in
                        ' Lv(Pt).
                        If Lv(Pt).NouvelEssaiNiveauSup = PairingAutorisationType.Autorise Then
                            Lv(Pt).NouvelEssaiNiveauSup = PairingAutorisationType.EnCours
                            ' Order matters. The lower level is reset to its state before it
                            ' received floaters, then Pt moves up and the upper level is reset to
                            ' its saved state. Both levels are thus back to the moment before the
                            ' floaters were copied down.
                            Lv(Pt) = SuperLevelInitialState.Clone() 'Restauration du niveau inférieur
                            Pt += 1
                            Lv(Pt) = SuperLevelCurrentState.Clone() 'Sauvegarde du niveau en cours
                            Info(DebugInfoType.Level, Pt, LvNiveauType.Principal, False, "Niveau " & Format((Pt - 1) / 2, "#0.0") & " inappariable, Nouvel essai du Niveau " & Format(Pt / 2, "#0.0"), BreakPointType.GroupeReussi)
                            'Si le principal ne peut pas démarrer, on revient au niveau précédent
                            res = Lv(Pt).ApparierFlotteurSuivant(CurrentSens)
                            ' ApparierFlotteurSuivant resumes the upper level's search until its
                            ' set of unpaired Refs changes. Any result other than Ok means no new
                            ' set exists.
                            If res <> PairingResultType.Ok Then
                                'On revient au premier état du niveau supérieur et on permettra plus le nouvel essai
                                Lv(Pt) = SuperLevelFirstPairingState.Clone()
                                Info(DebugInfoType.Level, Pt, LvNiveauType.Principal, False, "Plus de possibilité du Niveau " & Format(Pt / 2, "#0.0") & " récupération du premier éssai", BreakPointType.GroupeReussi)
                                Lv(Pt - 1) = SuperLevelInitialState.Clone()
                                Lv(Pt - 1).NouvelEssaiNiveauSup = PairingAutorisationType.Interdit
                            Else
                                ' On success, the new upper state becomes the current snapshot;
                                ' this assignment is by reference, without Clone. Its new floaters
                                ' are copied down and the loop resumes on the lower level in the
                                ' same direction.
                                SuperLevelCurrentState = Lv(Pt)
                                DescendreNiveau(Pt)
                                Continue While
                            End If

                        End If
                    End If
                End If

                'Passage au niveau inférieur
                If Pt <> LevelMin Then

                    'Le niveau inférieur devient le niveau courant
                    SuperLevelFirstPairingState = Lv(Pt).Clone()
                    ' The snapshots are taken before DescendreNiveau changes both Lv(Pt - 1) and
                    ' Pt, since the retry branch above needs both levels as they were before the
                    ' copy.
                    SuperLevelCurrentState = Lv(Pt).Clone()
                    SuperLevelInitialState = Lv(Pt - 1).Clone()

                    DescendreNiveau(Pt)

                    'Evite les doublons de niveaux avec nouvel essais
                    If Lv(Pt + 1).P.pProv = 0 And Lv(Pt + 1).R.pProv = 0 Then
                        ' If the level just left made no pair in either sub-level, all its players
                        ' went down, and asking it for other floaters cannot help. When that level
                        ' was the top, LevelMax follows down. The current level is then treated as
                        ' the top, which also makes DescendreInappariables run on it next time
                        ' round.
                        Lv(Pt).NouvelEssaiNiveauSup = PairingAutorisationType.Interdit
                        If Pt + 1 = LevelMax Then LevelMax = Pt
                    End If

                Else
                    ' This is the lowest level. Success here means every level from LevelMax to
                    ' LevelMin holds its pairs, so they can all be written.
                    If res = PairingResultType.Ok Then
                        'Dernier niveau apparié : écriture des appariements
                        Info(DebugInfoType.Fin, 0, LvNiveauType.Principal, False, "Cliquez sur Ecrire pour valider cet appariement", BreakPointType.ToEnd)
                        res = EcrireLevels(Db, Round)
                        Return res
                    End If
                    'Appariement impossible, on remonte
                    CurrentSens = SensPairingType.Up
                    ' Pt equal to both LevelMin and LevelMax means there is no level left to take
                    ' players from, so the search ends with Echec.
                    If Pt = LevelMax Then Return PairingResultType.Echec 'Remontée au dela du dernier niveau : Echec
                    Lv(Pt).InitialiserRemontee()
                    Lv(Pt).P.AllJoueurToS1() 'Tous les joueurs apparié dans P.S1()
                    IntegrerResiduel(Pt, Pt)
                    ' The upper level's residual pairs are pulled down first. Only when it has
                    ' none is the whole lowest level merged upward by RemonterNiveau. That call
                    ' also raises LevelMin, so Pt stays equal to LevelMin and this branch is
                    ' reached again on failure.
                    If Lv(Pt + 1).R.pProv > 0 Then
                        'Regroupement du niveau résiduel Pt+1
                        IntegrerResiduel(Pt, Pt + 1)
                        Info(DebugInfoType.Level, Pt, LvNiveauType.Principal, False, "Niveau " & Format(Pt / 2, "#0.0") & " inappariable, regroupement du résiduel " & Format((Pt + 1) / 2, "#0.0"), BreakPointType.GroupeReussi)
                    Else
                        RemonterNiveau(Pt)
                        Lv(Pt).InitialiserRemontee()
                        Info(DebugInfoType.Level, Pt, LvNiveauType.Principal, False, "Niveau " & Format((Pt - 1) / 2, "#0.0") & " inappariable, regroupement dans le Niveau " & Format(Pt / 2, "#0.0"), BreakPointType.GroupeReussi)
                    End If
                End If
            End While

        Catch ex As Exception
            ' Any exception raised anywhere in the search ends it here with Erreur, including an
            ' index error or a call to an unassigned Info.
            Return PairingResultType.Erreur
        Finally
        End Try

    End Function

    ''' <summary>
    ''' Appends to P.S1 of level Pt - 1 every player of level Pt that sits beyond a pair count: P.S2
    ''' after P.pProv, then R.S2 and R.S1 after R.pProv. These are the places where Apparier and
    ''' Principal2Residuel leave unpaired players. The source arrays keep their entries. Pt is ByRef
    ''' and is decremented, so the caller continues on the lower level. Example: P.pProv 3 with P.S2
    ''' upper bound 4 copies only P.S2(4) down.
    ''' </summary>
    Private Function DescendreNiveau(ByRef Pt As Integer) As Boolean
        Try
            Dim x, y As Integer

            y = Lv(Pt).P.S2.GetUpperBound(0)
            For x = Lv(Pt).P.pProv + 1 To y
                Lv(Pt - 1).P.AddJoueurToS1(Lv(Pt).P.S2(x))
            Next
            y = Lv(Pt).R.S2.GetUpperBound(0)
            For x = Lv(Pt).R.pProv + 1 To y
                Lv(Pt - 1).P.AddJoueurToS1(Lv(Pt).R.S2(x))
            Next
            y = Lv(Pt).R.S1.GetUpperBound(0)
            For x = Lv(Pt).R.pProv + 1 To y
                Lv(Pt - 1).P.AddJoueurToS1(Lv(Pt).R.S1(x))
            Next

            Pt -= 1
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Puts the first R.pProv pairs of level RPt's residual, both sides, into P.S1 of level PPt.
    ''' That residual is then reset to its index-0 slot with pProv 0. Suisse calls it with PPt = RPt
    ''' to fold a level's own residual back into the principal. It calls it with RPt = PPt + 1 to
    ''' pull the upper level's residual pairs down during the Up phase.
    ''' </summary>
    Private Function IntegrerResiduel(ByVal PPt As Integer, ByVal RPt As Integer) As Boolean
        Try
            Dim x As Integer
            'on intégre le niveau résiduel de RPt dans le niveau principal du niveau PPt
            For x = 1 To Lv(RPt).R.pProv
                Lv(PPt).P.AddJoueurToS1(Lv(RPt).R.S1(x))
                Lv(PPt).P.AddJoueurToS1(Lv(RPt).R.S2(x))
            Next
            ' The unpaired ones went down with DescendreNiveau: the residual is emptied.
            ReDim Lv(RPt).R.S1(0)
            ReDim Lv(RPt).R.S2(0)
            Lv(RPt).R.pProv = 0
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Merges level Pt into Pt + 1. The upper level's S2 is cut back to its pairs, its S2 is folded
    ''' into S1, and every player of level Pt is appended. Pt is ByRef and becomes Pt + 1, and
    ''' LevelMin follows it, so the merged level is the new lowest level. Any exception is ignored
    ''' and leaves the level partly merged.
    ''' </summary>
    Public Function RemonterNiveau(ByRef Pt As Integer) As Boolean
        Try
            Dim x As Integer

            'On remplace le niveau inappariable Pt par le niveau supérieur (ie plus haut) Pt+1
            ReDim Preserve Lv(Pt + 1).P.S2(Lv(Pt + 1).P.pProv)
            Lv(Pt + 1).P.AllJoueurToS1() 'passage de tous les joueurs de S2 dans S1
            For x = 1 To Lv(Pt).P.S1.GetUpperBound(0)
                Lv(Pt + 1).P.AddJoueurToS1(Lv(Pt).P.S1(x))
            Next
            Pt = Pt + 1
            LevelMin = Pt
            Lv(Pt).R.pProv = 0
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Creates one SuperLevelClass per score from 0 to the highest PtF. Each selected player is
    ''' then appended to P.S1 of the level matching his PtF, after the placeholder at index 0.
    ''' LevelMin and LevelMax are taken over the whole table, before the filters below apply.
    ''' Returns True, or shows the error message and returns False.
    ''' </summary>
    Public Function LireLevels(ByVal Round As Integer, ByVal RoundMax As Integer, ByVal ReadyOnly As Boolean, ByVal Db As DbConnect) As Object
        Dim r As New XRecordset()
        Try
            'Calcul du niveau min
            r.OpenReadOnly("SELECT TOP 1 PtF FROM JOUEUR ORDER BY PtF", Db)
            LevelMin = CInt(r.GetStr("PtF"))
            r.Close()
            r.OpenReadOnly("SELECT TOP 1 PtF FROM JOUEUR ORDER BY PtF DESC", Db)
            LevelMax = CInt(r.GetStr("PtF"))
            r.Close()

            'Redimensionnement du tableau des niveaux pour ne tenir compte que des niveaux existants
            ReDim Lv(LevelMax)

            ' # Initialisations
            Dim Pt As Integer
            For Pt = 0 To LevelMax
                Lv(Pt) = New SuperLevelClass(Round, RoundMax, Pt)
            Next

            ' # Lecture de la table joueur et constitution des niveaux principaux
            Dim Sql As String = "SELECT * FROM JOUEUR WHERE Rd" & Format(Round, "00") & "Cl <> 'F' AND Ref > 1 ORDER BY PtF Desc, Nr"
            ' The round column name is built from the round number, e.g. round 3 reads Rd03Cl. By
            ' default any row not marked 'F' is taken; ReadyOnly keeps only rows marked 'R'. Ref >
            ' 1 leaves out Ref 1, which the engine uses for the bye.
            If ReadyOnly Then
                Sql = "SELECT * FROM JOUEUR WHERE Rd" & Format(Round, "00") & "Cl = 'R' AND Ref > 1 ORDER BY PtF DESC, Nr"
            End If
            r.OpenReadOnly(Sql, Db)
            While Not r.EOF
                Pt = r.GetInt("PtF")
                With Lv(Pt).P
                    ' Each row grows S1 by one slot and fills the new last slot. Rows come ordered
                    ' by PtF descending then Nr, so players keep that order inside each level.
                    ReDim Preserve .S1(.S1.GetUpperBound(0) + 1)
                    .S1(.S1.GetUpperBound(0)) = New JoueurApp()
                    .S1(.S1.GetUpperBound(0)).Read(r, Round)
                    r.MoveNext()
                End With

            End While
            Return True

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        Finally
            r.CloseIfOpen()
            r = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Writes the pairs of every level from LevelMax down to LevelMin, principal then residual,
    ''' through one read-write recordset on JOUEUR. In round 1 the user chooses whether player 1 has
    ''' white, giving "B" or "N" for AttribuerCouleur. In later rounds ColorRd1 stays unset and
    ''' AttribuerCouleur does not read it. A failed write returns Echec; any other exception cancels
    ''' the pending update and returns Erreur.
    ''' </summary>
    Private Function EcrireLevels(ByRef Db As DbConnect, ByVal Round As Integer) As PairingResultType
        Dim Tb As New XRecordset
        Try
            Dim Pt As Integer
            Dim ColorRd1 As String
            If Round = 1 Then
                If MsgBox("Le joueur 1 a-t-il les blancs ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    ColorRd1 = "B"
                Else
                    ColorRd1 = "N"
                End If
            End If

            Tb.OpenReadWrite("JOUEUR", Db)
            For Pt = LevelMax To LevelMin Step -1
                If Not Lv(Pt).P.WriteToRecordset(Tb, Round, ColorRd1) Then
                    Throw New DataAccessErrorException()
                End If
                If Not Lv(Pt).R.WriteToRecordset(Tb, Round, ColorRd1) Then
                    Throw New DataAccessErrorException()
                End If
            Next
            Tb.CloseIfOpen()

            'Vérif
            Tb.OpenReadOnly("SELECT Count(*) AS NonApparies" & _
                                " FROM JOUEUR " & _
                                " WHERE Rd" & Format(Round, "00") & "Cl='R'", Db)
            ' After writing, every selected player should have B or N for this round. Any row
            ' still marked 'R' means someone was left out, reported as Erreur.
            If Tb.GetInt("NonApparies") > 0 Then
                Throw New EngineErrorException()
            End If

            Return PairingResultType.Ok
        Catch eda As DataAccessErrorException
            Return PairingResultType.Echec
        Catch ee As EngineErrorException
            Return PairingResultType.Erreur
        Catch ex As Exception
            If Tb.State = ADODB.ObjectStateEnum.adStateOpen Then Tb.CancelUpdate()
            Return PairingResultType.Erreur
        Finally
            Tb.CloseIfOpen()
        End Try
    End Function

#Region " Classes "
    ''' <summary>
    ''' Classe conteneur des SuperLevel
    ''' </summary>
    Public Class SuperLevelClass
        Implements System.ICloneable

        ''' <summary>
        ''' PtsNatif is the score of the level and equals its index in Lv. Players in P.S1 with more
        ''' points than this came down from higher levels, which CalculerP counts as Up.
        ''' </summary>
        Friend PtsNatif As Integer 'Nombre de pts associés au niveau principal
        Friend Round As Integer
        ''' <summary>
        ''' NouvelEssaiPrincipal says whether a failing residual may ask the principal for other
        ''' floaters. NouvelEssaiNiveauSup says whether this level, when it fails in Suisse, may ask
        ''' the level above. Both move from Autorise to EnCours to Interdit as retries are used up.
        ''' </summary>
        Friend NouvelEssaiPrincipal As PairingAutorisationType
        Friend NouvelEssaiNiveauSup As PairingAutorisationType

#Region " Niveaux principaux et résiduels "
        ''' <summary>
        ''' P and R are created by field initialisers before the constructor body runs, each holding
        ''' Me as Parent. The constructor then adjusts their flags for the last round.
        ''' </summary>
        Friend P As New SousLevelPrincipalClass(Me) 'Le Lvl Principal
        Friend R As New SousLevelResiduelClass(Me)  'Le SubNiveau Résiduel
        ''' <summary>
        ''' Snapshots of the principal kept by Apparier: its first successful pairing and its latest
        ''' one. They let a failing residual restart the principal search, or fall back to the first
        ''' result when no other floaters exist.
        ''' </summary>
        Private PrincipalFirstPairingState As SousLevelPrincipalClass
        Private PrincipalCurrentState As SousLevelPrincipalClass

        Public Sub New(ByVal round As Integer, ByVal roundMax As Integer, ByVal ptsNatif As Integer)
            Me.PtsNatif = ptsNatif
            Me.Round = round

            ' FIDE allows both kinds of retry, Mixte only the principal retry, and Simplifie
            ' neither.
            Select Case Technique
                Case PairingTechType.FIDE
                    'Le nouvel essai du niveau principal est décidé dans SousLevelClass.Apparier()
                    Me.NouvelEssaiNiveauSup = PairingAutorisationType.Autorise
                    Me.NouvelEssaiPrincipal = PairingAutorisationType.Autorise
                Case PairingTechType.Mixte
                    Me.NouvelEssaiNiveauSup = PairingAutorisationType.Interdit
                    Me.NouvelEssaiPrincipal = PairingAutorisationType.Autorise
                Case PairingTechType.Simplifie
                    Me.NouvelEssaiNiveauSup = PairingAutorisationType.Interdit
                    Me.NouvelEssaiPrincipal = PairingAutorisationType.Interdit
            End Select

            'Cas particulier : Dernier groupe du tournoi
            'On tripple de couleur
            If round = roundMax And ptsNatif > round Then
                ' Last round only, for levels whose index exceeds the round number. Example: in
                ' round 9 of 9, levels 10 and up, printed 5.0 and up, qualify. For these, colour
                ' tripling is allowed in both sub-levels and every floater restriction is lifted.
                P.TriplerCouleur = PairingAutorisationType.Autorise
                R.TriplerCouleur = PairingAutorisationType.Autorise
                'On supprime tous les flotteurs
                P.FlDescendantB5 = PairingAutorisationType.Interdit
                R.FlDescendantB5 = PairingAutorisationType.Interdit
                P.FlDescendantB6 = PairingAutorisationType.Interdit
                R.FlDescendantB6 = PairingAutorisationType.Interdit
                P.FlMontantB5 = PairingAutorisationType.Interdit
                R.FlMontantB5 = PairingAutorisationType.Interdit
                P.FlMontantB6 = PairingAutorisationType.Interdit
                R.FlMontantB6 = PairingAutorisationType.Interdit
            End If

        End Sub

#End Region

        Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
            Return Clone()
        End Function

        ''' <summary>
        ''' Memberwise copy with P and R cloned, so the player arrays are separate but the JoueurApp
        ''' objects are shared. Any change to a player, such as a colour written for the round,
        ''' shows in every copy. The principal snapshots stay shared references. The cloned P and R
        ''' keep Parent pointing at the source object.
        ''' </summary>
        Friend Function Clone() As SuperLevelClass
            Dim o As SuperLevelClass
            o = CType(Me.MemberwiseClone(), SuperLevelClass)
            o.P = CType(P.Clone(), SousLevelPrincipalClass)
            o.R = CType(R.Clone(), SousLevelResiduelClass)
            Return o
        End Function

        ''' <summary>
        ''' Pairs the whole level. The principal is built on the first call and paired with criteria
        ''' relaxed step by step. When more than one player is left, a residual is built from the
        ''' leftovers and paired. A failing residual may trigger a new principal pairing with
        ''' different floaters. Once that is exhausted, the residual gets colour relaxations, and
        ''' finally its pair count drops one at a time so its lowest pairs float down. Going Up, the
        ''' principal result is returned without a residual.
        ''' </summary>
        Public Function Apparier(ByVal sensPairing As SensPairingType) As PairingResultType

            If Not Progress Is Nothing Then Progress.Value = LevelMax - PtsNatif

            'Constitution du niveau principal
            If P.Apparie = False Then
                P.CalculerP(sensPairing)
                P.TablesPerturbees()
                P.OrganiserGroupes(sensPairing)
            End If

            Dim res As PairingResultType
            'Appariement du niveau principal
            If R.pProv = 0 Then
                Info(DebugInfoType.Groupe, PtsNatif, LvNiveauType.Principal, False, "Constitution du Niveau Principal " & Format(PtsNatif / 2, "0.0"), BreakPointType.Toujours)

                ' Captured so the first success is saved only once: PrincipalFirstPairingState
                ' gets its snapshot only when this very call turned P from unpaired to paired.
                Dim AvaitEteApparie As Boolean = P.Apparie
                res = P.ApparierPrincipalComplet(sensPairing)
                If res <> PairingResultType.Ok Then
                    Return res
                ElseIf sensPairing = SensPairingType.Up Then
                    Return res
                End If

                'Ajout d'un premier essai
                If P.Apparie <> AvaitEteApparie Then PrincipalFirstPairingState = CType(Me.P.Clone, SousLevelPrincipalClass)

                'Sauvegarde de l'état non conliquant du niveau
                PrincipalCurrentState = CType(Me.P.Clone, SousLevelPrincipalClass)

                ' At most one player beyond the pairs (e.g. pProv 3 and S2 upper bound 4) needs no
                ' residual. That single leftover floats down through DescendreNiveau.
                If P.S2.GetUpperBound(0) <= P.pProv + 1 Then Return res

                'Le Niveau résiduel est créé à partir du principal
                Principal2Residuel()
                R.CalculerP(sensPairing)
                R.TablesPerturbees()
                R.OrganiserGroupes(sensPairing)
            End If

            'Appariement du niveau résiduel
            While 1 = 1
                ' Each pass re-runs the residual with whatever was changed at the end of the
                ' previous pass: a new principal, raised x counts, tripling, or one pair fewer.
                Info(DebugInfoType.Groupe, PtsNatif, LvNiveauType.Residuel, False, "Constitution du Niveau Résiduel " & Format(PtsNatif / 2, "0.0"), BreakPointType.LevelReussi)
                res = R.ApparierComplet(sensPairing)

                'L'appariement du résiduel a réussi
                If res <> PairingResultType.Echec Then
                    Return res 'On a fini
                End If

                'On tente un nouvel essai du principal
                If NouvelEssaiPrincipal <> PairingAutorisationType.Interdit Then
                    'Restauration du principal
                    P = CType(PrincipalCurrentState.Clone, SousLevelPrincipalClass)
                    'Survalidation uniquement pour la boucle du Level suivant
                    NouvelEssaiPrincipal = PairingAutorisationType.EnCours
                    Info(DebugInfoType.Level, PtsNatif, LvNiveauType.Principal, False, "Echec du Résiduel " & Format(PtsNatif / 2, "#0.0") & ": Nouvel essai du Niveau Principal", BreakPointType.LevelReussi)
                    'On cherche un nouveau flotteur B6 et B5
                    'Si échec alors on récupère le premier état non conliquant
                    'et on devra pas revenir sur la boucle du Principal
                    res = P.ApparierFlotteurSuivant(sensPairing)
                    ' Ok gives a principal with other floaters. Echec means no other set exists,
                    ' so the first principal pairing is restored and further principal retries are
                    ' barred. In both cases the residual is rebuilt from the new leftovers and the
                    ' loop tries again.
                    If res = PairingResultType.Ok Or res = PairingResultType.Echec Then
                        If res = PairingResultType.Echec Then
                            P = CType(PrincipalFirstPairingState.Clone, SousLevelPrincipalClass)
                            Info(DebugInfoType.Level, PtsNatif, LvNiveauType.Principal, False, "Plus de possibilité du Principal " & Format(PtsNatif / 2, "#0.0") & ": Récupération du premier essai", BreakPointType.LevelReussi)
                            NouvelEssaiPrincipal = PairingAutorisationType.Interdit
                        End If
                        PrincipalCurrentState = CType(P.Clone, SousLevelPrincipalClass)
                        Principal2Residuel()
                        R.TablesPerturbees()
                        R.CalculerP(sensPairing)
                        R.OrganiserGroupes(sensPairing)
                    Else
                        Return res 'Erreur
                    End If

                Else 'Echec complet
                    If res <> PairingResultType.Echec Then Return res
                    'Compensation des joueurs en x
                    If Technique <> PairingTechType.Simplifie Then
                        ' Residual colour relaxation: one more table with two players of the same
                        ' colour side is tolerated on each side, while xBl + xNr stays within
                        ' R.pProv + 1. R.Apparier restarts its working counters from xBl and xNr,
                        ' so the next pass uses the raised values. Example from 0 with R.pProv 2:
                        ' (1,1) passes since 2 <= 3, and (2,2) stops since 4 > 3.
                        R.xBl += 1
                        R.xNr += 1
                        If R.xBl + R.xNr <= R.pProv + 1 Then
                            Info(DebugInfoType.Level, PtsNatif, LvNiveauType.Principal, False, "Niveau résiduel " & Format(PtsNatif / 2, "#0.0") & " xBl passe à " & R.xBl & " et xNr passe à " & R.xNr, BreakPointType.Level)
                            Continue While
                        End If

                    End If

                    'Triplement des couleurs
                    If res <> PairingResultType.Echec Then Return res
                    'C'est la 2ème boucle on annule
                    If R.TriplerCouleur = PairingAutorisationType.EnCours Then R.TriplerCouleur = PairingAutorisationType.Interdit
                    'Triplement des couleurs autorisé
                    If R.TriplerCouleur <> PairingAutorisationType.Interdit Then
                        ' Tripling is tried once. EnCours makes R.Apparier switch to
                        ' CompatType.Absolue, and a second failure turns the flag to Interdit.
                        R.TriplerCouleur = PairingAutorisationType.EnCours
                        Info(DebugInfoType.Level, PtsNatif, LvNiveauType.Principal, False, "Niveau résiduel " & Format(PtsNatif / 2, "#0.0") & " essai avec triplement des couleurs", BreakPointType.Level)
                    Else
                        ' Last resort, not at the lowest level nor going Up: one residual pair
                        ' fewer. Its last S1 and S2 players then stay unpaired and DescendreNiveau
                        ' sends them down. Reaching 0 pairs counts as success, with the whole
                        ' residual floating down.
                        If PtsNatif = LevelMin Or sensPairing = SensPairingType.Up Then Return res
                        R.pProv = R.pProv - 1
                        If R.pProv = 0 Then Return PairingResultType.Ok
                    End If

                End If 'End Appariement
            End While
        End Function

        ''' <summary>
        ''' Resumes the whole-level search until the sorted Refs of its unpaired players differ from
        ''' the current ones. With only the 0 placeholder in T1 there is no floater to change, so
        ''' Echec is returned. Each Apparier call continues from the previous solution because the
        ''' sub-levels keep Apparie True. Any result other than Ok ends the loop and is returned.
        ''' </summary>
        Friend Function ApparierFlotteurSuivant(ByVal sensPairing As SensPairingType) As PairingResultType
            'Appariement : Rechercher le nouveau flotteur suivant
            'Impasse pour passer à une autre combinaison si première combinaison insatisfaisante
            Dim T1() As Integer
            Dim T2() As Integer

            GetFlotteurs(T1)

            'Si pas assez de flotteur impossible de repartir dans une nouvelle combinaison
            If T1.GetUpperBound(0) = 0 Then Return PairingResultType.Echec

            'Boucle de recherche du prochain T2 différent du T1
            While 1 = 1
                'On libère tout le niveau et ses résidus
                Dim res As PairingResultType = Apparier(sensPairing)
                If res <> PairingResultType.Ok Then Return res

                'Comparaison T1 et T2
                GetFlotteurs(T2)

                If CompareTableaux(T1, T2) = False Then
                    Return PairingResultType.Ok
                End If
                Info(DebugInfoType.Level, PtsNatif, LvNiveauType.Principal, False, "l'éssai du Niveau " & Format(PtsNatif / 2, "#0.0") & " n'a pas produit du nouveaux flotteurs, nouvelle tentative", BreakPointType.Level)
            End While
        End Function

        ''' <summary>
        ''' Concatenates the unpaired Refs of P (with its 0 at index 0) and of R (skipping R's index
        ''' 0), then sorts. CompareTableaux therefore compares the two sets of floaters whatever
        ''' sub-level or slot each one sits in.
        ''' </summary>
        Friend Sub GetFlotteurs(ByRef T() As Integer)
            Dim i As Integer
            Dim T2() As Integer

            P.GetFlotteurs(T)
            R.GetFlotteurs(T2)
            For i = 1 To T2.GetUpperBound(0)
                ReDim Preserve T(T.GetUpperBound(0) + 1)
                T(T.GetUpperBound(0)) = T2(i)
            Next i

            Array.Sort(T)

        End Sub

        ''' <summary>
        ''' Prepares a level for the Up phase. The next Apparier rebuilds the principal, the
        ''' principal's floater restrictions are lifted, and the upper-level retry is barred. Colour
        ''' compatibility goes back to Standard, or Absolue under Simplifie.
        ''' </summary>
        Friend Sub InitialiserRemontee()
            P.Apparie = False
            P.FlDescendantB5 = PairingAutorisationType.Interdit
            P.FlDescendantB6 = PairingAutorisationType.Interdit
            P.FlMontantB5 = PairingAutorisationType.Interdit
            P.FlMontantB6 = PairingAutorisationType.Interdit
            NouvelEssaiNiveauSup = PairingAutorisationType.Interdit
            P.CompatCl = CompatType.Standard
            If Technique = PairingTechType.Simplifie Then P.CompatCl = CompatType.Absolue
        End Sub

        'Descend les joueurs inappariables dans le niveau inférieur
        'Retourne le nombre de joueurs descendus
        Public Function DescendreInappariables(ByVal Round As Integer) As Integer
            ' Repeatedly asks EstAppariable for a player with no possible opponent in this level.
            ' That player is appended to P.S1 of level PtsNatif - 1 and removed here, the last
            ' player taking his slot. The number of players moved is returned. The move goes
            ' through Lv(PtsNatif), so this object must be the one stored there, and a lower level
            ' must exist when anyone has to move.
            Dim Ret As Integer
            Dim Pt As Integer = Me.PtsNatif
            Dim ct As Integer = 0
            Dim Nom As String

            ' Passage de tous les joueurs en S1
            P.AllJoueurToS1()

            While 1 = 1
                ' A negative result means every remaining player has at least one possible
                ' opponent, so the loop ends with the count so far.
                Ret = P.EstAppariable(Round)

                ' Plus de joueur inappariable
                If Ret < 0 Then
                    Return ct
                End If

                ' Sauvegarde du nom du joueur pour le message de fin
                ct += 1
                Nom = P.S1(Ret).NomComplet
                ' Déplacement du joueur

                Lv(Pt - 1).P.AddJoueurToS1(Lv(Pt).P.S1(Ret))
                ' Suppression le joueur de ce level
                Lv(Pt).P.RemoveJoueurFromS1(Ret)

                Info(DebugInfoType.Groupe, PtsNatif, LvNiveauType.Principal, False, Nom & " est descendu dans le niveau " & Format((Pt - 1) / 2, "#0.0"), BreakPointType.GroupeReussi)
                ' An emptied level ends the loop at once. EstAppariable would return -1 on an
                ' empty S1 anyway.
                If Lv(Pt).P.S1.GetUpperBound(0) = 0 Then Return ct
            End While

        End Function

        ''' <summary>
        ''' Splits the principal after pairing. P.S2 leftovers beyond pProv are moved into P.S1 and
        ''' P.S2 is cut to pProv; then everything in P.S1 beyond pProv goes to R.S1 and P.S1 is cut
        ''' to pProv. Example: pProv 3, P.S1 1..3 and P.S2 1..5 gives R.S1 = old P.S2(4), P.S2(5).
        ''' R.S1 and R.S2 are first reduced to their index-0 slot.
        ''' </summary>
        Private Function Principal2Residuel() As Object
            Dim i As Integer

            'On créer la structure minimale du résiduel
            ReDim Preserve R.S1(0)
            ReDim Preserve R.S2(0)
            'On replace le reste de S2 du Principal dans S1
            For i = P.pProv + 1 To P.S2.GetUpperBound(0)
                P.AddJoueurToS1(P.S2(i))
            Next i
            ReDim Preserve P.S2(P.pProv)
            'Mise en résidu des groupes
            For i = P.pProv + 1 To P.S1.GetUpperBound(0)
                R.AddJoueurToS1(P.S1(i))
            Next i
            ReDim Preserve P.S1(P.pProv)
        End Function

#Region " Classes des SubLevels principaux et résiduels "

        Friend Class SousLevelPrincipalClass
            Inherits SousLevelClass

            Public Sub New(ByRef parent As SuperLevelClass)
                MyBase.New(LvNiveauType.Principal, parent)
            End Sub

            ''' <summary>
            ''' Runs the generic relaxation loop, then relaxes further for the principal only, in
            ''' this order. First the upward-floater B6 rule is dropped, then the B5 rule. Next, one
            ''' more same-colour table per colour is allowed, with both floater rules restored.
            ''' Last, colour tripling is tried once. Example for the x step from 0 with pProv 4:
            ''' (0,0) becomes (1,1) becomes (2,2), and stops there since 2 + 2 + 1 &gt; 4.
            ''' </summary>
            Friend Function ApparierPrincipalComplet(ByVal sensPairing As SensPairingType) As PairingResultType
                'Essai avec les flotteurs montant
                Dim FlMontantB5_Sav As PairingAutorisationType = Me.FlMontantB5
                Dim FlMontantB6_Sav As PairingAutorisationType = Me.FlMontantB6
                Dim res As PairingResultType
                While 1 = 1
                    res = MyBase.ApparierComplet(sensPairing)
                    If res <> PairingResultType.Echec Then Return res 'Appariement réussi
                    'Suppression du flotteur montant B6
                    If Me.FlMontantB6 <> PairingAutorisationType.Interdit Then
                        Me.FlMontantB6 = PairingAutorisationType.Interdit
                        Info(DebugInfoType.Groupe, Me.Parent.PtsNatif, LvNiveauType.Principal, False, "Niveau principal " & Format(Me.Parent.PtsNatif / 2, "#0.0") & " Suppression du critere Flotteur montant B6", BreakPointType.Level)
                    ElseIf res <> PairingResultType.Echec Then
                        Return res
                        'Suppression du flotteur montant B5
                    ElseIf Me.FlMontantB5 <> PairingAutorisationType.Interdit Then
                        Me.FlMontantB5 = PairingAutorisationType.Interdit
                        Info(DebugInfoType.Groupe, Me.Parent.PtsNatif, LvNiveauType.Principal, False, "Niveau principal " & Format(Me.Parent.PtsNatif / 2, "#0.0") & " Suppression du critere Flotteur montant B5", BreakPointType.Level)
                    ElseIf res <> PairingResultType.Echec Then
                        Return res
                        'Compensation des joueurs en x
                    ElseIf Technique <> PairingTechType.Simplifie AndAlso Me.xBl + Me.xNr + 1 <= Me.pProv Then
                        Me.xBl += 1
                        Me.xNr += 1
                        ' Both floater rules come back so each x step starts again from the
                        ' strictest floater conditions and drops them again only if needed.
                        Me.FlMontantB5 = FlMontantB5_Sav
                        Me.FlMontantB6 = FlMontantB6_Sav
                        Info(DebugInfoType.Groupe, Me.Parent.PtsNatif, LvNiveauType.Principal, False, "Niveau principal " & Format(Me.Parent.PtsNatif / 2, "#0.0") & " xBl passe à " & Me.xBl & " et xNr passe à " & Me.xNr, BreakPointType.Groupe)
                    ElseIf res <> PairingResultType.Echec Then 'Appariement réussi
                        Return res
                        'Triplement des couleurs
                    ElseIf Me.TriplerCouleur = PairingAutorisationType.EnCours Then
                        'C'est la 2 ème boucle on annule
                        Me.TriplerCouleur = PairingAutorisationType.Interdit
                        Return res
                    ElseIf Me.TriplerCouleur = PairingAutorisationType.Interdit Then
                        Return res
                    Else
                        Me.TriplerCouleur = PairingAutorisationType.EnCours
                        Info(DebugInfoType.Groupe, Me.Parent.PtsNatif, LvNiveauType.Principal, False, "Niveau principal " & Format(Me.Parent.PtsNatif / 2, "#0.0") & " essai avec triplement des couleurs", BreakPointType.Groupe)
                    End If

                End While
            End Function

            ''' <summary>
            ''' Same search as the level-wide version, but only for the principal:
            ''' ApparierPrincipalComplet is resumed until the sorted Refs of P's unpaired S2 players
            ''' change. With no floater in T1 it returns Echec at once.
            ''' </summary>
            Friend Function ApparierFlotteurSuivant(ByVal sensPairing As SensPairingType) As PairingResultType
                'Appariement : Rechercher le nouveau flotteur suivant
                'Impasse pour passer à une autre combinaison si première combinaison insatisfaisante
                Dim T1() As Integer
                Dim T2() As Integer

                GetFlotteurs(T1)

                'Si pas assez de flotteur impossible de repartir dans une nouvelle combinaison
                If T1.GetUpperBound(0) = 0 Then Return PairingResultType.Echec

                'Boucle de recherche du prochain T2 différent du T1
                While 1 = 1
                    'On libère tout le niveau et ses résidus
                    Dim res As PairingResultType = ApparierPrincipalComplet(sensPairing)
                    If res <> PairingResultType.Ok Then Return res

                    'Comparaison T1 et T2
                    GetFlotteurs(T2)

                    If CompareTableaux(T1, T2) = False Then
                        Return PairingResultType.Ok

                    End If
                    Info(DebugInfoType.Groupe, Me.Parent.PtsNatif, LvNiveauType.Principal, False, "L'éssai du Niveau " & Format(Me.Parent.PtsNatif / 2, "#0.0") & " n'a pas produit de nouveaux flotteurs, nouvelle tentative", BreakPointType.LevelReussi)

                End While

            End Function

        End Class

        Friend Class SousLevelResiduelClass
            Inherits SousLevelClass

            Public Sub New(ByRef parent As SuperLevelClass)
                MyBase.New(LvNiveauType.Residuel, parent)
            End Sub

        End Class

#Region " Classes des SubLevels "
        ''' <summary>
        ''' Pairing of one sub-level. S1 holds the upper players and S2 the lower ones; pair i is
        ''' S1(i) against S2(i) for i from 1 to pProv, and index 0 is a placeholder. Players in S2
        ''' beyond pProv are the floaters. Apparier tries pairs in order and, on a clash, permutes
        ''' S2 or exchanges players between S1 and S2. The x and y counters limit colour
        ''' concessions.
        ''' </summary>
        Friend Class SousLevelClass
            Implements System.ICloneable

            Friend Parent As SuperLevelClass
            ''' <summary>
            ''' The index-0 placeholders get Pts 1000 in the constructor. CompareByNrApp sorts by
            ''' points descending, so the placeholder stays at index 0 and real players occupy 1 to
            ''' the upper bound.
            ''' </summary>
            Friend S1() As JoueurApp = New JoueurApp(0) {}  'Groupe des joueurs Haut
            Friend S2() As JoueurApp = New JoueurApp(0) {}  'Groupe des joueurs Bas
            Friend LevelNiveau As LvNiveauType
            Friend LevelConsistance As LvConsistanceType
            Friend FlagProtection As PairingAutorisationType
            Friend TriplerCouleur As PairingAutorisationType
            Friend FlMontantB5 As PairingAutorisationType
            Friend FlMontantB6 As PairingAutorisationType
            Friend FlDescendantB5 As PairingAutorisationType
            Friend FlDescendantB6 As PairingAutorisationType
            ''' <summary>
            ''' pProv is the number of pairs to make. After OrganiserGroupes it is also the upper
            ''' bound of S1, and S2 entries beyond it are floaters.
            ''' </summary>
            Friend pProv As Integer
            Friend Engine As EngineType
            Friend CompatCl As CompatType
            'Variables des Scores
            Friend xBl As Integer
            Friend xBlProv As Integer
            Private xBlFaible As Integer
            Friend xBlFaibleProv As Integer
            Friend xNr As Integer
            Friend xNrProv As Integer
            Private xNrFaible As Integer
            Friend xNrFaibleProv As Integer
            Private yBl As Integer
            Private yBlProv As Integer
            Private yNr As Integer
            Private yNrProv As Integer
            'Variables de l'appariement
            Friend c As Integer
            Private Pas() As Integer
            Private S1Echange As Integer
            Private S2Echange As Integer
            ''' <summary>
            ''' Holds a Boolean. True after a success makes the next Apparier call resume the search
            ''' instead of restarting it.
            ''' </summary>
            Friend Apparie As Object = False
            'Variables des écarts min et max et des paires réintégrées
            Friend dMin As Integer
            Friend dMax As Integer
            Private PtsDown As Integer

            ''' <summary>
            ''' Sets the engine and rules for the chosen Technique. FIDE uses the Fide engine with
            ''' the FortFaible colour rule and every floater rule active. Mixte keeps the Fide
            ''' engine with Standard colours and no floater rules. Simplifie uses the Papi engine
            ''' with Absolue colours. Every sub-level starts with zero pairs and two placeholder
            ''' players.
            ''' </summary>
            Public Sub New(ByVal levelNiveau As LvNiveauType, ByRef parent As SuperLevelClass)
                Me.Parent = parent

                Me.LevelNiveau = levelNiveau

                Select Case Technique
                    Case PairingTechType.FIDE
                        Me.Engine = EngineType.Fide
                        Me.CompatCl = CompatType.FortFaible
                        Me.FlagProtection = PairingAutorisationType.Autorise
                        Me.FlDescendantB5 = PairingAutorisationType.Autorise
                        Me.FlDescendantB6 = PairingAutorisationType.Autorise
                        Me.FlMontantB5 = PairingAutorisationType.Autorise
                        Me.FlMontantB6 = PairingAutorisationType.Autorise

                        ' Under FIDE, club protection follows Protect when it is configured with a
                        ' nonzero Index. Force 1 leaves it Autorise, which ApparierComplet may
                        ' drop on failure; any other Force makes it Absolu, which is never
                        ' dropped.
                        If Not Protect Is Nothing AndAlso Protect.Index <> 0 Then
                            If Protect.Force = 1 Then
                                Me.FlagProtection = PairingAutorisationType.Autorise
                            Else
                                Me.FlagProtection = PairingAutorisationType.Absolu
                            End If
                        End If

                    Case PairingTechType.Mixte
                        Me.Engine = EngineType.Fide
                        Me.CompatCl = CompatType.Standard
                        Me.FlagProtection = PairingAutorisationType.Interdit
                        Me.FlDescendantB5 = PairingAutorisationType.Interdit
                        Me.FlDescendantB6 = PairingAutorisationType.Interdit
                        Me.FlMontantB5 = PairingAutorisationType.Interdit
                        Me.FlMontantB6 = PairingAutorisationType.Interdit
                        Me.FlagProtection = PairingAutorisationType.Interdit

                    Case PairingTechType.Simplifie
                        Me.Engine = EngineType.Papi
                        Me.CompatCl = CompatType.Absolue
                        Me.FlagProtection = PairingAutorisationType.Interdit
                        Me.FlDescendantB5 = PairingAutorisationType.Interdit
                        Me.FlDescendantB6 = PairingAutorisationType.Interdit
                        Me.FlMontantB5 = PairingAutorisationType.Interdit
                        Me.FlMontantB6 = PairingAutorisationType.Interdit
                        Me.FlagProtection = PairingAutorisationType.Interdit
                End Select

                'TriplerCouleur est interdit sauf pour le dernier niveau
                Me.TriplerCouleur = PairingAutorisationType.Interdit

                Me.pProv = 0

                'Faux joueurs
                S1(0) = New JoueurApp()
                S2(0) = New JoueurApp()
                S1(0).Pts = 1000
                S2(0).Pts = 1000

            End Sub

            Public Sub New()
            End Sub

#Region " Clonage "
            Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
                Return Clone()
            End Function

            ''' <summary>
            ''' The player arrays and Pas are copied, but each JoueurApp in them is shared with the
            ''' source. Parent still points at the SuperLevelClass that was cloned.
            ''' </summary>
            Friend Function Clone() As SousLevelClass

                Dim o As SousLevelClass
                o = CType(Me.MemberwiseClone(), SousLevelClass)
                o.S1 = CType(S1.Clone(), JoueurApp())
                o.S2 = CType(S2.Clone(), JoueurApp())
                If Pas IsNot Nothing Then o.Pas = CType(Pas.Clone(), Integer())
                Return o

            End Function
#End Region

#Region " Utilitaires "

            ''' <summary>
            ''' Fills T with the Refs of the S2 players after position pProv, at indexes 1 onward,
            ''' and sorts them. T(0) = 0 keeps the same layout as the other Ref arrays. Example:
            ''' pProv 3 with S2 upper bound 5 gives T = {0, Ref4, Ref5} in sorted order.
            ''' </summary>
            Friend Sub GetFlotteurs(ByRef T() As Integer)
                Dim i As Integer

                ReDim T(S2.GetUpperBound(0) - pProv)
                T(0) = 0 ' Car T(0) n'est pas initialisé dans la boucle 
                For i = 1 To S2.GetUpperBound(0) - pProv
                    T(i) = S2(pProv + i).Ref
                Next i

                Array.Sort(T)
            End Sub

            Public Sub AddJoueurToS1(ByRef Jr As JoueurApp)
                ReDim Preserve S1(S1.GetUpperBound(0) + 1)
                ' Le joueur est ajouté, mais il n'est pas physiquement copié
                ' Il y a juste un pointeur qui est créé vers l'adresse mémoire de ce joueur
                S1(S1.GetUpperBound(0)) = Jr
            End Sub

            ''' <summary>
            ''' Order of S1 is not kept: the last player takes slot i, and the array shrinks by one.
            ''' Removing the last slot only shrinks it.
            ''' </summary>
            Public Sub RemoveJoueurFromS1(ByVal i As Integer)
                ' On remplace le joueur à supprimer par le dernier
                ' Pas de déplacement, ni de copie physique
                S1(i) = S1(S1.GetUpperBound(0))
                ReDim Preserve S1(S1.GetUpperBound(0) - 1)
            End Sub

            ''' <summary>
            ''' Undoes a split by appending S2(1 onward) to S1 and leaving S2 with only index 0.
            ''' Afterwards, S1's upper bound equals the number of players in the sub-level.
            ''' </summary>
            Public Sub AllJoueurToS1()
                Dim x As Integer

                For x = 1 To S2.GetUpperBound(0)
                    AddJoueurToS1(S2(x))
                Next x
                ReDim Preserve S2(0)
            End Sub
#End Region

#Region " Appariements Niveau "
            ''' <summary>
            ''' On each failure, one thing is relaxed and the search retried. Protection goes first,
            ''' unless it is Absolu or Interdit. For a non-Papi engine on a level that is not
            ''' Heterogene, the search is then rerun with PapiLastChance; after that fails, the
            ''' engine returns to Fide and the descending floater rule B6 is dropped, then B5. When
            ''' both are dropped, going Down they are re-enabled and the colour rule goes from
            ''' FortFaible to Standard, so the floater steps run again. The next time this end is
            ''' reached, Echec is returned.
            ''' </summary>
            Friend Function ApparierComplet(ByVal sensPairing As SensPairingType) As PairingResultType
                Dim res As PairingResultType
                While 1 = 1
                    res = Apparier(sensPairing)
                    If res <> PairingResultType.Echec Then Return res 'Appariement réussi
                    'Ajout des restrictions
                    'Suppression de la protection
                    If Me.FlagProtection <> PairingAutorisationType.Absolu AndAlso Me.FlagProtection <> PairingAutorisationType.Interdit Then
                        Me.FlagProtection = PairingAutorisationType.Interdit
                        Info(DebugInfoType.Level, Me.Parent.PtsNatif, Me.LevelNiveau, False, "Echec du Niveau " & Format(Me.Parent.PtsNatif / 2, "#0.0") & ": Suppression du la Protection", BreakPointType.Level)
                    Else
                        'Chaque nouvel essai appelle une nouvelle prise
                        'en compte du moteur uniquement dans le groupes complets
                        ' ie les niveaux principaux
                        If Me.Engine <> EngineType.Papi AndAlso Me.LevelConsistance <> LvConsistanceType.Heterogene Then 'Pas un groupe de niveau hétérogène (pb du cas 5 vital)
                            If Me.Engine = EngineType.PapiLastChance Then
                                Me.Engine = EngineType.Fide
                            Else
                                Me.Engine = EngineType.PapiLastChance
                                Info(DebugInfoType.Level, Me.Parent.PtsNatif, Me.LevelNiveau, False, "Echec du Niveau " & Format(Me.Parent.PtsNatif / 2, "#0.0") & ": Moteur de combinaisons exhaustif", BreakPointType.Level)
                                Continue While
                            End If
                        End If
                        If res = PairingResultType.Ok Then Return res
                        'Suppression du flotteur descendant B6
                        If FlDescendantB6 <> PairingAutorisationType.Interdit Then
                            FlDescendantB6 = PairingAutorisationType.Interdit
                            Info(DebugInfoType.Level, Me.Parent.PtsNatif, LevelNiveau, False, "Echec du Niveau " & Format(Me.Parent.PtsNatif / 2, "#0.0") & ": Suppression du critère Flotteur descendant B6", BreakPointType.Level)
                        Else
                            If res = PairingResultType.Ok Then Return res 'Appariement réussi
                            'Suppression du flotteur descendant B5
                            If FlDescendantB5 <> PairingAutorisationType.Interdit Then
                                FlDescendantB5 = PairingAutorisationType.Interdit
                                Info(DebugInfoType.Level, Me.Parent.PtsNatif, LevelNiveau, False, "Echec du Niveau " & Format(Me.Parent.PtsNatif / 2, "#0.0") & ": Suppression du critère Flotteur descendant B5", BreakPointType.Level)
                            Else
                                If res <> PairingResultType.Echec Then Return res 'Appariement réussi
                                If sensPairing = SensPairingType.Down Then FlDescendantB5 = PairingAutorisationType.Autorise
                                If sensPairing = SensPairingType.Down Then FlDescendantB6 = PairingAutorisationType.Autorise
                                If Me.CompatCl <> CompatType.FortFaible Then Exit While
                                CompatCl = CompatType.Standard
                                Info(DebugInfoType.Level, Me.Parent.PtsNatif, LevelNiveau, False, "Echec du Niveau " & Format(Me.Parent.PtsNatif / 2, "#0.0") & ": Suppression des critères de couleurs fort/faible", BreakPointType.Level)
                            End If
                        End If
                    End If

                End While
                Return res

            End Function

            ''' <summary>
            ''' Searches the next acceptable set of pProv pairs. On a first call the counters start
            ''' from xBl, xNr, yBl and yNr, and the search starts at position 1. After a previous
            ''' success (Apparie True) the last pair is undone and control goes straight to the next
            ''' permutation, so the caller gets a different solution. Pairs are accepted left to
            ''' right while all four tests pass; the floater and bye tests then check the result.
            ''' </summary>
            Friend Function Apparier(ByVal sensPairing As SensPairingType) As PairingResultType

                Dim ApparierAppel As Boolean

                If Apparie = False Then
                    'INIT
                    c = 1
                    S1Echange = 0
                    S2Echange = 2
                    ReDim Pas(S2.GetUpperBound(0))
                    xBlProv = xBl
                    xNrProv = xNr
                    yBlProv = yBl
                    yNrProv = yNr
                    ApparierAppel = False
                Else ' Pour forcer ApparierJoueurs plus rapidement
                    ' Défaire l'appariement
                    c = c - 1
                    DefaireJoueurs(c)
                    ApparierAppel = True
                End If

                ' # Appariement des joueurs
                Apparie = False

                ' With tripling in progress, every colour test passes. The switch to Absolue stays
                ' on this object.
                If TriplerCouleur = PairingAutorisationType.EnCours Then
                    CompatCl = CompatType.Absolue
                End If

                While 1 = 1
                    ' # Appariement
                    If ApparierAppel = False AndAlso pProv > 0 Then
                        Do
                            NbrEssais += 1
                            ApparierAppel = True
                            Info(DebugInfoType.Level, Parent.PtsNatif, LevelNiveau, True, "Essai de " & S1(c).NomComplet & " - " & S2(c).NomComplet, BreakPointType.Essai)

                            ' CompatibiliteDejaJoue returns True when the players met before,
                            ' hence the = False. The upward-floater test is called on the lower
                            ' player with the upper one as argument and returns an Object, hence
                            ' the <> False.
                            If S1(c).CompatibiliteDejaJoue(S2(c), Parent.Round, True) = False AndAlso (S1(c).CompatibiliteCouleur(S2(c), xBlProv, xNrProv, yBlProv, yNrProv, xBlFaible, xNrFaible, CompatCl) = True) AndAlso (S2(c).CompatibiliteFlotteurMontant(S1(c), FlMontantB6, FlMontantB5) <> False) AndAlso (S1(c).CompatibiliteProtection(S2(c), FlagProtection) = True) Then
                                ApparierAppel = False
                                ApparierJoueurs(c)
                                c = c + 1
                            Else
                                Exit Do
                            End If

                        Loop While c <= pProv
                    End If

                    ' All pProv pairs were accepted. Each test below may undo the last pair (c -
                    ' 1), which sends the search to the permutation step.
                    If ApparierAppel = False Then
                        If CompatibiliteFlotteurB5() = False Then ApparierAppel = True
                        If ApparierAppel = False AndAlso CompatibiliteFlotteurB6() = False Then ApparierAppel = True
                        If ApparierAppel = False AndAlso CompatibiliteExempt() = False Then ApparierAppel = True
                    End If

                    If ApparierAppel = False Then
                        Dim LvStr As Object
                        Apparie = True
                        If LevelNiveau = LvNiveauType.Principal Then
                            LvStr = "Principal"
                        Else
                            LvStr = "Résiduel"
                        End If
                        Info(DebugInfoType.Level, Me.Parent.PtsNatif, Me.LevelNiveau, True, CStr("Appariement du Niveau " & LvStr & " " & Format(Me.Parent.PtsNatif / 2, "0.0") & " Pts Réussi"), BreakPointType.LevelReussi)
                        Return PairingResultType.Ok
                    End If

                    ' Permutation et Echanges
                    ' 1 - Essai de permutation
                    If Engine = EngineType.Fide Then
                        If Permuter() = False Then
                            ' 2 - Essai d'échange
                            ' Test pour accélérer l'essai avec d'autres niveaux complexes
                            If Me.LevelConsistance = LvConsistanceType.Heterogene Then Return PairingResultType.Echec

                            ' Heterogene levels skip exchanges and fail once S2 permutations run
                            ' out. An exchange changes who is in S1 and S2, so the position, the
                            ' working counters and the permutation steps all restart.
                            If Echanger() = False Then Return PairingResultType.Echec
                            ' Init
                            c = 1
                            xBlProv = xBl
                            xNrProv = xNr
                            yBlProv = yBl
                            yNrProv = yNr
                            ReDim Pas(S2.GetUpperBound(0))
                        End If
                    ElseIf NextEngine() = False Then
                        Return PairingResultType.Echec
                    End If

                    'Condition d'arrêt pour le long calcul de l'appariement
                    Dim res As PairingResultType = GestionTimePairing()
                    If res <> PairingResultType.Ok Then Return res

                    ApparierAppel = False
                End While 'Boucle Enchainement Permutation Echange
            End Function

            ''' <summary>
            ''' Moves a new candidate from further down S2 into position c. Example with S2 = a, b,
            ''' c at c = 1: b, a, c, then c, a, b. Next, c + Pas(c) reaches the bound, and the
            ''' rotation puts c back at the end, giving a, b, c again. c then drops to 0, which
            ''' returns False. When c is still above 0, the pair at c is undone and the search
            ''' continues one position higher.
            ''' </summary>
            Public Function Permuter() As Boolean

                Dim x As Integer
                Dim tmp As New JoueurApp()

                Try
                    ' On décroche les joueurs non permutables
                    While c + Pas(c) = S2.GetUpperBound(0)

                        ' On décroche le joueur actuel
                        tmp = S2(c)

                        ' On remonte d'un cran les autres joueurs décrochés
                        For x = c To S2.GetUpperBound(0) - 1
                            S2(x) = S2(x + 1)
                            Pas(x) = 0
                        Next x

                        ' On réaccroche le joueur en bout de table
                        S2(S2.GetUpperBound(0)) = tmp
                        Pas(S2.GetUpperBound(0)) = 0
                        c -= 1
                        ' Cas impossible à résoudre
                        If c = 0 Then Return False

                        DefaireJoueurs(c)

                    End While

                    ' Permutation des joueurs
                    Pas(c) += 1
                    Info(DebugInfoType.Level, Parent.PtsNatif, LevelNiveau, True, "Permutation de " & S2(c).NomComplet & " " & S2(c + Pas(c)).NomComplet, BreakPointType.Essai)
                    Exchange(S2(c), S2(c + Pas(c)))
                    Return True
                Catch
                End Try
            End Function

            ''' <summary>
            ''' Undoes the previous exchange, then makes the next one, counting i from the bottom of
            ''' S1 and j from the top of S2. Pairs (i, j) come in order of growing i + j: (1,1),
            ''' (1,2), (2,1), (1,3), (2,2), (3,1), and so on. The reset of S1Echange keeps j within
            ''' S2's bound. When i + j would exceed both bounds together, False is returned.
            ''' </summary>
            Public Function Echanger() As Boolean

                Try
                    If S1Echange > 0 Then
                        ' Décroche la dernière paire réaccrochée
                        Exchange(S1(S1.GetUpperBound(0) + 1 - S1Echange), S2(S2Echange))
                    End If
                    Dim m As Integer
                    m = S1Echange + S2Echange
                    While m <= S1.GetUpperBound(0) + S2.GetUpperBound(0)

                        If S1Echange < S1.GetUpperBound(0) And S2Echange > 1 Then
                            ' Flag d'echange
                            S1Echange += 1
                            S2Echange = m - S1Echange
                            ' Echange de joueurs
                            Exchange(S1(S1.GetUpperBound(0) + 1 - S1Echange), S2(S2Echange))
                            Info(DebugInfoType.Level, Parent.PtsNatif, LevelNiveau, True, "Echange de " & S2(S2Echange).NomComplet & " - " & S1(S1.GetUpperBound(0) + 1 - S1Echange).NomComplet, BreakPointType.Essai)
                            Return True
                        End If

                        m += 1
                        If m - S2.GetUpperBound(0) <= 0 Then
                            S1Echange = 0
                        Else
                            S1Echange = m - S2.GetUpperBound(0) - 1
                        End If
                        S2Echange = 2
                    End While
                    Return False
                Catch
                End Try

            End Function

            ''' <summary>
            ''' Engine used outside Fide mode. Pas(c) steps through 0, -1, 1, -2, 2, -3 and so on;
            ''' each step first undoes the previous swap. A negative step exchanges with S1 at
            ''' distance |Pas|, or, past S1's end, swaps S1(c) with S2(c + |Pas|). A positive step
            ''' permutes within S2. When a positive step reaches S2's end, position c is restored
            ''' and the search backtracks one position, returning False at 0.
            ''' </summary>
            Public Function NextEngine() As Boolean

                Try
                    If S1.GetUpperBound(0) = 0 Then Return False

                    While c + Pas(c) = S2.GetUpperBound(0)

                        Exchange(S2(c), S2(c + Pas(c)))
                        Pas(c) = 0
                        c -= 1
                        ' Cas impossible à résoudre
                        If c = 0 Then Return False
                        DefaireJoueurs(c)
                    End While

                    ' Permutation des joueurs
                    If Pas(c) < 0 And c + Math.Abs(Pas(c)) > S1.GetUpperBound(0) Then
                        Exchange(S1(c), S2(c + Math.Abs(Pas(c))))
                    ElseIf Pas(c) < 0 Then
                        Exchange(S2(c), S1(c + Math.Abs(Pas(c))))
                    Else
                        Exchange(S2(c), S2(c + Pas(c)))
                    End If
                    If Pas(c) < 0 Then ' Si précédemment échangé
                        Pas(c) = -1 * Pas(c)
                    Else
                        Pas(c) = -1 * (Pas(c) + 1)  ' * -1 donc devient négatif pour indiquer,
                        ' qu'au prochain essai (avec le -1 *)
                        ' il faudra permuter (et non échanger)
                        ' et qu'il faut utiliser le décalage inverse
                        ' (+1 décalage puis * -1)
                    End If
                    ' Si l'échange est de type FLIP
                    If Pas(c) < 0 And c + Math.Abs(Pas(c)) > S1.GetUpperBound(0) Then
                        Exchange(S1(c), S2(c + Math.Abs(Pas(c))))
                        Info(DebugInfoType.Level, Parent.PtsNatif, LevelNiveau, True, "Echange de " & S1(c).NomComplet & " " & S2(c + Math.Abs(Pas(c))).NomComplet, BreakPointType.Essai)
                    ElseIf Pas(c) > 0 Then
                        Exchange(S2(c), S2(c + Pas(c)))
                        Info(DebugInfoType.Level, Parent.PtsNatif, LevelNiveau, True, "Echange de " & S2(c).NomComplet & " " & S2(c + Pas(c)).NomComplet, BreakPointType.Essai)
                    Else
                        Exchange(S2(c), S1(c + Math.Abs(Pas(c))))
                        Info(DebugInfoType.Level, Parent.PtsNatif, LevelNiveau, True, "Echange de " & S2(c).NomComplet & " " & S1(c + Math.Abs(Pas(c))).NomComplet, BreakPointType.Essai)
                    End If
                    Return True
                Catch
                End Try
            End Function
#End Region

#Region " Appariements Joueurs "
            ''' <summary>
            ''' Consumes the colour allowances used by the pair at Pos. A y unit is taken when a
            ''' player without preference meets another, according to the other's sign, or both y
            ''' counters when neither has one. An x unit is taken when both share the same sign, and
            ''' a weak unit for each weak-preference player. Each counter is lowered only while it
            ''' is positive.
            ''' </summary>
            Public Sub ApparierJoueurs(ByVal Pos As Integer)
                ' # Déterminer les nouveaux pointeurs
                If yBlProv > 0 And S1(Pos).Pref = PrefClType.None And S2(Pos).Pref = PrefClType.None Then
                    ' # Blanc Majoritaire
                    yBlProv -= 1
                End If


                If yNrProv > 0 And S1(Pos).Pref = PrefClType.None And S2(Pos).Pref = PrefClType.None Then
                    ' # Noir Majoritaire
                    yNrProv -= 1
                End If


                If yBlProv > 0 And S1(Pos).Pref = PrefClType.None And S2(Pos).Pref > 0 Then
                    ' # Table Blanc Majoritaire
                    yBlProv -= 1
                End If

                If yNrProv > 0 And S1(Pos).Pref = PrefClType.None And S2(Pos).Pref < 0 Then
                    ' # Table Noir Majoritaire
                    yNrProv -= 1
                End If

                If yBlProv > 0 And S2(Pos).Pref = PrefClType.None And S1(Pos).Pref > 0 Then
                    ' # Table Blanc Majoritaire
                    yBlProv -= 1
                End If

                If yNrProv > 0 And S2(Pos).Pref = PrefClType.None And S1(Pos).Pref < 0 Then
                    ' # Table Noir Majoritaire
                    yNrProv -= 1
                End If

                If xBlProv > 0 And S1(Pos).Pref > 0 And S2(Pos).Pref > 0 Then
                    ' # Table xBlans
                    xBlProv -= 1
                End If

                If xNrProv > 0 And S1(Pos).Pref < 0 And S2(Pos).Pref < 0 Then
                    ' # Table xNoirs
                    xNrProv -= 1
                End If


                If xBlFaible > 0 And S1(Pos).Pref = PrefClType.BlancFaible Then
                    ' # Blanc Faible
                    xBlFaible -= 1
                End If

                If xNrFaible > 0 And S1(Pos).Pref = PrefClType.NoirFaible Then
                    ' # Noir Faible
                    xNrFaible -= 1
                End If

                If xBlFaible > 0 And S2(Pos).Pref = PrefClType.BlancFaible Then
                    ' # Blanc Faible
                    xBlFaible -= 1
                End If

                If xNrFaible > 0 And S2(Pos).Pref = PrefClType.NoirFaible Then
                    ' # Noir Faible
                    xNrFaible -= 1
                End If

                Info(DebugInfoType.Level, Me.Parent.PtsNatif, LevelNiveau, True, CStr("Appariement " & S1(Pos).NomComplet & " - " & S2(Pos).NomComplet & " conservé"), BreakPointType.EssaiReussi)

            End Sub

            ''' <summary>
            ''' Gives back the units for the pair at Pos, using the same preference cases as
            ''' ApparierJoueurs but without the positive checks. Pos 0, reached when backtracking
            ''' past the first pair, does nothing.
            ''' </summary>
            Private Sub DefaireJoueurs(ByVal Pos As Integer)
                If Pos = 0 Then Return

                'Compensation des repentirs
                ' # Blanc Majoritaire
                If S1(Pos).Pref = PrefClType.None And S2(Pos).Pref = PrefClType.None Then
                    yBlProv += 1
                    yNrProv += 1
                End If

                If S1(Pos).Pref = PrefClType.None And S2(Pos).Pref > 0 Then
                    ' # Table Blanc Majoritaire
                    yBlProv += 1
                End If

                If S1(Pos).Pref = PrefClType.None And S2(Pos).Pref < 0 Then
                    ' # Table Noir Majoritaire
                    yNrProv += 1
                End If

                If S2(Pos).Pref = PrefClType.None And S1(Pos).Pref > 0 Then
                    ' # Table Blanc Majoritaire
                    yBlProv += 1
                End If

                If S2(Pos).Pref = PrefClType.None And S1(Pos).Pref < 0 Then
                    ' # Table Noir Majoritaire
                    yNrProv += 1
                End If

                If S1(Pos).Pref > 0 And S2(Pos).Pref > 0 Then
                    ' # Table xBlans
                    xBlProv += 1
                End If

                If S1(Pos).Pref < 0 And S2(Pos).Pref < 0 Then
                    ' # Table xNoirs
                    xNrProv += 1
                End If

                If S1(Pos).Pref = PrefClType.BlancFaible Then
                    ' # Blanc Faible
                    xBlFaible += 1
                End If


                If S1(Pos).Pref = PrefClType.NoirFaible Then
                    ' # Noir Faible
                    xNrFaible += 1
                End If

                If S2(Pos).Pref = PrefClType.BlancFaible Then
                    ' # Blanc Faible
                    xBlFaible += 1
                End If

                If S2(Pos).Pref = PrefClType.NoirFaible Then
                    ' # Noir Faible
                    xNrFaible += 1
                End If

                Info(DebugInfoType.Level, Me.Parent.PtsNatif, LevelNiveau, True, CStr("Appariement " & S1(Pos).NomComplet & " - " & S2(Pos).NomComplet & " annulé"), BreakPointType.EssaiReussi)

            End Sub
#End Region

#Region " Test des règles "
            ''' <summary>
            ''' Swaps the two array slots passed ByRef, through the module variable JrTmp.
            ''' </summary>
            Private Sub Exchange(ByRef Jr1 As JoueurApp, ByRef Jr2 As JoueurApp)
                JrTmp = Jr1
                Jr1 = Jr2
                Jr2 = JrTmp
            End Sub

            ''' <summary>
            ''' Applies when exactly one player would float out of this sub-level, the B5 rule is
            ''' active, and that player already floated down in the previous round. The last pair is
            ''' then undone so the search looks for another leftover.
            ''' </summary>
            Private Function CompatibiliteFlotteurB5() As Boolean

                If S2.GetUpperBound(0) = pProv + 1 AndAlso FlDescendantB5 = PairingAutorisationType.Autorise AndAlso S2(pProv + 1).FlotteurB5 = FlotType.Down Then
                    c -= 1
                    Info(DebugInfoType.Level, Parent.PtsNatif, LevelNiveau, True, CStr(S2(pProv + 1).NomComplet & " Blocage Flotteur descendant B5"), BreakPointType.Essai)
                    DefaireJoueurs(c)
                    Return False
                End If
                Return True

            End Function


            ''' <summary>
            ''' Same test as for B5, for a player who floated down two rounds ago (FlotteurB6 Down).
            ''' </summary>
            Private Function CompatibiliteFlotteurB6() As Boolean

                If S2.GetUpperBound(0) = pProv + 1 AndAlso FlDescendantB6 = PairingAutorisationType.Autorise AndAlso S2(pProv + 1).FlotteurB6 = FlotType.Down Then
                    c -= 1
                    Info(DebugInfoType.Level, Parent.PtsNatif, LevelNiveau, True, CStr(S2(pProv + 1).NomComplet & " Blocage Flotteur descendant B6"), BreakPointType.Essai)
                    DefaireJoueurs(c)
                    Return False
                End If
                Return True
            End Function

            ''' <summary>
            ''' Equal halves need no bye. With one leftover at the lowest level, he must be allowed
            ''' a bye, or the last pair is undone. If he is allowed one, the pair count grows by one
            ''' and an "EXEMPT" player with Ref 1 is placed in S1 opposite him. WriteToRecordset
            ''' later gives him Res 6.
            ''' </summary>
            Private Function CompatibiliteExempt() As Boolean
                If S2.GetUpperBound(0) = S1.GetUpperBound(0) Then Return True
                If S2.GetUpperBound(0) = pProv + 1 And Parent.PtsNatif <= LevelMin Then
                    If Not S2(S2.GetUpperBound(0)).CompatibiliteExempt(Me.Parent.Round) Then
                        c -= 1
                        Info(DebugInfoType.Level, Parent.PtsNatif, LevelNiveau, True, CStr(S2(pProv + 1).NomComplet & " Ne peut pas être exempt"), BreakPointType.Essai)
                        DefaireJoueurs(c)
                        Return False
                    End If
                    pProv += 1
                    ReDim Preserve S1(S2.GetUpperBound(0))
                    S1(S2.GetUpperBound(0)) = New JoueurApp()
                    S1(S2.GetUpperBound(0)).NomComplet = "EXEMPT"
                    S1(S2.GetUpperBound(0)).Ref = 1
                    Info(DebugInfoType.Level, Parent.PtsNatif, LevelNiveau, True, CStr(S2(pProv).NomComplet & " est exempt"), BreakPointType.Essai)
                End If
                Return True
            End Function


            Private Function CompatibiliteD(ByVal sensPairing As SensPairingType) As Boolean
                'Uniquement pour les niveaux très hétérogènes
                If Me.LevelConsistance <> LvConsistanceType.TresHetero Then Return True

                Dim Res As Boolean
                Dim D As Integer = 0
                Dim i As Integer
                ' # Appariement du cas 5 vital
                ' # Pour calculer un écart entre un niveau très hétérogène et un Point de Down
                If sensPairing = SensPairingType.Up Then
                    For i = 1 To pProv
                        If S1(i).Pts > S2(i).Pts Then
                            D += S1(i).Pts - S2(i).Pts
                        End If
                        If S2(i).Pts > S1(i).Pts Then
                            D += S2(i).Pts - S1(i).Pts
                        End If
                    Next
                End If

                For i = pProv + 1 To S2.GetUpperBound(0)
                    D = D + S2(i).Pts - PtsDown
                Next

                ' # Comparaison de D et de dMin
                If D > dMin Then
                    c -= 1
                    Info(DebugInfoType.Level, Parent.PtsNatif, LevelNiveau, True, CStr("Blocage d = " & D & " dMin = " & dMin), BreakPointType.Essai)
                    DefaireJoueurs(c)
                    Return False
                End If
                Return Res
            End Function
#End Region

#Region " Outils de l'appariement "
            ''' <summary>
            ''' Counts S1 players above the level's score (Up) and the others (Down). No Up gives
            ''' Homogene, Up &gt;= Down gives TresHetero, and anything else gives Heterogene; going
            ''' Up always gives TresHetero. Going Down, a nonzero pProv is kept. Otherwise,
            ''' Heterogene pairs one table per player from above (Up = 2, Down = 5 gives 2), and the
            ''' other kinds take half the players rounded down (7 gives 3).
            ''' </summary>
            Friend Sub CalculerP(ByVal sensPairing As SensPairingType)
                Dim i As Integer
                Dim Up As Integer
                Dim Down As Integer
                ' # Compte les groupes supérieurs dans Up
                ' # Compte les groupes inférieurs dans Down
                For i = 1 To S1.GetUpperBound(0)
                    If S1(i).Pts > Parent.PtsNatif Then
                        Up += 1
                    Else
                        Down += 1
                    End If
                Next
                If Up = 0 Then
                    LevelConsistance = LvConsistanceType.Homogene
                ElseIf Up >= Down Then
                    LevelConsistance = LvConsistanceType.TresHetero ' # Le groupe est hétérogène
                Else
                    LevelConsistance = LvConsistanceType.Heterogene
                End If

                ' # Si niveau hétérogène vers le bas on n'y touche pas sinon Calcul de p
                If sensPairing = SensPairingType.Up Then LevelConsistance = LvConsistanceType.TresHetero
                If pProv > 0 And sensPairing = SensPairingType.Down Then
                    Exit Sub
                End If

                If LevelConsistance = LvConsistanceType.Heterogene Then
                    pProv = Up
                Else
                    pProv = CInt(Int((Up + Down) / 2))
                End If

            End Sub

            ''' <summary>
            ''' PtsDown is one point below the last player of S1, and S1 still holds the whole level
            ''' here. dMin adds each player's distance to PtsDown from position 2 * pProv + 1
            ''' onward; going Up it also adds the gaps inside the first pProv couples. dMax adds the
            ''' distances of the first (count - 2 * pProv) players to PtsDown. Going Up it also adds
            ''' the gaps between the bottom 2 * pProv players paired from both ends. Any exception
            ''' gives False.
            ''' </summary>
            Private Function CalculerDMinDMax(ByVal sensPairing As SensPairingType) As Boolean
                Dim ecart As Integer

                Try
                    ' # Copie T du groupe Bas
                    PtsDown = S1(S1.GetUpperBound(0)).Pts - 1

                    ' # Calcul de dMin
                    Dim x As Integer
                    dMin = 0

                    ' # rappel du niveau complexe
                    If sensPairing = SensPairingType.Up Then
                        For x = 1 To pProv * 2 Step 2
                            ecart = Math.Abs(S1(x).Pts - S1(x + 1).Pts)
                            dMin = dMin + ecart
                        Next
                    End If

                    ' # Haut contre bas
                    For x = pProv * 2 + 1 To S1.GetUpperBound(0)
                        ecart = Math.Abs(S1(x).Pts - PtsDown)
                        dMin = dMin + ecart
                    Next

                    ' # Calcul du dMax
                    dMax = 0

                    For x = 1 To S1.GetUpperBound(0) - pProv * 2
                        ecart = Math.Abs(S1(x).Pts - PtsDown)
                        dMax = dMax + ecart
                    Next

                    ' rappel du niveau complexe
                    If sensPairing = SensPairingType.Up Then
                        For x = 0 To pProv - 1
                            ecart = S1(S1.GetUpperBound(0) - x).Pts - S1(S1.GetUpperBound(0) - pProv * 2 + x + 1).Pts
                            dMax = dMax + Math.Abs(ecart)
                        Next
                    End If

                    Return True
                Catch
                    Return False
                End Try
            End Function

            ''' <summary>
            ''' Sorts S1 by points descending then Nr, computes dMin and dMax on the whole list,
            ''' then splits it. S1 keeps the first pProv players and S2 gets the rest from index 1,
            ''' with its index 0 reallocated empty. Example: 7 players with pProv 3 leave S1 at 1..3
            ''' and S2 at 1..4.
            ''' </summary>
            Friend Sub OrganiserGroupes(ByVal sensPairing As SensPairingType)
                Dim x As Integer

                Array.Sort(S1, JoueurApp.CompareParNrApp())

                CalculerDMinDMax(sensPairing)

                ReDim S2(S1.GetUpperBound(0) - pProv)
                For x = pProv + 1 To S1.GetUpperBound(0)
                    S2(x - pProv) = S1(x)
                Next x
                ReDim Preserve S1(pProv)
            End Sub

            ''' <summary>
            ''' Derives the colour allowances from the preferences in S1. Example: 5 players leaning
            ''' white, 2 leaning black and 1 with no preference. The difference leaves xBl 3, then
            ''' the no-preference player absorbs one (yBl 1, xBl 2), and halving gives xBl 1. Of the
            ''' four tables, one must seat two players leaning white.
            ''' </summary>
            Friend Sub TablesPerturbees()
                Dim i As Integer
                Dim Point As Integer
                'Initialisation des variables de score
                xBlFaible = 0
                xNrFaible = 0
                xBl = 0
                xNr = 0
                yBl = 0
                yNr = 0

                ' # Compter nombre de x et y et
                Point = 0
                For i = 1 To S1.GetUpperBound(0)

                    Select Case S1(i).Pref
                        Case PrefClType.None
                            Point += 1
                        Case PrefClType.BlancFort, PrefClType.BlancAbsolu
                            xBl += 1
                        Case PrefClType.NoirFort, PrefClType.NoirAbsolu
                            xNr += 1
                        Case PrefClType.BlancFaible
                            xBl = xBl + 1
                            xBlFaible = xBlFaible + 1
                        Case PrefClType.NoirFaible
                            xNr = xNr + 1
                            xNrFaible = xNrFaible + 1
                    End Select
                Next i

                ' # Réaffecter x en en fonction de X c
                ' # Calcul la différence entre xBl et xNr
                Select Case xBl - xNr
                    Case 0
                        xBl = 0
                        xNr = 0
                    Case Is > 0
                        xBl = xBl - xNr
                        xNr = 0
                    Case Is < 0
                        xNr = xNr - xBl
                        xBl = 0
                End Select
                ' # Réaffectation de y en fonction de x
                If xBl > 0 Then
                    ' # Le nombre maxi de joueurs à passer blanc est
                    ' # le minimum du nombre restant de x à passer blanc et de Point
                    yBl = System.Math.Min(xBl, Point)
                    xBl -= yBl

                End If

                If xNr > 0 Then
                    ' # Le nombre maxi de joueurs à passer noirs est
                    ' # le minimum du nombre de x et de p
                    yNr = System.Math.Min(xNr, Point)
                    xNr -= yNr
                End If

                'Protection pour les petits niveaux
                Do While Point > yBl + yNr
                    ' Every player without preference must be covered by a y unit, so both sides
                    ' grow together. Example: Point 3 from yBl 0 and yNr 0 gives (1,1), then
                    ' (2,2).
                    yBl += 1
                    yNr += 1
                Loop

                ' Each perturbed table seats two players of the same side, so the surplus of
                ' players becomes a count of tables, rounded down.
                xBl = CInt(Fix(xBl / 2))
                xNr = CInt(Fix(xNr / 2))

            End Sub

            ''' <summary>
            ''' Returns the first S1 index whose player has no possible opponent in S1, or -1 when
            ''' everyone has one. A pairing is ruled out by a previous game, or by two equal
            ''' absolute preferences (product 9, i.e. 3 × 3 or -3 × -3) unless tripling is allowed.
            ''' A lone player is unpairable: x = 1 finds no y, so 1 is returned.
            ''' </summary>
            Friend Function EstAppariable(ByVal Round As Integer) As Integer
                Dim x, y As Integer

                ' - Pour chaque joueur de S1
                For x = 1 To Me.S1.GetUpperBound(0)
                    For y = 1 To Me.S1.GetUpperBound(0)
                        ' - Joueur trouvé
                        If x <> y AndAlso Not S1(x).CompatibiliteDejaJoue(S1(y), Round, False) AndAlso _
                            (Not S1(x).Pref * S1(y).Pref = 9 Or Me.TriplerCouleur = PairingAutorisationType.Autorise) Then Exit For
                    Next
                    ' The inner For ends with y one past the upper bound only when no Exit For was
                    ' taken, meaning no opponent was found for S1(x).
                    If y > Me.S1.GetUpperBound(0) Then Return x
                Next

                ' - Pas de joueur inappariable
                Return -1
            End Function

            ''' <summary>
            ''' For each of the pProv pairs, AttribuerCouleur gives S1(x) its colour for the round
            ''' and S2(x) gets the opposite. Both rows are found by Ref from the first record, and
            ''' each gets its opponent's Ref and its colour written. Any error stops the writing and
            ''' returns False. Rows already updated in this call stay written.
            ''' </summary>
            Friend Function WriteToRecordset(ByRef Tb As XRecordset, ByVal Round As Integer, ByVal DefaultColorR1 As String) As Boolean
                Dim x As Integer
                Try

                    For x = 1 To Me.pProv
                        If S1(x).AttribuerCouleur(S2(x), Round, DefaultColorR1) = False Then
                            Throw New Exception("Erreur dans l'attribution des couleurs")
                        End If

                        ' # Collage de l'appariement dans la table
                        ' Les adversaires ont la couleur opposée
                        If S1(x).Rd(Round).Cl = "B"c Then
                            S2(x).Rd(Round).Cl = "N"c
                        Else
                            S2(x).Rd(Round).Cl = "B"c
                        End If

                        ' Recherche du joueur 1
                        Tb.MoveFirst()
                        Tb.Find("Ref=" & S1(x).Ref, 0, SearchDirectionEnum.adSearchForward)
                        ' écriture de la ronde du joueur 1
                        Tb.SetInt("Rd" & Format(Round, "00") & "Adv", S2(x).Ref)
                        Tb.SetStr("Rd" & Format(Round, "00") & "Cl", S1(x).Rd(Round).Cl)
                        ' Against Ref 1, the bye, the real player gets Res 6. CompatibiliteExempt
                        ' later looks for that value to refuse another bye.
                        If S2(x).Ref = 1 Then Tb.SetInt("Rd" & Format(Round, "00") & "Res", 6)
                        Tb.Update()

                        ' Recherche du joueur 2
                        Tb.MoveFirst()
                        Tb.Find("Ref=" & S2(x).Ref, 0, SearchDirectionEnum.adSearchForward)
                        ' écriture de la ronde du joueur 2
                        Tb.SetInt("Rd" & Format(Round, "00") & "Adv", S1(x).Ref)
                        Tb.SetStr("Rd" & Format(Round, "00") & "Cl", S2(x).Rd(Round).Cl)
                        If S1(x).Ref = 1 Then Tb.SetInt("Rd" & Format(Round, "00") & "Res", 6)
                        Tb.Update()

                    Next x
                    Return True
                Catch ex As Exception
                    Return False
                End Try
            End Function

            ''' <summary>
            ''' In Visual trace mode the limit never applies. Past TimePairingMaxi seconds the clock
            ''' restarts and the user is asked. Under FIDE and Mixte, Yes gives Simplifier, No
            ''' continues and Cancel gives Annuler. Under Simplifie the search simply continues.
            ''' </summary>
            Private Function GestionTimePairing() As PairingResultType
                Dim RetDirect As PairingResultType
                Dim ret As MsgBoxResult

                If Trace = TraceType.Visual Then Return PairingResultType.Ok
                If Timer - TimeDebutPairing < TimePairingMaxi Then Return PairingResultType.Ok

                'Reinitialisation du timeout pour le cas de la poursuite du calcul
                TimeDebutPairing = Timer
                NbrAvertissement += 1

                Select Case Technique
                    Case PairingTechType.FIDE
                        ret = MsgBox("Les appariements semblent trés long, lancer les appariements simplifiés en remontant ?", MsgBoxStyle.YesNoCancel)
                        If ret = MsgBoxResult.No Then Return PairingResultType.Ok

                    Case PairingTechType.Mixte
                        ret = MsgBox("Les sont vraiment trés long, lancer les appariements simplifiés ?", MsgBoxStyle.YesNoCancel)


                    Case PairingTechType.Simplifie
                        Return PairingResultType.Ok

                End Select

                Select Case ret
                    Case MsgBoxResult.No
                        Return PairingResultType.Ok
                    Case MsgBoxResult.Yes
                        Return PairingResultType.Simplifier
                    Case MsgBoxResult.Cancel
                        Return PairingResultType.Annuler
                    Case Else
                        Return RetDirect
                End Select

            End Function
#End Region

        End Class

#End Region

#End Region

    End Class

#End Region

    Public Class JoueurApp
        Implements System.ICloneable, IDisposable

#Region " Variables d'instances "

        ''' <summary>
        ''' Ref identifies the JOUEUR row, is written as the opponent of the other player, and is
        ''' compared to detect previous games. Ref 1 stands for the bye.
        ''' </summary>
        Friend Ref As Integer
        Friend Nr As Integer
        Friend NomComplet As String
        ''' <summary>
        ''' FlotteurB5 concerns the previous round and FlotteurB6 the round before it. Down and Up
        ''' come from the letters B and H of the Flotteur column.
        ''' </summary>
        Friend FlotteurB5 As FlotType = FlotType.None
        Friend FlotteurB6 As FlotType = FlotType.None
        ''' <summary>
        ''' Signed colour tendency from -3 to 3, computed in Read. Positive values come from
        ''' white-heavy histories; arithmetic on it is used by AttribuerCouleur and EstAppariable.
        ''' </summary>
        Friend Pref As PrefClType
        ''' <summary>
        ''' One entry per round from 0 to 24, indexed by round number. Read fills the past rounds,
        ''' and AttribuerCouleur writes the current one.
        ''' </summary>
        Friend Rd(24) As Ronde
        Friend Pts As Integer
        ''' <summary>
        ''' Club reference (ClubRef). CompatibiliteProtection forbids two players with the same
        ''' nonzero value.
        ''' </summary>
        Friend Protection As Integer

#End Region

#Region " Création / Libération mémoire "

        ''' <summary>
        ''' MemberwiseClone copies the Rd array reference, so a clone and its source share their
        ''' round entries.
        ''' </summary>
        Friend Function clone() As Object Implements System.ICloneable.Clone
            Return Me.MemberwiseClone()
        End Function
        Friend Sub Dispose() Implements System.IDisposable.Dispose
            Rd = Nothing
        End Sub
        ''' <summary>
        ''' Every round slot starts as Ronde('R', 0, 0). The round being paired therefore reads as
        ''' class 'R' until a colour is given.
        ''' </summary>
        Friend Sub New()
            Dim i As Integer
            For i = 0 To UBound(Rd)
                Rd(i) = New Ronde("R"c, 0, 0)
            Next
        End Sub

#End Region

#Region " Lecture base de données "

        ''' <summary>
        ''' Loads one row into the object. Floaters are taken from the Flotteur column: in round 4,
        ''' character 3 gives B5 and character 2 gives B6. The colour tendency is then computed from
        ''' past rounds whose Res lies in 0..3.
        ''' </summary>
        Friend Sub Read(ByRef Tb As XRecordset, ByVal Round As Integer)
            Dim i, di, nb As Integer
            Ref = Tb.GetInt("Ref")
            Pts = Tb.GetInt("PtF")
            Nr = Tb.GetInt("Nr")
            NomComplet = Tb.GetStr("Nom") & " " & Tb.GetStr("Prenom")
            Protection = Tb.GetInt("ClubRef")
            ' Les flotteurs en cours
            If Round > 1 Then
                If Mid$(Tb.GetStr("Flotteur"), Round - 1, 1) = "B" Then
                    FlotteurB5 = FlotType.Down
                End If

                If Mid$(Tb.GetStr("Flotteur"), Round - 1, 1) = "H" Then
                    FlotteurB5 = FlotType.Up
                End If
            End If

            If Round > 2 Then
                If Mid$(Tb.GetStr("Flotteur"), Round - 2, 1) = "B" Then
                    FlotteurB6 = FlotType.Down
                End If

                If Mid$(Tb.GetStr("Flotteur"), Round - 2, 1) = "H" Then
                    FlotteurB6 = FlotType.Up
                End If
            End If


            ' # Calcul de la préférence
            Pref = PrefClType.None
            di = 0
            nb = 0
            ' Pref sums +1 per white and -1 per black, while di sums only the two most recent
            ' counted games. Example for round 4 with W, B, W: Pref 1 and di 0. The +1 step below
            ' turns Pref into 2.
            For i = Round - 1 To 1 Step -1

                Rd(i) = New Ronde(CChar(Tb.GetStr("Rd" & Format(i, "00") & "Cl")), Tb.GetInt("Rd" & Format(i, "00") & "Adv"), CByte(Tb.GetInt("Rd" & Format(i, "00") & "Res")))

                If Rd(i).Res >= 0 And Rd(i).Res < 4 Then
                    If Rd(i).Cl = "B" Then
                        Pref += 1

                        If nb < 2 Then
                            ' - Calcul de la préférence forte
                            di += 1
                            nb += 1
                        End If
                    End If

                    If Rd(i).Cl = "N" Then
                        Pref -= 1

                        If nb < 2 Then
                            ' - Calcul de la préférence forte
                            di -= 1
                            nb += 1
                        End If
                    End If
                End If
            Next i

            ' Two most recent counted games with the same colour override the balance with ±2,
            ' which becomes ±3 below. Example: B, W, W gives di 2, then Pref 3.
            If Math.Abs(di) = 2 Then Pref = CType(di, PrefClType)

            If Pref > 0 Then Pref += 1
            If Pref < 0 Then Pref -= 1

            ' A balanced history gets ±1 from the most recent counted game. Example: round 3 with
            ' W, B gives balance 0 and last game B, so Pref becomes NoirFaible (-1).
            If Pref = PrefClType.None Then
                ' - Calcul de la préférence faible

                For i = Round - 1 To 1 Step -1
                    If Rd(i).Res >= 0 And Rd(i).Res < 4 Then
                        If Rd(i).Cl = "B"c Then Pref = PrefClType.BlancFaible
                        If Rd(i).Cl = "N"c Then Pref = PrefClType.NoirFaible
                    End If

                    If Pref <> PrefClType.None Then Exit For
                Next i
            End If

        End Sub
#End Region

#Region " Notion de compatibilité "

        ''' <summary>
        ''' Returns True when the two players already met in an earlier round with Res 1, 2 or 3.
        ''' The trace message is emitted only when AvecMessage is True.
        ''' </summary>
        Friend Function CompatibiliteDejaJoue(ByRef Jr2 As JoueurApp, ByVal Round As Integer, ByVal AvecMessage As Boolean) As Boolean
            Dim Rd As Integer
            For Rd = 1 To Round - 1
                ' Deja apparie
                If Me.Rd(Rd).Res = 1 Or Me.Rd(Rd).Res = 2 Or Me.Rd(Rd).Res = 3 Then
                    If Me.Rd(Rd).Adv = Jr2.Ref Then
                        If AvecMessage = True Then Info(DebugInfoType.Message, 0, LvNiveauType.Principal, True, CStr(Me.NomComplet & " - " & Jr2.NomComplet & " se sont déjà rencontrés"), BreakPointType.Essai)
                        Return True
                    End If
                End If
            Next Rd
            Return False
        End Function

        ''' <summary>
        ''' Returns True when the pair fits the colour allowances given as arguments. Absolue
        ''' accepts everything. Equal absolute preferences are always refused, while opposite strong
        ''' ones always pass. The remaining cases need an x or y unit of the right sign. Under
        ''' FortFaible, weak preferences are kept for perturbed tables. An exception returns False.
        ''' </summary>
        Public Function CompatibiliteCouleur(ByVal Jr2 As JoueurApp, ByVal xBl As Integer, ByVal xNr As Integer, ByVal yBl As Integer, ByVal yNr As Integer, ByVal xBlF As Integer, ByVal xNrF As Integer, ByVal compatCl As CompatType) As Boolean
            Try
                'Echange des couleurs = True si on peut appliquer que les préférences couleurs
                If compatCl = CompatType.Absolue Then Return True

                'Préférence Blanc Absolu avec préférence Blanc Absolu Contradictoires
                If (Me.Pref = PrefClType.BlancAbsolu And Jr2.Pref = PrefClType.BlancAbsolu) Or (Me.Pref = PrefClType.NoirAbsolu And Jr2.Pref = PrefClType.NoirAbsolu) Then
                    Info(DebugInfoType.Message, 0, LvNiveauType.Principal, True, CStr(Me.NomComplet & " - " & Jr2.NomComplet & " impossible blocage couleurs obligatoires"), BreakPointType.Essai)
                    Return False
                End If

                ' # Préférence forte f.f ou f.s
                ' # Blanc avec Noir
                ' # ou Noir avec Blanc

                ' En FIDE, si un joueur préfère fortement une couleur,
                ' et que l'autre préfère fortement l'autre couleur,
                ' il les reçoit immédiatement
                If (Me.Pref >= 2 And Jr2.Pref <= -2) Or (Me.Pref <= -2 And Jr2.Pref >= 2) Then
                    Return True
                End If

                'Préférence Blanche forte avec préférence Blanche forte Contradictoires
                If (Me.Pref >= 2 And Jr2.Pref >= 2) Then
                    If compatCl = CompatType.Absolue Then Return True
                    ' Both players at 2 or more need a white x unit left. Under FortFaible there
                    ' must also be more x units than weak white preferences still to place.
                    If xBl > 0 Then
                        If compatCl = CompatType.Standard Then Return True
                        If xBl > xBlF Then Return True
                        Info(DebugInfoType.Message, 0, LvNiveauType.Principal, True, CStr(Me.NomComplet & " - " & Jr2.NomComplet & " préférences fortes conservées car il existe des faibles"), BreakPointType.Essai)
                        Return False
                    End If
                    Info(DebugInfoType.Message, 0, LvNiveauType.Principal, True, CStr(Me.NomComplet & " - " & Jr2.NomComplet & " Blocage couleur sans autorisation de x"), BreakPointType.Essai)
                    Return False
                End If

                'Préférence Noire forte avec préférence Noire forte Contradictoires
                If (Me.Pref <= -2 And Jr2.Pref <= -2) Then
                    If compatCl = CompatType.Absolue Then Return True
                    If xNr > 0 Then
                        If compatCl = CompatType.Standard Then Return True
                        If xNr > xNrF Then Return True
                        Info(DebugInfoType.Message, 0, LvNiveauType.Principal, True, CStr(Me.NomComplet & " - " & Jr2.NomComplet & " préférences fortes conservées car il existe des faibles"), BreakPointType.Essai)
                        Return False
                    End If
                    Info(DebugInfoType.Message, 0, LvNiveauType.Principal, True, CStr(Me.NomComplet & " - " & Jr2.NomComplet & " Blocage couleur sans autorisation de x"), BreakPointType.Essai)
                    Return False
                End If

                ' # Préférence f.s
                ' # Blanc f.s
                ' # Noir f.s
                If (Me.Pref = PrefClType.BlancFaible And Jr2.Pref = PrefClType.NoirFaible) Or _
                    (Me.Pref = PrefClType.NoirFaible And Jr2.Pref = PrefClType.BlancFaible) Then
                    ' Opposite weak preferences pass under Absolue and Standard. Under FortFaible
                    ' they are refused while x units of either colour still match or exceed the
                    ' weak counts.
                    If compatCl = CompatType.Absolue Or compatCl = CompatType.Standard Then Return True
                    If (xBl > 0 And xBl >= xBlF) Or (xNr > 0 And xNr >= xNrF) Then
                        Info(DebugInfoType.Message, 0, LvNiveauType.Principal, True, CStr(Me.NomComplet & " - " & Jr2.NomComplet & " préférence faible conservée pour table perturbée"), BreakPointType.Essai)
                        Return False
                    End If
                    Return True
                End If

                ' # Préférence f.s
                ' # Blanc f.s
                ' # Noir f.f
                If (Me.Pref = PrefClType.BlancFaible And Jr2.Pref < PrefClType.NoirFaible) Or _
                    (Jr2.Pref = PrefClType.BlancFaible And Me.Pref < PrefClType.NoirFaible) Then
                    If compatCl = CompatType.Absolue Or compatCl = CompatType.Standard Then Return True
                    If xBl > 0 And xBl >= xBlF Then
                        Info(DebugInfoType.Message, 0, LvNiveauType.Principal, True, CStr(Me.NomComplet & " - " & Jr2.NomComplet & " préférence faible conservée pour table perturbée"), BreakPointType.Essai)
                        Return False
                    End If
                    Return True
                End If

                ' # Préférence f.s
                ' # Noir f.s
                ' # Blanc f.f
                If (Me.Pref = PrefClType.NoirFaible And Jr2.Pref > PrefClType.BlancFaible) Or _
                    (Jr2.Pref = PrefClType.NoirFaible And Me.Pref > PrefClType.BlancFaible) Then
                    If compatCl = CompatType.Absolue Or compatCl = CompatType.Standard Then Return True
                    If xNr > 0 And xNr >= xNrF Then
                        Info(DebugInfoType.Message, 0, LvNiveauType.Principal, True, CStr(Me.NomComplet & " - " & Jr2.NomComplet & " préférence faible conservée pour table perturbée"), BreakPointType.Essai)
                        Return False
                    End If
                    Return True
                End If

                ' # Préférence f.s
                ' # Blanc f.s
                ' # Blanc f.s
                If Me.Pref = PrefClType.BlancFaible And Jr2.Pref = PrefClType.BlancFaible Then
                    If compatCl = CompatType.Absolue Then Return True
                    If xBl > 0 Then
                        If compatCl = CompatType.Standard Then Return True
                        If xBl > xBlF Then
                            Info(DebugInfoType.Message, 0, LvNiveauType.Principal, True, CStr(Me.NomComplet & " - " & Jr2.NomComplet & " préférence faible conservée pour table perturbée"), BreakPointType.Essai)
                            Return False
                        End If
                        Return True
                    End If
                    Info(DebugInfoType.Message, 0, LvNiveauType.Principal, True, CStr(Me.NomComplet & " - " & Jr2.NomComplet & " Blocage couleur sans autorisation de x"), BreakPointType.Essai)
                    Return False
                End If

                ' # Préférence f.s
                ' # Noir f.s
                ' # Noir f.s
                If Me.Pref = PrefClType.NoirFaible And Jr2.Pref = PrefClType.NoirFaible Then
                    If compatCl = CompatType.Absolue Then Return True
                    If xNr > 0 Then
                        If compatCl = CompatType.Standard Then Return True
                        If xNr > xNrF Then
                            Info(DebugInfoType.Message, 0, LvNiveauType.Principal, True, CStr(Me.NomComplet & " - " & Jr2.NomComplet & " préférence faible conservée pour table perturbée"), BreakPointType.Essai)
                            Return False
                        End If
                        Return True
                    End If
                    Info(DebugInfoType.Message, 0, LvNiveauType.Principal, True, CStr(Me.NomComplet & " - " & Jr2.NomComplet & " Blocage couleur sans autorisation de x"), BreakPointType.Essai)
                    Return False
                End If

                ' # Préférence f.f
                ' # Blanc f.f ou f.s
                ' # Blanc f.f ou f.s
                If Me.Pref >= PrefClType.BlancFaible And Jr2.Pref >= PrefClType.BlancFaible Then
                    If compatCl = CompatType.Absolue Then Return True
                    If xBl > 0 Then Return True
                    Info(DebugInfoType.Message, 0, LvNiveauType.Principal, True, CStr(Me.NomComplet & " - " & Jr2.NomComplet & " Blocage couleur sans autorisation de x"), BreakPointType.Essai)
                    Return False
                End If

                ' # Préférence f.f
                ' # Noir f.f ou f.s
                ' # Noir f.f ou f.s
                If Me.Pref <= PrefClType.NoirFaible And Jr2.Pref <= PrefClType.NoirFaible Then
                    If compatCl = CompatType.Absolue Then Return True
                    If xNr > 0 Then Return True
                    Info(DebugInfoType.Message, 0, LvNiveauType.Principal, True, CStr(Me.NomComplet & " - " & Jr2.NomComplet & " Blocage couleur sans autorisation de x"), BreakPointType.Essai)
                    Return False
                End If

                ' # Préférence nulle du joueur
                If Me.Pref = PrefClType.None Then
                    If compatCl = CompatType.Absolue Then Return True
                    ' And binds tighter than Or here. The three accepted cases are: a white unit
                    ' for an opponent leaning white, a black unit for one leaning black, or units
                    ' of both colours for an opponent without preference.
                    If yBl > 0 And Jr2.Pref > 0 Or yNr > 0 And Jr2.Pref < 0 Or yBl > 0 And yNr > 0 And Jr2.Pref = PrefClType.None Then
                        Return True
                    End If
                    Info(DebugInfoType.Message, 0, LvNiveauType.Principal, True, CStr(Me.NomComplet & " - " & Jr2.NomComplet & " préférence nulle conservée pour couleur majoritaire"), BreakPointType.Essai)
                    Return False
                End If

                ' # Préférence nulle de l'adversaire
                If Jr2.Pref = PrefClType.None Then
                    If compatCl = CompatType.Absolue Then Return True
                    If yBl > 0 And Me.Pref > 0 Or yNr > 0 And Me.Pref < 0 Then
                        Return True
                    End If
                    Info(DebugInfoType.Message, 0, LvNiveauType.Principal, True, CStr(Me.NomComplet & " - " & Jr2.NomComplet & " préférence nulle conservée pour couleur majoritaire"), BreakPointType.Essai)
                    Return False
                End If
                Return True
            Catch
            End Try
        End Function

        ''' <summary>
        ''' Called on the lower player with the upper player as Jr1. If Jr1 has more points and this
        ''' player floated up in the round checked by an active rule, the pair is refused. B6 looks
        ''' two rounds back and B5 one round back.
        ''' </summary>
        Public Function CompatibiliteFlotteurMontant(ByVal Jr1 As JoueurApp, ByVal FlMontantB6 As PairingAutorisationType, ByVal FlMontantB5 As PairingAutorisationType) As Object
            ' ## Fonctionalité : Vérifier la compatibilité entre deux joueurs
            ' ##               pour l'appariemment
            ' ## Output  	     : False si les joueurs ne sont pas
            ' ##               compatibles

            ' Si la restriction pour l'essai de flotteur montant
            ' est choisie, et si l'un des candidats à l'appariement
            ' a un flotteur montant, il ne doit pas être apparié
            ' avec un joueur de plus de points

            If Jr1.Pts > Me.Pts And FlMontantB6 = PairingAutorisationType.Autorise AndAlso Me.FlotteurB6 = FlotType.Up Then
                Info(DebugInfoType.Message, 0, LvNiveauType.Principal, True, CStr(Jr1.NomComplet & " - " & Me.NomComplet & " blocage Flotteur B6"), BreakPointType.Essai)
                Return False
            End If

            If Jr1.Pts > Me.Pts And FlMontantB5 = PairingAutorisationType.Autorise AndAlso Me.FlotteurB5 = FlotType.Up Then
                Info(DebugInfoType.Message, 0, LvNiveauType.Principal, True, CStr(Jr1.NomComplet & " - " & Me.NomComplet & " blocage Flotteur B5"), BreakPointType.Essai)
                Return False
            End If

            ' . Flotteurs montants compatibles
            Return True
        End Function

        ''' <summary>
        ''' Refuses the pair when protection is Autorise or Absolu (both values at or above
        ''' Autorise) and both players share the same nonzero club.
        ''' </summary>
        Public Function CompatibiliteProtection(ByRef Jr2 As JoueurApp, ByVal FlagProtection As PairingAutorisationType) As Boolean
            ' ## Fonctionalité : Vérifier si une règle de protection existe
            ' ##           et si elle doit être appliquée
            ' ## Output  : False si les joueurs ne peuvent pas être confrontés

            ' # Si une protection existe et si elle n'est pas désactivée
            ' # Et si un joueur appartient à un club
            ' # Alors on regarde la compatibilité entre les clubs
            ' # des deux joueurs.
            If FlagProtection >= PairingAutorisationType.Autorise AndAlso Me.Protection = Jr2.Protection And (Me.Protection <> 0 Or Jr2.Protection <> 0) Then
                Info(DebugInfoType.Message, 0, LvNiveauType.Principal, True, CStr(Me.NomComplet & " - " & Jr2.NomComplet & " blocage Protection"), BreakPointType.Essai)
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Scans from this round back to round 1. A player is refused a bye if he already faced Ref
        ''' 1, or has Res 6 in a round not marked 'F'.
        ''' </summary>
        Public Function CompatibiliteExempt(ByVal Round As Integer) As Boolean
            Dim Rd As Integer
            For Rd = Round To 1 Step -1
                If Me.Rd(Rd).Adv = 1 Then Return False
                If Me.Rd(Rd).Cl <> "F" And Me.Rd(Rd).Res = 6 Then
                    Info(DebugInfoType.Message, 0, LvNiveauType.Principal, True, CStr(Me.NomComplet & " ne peut pas être exempt"), BreakPointType.Essai)
                    Return False
                End If
            Next Rd
            Return True
        End Function

        ''' <summary>
        ''' Sets this player's colour for the round; the caller gives the opponent the opposite. A
        ''' bye gives N to Ref 1 and B to the real player. Round 1 alternates by Nr parity from
        ''' DefaultColorR1. Otherwise the higher Pref gets black. On equal Pref the most recent
        ''' differing round decides: rounds 1 to 3 as B, N, B against B, B, N differ at round 3,
        ''' where this player had B, so he gets N.
        ''' </summary>
        Friend Function AttribuerCouleur(ByRef Jr2 As JoueurApp, ByVal Round As Integer, ByVal DefaultColorR1 As String) As Boolean
            Try
                ' # Table spéciale, attribuer N et B
                If Me.Ref = 1 Then
                    Me.Rd(Round).Cl = "N"c
                    Return True
                End If

                If Jr2.Ref = 1 Then
                    Me.Rd(Round).Cl = "B"c
                    Return True
                End If

                If Round = 1 Then
                    If Me.Nr Mod 2 = 1 Then
                        If DefaultColorR1 = "N" Then Me.Rd(Round).Cl = "N"c Else Me.Rd(Round).Cl = "B"c
                    Else
                        If DefaultColorR1 = "N" Then Me.Rd(Round).Cl = "B"c Else Me.Rd(Round).Cl = "N"c
                    End If
                    Return True
                End If

                ' - Comparaison des préférences
                Dim Alt As Integer

                Alt = Me.Pref - Jr2.Pref

                Select Case Alt
                    Case Is > 0
                        ' Blanc moin de blanc que noir Me
                        Me.Rd(Round).Cl = "N"c
                    Case Is < 0
                        ' Blanc moin de blanc que noir Adv
                        Me.Rd(Round).Cl = "B"c
                    Case 0
                        Dim RdMe, RdAdv As String
                        Dim i As Integer

                        RdMe = ""
                        RdAdv = ""

                        For i = 1 To Round
                            If Me.Rd(i).Cl = "B"c Or Me.Rd(i).Cl = "N"c Then RdMe = RdMe & Me.Rd(i).Cl
                            If Jr2.Rd(i).Cl = "B"c Or Jr2.Rd(i).Cl = "N"c Then RdAdv = RdAdv & Jr2.Rd(i).Cl
                        Next i

                        ' Rounds without B or N shorten the history strings. Padding with X to
                        ' Round - 1 characters aligns both strings on round numbers. An X at the
                        ' deciding position means that player had no colour then, so the other's
                        ' colour decides.
                        RdMe = StrDup(Round - 1 - Len(RdMe), "X") & RdMe
                        RdAdv = StrDup(Round - 1 - Len(RdAdv), "X") & RdAdv

                        For i = Round To 1 Step -1
                            If Mid$(RdMe, i, 1) <> Mid$(RdAdv, i, 1) Then Exit For
                        Next i

                        If i > 0 Then
                            If Mid$(RdMe, i, 1) <> "X" Then
                                If Mid$(RdMe, i, 1) = "B" Then
                                    Me.Rd(Round).Cl = "N"c
                                Else
                                    Me.Rd(Round).Cl = "B"c
                                End If
                            ElseIf Mid$(RdAdv, i, 1) = "B" Then
                                Me.Rd(Round).Cl = "B"c
                            Else
                                Me.Rd(Round).Cl = "N"c
                            End If
                        Else
                            ' With identical histories, points decide and then Nr decides. The
                            ' side taken depends on whether Pref is positive.
                            If Me.Pts > Jr2.Pts Then
                                If Me.Pref > PrefClType.None Then Me.Rd(Round).Cl = "N"c Else Me.Rd(Round).Cl = "B"c
                            End If
                            If Me.Pts < Jr2.Pts Then
                                If Me.Pref > PrefClType.None Then Me.Rd(Round).Cl = "B"c Else Me.Rd(Round).Cl = "N"c
                            End If
                            If Me.Pts = Jr2.Pts Then
                                If Me.Nr < Jr2.Nr Then
                                    If Me.Pref > PrefClType.None Then Me.Rd(Round).Cl = "N"c Else Me.Rd(Round).Cl = "B"c
                                Else
                                    If Me.Pref > PrefClType.None Then Me.Rd(Round).Cl = "B"c Else Me.Rd(Round).Cl = "N"c
                                End If
                            End If
                        End If
                End Select
                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function

#End Region

#Region " Comparateurs entre joueurs "

        Friend Shared Function CompareParNrApp() As IComparer
            Return New CompareByNrApp()
        End Function

        ''' <summary>
        ''' Classe Comparateur par Nr pour les Pairings
        ''' </summary>
        ''' <remarks></remarks>
        Public Class CompareByNrApp
            Implements IComparer
            ''' <summary>
            ''' Orders players by points descending and then by Nr ascending, with Nothing after
            ''' every player. OrganiserGroupes relies on this, and the 1000-point placeholder sorts
            ''' first.
            ''' </summary>
            Public Function Compare(ByVal o1 As Object, ByVal o2 As Object) As Integer Implements System.Collections.IComparer.Compare
                If o1 Is Nothing And o2 Is Nothing Then Return 0
                If o1 Is Nothing Then Return 1
                If o2 Is Nothing Then Return -1

                Dim s1 As JoueurApp = CType(o1, JoueurApp)
                Dim s2 As JoueurApp = CType(o2, JoueurApp)

                'Comparaison des points
                If s1.Pts > s2.Pts Then
                    Return -1
                ElseIf s1.Pts < s2.Pts Then
                    Return 1

                    'Les points sont égaux on compare les Nr
                ElseIf s1.Nr > s2.Nr Then
                    Return 1
                ElseIf s1.Nr < s2.Nr Then
                    Return -1
                Else
                    Return 0
                End If
            End Function
        End Class

#End Region

    End Class

    Public Enum BreakPointType
        Toujours    'Toujours écrit dans le fichier
        Essai   'Niveau d'infos essais sans retour arrière
        EssaiReussi 'tous les essais réussis
        Level       'Un niveau est appariable , activation du programme d'appariement
        LevelReussi
        Groupe
        GroupeReussi
        ToGroupe
        ToEnd   'Attente de la fin des calculs
        Ecrire  'Attente lorsque l'on propose les appariements à l'écriture
        Jamais
    End Enum

    Public Enum CompatType
        None
        Absolue
        Standard
        FortFaible
    End Enum

    Public Enum DebugInfoType
        None
        [Message]
        Level
        Groupe
        Debut
        Fin
    End Enum

    Public Enum LvNiveauType
        Principal
        Residuel
    End Enum


    ''' <summary>
    ''' Down is the normal descent. Up, used after the lowest level fails, changes CalculerP and
    ''' CalculerDMinDMax, and stops Apparier before it builds a residual.
    ''' </summary>
    Public Enum SensPairingType
        Down = -1
        Up = 1
    End Enum

    Public Enum TraceType
        Debug   'Affichage de tout de la console DOS
        File    'Ecriture uniquement dans le fichier de trace
        Visual  'Uniquement dans le tableau visuel, pas de trace
    End Enum


    Public Enum LvConsistanceType
        Homogene    ' Pas de bottom bracket
        Heterogene  ' Les bottom bracket peuvent être
        ' complexifiés sans problème
        TresHetero 'Les groupes montant n'existent plus et on ne descend pas plus bas

    End Enum

    ''' <summary>
    ''' Ok starts at 1, so an unset PairingResultType variable (0) matches no member.
    ''' </summary>
    Public Enum PairingResultType
        Ok = 1      'Appariement réussi
        Echec   'Echec : On descend au pallier inférieur ou on passe à la tentative suivante
        Annuler 'Annulation complète des appariements avec retour à la saisie des résultats
        Simplifier   'Echec : On simplifie les règles mais on remonte à tous les niveaux
        Erreur      'Erreur lors de l'appariement : Problème de table, de compatibilité d'appariemment
    End Enum

    Public Enum EngineType
        None            ' N'a jamais été activé
        Fide            ' Active le moteur Fide
        Papi            ' Active le moteur Papi
        PapiLastChance  'Active les permutations/echanges de fin
    End Enum

    ''' <summary>
    ''' The numeric order matters: CompatibiliteProtection tests for values at or above Autorise, so
    ''' Autorise and Absolu both activate protection.
    ''' </summary>
    Public Enum PairingAutorisationType 'Complément de préférence de Couleur
        Interdit = -1  'Pas de calcul de l'autorisation tripler couleur, etc...
        EnCours     'Essai en cours
        Autorise    'Calcul Autorisé
        Absolu      'Calcul Absolu à savoir la dernière ronde avec un écart de rang > Ronde
    End Enum

    Public Enum PairingTechType
        FIDE        'Complétement suivant FIDE
        Mixte       'Algo suivant Fide, modifié tripler couleur
        Simplifie   'Algo restreint donc interdit tripler couleur, etc... 
    End Enum

    ''' <summary>
    ''' Values are used arithmetically: positive means a white-heavy history and negative a
    ''' black-heavy one. Pref products of 9 are tested in EstAppariable, and Pref differences in
    ''' AttribuerCouleur.
    ''' </summary>
    Public Enum PrefClType
        BlancAbsolu = 3
        BlancFort = 2
        BlancFaible = 1
        None = 0
        NoirFaible = -1
        NoirFort = -2
        NoirAbsolu = -3
    End Enum

    Public Enum FlotType
        None
        Up
        Down
    End Enum

    ''' <summary>
    ''' Appels des traces pour l'appariement
    ''' </summary>
    ''' <param name="DebugInfo">Type de trace</param>
    ''' <param name="LevelPts">Numéro du Level</param>
    ''' <param name="LevelType">Type du level</param>
    ''' <param name="PairingEssaiEnCours">True Appariement en cours
    ''' False L'appariement ou l'essai précédent a reussi</param>
    ''' <param name="Message">Message du texte</param>
    ''' <param name="BreakLevel">Type de Pas</param>
    ''' <remarks></remarks>
    Public Delegate Sub DelegueInfo(ByVal DebugInfo As DebugInfoType, ByVal LevelPts As Integer, ByVal LevelType As LvNiveauType, ByVal PairingEssaiEnCours As Boolean, ByVal Message As String, ByVal BreakLevel As BreakPointType)

    ''' <summary>
    ''' The exception types carry only a fixed Message. EcrireLevels uses DataAccessErrorException
    ''' and EngineErrorException to choose its result.
    ''' </summary>
    Public Class EngineErrorException
        Inherits System.ApplicationException
        Public Overrides ReadOnly Property Message() As String
            Get
                Return "Erreur interne du moteur d'appariement"
            End Get
        End Property
    End Class

    Public Class CancelException
        Inherits System.ApplicationException
        Public Overrides ReadOnly Property Message() As String
            Get
                Return "Appariements annulés"
            End Get
        End Property
    End Class

    Public Class NoPairingException
        Inherits System.ApplicationException
        Public Overrides ReadOnly Property Message() As String
            Get
                Return "Appariements impossible"
            End Get
        End Property
    End Class

    Public Class SimplifierPairingException
        Inherits System.ApplicationException
        Public Overrides ReadOnly Property Message() As String
            Get
                Return "Appariements simplifiés"
            End Get
        End Property
    End Class

    Public Class DataAccessErrorException
        Inherits System.ApplicationException
        Public Overrides ReadOnly Property Message() As String
            Get
                Return "Erreur dans l'accès au fichier du Tournoi"
            End Get
        End Property
    End Class


#Region " Fonctions Utilitaires "
    ''' <summary>Compare les valeurs de 2 tableaux d'entier</summary>
    ''' <param name="T1">Tableau matrice 1</param>
    ''' <param name="T2">Tableau matrice 2</param>
    ''' <returns>True si les tableaux ont les mêmes valeurs</returns>
    Public Function CompareTableaux(ByVal T1() As Integer, ByVal T2() As Integer) As Boolean
        ' Arrays of different lengths differ; otherwise elements are compared in place. Callers
        ' sort both arrays first, so equal sets of Refs compare as equal.
        Dim i As Integer

        If T1.GetUpperBound(0) <> T2.GetUpperBound(0) Then Return False
        For i = 0 To T1.GetUpperBound(0)
            If T1(i) <> T2(i) Then Return False
        Next i

        Return True

    End Function
#End Region

End Module
