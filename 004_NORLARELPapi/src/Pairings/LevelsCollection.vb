Option Compare Text
Option Explicit On 

Imports System.Collections.Generic

Namespace Pairings

''' <summary>
''' Liste des levels + Operation sur la liste
''' </summary>
Public Class LevelsCollection
    Inherits List(Of LevelClass)

    ''' <summary>
    ''' Vide la liste et la remplis avec tous les levels [0 , round * pointsGain]
    ''' </summary>
    ''' <param name="pointsGain">2 for Fide and Simplifie, 1 for express</param>
    ''' <param name="pointsNulle">0.5 for Fide and Simplifie, 0 for express</param>
    Public Sub FillWithAll(ByVal round As Integer, ByVal pointsGain As Integer, ByVal pointsNulle As Integer, ByVal fiches As ICollectionSuisse)

        ' Levels are indexed by points, from 0 to round * pointsGain inclusive; e.g. round 5 with
        ' pointsGain 2 gives 11 levels. Every PointsPourElo must fall in that range.
        Me.Clear()

        For iCount As Integer = 0 To round * pointsGain
            Me.Add(New LevelClass(iCount))
        Next

        For Each fiche As IFicheSuisse In fiches

            Me.Item(fiche.PointsPourElo).NbrJoueurs += 1

            ' Unrated players count in NbrJoueurs only, so a level with no rated player keeps
            ' NbrClasses = 0 and gets its estimate from CalculerEloMoyen.
            If (fiche.GetRating.EloType <> NORLAREL.Basic.Elo.ElosTypesEnum.E) Then
                Me.Item(fiche.PointsPourElo).EloTotal += fiche.GetRating.EloValeur
                Me.Item(fiche.PointsPourElo).NbrClasses += 1
            End If
        Next

        CalculerEloMoyen(round * pointsGain)

    End Sub

    ''' <summary>
    ''' Litialisation de la liste des levels
    ''' </summary>
    ''' <param name="round">la ronde appariée</param>
    ''' <param name="roundMax">Désactive les levels vide sauf penultimate round</param>
    Public Sub FillWithActifs(ByVal round As Integer, ByVal roundMax As Integer, ByVal fiches As ICollectionSuisse, ByVal readyOnly As Boolean)

        Dim iCount As Integer

        'Selon le chapitre 14 des règles, les Levels participants à l'appariement
        'sont ceux comportant des joueurs actifs ([READY, EXEMPT], [READY], [EXEMPT]
        'Selon le chapitre 2, les appariements se font selon les niveaux à demi-points
        'et doivent se terminer par les niveaux vides de 1 +.5 à roundMax - .5 entre les 
        'joueurs des Level (règle 9.2)

        ' Détermine le niveau maximal d'un joueur  et minimal

        SuisseClass.Lv.Clear()
        SuisseClass.LevelMax = 0
        ' LevelMin starts at the highest possible half-point score and can only fall.
        SuisseClass.LevelMin = round * 2 ' Valeur maximale

        'si le round == rondeMax alors il faut vérifier si la table impaire n'a pas déjà été appariée
        'en ce cas on pourrait avoir LevelMin = RoundMax
        For Each fiche As IFicheSuisse In fiches

            ' AndAlso binds tighter than OrElse: with readyOnly only READY players count,
            ' otherwise every player not OUT.
            If fiche(round).State <> NORLAREL.Basic.PairingColor.PairingStateEnum.Forfait AndAlso Not readyOnly OrElse fiche(round).State = NORLAREL.Basic.PairingColor.PairingStateEnum.READY Then
                If fiche.Points > SuisseClass.LevelMax Then SuisseClass.LevelMax = fiche.Points

                'PtsNatif important pour la table niveau principal de remontée, il doit représenter l'entier supérieur ou egal
                If fiche.Points < SuisseClass.LevelMin Then SuisseClass.LevelMin = fiche.Points ' quel est le niveau impaire ?
            End If

        Next
        'Remplissage de la collection des niveaux
        For iCount = 0 To SuisseClass.LevelMax
            ' This fills the shared SuisseClass.Lv, not this list. Levels run from 0 to LevelMax,
            ' so each counted player's Points is a valid index.
            SuisseClass.Lv.Add(New LevelClass(round, roundMax, iCount, SuisseClass.PairingTechnique))
        Next

        For Each fiche As IFicheSuisse In fiches

            ' Must keep the same test as the first pass, or a player could index a level above
            ' LevelMax.
            If fiche(round).State <> NORLAREL.Basic.PairingColor.PairingStateEnum.Forfait AndAlso Not readyOnly OrElse fiche(round).State = NORLAREL.Basic.PairingColor.PairingStateEnum.READY Then
                SuisseClass.Lv(fiche.Points).P.S1.Add(New FicheClass)
                SuisseClass.Lv(fiche.Points).P.S1.GetLastJoueur.Read(fiche, round)

            End If

        Next

    End Sub

    ''' <summary>
    ''' Estimer l'elo des Levels sans joueur classe
    ''' </summary>
    Public Sub CalculerEloMoyen(ByVal pointsMaxi As Integer)

        ' Pass 1 averages rated players per level. Pass 2 walks down and fills unrated levels
        ' below a rated one. Pass 3 walks up and fills the levels above the highest rated one.
        Dim iCount As Integer
        Dim eloBonusPrevious As Integer
        Dim eloPrevious As Integer
        Dim eloBonusIteration As Integer
        Dim pointsPourcentIteration As Double
        Dim pointsPourcentPrevious As Double

        For iCount = 0 To pointsMaxi
            If (Me(iCount).NbrClasses > 0) Then
                ' CInt rounds to the nearest integer; e.g. 4501 / 3 gives 1500.
                Me(iCount).EloEstimation = CInt((CDbl(Me(iCount).EloTotal) / Me(iCount).NbrClasses))
            Else
                Me(iCount).EloEstimation = 0
            End If
        Next

        For iCount = pointsMaxi To 0 Step -1
            If (Me(iCount).EloEstimation > 0) Then
                pointsPourcentPrevious = (100 * iCount) / pointsMaxi
                eloBonusPrevious = CInt(PerfEloClass.CalculerBonus(pointsPourcentPrevious))
                eloPrevious = Me(iCount).EloEstimation
                Continue For
            End If


            If eloPrevious > 0 Then

                pointsPourcentIteration = (100 * iCount) / pointsMaxi

                eloBonusIteration = CInt(PerfEloClass.CalculerBonus(pointsPourcentIteration))
                ' Bonuses telescope: an unrated level ends at the nearest rated level's average
                ' minus that level's bonus plus its own. The percentage is 100 * level /
                ' pointsMaxi, so pointsMaxi 10 and level 5 give 50.
                Me(iCount).EloEstimation = eloPrevious - eloBonusPrevious + eloBonusIteration
                eloPrevious = Me(iCount).EloEstimation : eloBonusPrevious = eloBonusIteration
            End If
        Next

        For iCount = 0 To pointsMaxi

            If Me(iCount).EloEstimation > 0 Then

                pointsPourcentPrevious = (100 * iCount) / pointsMaxi

                eloBonusPrevious = CInt(PerfEloClass.CalculerBonus(pointsPourcentPrevious))
                eloPrevious = Me(iCount).EloEstimation
                Continue For

            End If

            If eloPrevious > 0 Then

                pointsPourcentIteration = (100 * iCount) / pointsMaxi

                eloBonusIteration = CInt(PerfEloClass.CalculerBonus(pointsPourcentIteration))
                Me(iCount).EloEstimation = eloPrevious - eloBonusPrevious + eloBonusIteration
                eloPrevious = Me(iCount).EloEstimation : eloBonusPrevious = eloBonusIteration

            End If
        Next

    End Sub

End Class

End Namespace
