Option Compare Text
Option Explicit On 

Namespace Pairings

''' <summary>
''' A Level contains fideratings in the same way : a Main level (a group of players with the same scores) and Residual level.
''' With FIDE pairing rule, a Level can be paired with the previous and/or following Levels, so this Levels class manage the details.
''' </summary>
Public Class LevelClass

    '''--------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Points gagnés par les joueurs de ce Level
    ''' </summary>
    Private PtsNatif As Integer

    '''--------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Ronde constituant ce Level
    ''' </summary>
    Private Round As Integer


    '''--------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Instruction d'essai d'appairement des classes entre elles, en dehors du niveau principal.
    ''' </summary>
    Private zNouvelEssaiPrincipal As PairingAutorisationType

    '''--------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Instruction d'essai d'appairement des classes entre elles, en dehors du niveau principal.
    ''' </summary>
    Private zNouvelEssaiNiveauSup As PairingAutorisationType

    '''--------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Etat conservant les informations du déroulement de l'appairement
    ''' </summary>
    Private zPrincipalFirstPairingState As SousLevelPrincipalClass

    '''--------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Etat conservant les informations du déroulement de l'appairement
    ''' </summary>
    Private zPrincipalCurrentState As SousLevelPrincipalClass

    '''--------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Table de level Principal
    ''' </summary>
    Public P As SousLevelPrincipalClass


    '''--------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Table de level Résiduel
    ''' </summary>
    Public R As SousLevelResiduelClass

    '''--------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Nombre de joueurs dans le Level
    ''' </summary>
    Public NbrJoueurs As Integer

    '''--------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Nombre de joueurs classés dans le niveau
    ''' </summary>
    Public NbrClasses As Integer

    '''--------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Addition des Elos des joueurs du level.
    ''' </summary>
    Public EloTotal As Long

    '''--------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' estimation d'elo des joueurs des level à zéro
    ''' </summary>
    Public EloEstimation As Integer


    '''--------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Nombre de points du Level
    ''' </summary>
    Public ReadOnly Property GetPtsNatif() As Integer
        Get
            Return PtsNatif
        End Get
    End Property

    '''--------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Ronde constituant ce Level
    ''' </summary>
    Public ReadOnly Property GetRound() As Integer
        Get
            Return Round
        End Get
    End Property


    '''--------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Instruction d'essai d'appairement du niveau principal
    ''' </summary>
    Public Property NouvelEssaiPrincipal() As PairingAutorisationType
        Get
            Return zNouvelEssaiPrincipal
        End Get
        Set(ByVal Value As PairingAutorisationType)
            zNouvelEssaiPrincipal = Value
        End Set
    End Property

    '''--------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Instruction d'essai d'appairement avec le niveau supérieur
    ''' </summary>
    Public Property NouvelEssaiNiveauSup() As PairingAutorisationType
        Get
            Return zNouvelEssaiNiveauSup
        End Get
        Set(ByVal Value As PairingAutorisationType)
            zNouvelEssaiNiveauSup = Value
        End Set
    End Property

    '''--------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Indicateur de Level vide
    ''' </summary>
    Public ReadOnly Property IsVide() As Boolean
        Get

            ' si une des deux tables contient des joueurs : le level n'est pas vide
            If P.IsVide And R.IsVide Then Return True
            Return False
        End Get
    End Property


    '''--------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Constructeur
    ''' </summary>
    ''' <param name="ptsNatif">Nombre de points du level (en demi-points)</param>
    Public Sub New(ByVal ptsNatif As Integer)
        ' Only the point total is set here. P and R stay Nothing, so a level built this way
        ' carries only counts and rating totals for CalculerEloMoyen; IsVide, Clone and Apparier
        ' would throw on it.
        Me.PtsNatif = ptsNatif
    End Sub

    '''--------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Constructeur
    ''' </summary>
    ''' <param name="round">numéro de la ronde</param>
    ''' <param name="roundMax">dernière ronde</param>
    ''' <param name="ptsNatif">Nombre de points du Level</param>
    ''' <param name="pairingTechnique">Type d'appariement</param>
    Public Sub New(ByVal round As Integer, ByVal roundMax As Integer, ByVal ptsNatif As Integer, ByVal pairingTechnique As PairingTechniqueType)
        ' necessaire pour garder compatibilité avec VB6
        P = New SousLevelPrincipalClass(Me, pairingTechnique)

        R = New SousLevelResiduelClass(Me, pairingTechnique)

        Me.PtsNatif = ptsNatif
        Me.Round = round

        ' A technique not listed here leaves both retry fields at the enum's default value.
        Select Case pairingTechnique
            Case PairingTechniqueType.FIDE
                zNouvelEssaiNiveauSup = PairingAutorisationType.Autorise
                zNouvelEssaiPrincipal = PairingAutorisationType.Autorise

            Case PairingTechniqueType.Simplifie
                zNouvelEssaiNiveauSup = PairingAutorisationType.Interdit
                zNouvelEssaiPrincipal = PairingAutorisationType.Autorise

            Case PairingTechniqueType.Express
                zNouvelEssaiNiveauSup = PairingAutorisationType.Interdit
                zNouvelEssaiPrincipal = PairingAutorisationType.Interdit
        End Select

        ' PtsNatif is in half-points, so this matches players above half a point per round in the
        ' last round; e.g. round 9 with level 10 (5 points) allows colour tripling in both
        ' sub-levels.
        If (round = roundMax) And (ptsNatif > round) Then

            P.TriplerCouleur = PairingAutorisationType.Autorise
            R.TriplerCouleur = PairingAutorisationType.Autorise


        End If


    End Sub

    '''--------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Duplique un Level
    ''' </summary>
    ''' <returns>Nouveau Level (copie conforme)</returns>
    Public Function Clone() As LevelClass
        ' MemberwiseClone copies fields shallowly. P and R are recloned so the copy can be paired
        ' without touching this level, while the two saved principal states stay shared with the
        ' original.
        Clone = CType(Me.MemberwiseClone(), LevelClass)

        Clone.P = P.Clone
        Clone.R = R.Clone

    End Function

    '''--------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Apparie un niveau.
    ''' </summary>
    Public Function Apparier(ByVal sensPairing As SensPairingType) As PairingResultType

        'apparie le niveau principal
        If (P.Apparie = False) Then

            ' Compatibility and groups of the principal are rebuilt only until it has been paired
            ' once; later calls reuse them.
            P.CalculerP(sensPairing)

            P.TablesPerturbees() ' Combinaisons [ I, J, M, ...]

            P.OrganiserGroupes(sensPairing) 'Renumérote les groupes dans l'ordre inverse de réalisation afin de permettre un parcours sans récursivité

        End If


        'apparie le niveau résiduel seulement si nécessaire
        If (R.pProv = 0) Then

            '--------------------------------------------------
            '	Appariement des joueurs du niveau principal
            '--------------------------------------------------

            SuisseClass.Break(DebugInfoType.Groupe, PtsNatif, LevelNiveauType.Principal, False, "Constitution du Niveau Principal " & (PtsNatif / 2).ToString("0.0"), BreakPointType.Toujours)

            ' Captured so the first successful pairing of the principal can be kept below as the
            ' last-resort state.
            Dim oldApparie As Boolean = P.Apparie
            Apparier = P.ApparierPrincipalComplet(sensPairing) 'personalized version

            If Apparier <> PairingResultType.Ok Then Return Apparier
            ' In the Up direction only the principal is paired: no state is saved and the residual
            ' is left untouched.
            If sensPairing = SensPairingType.Up Then Return Apparier

            If P.Apparie <> oldApparie Then
                zPrincipalFirstPairingState = P.Clone
            End If
            ' The current state is where the next floater search restarts after a residual
            ' failure.
            zPrincipalCurrentState = P.Clone

            ' Without floaters nothing moves to the residual, so the level is complete.
            If P.HasFlotteurs = False Then Return Apparier

            '--------------------------------------------------
            '	Préparation des joueurs du niveau Résiduel
            '  pour l'appariement
            '--------------------------------------------------
            ' Transfert du niveau principal vers le niveau inférieur
            Principal2Residuel()

            'Calcul des compatibilite
            R.CalculerP(sensPairing)
            R.TablesPerturbees()
            'Renumérote les groupes dans l'ordre inverse de réalisation afin de permettre un parcours sans récursivité
            R.OrganiserGroupes(sensPairing)

        End If


        ' Three nested retries, innermost first: other floater sets from the principal, then
        ' looser residual compatibility (xBl, xNr), then colour tripling or a smaller pProv.
        Do
            Do
                Do

                    '--------------------------------------------------
                    '	Appariement des joueurs du niveau Résiduel
                    '--------------------------------------------------

                    SuisseClass.Break(DebugInfoType.Groupe, PtsNatif, LevelNiveauType.Residuel, False, "Constitution du Niveau Résiduel " & (PtsNatif / 2).ToString("0.0"), BreakPointType.LevelReussi)

                    'Appariement du niveau résiduel
                    Apparier = R.ApparierComplet(sensPairing)

                    ' Any result but Echec, including error results, ends the whole search.
                    If Apparier <> PairingResultType.Echec Then
                        Return Apparier
                    End If

                    '--------------------------------------
                    'Retour sur le niveau principal:
                    '  Felicitations: essai suivant
                    '  Deception: premier essai
                    '--------------------------------------
                    If NouvelEssaiPrincipal = PairingAutorisationType.Interdit Then
                        Exit Do
                    End If

                    ' Principal2Residuel has moved players out of P, so each new floater search
                    ' restarts from the saved principal pairing.
                    P = zPrincipalCurrentState.Clone

                    NouvelEssaiPrincipal = PairingAutorisationType.EnCours

                    SuisseClass.Break(DebugInfoType.Level, PtsNatif, LevelNiveauType.Principal, False, "Echec du Résiduel " & (PtsNatif / 2).ToString("#0.0") & ": Nouvel essai du Niveau Principal", BreakPointType.LevelReussi)

                    '--------------------------------------
                    ' Prochain appariemment
                    '--------------------------------------
                    Apparier = P.ApparierFlotteurSuivant(sensPairing)

                    ' Only Ok and Echec continue; any other result leaves at once.
                    If Apparier <> PairingResultType.Ok And Apparier <> PairingResultType.Echec Then Return Apparier ' erreur de cassure

                    ' aucune autre solution au niveau principal
                    ' l'appariement devient donc le dernier réalisé
                    If Apparier = PairingResultType.Echec Then
                        'interdit les appariements suivants
                        P = zPrincipalFirstPairingState.Clone

                        SuisseClass.Break(DebugInfoType.Level, PtsNatif, LevelNiveauType.Principal, False, "Plus de possibilité du Principal " & (PtsNatif / 2).ToString("#0.0") & ": Récupération du premier essai", BreakPointType.LevelReussi)

                        ' Once the principal has no other solution, the first pairing is restored
                        ' and the residual gets one last attempt on it; the next failure leaves
                        ' this loop.
                        NouvelEssaiPrincipal = PairingAutorisationType.Interdit
                    End If

                    ' Saved again so that a later retry restarts from this pairing.
                    zPrincipalCurrentState = P.Clone

                    ' récupère toutes les tables du niveau Principal inscrites en S1 et S2
                    Principal2Residuel()

                    R.TablesPerturbees()

                    'Calcul des compatibilite
                    R.CalculerP(sensPairing)
                    'Renumérote les groupes dans l'ordre inverse de réalisation afin de permettre un parcours sans récursivité
                    R.OrganiserGroupes(sensPairing)

                Loop

                If Apparier <> PairingResultType.Echec Then
                    Return Apparier
                End If

                '-----------------------------------------------------
                '  Tentative d'ajustement de la compatibilité
                '  du résiduel : echec d'appariement
                '-----------------------------------------------------

                If SuisseClass.PairingTechnique <> PairingTechniqueType.Express Then

                    ' échec: tenter de réduire la compatibilité des bas et des haut
                    R.xBl += 1
                    ' Both bounds grow together and stay raised even when the limit below is
                    ' exceeded.
                    R.xNr += 1

                    ' Contrôle des limites de j
                    If (R.xBl + R.xNr) <= (R.pProv + 1) Then


                        ' Retried only while xBl + xNr does not exceed pProv + 1; for pProv = 2
                        ' the sum may reach 3.
                        SuisseClass.Break(DebugInfoType.Level, PtsNatif, LevelNiveauType.Principal, False, "Niveau résiduel " & (PtsNatif / 2).ToString("#0.0") & " xBl passe à " & R.xBl & " et xNr passe à " & R.xNr, BreakPointType.Level)

                        ' This restarts the middle loop: the residual is paired again, and the
                        ' principal is retried only if NouvelEssaiPrincipal is not yet Interdit.
                        Continue Do 'Retour au tantque 

                    End If
                End If
                ' Express never loosens compatibility; it goes straight to colour tripling or a
                ' lower pProv.
                Exit Do
            Loop

            '----------------------------------------------
            '   Echec de tous les essais au niveau résiduel
            '----------------------------------------------
            If Apparier <> PairingResultType.Echec Then
                Return Apparier
            End If

            'tentative de triplement uniquement si l'option est proposée par le sous niveau résiduel
            'message d'erreur charge de vérifier que le niveau minimum est inchangé
            If R.TriplerCouleur = PairingAutorisationType.EnCours Then

                ' Tripling is tried at most once: a failure while it was in progress forbids it
                ' from then on.
                R.TriplerCouleur = PairingAutorisationType.Interdit

            End If

            If R.TriplerCouleur = PairingAutorisationType.Interdit Then

                'Abaisse de p
                If (PtsNatif = SuisseClass.LevelMin) Or sensPairing = SensPairingType.Up Then
                    ' At LevelMin, or in the Up direction, pProv is never lowered and Echec is
                    ' returned.
                    Return Apparier
                End If

                ' Each further failure lowers pProv by one; reaching 0 ends the level with Ok
                ' without pairing the residual.
                R.pProv -= 1

                If R.pProv = 0 Then
                    Return PairingResultType.Ok
                End If

            Else

                ' une tentative sera réalisé avec triplement de couleur
                R.TriplerCouleur = PairingAutorisationType.EnCours

                ' Autorise becomes EnCours, so the loop retries once with tripling before the
                ' branch above forbids it.
                SuisseClass.Break(DebugInfoType.Level, PtsNatif, LevelNiveauType.Principal, False, "Niveau résiduel " & (PtsNatif / 2).ToString("#0.0") & " essai avec triplement des couleurs", BreakPointType.Level)

            End If

            '
            '	Un nouvel essai est initié 
            '
        Loop
    End Function

    '''--------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Trouver la prochaine configuration de flotteur du level
    ''' </summary>
    ''' <param name="sensPairing">Sens du Pairing</param>
    ''' <param name="pairingTechnique">type de pairing</param>
    ''' <remarks>
    ''' seule la FIDE trouve tous les flotteurs au niveau résiduel
    ''' 
    ''' Par ex : Level always repeat the same flotters. (That is not normal)
    ''' </remarks>
    Public Function ApparierFlotteurSuivant(ByVal sensPairing As SensPairingType, ByVal pairingTechnique As PairingTechniqueType) As PairingResultType

        ' Re-pairs the whole level until its floater set differs from the current one. Any result
        ' other than Ok from Apparier is returned as is.
        Dim anciensFlotteurs() As Integer
        Dim nouveauxFlotteurs() As Integer

        anciensFlotteurs = Me.GetFlotteurs()

        ' collecter un flotteur laisse une chance de trouver un autre flotteur
        ' ne pas collecter un flotteur promeut une sente perdue d'avance au résiduel
        If anciensFlotteurs.GetUpperBound(0) < 0 Then Return PairingResultType.Echec

        Do

            ApparierFlotteurSuivant = Me.Apparier(sensPairing)
            If ApparierFlotteurSuivant <> PairingResultType.Ok Then Return ApparierFlotteurSuivant

            nouveauxFlotteurs = Me.GetFlotteurs()
            ' Both arrays come sorted from GetFlotteurs, so only a different set or count of
            ' floaters counts as new.
            If CompareTableaux(anciensFlotteurs, nouveauxFlotteurs) = False Then

                Return PairingResultType.Ok

            End If


            SuisseClass.Break(DebugInfoType.Level, PtsNatif, LevelNiveauType.Principal, False, "l'éssai du Niveau " & (PtsNatif / 2).ToString("#0.0") & " n'a pas produit du nouveaux flotteurs, nouvelle tentative", BreakPointType.Level)

            ' poursuivre la recherche : appliquer de nouvelles règles d'appariement

        Loop

    End Function

    '''--------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Liste des flotteurs du level
    ''' </summary>
    ''' <returns>Tableau des flotteurs (index sur le cheminPairing principal) </returns>
    Public Function GetFlotteurs() As Integer()
        ' Principal and residual floaters are merged with duplicates kept, then sorted ascending
        ' so CompareTableaux can compare them position by position; e.g. {5, 2} and {2} give {2,
        ' 2, 5}.
        Dim tousFlotteurs As Integer()
        Dim flotteursResiduel As Integer()

        Dim iCount As Integer

        tousFlotteurs = P.GetFlotteurs
        flotteursResiduel = R.GetFlotteurs
        For iCount = 0 To flotteursResiduel.GetUpperBound(0)

            ' Grows by one slot per residual floater; an empty principal array (upper bound -1)
            ' grows to one slot.
            ReDim Preserve tousFlotteurs(tousFlotteurs.GetUpperBound(0) + 1)

            tousFlotteurs(tousFlotteurs.GetUpperBound(0)) = flotteursResiduel(iCount)

        Next
        'trier dans l'ordre croissant
        Array.Sort(tousFlotteurs)

        Return tousFlotteurs

    End Function

    '''--------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Initialise la Remontée
    ''' </summary>
    Public Sub InitialiserRemontee(ByVal pairingTechnique As PairingTechniqueType)

        '------------------------------
        ' Initialise les données de
        ' remontée pour le niveau 
        ' Principal
        '------------------------------
        P.Apparie = False
        ' The four floater permissions and the upper-level retry are forbidden again and the
        ' principal is marked unpaired, so the next Apparier rebuilds it from scratch.
        P.FlDescendantB5 = PairingAutorisationType.Interdit
        P.FlDescendantB6 = PairingAutorisationType.Interdit
        P.FlMontantB5 = PairingAutorisationType.Interdit
        P.FlMontantB6 = PairingAutorisationType.Interdit

        NouvelEssaiNiveauSup = PairingAutorisationType.Interdit

        ' Remet à zéro la matrice de compatibilité
        P.CompatCl = CompatibiliteType.Standard

        If pairingTechnique = PairingTechniqueType.Express Then
            ' Express always uses absolute compatibility instead of the standard matrix.
            P.CompatCl = CompatibiliteType.Absolue
        End If

    End Sub

    '''--------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' transférer et libérer les 2 tables du niveau principal
    ''' </summary>
    Public Sub Principal2Residuel()

        'destruction de la table résiduelle (inscription S1 et S2)
        R.S1.Clear()
        R.S2.Clear()

        'Déplacement des blocs du principal vers le résiduel
        SousLevelClass.DeplacerBloc(P.S2, P.S1, P.pProv, P.S2.GetLastIndex)
        ' P.S2 is moved into P.S1 first, so this second move carries the players of both halves
        ' from pProv onward into R.S1; R.S2 stays empty.
        SousLevelClass.DeplacerBloc(P.S1, R.S1, P.pProv, P.S1.GetLastIndex)

    End Sub

    '''--------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Compare deux tableaux pour voir s'ils sont identiques
    ''' </summary>
    ''' <param name="T1">Le premier tableau à comparer</param>
    ''' <param name="T2">Le second tableau à comparer</param>
    ''' <returns>Vrai si les deux tableaux sont identiques</returns>
    Public Shared Function CompareTableaux(ByVal T1() As Integer, ByVal T2() As Integer) As Boolean
        Dim iCount As Integer

        ' Arrays of different length differ, and two empty arrays (upper bound -1) are equal.
        ' Order matters, so callers pass sorted arrays.
        If T1.GetUpperBound(0) <> T2.GetUpperBound(0) Then Return False

        For iCount = 0 To T1.GetUpperBound(0)
            If T1(iCount) <> T2(iCount) Then Return False
        Next

        Return True

    End Function

End Class

End Namespace
