' Holds one player entry of an event, which can be a tournament, a festival or the player
' database, together with its games, scores, tie-breaks and rating estimates. Reading goes through
' SQLSelect and LoadReader, both branching on the owner type set at construction. Writing to the
' JOUEUR table goes through SQLInsert, SQLUpdate and the Ecrire, dbSave and UpdateField methods.
' Scoring has an order: CalculerPoints must run on every player before CalculerFlotteur or
' CalculerDepartages, because both read the opponents' totals. Points are kept in half-point units
' and tie-breaks in quarter-point units, and they are divided back only for display. The remaining
' members format HTML cards, hover boxes, pairing lines and fixed-width rating exports, reaching
' the event through Parent.Parent.
Imports System.Text
Imports NORLAREL.Framework
Imports NORLAREL.Basic
Imports NORLAREL.Framework.Data
Imports NORLAREL.Basic.Elo
Imports NORLAREL.Basic.Resultat
Imports NORLAREL.Basic.PairingColor
Imports NORLAREL.Basic.Federation
Imports NORLAREL.Basic.Affiliation

Partial Public Class JoueurPapiClass

	Inherits Objets.Joueur.JoueurBaseClass
	Implements IFicheSuisse

#Region "Champs"
	''' <summary>
	''' Refs from the player database fall strictly between 0 and this bound. Refs made by
	''' SetRefNORLAREL for new entries count seconds and exceed it once Now is more than ten million
	''' seconds past their start date. IsFiltre and LoadByReferenceUnique use this difference to
	''' tell the two kinds apart.
	''' </summary>
	Public Const REF_NORLAREL_MAX As Integer = 10000000
	''' <summary>
	''' Shared by every instance, so one filter choice drives IsFiltre for the whole list at once.
	''' </summary>
	Public Shared Filtre As FiltresEnum
	''' <summary>
	''' Shared grouping key read by GetRuptureDescription and GetRuptureValue. None falls to their
	''' Case Else and yields an empty string.
	''' </summary>
	Public Shared Rupture As RupturesEnum = RupturesEnum.None

	'Generaux
	Private zProprietaire As ManifestationsTypesEnum
	Private zParent As JoueursPapiCollection	'Classement general ou Team
	''' <summary>
	''' Every constructor overwrites this through SetRefNORLAREL. LoadReader or UpdateFrom then
	''' replace it when the player comes from stored data.
	''' </summary>
	Private zRefNORLAREL As Integer = 0
	''' <summary>
	''' A value above 1000 is not a table number. CalculerDepartages reads the value minus 1000 as
	''' the manual tie-break, and GetTableFixe then reports 0.
	''' </summary>
	Private zTableFixe As New NullTypes.NullIntClass(0)
	Private zInscriptionDu As New NullTypes.NullIntClass(0)
	Private zInscriptionRegle As New NullTypes.NullIntClass(0)
	Private zAdresse As New TexteTypes.AdresseClass
	Private zTel As New TexteTypes.TelephoneClass(String.Empty, " ")
	Private zPointe As Boolean
	Private zCommentaire As String = String.Empty
	'Appariements
	Private zParties As PartiesCollection
	''' <summary>
	''' Rating bracket number, shown as a two-digit grouping key by GetRuptureValue.
	''' </summary>
	Private zTrancheElo As Integer
	''' <summary>
	''' SetAcceleration sets this from the pairing type and the event's rating bounds.
	''' CalculerPointsFictifs reads it to size the bonus.
	''' </summary>
	Private zAcceleration As AccelerationNiveauEnum
	''' <summary>
	''' Counted in half-point units, since GetPtsHtml divides by 2 for display. CalculerPoints,
	''' CalculerPointsFestival and ListeFiche each rebuild this total.
	''' </summary>
	Private zPts As Integer = 0
	''' <summary>
	''' Fictive points entering the next round: real points plus any acceleration bonus. The private
	''' PtsFictif property exposes them as IFicheSuisse.Points.
	''' </summary>
	Private zPtF As Integer = 0
	''' <summary>
	''' Adjusted points. Opponents double this value in their Solkoff, Harkness and Bresilien sums.
	''' </summary>
	Private zPtA As Integer = 0
	''' <summary>
	''' Fictive points entering the round just played (zPts1) and the round before it (zPts2).
	''' CalculerFlotteur compares each against the same field of the opponent.
	''' </summary>
	Private zPts1 As Integer = 0
	Private zPts2 As Integer = 0
	Private zPtPourElo As Integer = 0
	Private zNrApp As Integer = 0
	Private zPlace As Integer = 0
	''' <summary>
	''' Tie-break values in quarter-point units. Slots 0 to 2 follow the event's configured
	''' tie-breaks, and slot 3 always holds performance times 4. A slot is set to null for an
	''' unhandled tie-break type, and GetDepHtml then shows a blank.
	''' </summary>
	Private zDep() As NullTypes.NullIntClass = {New NullTypes.NullIntClass, New NullTypes.NullIntClass, New NullTypes.NullIntClass, New NullTypes.NullIntClass}
	''' <summary>
	''' Rating used in the performance sums of CalculerDepartages. It is the real rating for players
	''' whose rating type is not E, otherwise the estimate given to SetEstimation.
	''' </summary>
	Private zEstimation As Integer
	Private zProtection As Integer
	''' <summary>
	''' Float direction one round back (B5) and two rounds back (B6), filled by CalculerFlotteur.
	''' </summary>
	Private zFlotteurB5 As Pairings.FlotteurType = Pairings.FlotteurType.None
	Private zFlotteurB6 As Pairings.FlotteurType = Pairings.FlotteurType.None
	''' <summary>
	''' CalculerPrefCl builds this with arithmetic on the enum, so its numeric value matters, not
	''' only its named members.
	''' </summary>
	Private zPrefCl As Pairings.PrefClType = Pairings.PrefClType.None
	'SF
	Private zFidePts As Integer = 0
	''' <summary>
	''' CalculerFidePerf adds to these FIDE aggregates, and ListeFiche resets and refills them.
	''' CalculerDepartages also overwrites zFideNbr and zFidePerf with its own game count and
	''' average board number.
	''' </summary>
	Private zFideNbr As Integer = 0
	Private zFideEloAdv As Integer = 0
	Private zFideBonus As Double = 0
	Private zFidePerf As Double
	''' <summary>
	''' Only ListeFiche fills these NORLAREL aggregates. zNORLARELPerf is separate and is set by the
	''' Estimer methods.
	''' </summary>
	Private zNORLARELPts As Integer = 0
	Private zNORLARELNbr As Integer = 0
	Private zNORLARELPerf As Double = 0
	''' <summary>
	''' Sum of opponent ratings for the NORLAREL average. GetNORLARELMoyenne divides it by
	''' zNORLARELNbr.
	''' </summary>
	Private ZFFEEloAdv As Integer = 0
	'Tri
	Private zPerfTemp As Integer
	'Festival
	Private zTournoiAttribue As Integer = 0
	''' <summary>
	''' Festival tournament the player asked for, and beside it the one attributed. The attributed
	''' number also picks the slot UpdateFrom writes and the grouping key of GetRuptureValue.
	''' </summary>
	Private zTournoiDemande As Integer = 0
	Private zTournoiNom As String
	Private zNbrTournoisJoues As Integer = 0	'Uniquement pour les festivals
	''' <summary>
	''' Per-tournament festival results in 25 slots. LoadReader and the SQL builders use slots 1 to
	''' 24. Slot 0 is written only by UpdateFrom, when zTournoiAttribue is 0.
	''' </summary>
	Private zFestivalPoints(24) As Integer
	Private zFestivalPlace(24) As Integer
#End Region

#Region "IFicheSuisse"
	''' <summary>
	''' Festival ranking from per-tournament results. Arrays are sorted ascending, then reversed for
	''' SommeDesPoints, so the largest scores come first and only the best rule.NbrTournois of them
	''' are summed. ALaPlace takes the best places as a negative total, so the lowest sum ranks first.
	''' </summary>
	Public Sub CalculerPointsFestival(rule As TeamRuleClass)
		' Each array is sorted on its own, so after this step a slot's points and its place no
		' longer come from the same tournament. The loop uses the place only to know that a slot
		' was played and, for the place-based methods, for its value.
		Array.Sort(zFestivalPoints)
		Array.Sort(zFestivalPlace)
		If rule.Methode = ClassementsMethodesEnum.SommeDesPoints Then
			Array.Reverse(zFestivalPoints)
			Array.Reverse(zFestivalPlace)
		End If

		' zPts restarts at 0. zNbrTournoisJoues keeps counting from its current value, adding one
		' per slot with a place above 0, and that count is what caps the summed results.
		zPts = 0
		For cpt As Integer = 0 To 24
			If zFestivalPlace(cpt) > 0 Then
				zNbrTournoisJoues += 1

				Select Case rule.Methode
					Case ClassementsMethodesEnum.SommeDesPoints
						If zNbrTournoisJoues > rule.NbrTournois Then
							Continue For
						End If
						zPts += zFestivalPoints(cpt)
					Case ClassementsMethodesEnum.MoyenneDesPoints
						zPts += zFestivalPoints(cpt)
					Case ClassementsMethodesEnum.ALaPlace
						If zNbrTournoisJoues > rule.NbrTournois Then
							Continue For
						End If
						' Example: places 1 and 4 give -2 - 8 = -10, which ranks above places 2
						' and 5 at -14.
						zPts -= zFestivalPlace(cpt) * 2
					Case ClassementsMethodesEnum.xPremiers
						If zFestivalPlace(cpt) > rule.PlaceMaxi Then
							Continue For
						End If
						' Example with PlaceMaxi 3: place 1 earns 6, place 3 earns 2, and place 4
						' is skipped.
						zPts += (rule.PlaceMaxi + 1 - zFestivalPlace(cpt)) * 2
				End Select
			End If
		Next
		' CInt rounds to nearest, with halves going to even. For example, 13 points over 3
		' tournaments gives 4.
		If rule.Methode = ClassementsMethodesEnum.MoyenneDesPoints AndAlso zNbrTournoisJoues > 0 Then zPts = CInt(zPts / zNbrTournoisJoues)
	End Sub

	Public Sub CalculerFlotteur(rd As Integer)
		' Reads zPts1 and zPts2 of this player and of each opponent, so CalculerPoints must have
		' run for everyone first. A bye in the checked round counts as Down. An opponent with more
		' points gives Up, one with fewer gives Down, and equal scores leave None.
		zFlotteurB5 = Pairings.FlotteurType.None
		zFlotteurB6 = Pairings.FlotteurType.None
		Dim adv As JoueurPapiClass
		If rd > 1 Then
            If zParties(rd - 1).Res = ResEnum.PapiExempt Then
                zFlotteurB5 = Pairings.FlotteurType.Down
            Else
                adv = zParties(rd - 1).AdvJr
                ' With no opponent object for that round, the float stays None.
                If Not adv Is Nothing Then
                    If zPts1 < adv.zPts1 Then
                        zFlotteurB5 = Pairings.FlotteurType.Up
                    End If
                    If zPts1 > adv.zPts1 Then
                        zFlotteurB5 = Pairings.FlotteurType.Down
                    End If
                End If
            End If
		End If
		If rd > 2 Then
            If zParties(rd - 2).Res = ResEnum.PapiExempt Then
                zFlotteurB6 = Pairings.FlotteurType.Down
            Else
                adv = zParties(rd - 2).AdvJr
                If Not adv Is Nothing Then
                    If zPts2 < adv.zPts2 Then
                        zFlotteurB6 = Pairings.FlotteurType.Up
                    End If
                    If zPts2 > adv.zPts2 Then
                        zFlotteurB6 = Pairings.FlotteurType.Down
                    End If
                End If
            End If
		End If
	End Sub

#End Region

#Region "NC"
	Public Sub EstimerNCSansIncompatibilite(rd As Integer)
		Dim adv As JoueurPapiClass
		Dim nrEloAdv As Double = 0
		Dim eloEloAdv As Double = 0
		Dim nbrParties As Double = 0
        ' Only players with rating type E get an estimate: their performance over played games
        ' against opponents whose rating type is not E. Every other player takes the rating that
        ' GetRating picks for the event.
        If GetRating.EloType = ElosTypesEnum.E Then
            For i As Integer = 1 To rd
                If Parties(i).IsPlayed Then
                    adv = Parties(i).AdvJr
                    If adv.GetRating.EloType <> ElosTypesEnum.E Then
                        nbrParties += 1
                        eloEloAdv += adv.GetRating.EloValeur
                        nrEloAdv += Parties(i).GetRes.PointsPourElo
                    End If
                End If
            Next
            ' With no usable game the estimate is 0. The later passes then leave this player out
            ' as an opponent, since they require a positive estimate.
            If nbrParties = 0 Then
                zNORLARELPerf = 0
            Else
                zNORLARELPerf = PerfEloClass.CalculerPerf(CInt(nrEloAdv), CInt(nbrParties), CInt(eloEloAdv), 1)
            End If
        Else
            zNORLARELPerf = GetRating.EloValeur
        End If
	End Sub

	Public Function EstimerNCAvecIncompatibilite(ByVal rd As Integer) As Boolean
		Dim adv As JoueurPapiClass
		Dim nrEloAdv As Double = 0
		Dim eloEloAdv As Double = 0
		Dim nbrParties As Double = 0
		Dim retour As Boolean = False
        ' Second pass, relying on the estimates EstimerNCSansIncompatibilite left on every player.
        ' It keeps only games that PerfEloNORLARELClass.IsCompatible accepts for the two estimates
        ' and the result, and only opponents with a positive estimate. The opponents' real ratings
        ' are summed, not their estimates.
        If GetRating.EloType = ElosTypesEnum.E Then
            For i As Integer = 1 To rd
                If Parties(i).IsPlayed Then
                    adv = Parties(i).AdvJr
                    If PerfEloNORLARELClass.IsCompatible(CInt(zNORLARELPerf), CInt(adv.zNORLARELPerf), Parties(i).Res) AndAlso adv.zNORLARELPerf > 0 Then
                        nbrParties += 1
                        eloEloAdv += adv.GetRating.EloValeur
                        nrEloAdv += Parties(i).GetRes.PointsPourElo
                    End If
                End If
            Next
            If nbrParties > 0 Then
                zNORLARELPerf = PerfEloClass.CalculerPerf(CInt(nrEloAdv), CInt(nbrParties), CInt(eloEloAdv), 1)
                ' When eloEloAdv and the new value differ by more than 20, the two are averaged
                ' and the method returns True. It returns False otherwise, and also for players
                ' not of type E or with no counted game.
                If Math.Abs(eloEloAdv - CInt(zNORLARELPerf)) > 20 Then
                    zNORLARELPerf = (zNORLARELPerf + eloEloAdv) / 2
                    retour = True
                End If
            End If
        End If
        Return retour
    End Function

    Public Function EstimerTousJoueurs(ByVal rd As Integer) As Boolean
        Dim adv As JoueurPapiClass
        Dim retour As Boolean
        Dim nrEloAdv As Double = 0
        Dim sommeElo As Double = 0
        Dim nbrParties As Double = 0
        ' Unlike the previous pass, this one runs for every player and sums the opponents'
        ' estimates instead of their ratings, under the same compatibility and positive-estimate
        ' filter. With no counted game, the current estimate is kept.
        For i As Integer = 1 To rd
            If Parties(i).IsPlayed Then
                adv = Parties(i).AdvJr
                If PerfEloNORLARELClass.IsCompatible(CInt(zNORLARELPerf), CInt(adv.zNORLARELPerf), Parties(i).Res) AndAlso adv.zNORLARELPerf > 0 Then
                    nbrParties += 1
                    sommeElo += adv.zNORLARELPerf
                    nrEloAdv += Parties(i).GetRes.PointsPourElo
                End If
            End If
        Next
        If nbrParties > 0 Then
            zNORLARELPerf = PerfEloClass.CalculerPerf(CInt(nrEloAdv), CInt(nbrParties), CInt(sommeElo), 1)
        End If
        Return retour
    End Function

	Public Sub CalculerFidePerf(ByVal rd As Integer)
		' Adds to the FIDE aggregates without clearing them first, so the result also includes
		' every earlier call. With rd 0 nothing changes.
		If rd = 0 Then Exit Sub
		Dim adv As JoueurPapiClass
		For i As Integer = 1 To rd
			adv = zParties(i).AdvJr
			If Not adv Is Nothing Then
                ' Only played games against opponents of rating type F count. A player of type F
                ' sums opponents through PerfEloFIDEClass.EloPondere with their own rating; any
                ' other player sums raw ratings.
                If Parties(i).IsPlayed AndAlso adv.Elo.EloType = ElosTypesEnum.F Then
					zFideNbr += 1
					zFidePts += Parties(i).GetRes.PointsPourElo
					If zElo.EloType = ElosTypesEnum.F Then
                        zFideEloAdv += PerfEloFIDEClass.EloPondere(zElo.EloValeur, adv.zElo.EloValeur)
					Else
						zFideEloAdv += adv.zElo.EloValeur
					End If
				End If
			End If
		Next

        If zElo.EloType = ElosTypesEnum.F Then
			' Only players of type F get a rating bonus. GetInfoPerfFide shows it for them instead
			' of the performance.
			zFideBonus = PerfEloFIDEClass.CalculerBonusFide(zFidePts, zFideNbr, zFideEloAdv, zElo.EloValeur)
		Else
			zFideBonus = 0
		End If

        If zFideNbr = 0 Then
            zFidePerf = 0
        Else
            ' Score as a percentage of the maximum, with each game worth 2 units. For example, 4
            ' units from 3 games gives 4 * 100 / 6, about 66.7.
            Dim tauxPts As Double = zFidePts * 100 / (zFideNbr * 2)
            If tauxPts >= 50 And zElo.EloType <> ElosTypesEnum.F Then
                ' For a player not of type F scoring at least half, each unit above half adds 12.5
                ' to the average opponent rating. With 4 units from 3 games, that is the average
                ' plus (4 - 3) * 12.5.
                zFidePerf = zFideEloAdv / zFideNbr + (zFidePts - zFideNbr) * (50 / 4)
            Else
                zFidePerf = zFideEloAdv / zFideNbr + PerfEloClass.CalculerBonus(tauxPts)
            End If
        End If

    End Sub

#End Region

#Region "Points"
	Public Sub CalculerPoints(ByVal rd As Integer)
		' Recomputes everything from scratch for rounds 1 to rd. zPts, zPtA and zPtPourElo cover
		' all rd rounds, zPts1 covers rounds 1 to rd - 1, and zPts2 covers rounds 1 to rd - 2.
		zPts = 0
		zPtA = 0
		zPtPourElo = 0
		zPts1 = 0
		zPts2 = 0

		For i As Integer = 1 To rd
			zPts += GetPoints(i)
			zPtA += GetPointsAjustes(i)
			zPtPourElo += GetPointsPourElo(i)
			If i < rd Then
				zPts1 += GetPoints(i)
			End If
			If i < rd - 1 Then
				zPts2 += GetPoints(i)
			End If
		Next
        ' Must run before CalculerPointsFictifs, which reads zAcceleration.
        SetAcceleration()

		' Each total gets the bonus of the round it leads into: zPtF for round rd + 1, zPts1 for
		' round rd, zPts2 for round rd - 1. Example: after 3 rounds, zPts1 holds rounds 1 and 2
		' plus the bonus that applies to round 3.
		zPtF = CalculerPointsFictifs(zPts, rd + 1)
		zPts1 = CalculerPointsFictifs(zPts1, rd)
		zPts2 = CalculerPointsFictifs(zPts2, rd - 1)
    End Sub

    Private Function GetPointsForfait(rdForfait As Integer, rdTotal As Integer) As Integer
        ' Scores a missing opponent at round rdForfait for the Solkoff-type sums. It adds the
        ' player's own points before that round, the gap between a win and what the player got in
        ' that round, and a draw for every later round up to rdTotal. Example with a win worth 2
        ' and a draw worth 1: rounds 1-2 worth 3 and a 0 in round 3 of 5 give 3 + 2 + 2 * 1 = 7.
        Dim retour As Integer = 0
        For i As Integer = 1 To rdForfait - 1
            retour += GetPoints(i)
        Next
        'Ramene en demi-pts
        retour += (Manifestation.Results.Item(ResEnum.PapiGain).Points - GetPoints(rdForfait))
        retour += (rdTotal - rdForfait) * Manifestation.Results.Item(ResEnum.PapiNulle).Points
        Return retour
    End Function

    Public Sub CalculerDepartages(rd As Integer)
        Dim adv As JoueurPapiClass
        Dim harkness, bresilien, kashdan, nbrVictoires, performance, SB, Koya As Integer
        Dim koyaRef As Integer
        Dim ptsMaxi As Integer
        Dim cumulatif As Integer
        Dim berger1 As Integer
        Dim berger2 As Integer
        Dim ptB As Double
        Dim nbrParties As Integer
        Dim buchEloTot As Integer
        Dim buchPtsAvecElo As Integer

        ' rd must be at least 1, since ptsArray(0) is read below. Each slot holds one opponent's
        ' contribution in quarter points. Every opponent's zPtA, zPts and zEstimation must already
        ' be current.
        Dim ptsArray(rd - 1) As Integer
        koyaRef = 0
        ' Highest score reachable after rd rounds, passed to the Koya rule.
        ptsMaxi = rd * Parent.Parent.Results.Item(ResEnum.PapiGain).Points

        'Pts Forfaits
        For i As Integer = 1 To rd
            adv = Parties(i).AdvJr
            ' Cumulatif, Kashdan and win counts take every round, byes and forfeits included.
            cumulatif += Parties(i).GetRes.Cumulatif(i, rd)
            kashdan += Parties(i).GetRes.Kashdan
            nbrVictoires += Parties(i).GetRes.NbrVictoires

            'Cas forfait ou Exempt
            If adv Is Nothing OrElse adv.Id = 1 Then
                ptsArray(i - 1) = GetPointsForfait(i, rd) * 2
                Continue For
            End If

            ' SB and Koya are added before the IsPlayed test, so a game against a real opponent
            ' that was not played still counts toward them.
            SB += Parties(i).GetRes.SB(adv.zPts)
            Koya += Parties(i).GetRes.Koya(adv.zPts, ptsMaxi)

            'Cas match Joue Forfaitaire ou Exempt ou forfait
            If Not Parties(i).IsPlayed Then
                ptsArray(i - 1) = GetPointsForfait(i, rd) * 2
                Continue For
            End If

            nbrParties += 1
            ' Only games actually played feed performance, average board and the game count.
            buchEloTot += PerfEloClass.EloAdvPondere(zEstimation, adv.zEstimation)
            buchPtsAvecElo += Parties(i).GetRes.PointsPourElo
            ' Half-points times 2 gives quarter points, the unit every zDep value uses.
            ptsArray(i - 1) = adv.zPtA * 2
            ptB += Parties(i).Board

        Next

        ' Berger 1 removes round 1's share from the cumulative score, and Berger 2 also removes
        ' round 2's share. With too few rounds, each one equals the previous value.
        If rd > 1 Then
            berger1 = cumulatif - Parties(1).GetRes.Cumulatif(1, rd)
        Else
            berger1 = cumulatif
        End If

        If rd > 2 Then
            berger2 = berger1 - Parties(2).GetRes.Cumulatif(2, rd)
        Else
            berger2 = berger1
        End If

        'Calculs departages
        '---------------------
        Array.Sort(ptsArray)
        Dim somme As Integer
        ' somme is the full Solkoff sum and the starting value for both cut variants.
        For i As Integer = 0 To ptsArray.GetUpperBound(0)
            somme += ptsArray(i)
        Next

        'Bresilien
        bresilien = somme
        'Harkness
        harkness = somme
        ' On the sorted slots, Bresilien drops the lowest 1, 2 or 3 values, and Harkness drops as
        ' many lowest and as many highest. The count depends on the number of rounds: under 8, 8
        ' to 12, or more. The rd tests keep the extra cuts inside the array.
        Select Case Manifestation.NbrRondes
            Case Is < 8
                bresilien -= ptsArray(0)
                harkness -= ptsArray(0)

                harkness -= ptsArray(ptsArray.GetUpperBound(0))

            Case 8, 9, 10, 11, 12
                bresilien -= ptsArray(0)
                harkness -= ptsArray(0)

                harkness -= ptsArray(ptsArray.GetUpperBound(0))

                If rd > 1 Then
                    bresilien -= ptsArray(1)
                    harkness -= ptsArray(1)

                    harkness -= ptsArray(ptsArray.GetUpperBound(0) - 1)
                End If
            Case Else
                bresilien -= ptsArray(0)
                harkness -= ptsArray(0)

                harkness -= ptsArray(ptsArray.GetUpperBound(0))

                If rd > 1 Then
                    bresilien -= ptsArray(1)
                    harkness -= ptsArray(1)

                    harkness -= ptsArray(ptsArray.GetUpperBound(0) - 1)
                End If

                If rd > 2 Then
                    bresilien -= ptsArray(2)
                    harkness -= ptsArray(2)

                    harkness -= ptsArray(ptsArray.GetUpperBound(0) - 2)
                End If
        End Select

        ' With few slots, the low and high cuts can hit the same element. With rd = 1, Harkness is
        ' somme minus that slot twice, so negative results are raised to 0.
        If bresilien < 0 Then
            bresilien = 0
        End If

        If harkness < 0 Then
            harkness = 0
        End If

        'Performance
        performance = PerfEloClass.CalculerPerf(buchPtsAvecElo, nbrParties, buchEloTot, 1)

        'Echiquier moyen
        If nbrParties > 0 Then
            ' Average board number, rounded by Math.Round's default, which sends halves to even.
            ptB = Math.Round(ptB / nbrParties)
        End If

        'Donnees publication FIDE
        zFideNbr = nbrParties
        zFidePerf = ptB

        'Affectation final
        If zTableFixe.Value > 1000 Then
            koyaRef = zTableFixe.Value - 1000
        End If

        ' Manifestation.Departage is 1-based. Values counted in whole units are scaled by 4 and
        ' Cumulatif is doubled; the Solkoff family is already in quarters. Successive Cumulatif
        ' slots take the full score, then Berger 1, then Berger 2.
        Dim bergerIndex As Integer = 0
        For i As Integer = 0 To 2
            Select Case Manifestation.Departage(i + 1)
                Case DepartagesEnum.Solkoff
                    zDep(i).Value = somme
                Case DepartagesEnum.Harkness
                    zDep(i).Value = harkness
                Case DepartagesEnum.Bresilien
                    zDep(i).Value = bresilien

                Case DepartagesEnum.Kashdan
                    zDep(i).Value = kashdan * 4
                Case DepartagesEnum.NbrVictoires
                    zDep(i).Value = nbrVictoires * 4
                Case DepartagesEnum.Performance
                    zDep(i).Value = performance * 4

                Case DepartagesEnum.SB
                    zDep(i).Value = SB
                Case DepartagesEnum.Koya
                    zDep(i).Value = Koya
                Case DepartagesEnum.Cumulatif
                    If bergerIndex = 0 Then
                        zDep(i).Value = cumulatif * 2

                    End If
                    If bergerIndex = 1 Then
                        zDep(i).Value = berger1 * 2

                    End If
                    If bergerIndex = 2 Then
                        zDep(i).Value = berger2 * 2

                    End If
                    bergerIndex += 1

                Case DepartagesEnum.EchiquierMoyen
                    zDep(i).Value = CInt(zFidePerf) * 4
                Case DepartagesEnum.NbrParties
                    zDep(i).Value = zFideNbr * 4
                Case DepartagesEnum.Manuel
                    zDep(i).Value = koyaRef * 4
                Case Else
                    zDep(i).SetNull()
            End Select
        Next
        ' Slot 3 holds performance whatever tie-breaks are configured.
        zDep(3).Value = performance * 4
    End Sub

	Private Function CalculerPointsFictifs(ByVal pts As Integer, ByVal rd As Integer) As Integer
		' Adds the acceleration bonus to pts for round rd, counted in draws (ptPartie). Haley
		' types add only in rounds 1-2; SAD adds while rd is at most NbrRondes - 2, and Nicois
		' while rd is below that. Other types add nothing. In each Select Case the first match
		' wins, and the exact-value cases match only multiples of ptPartie.
		Dim bonusPts As Integer = 0
		Dim ptPartie As Integer = Manifestation.Results.Item(ResEnum.PapiNulle).Points

		Select Case Manifestation.PairingType
			Case PairingsTypesEnum.Haley
				If rd <= 2 Then
					If zAcceleration = AccelerationNiveauEnum.HaleyFort Then
						bonusPts = 2
					End If
				End If
			Case PairingsTypesEnum.HaleySoft
				If rd <= 2 Then
					If zAcceleration = AccelerationNiveauEnum.HaleyFort Then
						bonusPts = 2
					ElseIf zAcceleration = AccelerationNiveauEnum.HaleyFaible And rd = 2 Then
						bonusPts = 1
					End If
                End If
			Case PairingsTypesEnum.SAD
                If rd <= Manifestation.NbrRondes - 2 Then
                    Select Case zAcceleration
                        Case AccelerationNiveauEnum.SADFort
                            bonusPts = 4
                        Case AccelerationNiveauEnum.SADMedian
                            ' Example with a draw worth 1: a median player on 4 gets 3 and enters
                            ' at 4 + 3 = 7. On 1 the bonus is 2.
                            Select Case pts
                                Case Is >= Manifestation.NbrRondes * ptPartie
                                    bonusPts = 4
                                Case Is >= 6 * ptPartie
                                    bonusPts = 4
                                Case 3 * ptPartie, 4 * ptPartie, 5 * ptPartie
                                    bonusPts = 3
                                Case Else
                                    bonusPts = 2
                            End Select
                        Case AccelerationNiveauEnum.SADFaible
                            ' Example with a draw worth 1: a weak player on 7 gets 2, on 10 gets
                            ' 3, and on 2 gets nothing.
                            Select Case pts
                                Case Is >= Manifestation.NbrRondes * ptPartie
                                    bonusPts = 4
                                Case Is >= 12 * ptPartie
                                    bonusPts = 4
                                Case 9 * ptPartie, 10 * ptPartie, 11 * ptPartie
                                    bonusPts = 3
                                Case 6 * ptPartie, 7 * ptPartie, 8 * ptPartie
                                    bonusPts = 2
                                Case 3 * ptPartie, 4 * ptPartie, 5 * ptPartie
                                    bonusPts = 1
                                Case Else
                                    bonusPts = 0
                            End Select
                        Case Else
                            bonusPts = 0
                    End Select
				End If
			Case PairingsTypesEnum.Nicois
                ' Nicois uses a strict round bound and lower score thresholds than SAD.
                If rd < Manifestation.NbrRondes - 2 Then
                    Select Case zAcceleration
                        Case AccelerationNiveauEnum.SADFort
                            bonusPts = 4
                        Case AccelerationNiveauEnum.SADMedian
                            Select Case pts
                                Case Is >= Manifestation.NbrRondes * ptPartie
                                    bonusPts = 4
                                Case Is >= 5 * ptPartie
                                    bonusPts = 4
                                Case 3 * ptPartie, 4 * ptPartie
                                    bonusPts = 3
                                Case Else
                                    bonusPts = 2
                            End Select
                        Case AccelerationNiveauEnum.SADFaible
                            Select Case pts
                                Case Is >= Manifestation.NbrRondes * ptPartie
                                    bonusPts = 4
                                Case Is >= 8 * ptPartie
                                    bonusPts = 4
                                Case 6 * ptPartie, 7 * ptPartie
                                    bonusPts = 3
                                Case 4 * ptPartie, 5 * ptPartie
                                    bonusPts = 2
                                Case 2 * ptPartie, 3 * ptPartie
                                    bonusPts = 1
                                Case Else
                                    bonusPts = 0
                            End Select
                        Case Else
                            bonusPts = 0
                    End Select
                End If
            Case PairingsTypesEnum.ToutesRondes, PairingsTypesEnum.Coupe, PairingsTypesEnum.Match
                bonusPts = 0
        End Select

		' Example: a bonus of 4 with a draw worth 1 raises pts by 4 half-points, which is two full
		' points.
		Return pts + bonusPts * ptPartie
    End Function

    Private Sub SetAcceleration()
		' SAD and Nicois split players by Manifestation.EloBase(0) and EloBase(1): at or above the
		' first is strong, between the two is median, below the second is weak. Haley types use
		' only the first bound. Ratings come from GetRating, so the event's rating kind decides.
		Select Case Manifestation.PairingType
			Case PairingsTypesEnum.SAD, PairingsTypesEnum.Nicois
                If GetRating.EloValeur >= Manifestation.EloBase(0) Then
                    zAcceleration = AccelerationNiveauEnum.SADFort
                End If
                If GetRating.EloValeur < Manifestation.EloBase(0) And GetRating.EloValeur >= Manifestation.EloBase(1) Then
                    zAcceleration = AccelerationNiveauEnum.SADMedian
                End If
                If GetRating.EloValeur < Manifestation.EloBase(1) Then
                    zAcceleration = AccelerationNiveauEnum.SADFaible
                End If
			Case PairingsTypesEnum.Haley, PairingsTypesEnum.HaleySoft
                If GetRating.EloValeur >= Manifestation.EloBase(0) Then
                    zAcceleration = AccelerationNiveauEnum.HaleyFort
                Else
                    zAcceleration = AccelerationNiveauEnum.HaleyFaible
                End If
			Case Else
				zAcceleration = AccelerationNiveauEnum.None
		End Select
    End Sub
#End Region

#Region "Dataload"
    Public Overrides Sub LoadReader(ByVal dR As DataReaderClass)
        Dim j As String
        Dim i, r As Integer
        ' The base class reads the common fields first. zProprietaire must already be set, as the
        ' constructors taking it do, because it decides which columns exist. Column names match
        ' the aliases that SQLSelect builds for the same owner.
        MyBase.LoadReader(dR)
        zRefNORLAREL = dR.GetInt32("RefNORLAREL")
        Select Case zProprietaire
            Case ManifestationsTypesEnum.Database
                ' Only some sources have the rapid and blitz FIDE columns, hence the FieldExists
                ' test.
                If dR.FieldExists("RapideFide") Then
                    zRapide.EloType = Basic.Tools.ElosTypes(dR.GetString("RapideFide")).Index
                    zBlitz.EloValeur = dR.GetNullInt("Blitz").ToInt
                    zBlitz.EloType = Basic.Tools.ElosTypes(dR.GetString("BlitzFide")).Index
                End If
            Case ManifestationsTypesEnum.Festival
                zCommentaire = dR.GetString("Commentaire")
                zInscriptionDu = dR.GetNullInt("InscriptionDu")
                zInscriptionRegle = dR.GetNullInt("InscriptionRegle")
                zAdresse.Rue = dR.GetString("Adresse")
                zAdresse.CP = dR.GetString("CP")
                zTel.FromString = dR.GetString("Tel")
                zTableFixe = dR.GetNullInt("Fixe")
                zPointe = dR.GetBoolean("Pointe")

                zTournoiDemande = dR.GetInt("TournoiDemande")
                zTournoiAttribue = dR.GetInt("TournoiRef")

                If dR.FieldExists("TournoiNom") Then
                    zTournoiNom = dR.GetString("TournoiNom")
                End If

                ' Festival slots 1 to 24 come from columns Trn01 to Trn24, each with Pts and
                ' Place. Slot 0 is not loaded.
                For i = 1 To 24
                    zFestivalPoints(i) = dR.GetInt16("Trn" & i.ToString("00") & "Pts")
                    zFestivalPlace(i) = dR.GetInt16("Trn" & i.ToString("00") & "Place")
                Next

            Case Else
                If dR.FieldExists("RapideFide") Then
                    zRapide.EloType = Basic.Tools.ElosTypes(dR.GetString("RapideFide")).Index
                    zBlitz.EloValeur = dR.GetNullInt("Blitz").ToInt
                    zBlitz.EloType = Basic.Tools.ElosTypes(dR.GetString("BlitzFide")).Index
                End If
                zCommentaire = dR.GetString("Commentaire")
                zInscriptionDu = dR.GetNullInt("InscriptionDu")
                zInscriptionRegle = dR.GetNullInt("InscriptionRegle")
                zAdresse.Rue = dR.GetString("Adresse")
                zAdresse.CP = dR.GetString("CP")
                zTel.FromString = dR.GetString("Tel")
                zTableFixe = dR.GetNullInt("Fixe")
                zPointe = dR.GetBoolean("Pointe")
                ' Each round stores an opponent Id, a colour letter and a result byte. B or N mean
                ' paired with that colour, changed to Exempt when the opponent is the bye entry Id
                ' 1. R and unknown letters mean Ready, and F means forfeit.
                For i = 1 To 24
                    zParties(i).Adv.Value = dR.GetInt16("Rd" & i.ToString("00") & "Adv")
                    j = dR.GetString("Rd" & i.ToString("00") & "Cl")
                    r = dR.GetByte("Rd" & i.ToString("00") & "Res")
                    ' The stored byte is a database code, turned back into a result through
                    ' Basic.Tools.ResultatsPapi.
                    zParties(i).Res = Basic.Tools.ResultatsPapi.GetByPapiDbValue(r).Index
                    Select Case j
                        Case "B"
                            zParties(i).Cl = PairingsColorEnum.Blanc
                            zParties(i).State = PairingStateEnum.Apparie
                            If zParties(i).Adv.Value = 1 Then
                                zParties(i).State = PairingStateEnum.Exempt
                            End If
                        Case "N"
                            zParties(i).Cl = PairingsColorEnum.Noir
                            zParties(i).State = PairingStateEnum.Apparie
                            If zParties(i).Adv.Value = 1 Then
                                zParties(i).State = PairingStateEnum.Exempt
                            End If
                        Case "R"
                            zParties(i).Cl = Nothing
                            zParties(i).State = PairingStateEnum.Ready
                        Case "F"
                            zParties(i).Cl = Nothing
                            zParties(i).State = PairingStateEnum.Forfait
                        Case Else
                            zParties(i).Cl = Nothing
                            zParties(i).State = PairingStateEnum.Ready
                    End Select
                Next
        End Select
    End Sub
#End Region

#Region "SQL"
    Protected Overrides ReadOnly Property SQLSelect As String
        Get
            Dim retour As String = "SELECT "
            ' Aliases give every source the field names LoadReader expects. Database rows use Ref
            ' as both Id and RefNORLAREL. Tournoi adds 24 rounds of Adv, Res and Cl columns, and
            ' Festival adds 24 slots of points and place. Any other owner yields an empty string.
            Select Case zProprietaire
                Case ManifestationsTypesEnum.Database
                    ' The non-Access schema keeps blitz and the rapid and blitz FIDE flags in
                    ' Elo06, Fide03 and Fide06, aliased here to the Access names.
                    If Db.Provider = ProvidersEnum.Access Then
                        retour &= " X.Ref AS Id, X.Ref AS RefNORLAREL, X.NrNORLAREL, X.Nom AS Nom, X.Prenom, X.Elo, X.Rapide, X.Blitz, X.Federation, X.Sexe, X.NeLe, X.Cat, X.ClubRef AS ClubId, X.Fide, X.RapideFide, X.BlitzFide, X.FideCode, X.FideTitre, X.AffType, X.Actif AS Actif, '' AS EMail, C.Nom AS ClubNom, C.Ligue AS ClubLigue FROM JOUEUR AS X LEFT JOIN CLUB AS C ON X.ClubRef=C.Ref"
                    Else
                        retour &= " X.Ref AS Id, X.Ref AS RefNORLAREL, X.NrNORLAREL, X.Nom AS Nom, X.Prenom, X.Elo, X.Rapide, X.Elo06 AS Blitz, X.Federation, X.Sexe, X.NeLe, X.Cat, X.ClubRef AS ClubId, X.Fide, X.Fide03 AS RapideFide, X.Fide06 AS BlitzFide, X.FideCode, X.FideTitre, X.AffType, X.Actif AS Actif, '' AS EMail, C.Nom AS ClubNom, C.Ligue AS ClubLigue FROM JOUEUR AS X LEFT JOIN CLUB AS C ON X.ClubRef=C.Ref"
                    End If

                Case ManifestationsTypesEnum.Tournoi
                    retour &= " X.Ref AS Id, X.RefNORLAREL, X.NrNORLAREL, X.Nom, X.Prenom, X.Elo, X.Rapide, X.Blitz, X.Federation, X.Sexe, X.NeLe, X.Cat, X.ClubRef AS ClubId, X.Fide, X.RapideFide, X.BlitzFide, X.FideCode, X.FideTitre, X.AffType, '' AS Actif, X.Club AS ClubNom, X.Ligue AS ClubLigue, X.Commentaire, X.Fixe, X.InscriptionDu, X.InscriptionRegle, X.Adresse, X.CP, X.Tel, X.EMail, X.Pointe, X.Pts, X.PtA, X.Nr, X.Place, X.Flotteur"
                    For i As Integer = 1 To 24
                        retour &= ", Rd" & i.ToString("00") & "Adv, Rd" & i.ToString("00") & "Res, Rd" & i.ToString("00") & "Cl"
                    Next
                    retour &= " FROM JOUEUR AS X"
					
                Case ManifestationsTypesEnum.Festival
					retour &= " X.Ref AS Id, X.RefNORLAREL, X.NrNORLAREL, X.Nom, X.Prenom, X.Elo, X.Rapide, X.Blitz, X.Federation, X.Sexe, X.NeLe, X.Cat, X.ClubRef AS ClubId, X.Fide, X.RapideFide, X.BlitzFide, X.FideCode, X.FideTitre, X.AffType, '' AS Actif, X.Club AS ClubNom, X.Ligue AS ClubLigue, X.Commentaire, X.Fixe, X.InscriptionDu, X.InscriptionRegle, X.Adresse, X.CP, X.Tel, X.EMail, X.Pointe, X.Pts, X.PtA, X.Nr, X.Place, X.TournoiDemande, X.TournoiRef"
                    For i As Integer = 1 To 24
                        retour &= ", Trn" & i.ToString("00") & "Pts, Trn" & i.ToString("00") & "Place"
                    Next
                    retour &= " FROM JOUEUR AS X"

                Case Else
                    retour = String.Empty
            End Select
            Return retour
        End Get
    End Property

    Protected Overrides ReadOnly Property SQLUpdate As String
        Get
            ' Returns only the SET list, with no UPDATE keyword or WHERE clause. Text fields
            ' double their apostrophes to stay inside SQL quotes. Tournoi rows add nothing
            ' further, since rounds are written by EcrireAppariements and totals by dbSavePoints.
            Dim s As New StringBuilder
            s.Append("RefNORLAREL=" & zRefNORLAREL.ToString)
            s.Append(", NrNORLAREL=" & zNrNORLAREL.ToDb)
            s.Append(", Nom=" & zNom.ToDb)
            s.Append(", Prenom=" & zPrenom.ToDb)
            s.Append(", Federation='" & zFederation.ToString & "'")
            s.Append(", Sexe='" & zSexe.ToString & "'")
            s.Append(", NeLe=" & zNeLe.ToDb)
            s.Append(", Cat='" & zCat.ToString & "'")
            s.Append(", Elo=" & zElo.EloValeur.ToString)
            s.Append(", Rapide=" & zRapide.EloValeur.ToString)
            s.Append(", Blitz=" & zBlitz.EloValeur.ToString)
            s.Append(", Fide='" & zElo.EloType.ToString & "'")
            s.Append(", RapideFide='" & zRapide.EloType.ToString & "'")
            s.Append(", BlitzFide='" & zBlitz.EloType.ToString & "'")
            s.Append(", FideCode=" & zFideID.ToDb)
            s.Append(", FideTitre='" & GetoTitre.KeyNone & "'")
            s.Append(", AffType='" & zAffType.ToString & "'")

            s.Append(", Club='" & zClub.Nom.Replace("'", "''") & "'")
            s.Append(", Ligue='" & zClub.Ligue.Replace("'", "''") & "'")
            s.Append(", ClubRef=" & zClub.Id.ToString)

            s.Append(", InscriptionRegle=" & zInscriptionRegle.ToDb)
            s.Append(", InscriptionDu=" & zInscriptionDu.ToDb)
            ' Boolean.ToString puts True or False into the statement.
            s.Append(", Pointe=" & zPointe.ToString)
            s.Append(", Adresse='" & zAdresse.Rue.Replace("'", "''") & "'")
            s.Append(", CP='" & zAdresse.CP.Replace("'", "''") & "'")
            s.Append(", Tel=" & zTel.ToDb)
            s.Append(", Commentaire='" & zCommentaire.Replace("'", "''") & "'")
            s.Append(", Fixe=" & zTableFixe.ToDb)
            s.Append(", EMail='" & zEMail.URL.Replace("'", "''") & "'")

            Select Case zProprietaire
                Case ManifestationsTypesEnum.Tournoi

                Case ManifestationsTypesEnum.Festival
                    For i As Integer = 1 To 24
                        s.Append(", Trn" & i.ToString("00") & "Pts=" & zFestivalPoints(i).ToString)
                        s.Append(", Trn" & i.ToString("00") & "Place=" & zFestivalPlace(i).ToString)
                    Next
            End Select
            Return s.ToString
        End Get
    End Property

    Protected Overrides ReadOnly Property SQLInsert As String
        Get
            Dim s As New StringBuilder

            ' The column list and the value list are built separately and must match in order and
            ' count. Every column added here needs its value added in the same position below.
            s.Append("(")
            s.Append("RefNORLAREL")
            s.Append(", NrNORLAREL")
            s.Append(", Nom")
            s.Append(", Prenom")
            s.Append(", Federation")
            s.Append(", Sexe")
            s.Append(", NeLe")
            s.Append(", Cat")
            s.Append(", Elo")
            s.Append(", Rapide")
            s.Append(", Blitz")
            s.Append(", Fide")
            s.Append(", RapideFide")
            s.Append(", BlitzFide")
            s.Append(", FideCode")
            s.Append(", FideTitre")
            s.Append(", AffType")
            s.Append(", Club")
            s.Append(", Ligue")
            s.Append(", InscriptionRegle")
            s.Append(", InscriptionDu")
            s.Append(", Pointe")
            s.Append(", Adresse")
            s.Append(", CP")
            s.Append(", Tel")
            s.Append(", Commentaire")
            s.Append(", Fixe")
            s.Append(", EMail")
            Dim i As Integer
            Select Case zProprietaire
                Case ManifestationsTypesEnum.Tournoi
                    s.Append(", Flotteur, Pts, PtA")
                    For i = 1 To 24
                        s.Append(", Rd" & i.ToString("00") & "Res")
                        s.Append(", Rd" & i.ToString("00") & "Cl")
                    Next

                Case ManifestationsTypesEnum.Festival
                    s.Append(", TournoiRef, TournoiDemande")
                    For i = 1 To 24
                        s.Append(", Trn" & i.ToString("00") & "Pts")
                        s.Append(", Trn" & i.ToString("00") & "Place")
                    Next
            End Select
            s.Append(") VALUES (")
            s.Append(zRefNORLAREL.ToString & ", ")
            s.Append(zNrNORLAREL.ToDb & ", ")
            s.Append(zNom.ToDb & ", ")
            s.Append(zPrenom.ToDb & ", '")
            s.Append(zFederation.ToString & "', '")
            s.Append(zSexe.ToString & "', ")
            s.Append(zNeLe.ToDb & ", '")
            s.Append(zCat.ToString & "', ")
            s.Append(zElo.EloValeur.ToString & ", ")
            s.Append(zRapide.EloValeur.ToString & ", ")
            s.Append(zBlitz.EloValeur.ToString & ", '")
            s.Append(zElo.EloType.ToString & "', '")
            s.Append(zRapide.EloType.ToString & "', '")
            s.Append(zBlitz.EloType.ToString & "', ")
            s.Append(zFideID.ToDb & ", '")
            s.Append(GetoTitre.KeyNone & "', '")
            s.Append(zAffType.ToString & "', '")
            s.Append(zClub.Nom.Replace("'", "''") & "', '")
            s.Append(GetoLigue.KeyNone & "', ")
            s.Append(zInscriptionRegle.ToDb & ", ")
            s.Append(zInscriptionDu.ToDb & ", ")
            s.Append(zPointe.ToString & ", '")
            s.Append(zAdresse.Rue.Replace("'", "''") & "', '")
            s.Append(zAdresse.CP.Replace("'", "''") & "', ")
            s.Append(zTel.ToDb & ", '")
            s.Append(zCommentaire.Replace("'", "''") & "', ")
            s.Append(zTableFixe.ToDb & ", '")
            s.Append(zEMail.URL.Replace("'", "''") & "'")
            Select Case zProprietaire
                Case ManifestationsTypesEnum.Tournoi
                    ' A Tournoi row starts with a Flotteur of 24 X characters and Pts and PtA at
                    ' 0. Each round gets a 0 result with state R, or F for rounds before the
                    ' active round, so a late entrant is forfeit in rounds already played. Without
                    ' a parent collection, every round is R.
                    s.Append(", '" & "X".PadLeft(24, "X"c))
                    s.Append("', " & 0 & ", 0")
                    For i = 1 To 24
                        If zParent Is Nothing Then
                            s.Append(", 0, 'R'")

                        Else
                            If i < Manifestation.RondeActive Then
                                s.Append(", 0, 'F'")

                            Else
                                s.Append(", 0, 'R'")
                            End If
                        End If
                    Next

                Case ManifestationsTypesEnum.Festival
                    s.Append(", " & zTournoiAttribue.ToString & ", " & zTournoiDemande.ToString)
                    For i = 1 To 24
                        s.Append(", " & zFestivalPoints(i) & ", " & zFestivalPlace(i))
                    Next
            End Select
            s.Append(")")

            Return s.ToString
        End Get
    End Property

    Public Sub EcrireForfait(ByVal Rde As Integer)
        Try
            Dim Rdf As Integer = Rde

            ' Rde 0 means every round from 1 to 24; otherwise only round Rde is written. Errors
            ' are rethrown as a new exception carrying only the message.
            If Rde = 0 Then
                Rde = 1
                Rdf = 24
            End If

            For i As Integer = Rde To Rdf
                zParties(i).EcrireForfait()
            Next
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub

    Public Sub EcrireReintegration(ByVal rdeDebut As Integer, ByVal rdeFin As Integer)
        Try
            ' Round 0 is read as round 1, and only rounds in Forfait state are touched.
            If rdeDebut = 0 Then rdeDebut = 1

            For i As Integer = rdeDebut To rdeFin
                If zParties(i).State = PairingStateEnum.Forfait Then
                    ' A forfeit round whose result gives points, such as joker points, stops the
                    ' loop with an error; a double forfeit (no points, as the player card writes it
                    ' before a recall) does not. Rounds before it in the range have already been
                    ' reinstated in memory.
                    If zParties(i).Res <> ResEnum.PapiNone AndAlso zParties(i).Res <> ResEnum.PapiDoubleForfait Then
                        Throw New Exception("Il faut d'abord annuler les points Jokers de la ronde " & i.ToString)
                    End If
                    zParties(i).EcrireReintegration()
                End If
            Next
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub

    Public Sub UpdateField(ByVal fieldNom As String, ByVal fieldType As String, ByVal value As String)
        Dim sql As String
        Try
            ' Doubling any ] keeps the name inside its brackets. fieldType is a .NET type name.
            ' Booleans go in as True or False. Integers pass through CDec with the invariant
            ' culture, so the decimal mark is never a comma, and non-numeric integer input becomes
            ' NULL. Strings are quoted with apostrophes doubled, and any other type throws before
            ' anything runs.
            sql = "UPDATE JOUEUR SET [" & fieldNom.Replace("]", "]]") & "]="
            Select Case fieldType
                Case "System.Boolean"
                    sql &= CBool(value).ToString

                Case "System.Int16", "System.Int32"
                    If IsNumeric(value) Then
                        value = CDec(value).ToString(Globalization.CultureInfo.InvariantCulture)
                    Else
                        value = "NULL"
                    End If
                    sql &= value

                Case "System.String"
                    sql &= "'" & value.Replace("'", "''") & "'"
                Case Else
                    Throw New Exception("Type non supporté")

            End Select
            sql &= " WHERE Ref=" & Me.Id.ToString

            ExecuteCommand(sql)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub

    Public Sub Supprimer()
        ' DbLoad runs before the check. Any game for which IsApparie is true stops the call with
        ' an exception before DbDelete.
        DbLoad()

        For Each partie As PartieClass In Parties
            If partie.IsApparie Then
                Throw New Exception("Impossible de supprimer un Joueur apparié")
            End If
        Next
        DbDelete()
    End Sub

    Public Sub EcrireAppariements(ByVal rdeDebut As Integer, ByVal rdeFin As Integer)
        Dim sql As String
        Try
            ' One UPDATE writes the colour letter, opponent and result code for rounds rdeDebut to
            ' rdeFin. Each round ends with a comma and space, which are trimmed after the loop, so
            ' the range must hold at least one round.
            sql = "UPDATE JOUEUR SET "
            For i As Integer = rdeDebut To rdeFin
                sql &= "Rd" & i.ToString("00") & "Cl='" & Parties(i).GetDbChar & "', "
                sql &= "Rd" & i.ToString("00") & "Adv=" & Parties(i).Adv.ToDb & ", "
                sql &= "Rd" & i.ToString("00") & "Res=" & Parties(i).GetRes.PapiIndex.ToString & ", "
            Next
            sql = sql.Substring(0, sql.Length - 2)

            sql &= " WHERE Ref=" & Me.Id.ToString

            ExecuteCommand(sql)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Sub

    Public Sub dbSavePoints()
        Dim sql As String
        Try
            ' Saves the totals from CalculerPoints and the place, in the same half-point units as
            ' in memory.
            sql = "UPDATE JOUEUR SET "
            sql &= "Pts=" & zPts.ToString & ", "
            sql &= "PtA=" & zPtA.ToString & ", "
            sql &= "PtF=" & zPtF.ToString & ", "
            sql &= "Place=" & zPlace.ToString

            sql &= " WHERE Ref=" & Me.Id.ToString

            ExecuteCommand(sql)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub

    Public Sub dbSaveElo()
        Dim sql As String
        Try
            ' Only ratings of type F are written. Each clause ends with a comma, and the Replace
            ' removes the one left before WHERE. Exceptions are caught and discarded, so callers
            ' such as UpdateFromFide get no error back.
            sql = "UPDATE JOUEUR SET "
            If zElo.EloType = ElosTypesEnum.F Then
                sql &= "Elo=" & zElo.EloValeur.ToString & ", "
                sql &= "Fide='" & zElo.EloType.ToString & "', "
            End If

            If Rapide.EloType = ElosTypesEnum.F Then
                sql &= "Rapide=" & zRapide.EloValeur.ToString & ", "
                sql &= "RapideFide='" & zRapide.EloType.ToString & "', "
            End If

            If Blitz.EloType = ElosTypesEnum.F Then
                sql &= "Blitz=" & zBlitz.EloValeur.ToString & ", "
                sql &= "BlitzFide='" & zBlitz.EloType.ToString & "', "
            End If

            sql &= "WHERE Ref=" & Me.Id.ToString
            sql = sql.Replace(", WHERE", " WHERE")
            ExecuteCommand(sql)
        Catch ex As Exception

        End Try
    End Sub

    Public Sub UpdateFromFide()
        Dim bgElo As New EloClass
        Dim rpElo As New EloClass
        Dim blElo As New EloClass
        Dim bFound As Boolean = False
        ' Downloads the player's FIDE card page, built from zFideID by GetFideURL, and parses the
        ' standard, rapid and blitz ratings. A rating that parses to 0 keeps its default type and
        ' is ignored below.
        Dim str As String = Internet.HTTPClass.GetHTTP(GetFideURL, "iso-8859-1")
        bgElo.EloValeur = ParseFide(str, ElosTypesEnum.F)
        If bgElo.EloValeur > 0 Then
            bgElo.EloType = ElosTypesEnum.F
        End If

        rpElo.EloValeur = ParseFide(str, ElosTypesEnum.R)
        If rpElo.EloValeur > 0 Then
            rpElo.EloType = ElosTypesEnum.F
        End If

        blElo.EloValeur = ParseFide(str, ElosTypesEnum.B)
        If blElo.EloValeur > 0 Then
            blElo.EloType = ElosTypesEnum.F
        End If

        ' A rating is replaced only when the page gave a positive value that differs from the
        ' current one. The database is written only when at least one rating changed.
        If zElo.EloValeur <> bgElo.EloValeur And bgElo.EloType = ElosTypesEnum.F Then
            bFound = True
            Elo.EloValeur = bgElo.EloValeur
            Elo.EloType = ElosTypesEnum.F
        End If

        If zRapide.EloValeur <> rpElo.EloValeur And rpElo.EloType = ElosTypesEnum.F Then
            bFound = True
            Rapide.EloValeur = rpElo.EloValeur
            Rapide.EloType = ElosTypesEnum.F
        End If

        If zBlitz.EloValeur <> blElo.EloValeur And blElo.EloType = ElosTypesEnum.F Then
            bFound = True
            Blitz.EloValeur = blElo.EloValeur
            Blitz.EloType = ElosTypesEnum.F
        End If

        If Not bFound Then Exit Sub
        dbSaveElo()
    End Sub

    ''' <summary>
    ''' Picks one key in this order: base ref when strictly between 0 and REF_NORLAREL_MAX, then
    ''' national number, then FIDE ID. "1=0" matches no row when no key is known.
    ''' </summary>
    Public Sub LoadByReferenceUnique()
        Dim wh As String = " WHERE "
        If RefNORLAREL > 0 And RefNORLAREL < REF_NORLAREL_MAX Then
            wh &= "X.Ref=" & RefNORLAREL.ToString

        ElseIf NrNORLAREL.Value <> String.Empty Then
            wh &= "X.NrNORLAREL=" & NrNORLAREL.ToDb

        ElseIf FideId.Value <> String.Empty Then
            wh &= "X.FideCode=" & FideId.ToDb

        Else
            wh &= "1=0"
        End If

        Dim sql As String = SQLSelect & wh
        LoadBySQL(sql)

    End Sub

    ''' <summary>
    ''' Copies identity and ratings from another instance of the player. From a tournament entry,
    ''' its place and points also go into festival slot zTournoiAttribue, which must be 0 to 24.
    ''' From a Database source, RefNORLAREL is left unchanged.
    ''' </summary>
    Public Sub UpdateFrom(ByVal jr As JoueurPapiClass)
        Select Case jr.Proprietaire
            Case ManifestationsTypesEnum.Database
                Nom = jr.Nom
                Prenom = jr.Prenom
            Case ManifestationsTypesEnum.Tournoi
                Nom = jr.Nom
                Prenom = jr.Prenom
                RefNORLAREL = jr.RefNORLAREL
                zFestivalPlace(zTournoiAttribue) = jr.Place
                zFestivalPoints(zTournoiAttribue) = jr.Points
            Case ManifestationsTypesEnum.Festival
                Nom = jr.Nom
                Prenom = jr.Prenom
                RefNORLAREL = jr.RefNORLAREL
        End Select


        ' The fields below are copied whatever the source owner.
        NrNORLAREL = jr.NrNORLAREL
        Elo.EloValeur = jr.Elo.EloValeur
        Elo.EloType = jr.Elo.EloType
        Rapide.EloValeur = jr.Rapide.EloValeur
        Rapide.EloType = jr.Rapide.EloType
        Blitz.EloValeur = jr.Blitz.EloValeur
        Blitz.EloType = jr.Blitz.EloType
        AffType = jr.AffType
        Actif = jr.Actif
        Federation = jr.Federation
        FideId = jr.FideId
        Titres = jr.Titres
        Cat = jr.Cat
        Sexe = jr.Sexe
        NeLe = jr.NeLe

        GetClub.Nom = jr.GetClub.Nom
        GetClub.Ligue = jr.GetClub.Ligue

        InscriptionDu = jr.InscriptionDu
        InscriptionRegle = jr.InscriptionRegle
        Commentaire = jr.Commentaire
    End Sub

    Public Sub dbUpdateMaJ()
        Dim s As New StringBuilder
        ' Writes identity, ratings and club to the row with this Id and manages the connection
        ' itself. The Finally block disposes the command and closes the connection even when the
        ' update fails.
        s.Append("UPDATE [JOUEUR] SET ")
        s.Append("RefNORLAREL=" & zRefNORLAREL.ToString)
        s.Append(", NrNORLAREL=" & zNrNORLAREL.ToDb)
        s.Append(", Nom=" & zNom.ToDb)
        s.Append(", Prenom=" & zPrenom.ToDb)
        s.Append(", Federation='" & zFederation.ToString & "'")
        s.Append(", Sexe='" & zSexe.ToString & "'")
        s.Append(", NeLe=" & zNeLe.ToDb)
        s.Append(", Cat='" & zCat.ToString & "'")
        s.Append(", Elo=" & zElo.EloValeur.ToString)
        s.Append(", Rapide=" & zRapide.EloValeur.ToString)
        s.Append(", Fide='" & zElo.EloType.ToString & "'")

        ' Version is compared as text, so the rapid flag and blitz columns are written only when
        ' the version string sorts at or after 3.0.
        If Parent.Parent.Version.ToString >= "3.0" Then
            s.Append(", RapideFide='" & zRapide.EloType.ToString & "'")
            s.Append(", Blitz=" & zBlitz.EloValeur.ToString)
            s.Append(", BlitzFide='" & zBlitz.EloType.ToString & "'")
        End If

        s.Append(", FideCode=" & zFideID.ToDb)
        s.Append(", FideTitre='" & GetoTitre.KeyNone & "'")
        s.Append(", AffType='" & zAffType.ToString & "'")
        s.Append(", Club='" & zClub.Nom.Replace("'", "''") & "'")
        s.Append(", Ligue='" & zClub.Ligue.Replace("'", "''") & "'")
        s.Append(" WHERE Ref=" & zId.ToString)
        zDb.Open()
        Dim cmd As IDbCommand = zDb.GetCommand(s.ToString)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As System.Exception
            Throw New Exception(ex.Message)
        Finally
            cmd.Dispose()
            zDb.Close()
        End Try
    End Sub

#End Region

#Region "Fide"
    Private Function ParseFide(ByVal wrapper As String, Optional eloType As ElosTypesEnum = ElosTypesEnum.F) As Integer
        Dim pattern As String = String.Empty
        Select Case eloType
            Case ElosTypesEnum.R
                pattern = "rapid"
            Case ElosTypesEnum.B
                pattern = "blitz"
            Case Else
                pattern = "std."
        End Select
        ' Takes the cell after the labelled header of the wanted rating. Rapid and blitz values
        ' sit inside a coloured font tag and are cut out a second time. Anything not numeric,
        ' including a missing marker, gives 0.
        Dim str As String = Isole(wrapper, "<small>" & pattern & "</small><br>", "</td>")

        'Cas "rapid"
        If pattern = "rapid" Then
            str = Isole(str, "red>", "</font>")
        End If

        'Cas "blitz"
        If pattern = "blitz" Then
            str = Isole(str, "blue>", "</font>")
        End If

        If Not IsNumeric(str) Then Return 0
        Return CInt(str)
    End Function

    Private Function Isole(ByVal Str As String, ByVal strDebut As String, ByVal strFin As String) As String
        ' Returns the text between the first strDebut and the next strFin. A start marker at index
        ' 0 counts as not found. The end marker is searched from one character past the start
        ' text, so a found piece is never empty, and a missing marker returns an empty string.
        Dim intDebut As Integer = Str.IndexOf(strDebut)
        If intDebut < 1 Then Return String.Empty
        intDebut += strDebut.Length
        Dim intFin As Integer = Str.IndexOf(strFin, intDebut + 1)
        If intFin < 1 Then Return String.Empty
        If intDebut >= intFin Then Return String.Empty
        Return Str.Substring(intDebut, intFin - intDebut)
    End Function

#End Region

    Public Sub New(ByVal proprietaire As ManifestationsTypesEnum)
        ' Each constructor gives the entry a fresh generated ref and builds games 0 to 24, each
        ' created with this player.
        SetRefNORLAREL()
        zProprietaire = proprietaire
        zParties = New PartiesCollection
        For i As Integer = 0 To 24
			zParties.Create(i, Me)
        Next
    End Sub

    Public Sub New(ByVal db As dBClass)
		MyBase.New(db)
		SetRefNORLAREL()
		zParties = New PartiesCollection
		For i As Integer = 0 To 24
			zParties.Create(i, Me)
		Next
	End Sub

    Public Sub New(ByVal db As dBClass, ByVal Id As Integer, ByVal proprietaire As ManifestationsTypesEnum)
        MyBase.New(db)
        ' Id is the value the WHERE clauses of this class match against Ref.
        Me.Id = Id
        SetRefNORLAREL()
        zProprietaire = proprietaire
        zParties = New PartiesCollection
        For i As Integer = 0 To 24
            zParties.Create(i, Me)
        Next
    End Sub

#Region "Proprietes"
	Public Property Parent As JoueursPapiCollection
		Get
			Return zParent
		End Get
		Set(ByVal Value As JoueursPapiCollection)
			zParent = Value
		End Set
	End Property

	Public Property RefNORLAREL As Integer
		Get
			Return zRefNORLAREL
		End Get
		Set(ByVal Value As Integer)
			zRefNORLAREL = Value
		End Set
	End Property

	Public Property TableFixe As NullTypes.NullIntClass
		Get
			Return zTableFixe
		End Get
		Set(ByVal Value As NullTypes.NullIntClass)
			zTableFixe = Value
		End Set
	End Property

	Public ReadOnly Property GetTableFixe As Integer
		Get
			' Manual tie-break values above 1000 share this field, so they read as no fixed table
			' (0).
			If zTableFixe.Value > 1000 Then
				Return 0
			End If
			Return zTableFixe.Value
		End Get
	End Property

	Public Property InscriptionDu As NullTypes.NullIntClass
		Get
			Return zInscriptionDu
		End Get
		Set(ByVal Value As NullTypes.NullIntClass)
			zInscriptionDu = Value
		End Set
	End Property

	Public Property InscriptionRegle As NullTypes.NullIntClass
		Get
			Return zInscriptionRegle
		End Get
		Set(ByVal Value As NullTypes.NullIntClass)
			zInscriptionRegle = Value
		End Set
	End Property

	Public Property Adresse As TexteTypes.AdresseClass
		Get
			Return zAdresse
		End Get
		Set(ByVal Value As TexteTypes.AdresseClass)
			zAdresse = Value
		End Set
	End Property

	Public Property Tel As TexteTypes.TelephoneClass
		Get
			Return zTel
		End Get
		Set(ByVal Value As TexteTypes.TelephoneClass)
			zTel = Value
		End Set
	End Property

	Public Property Pointe As Boolean
		Get
			Return zPointe
		End Get
		Set(ByVal Value As Boolean)
			zPointe = Value
		End Set
	End Property

	Public Property Commentaire As String
		Get
			Return zCommentaire
		End Get
		Set(ByVal Value As String)
			zCommentaire = Value
		End Set
	End Property

	Public Property Proprietaire As ManifestationsTypesEnum
		Get
			Return zProprietaire
		End Get
		Set(ByVal Value As ManifestationsTypesEnum)
			zProprietaire = Value
		End Set
	End Property

	Public ReadOnly Property GetoLigue() As Basic.Ligue.LigueClass
		Get
			Return Basic.Tools.Ligues(zClub.Ligue)
		End Get
	End Property

	Public Property Parties() As PartiesCollection
		Get
			Return zParties
		End Get
		Set(ByVal Value As PartiesCollection)
			zParties = Value
		End Set
	End Property

	Public ReadOnly Property GetPartie(ByVal Ronde As Integer) As IRonde Implements IFicheSuisse.GetPartie
		Get
			Return zParties(Ronde)
		End Get
	End Property

	Public Function GetAdv(ByVal Rd As Integer) As JoueurPapiClass
		' Builds a separate instance for the round's opponent from this player's database and
		' owner. It is not the instance held in the parent collection.
		Dim Adv As New JoueurPapiClass(zDb, zParties(Rd).Adv.ToInt, zProprietaire)
		If Adv.RefNORLAREL > 0 Then
			Adv.DbLoad()
		End If
		If Not zParent Is Nothing Then
			Adv.Parent = zParent
		End If
		Return Adv
	End Function

    Public ReadOnly Property IsForfaitGeneral() As Boolean
        Get
            ' Returns False as soon as any game, slot 0 included, is still Ready. Otherwise it
            ' returns True only when the last game is a forfeit.
            Dim p As PartieBaseClass
            For Each p In zParties
                If p.State = PairingStateEnum.Ready Then
                    Return False
                End If
            Next
            If zParties.GetLast.State = PairingStateEnum.Forfait Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public ReadOnly Property PtfDisplay() As String
        Get
            ' Shows fictive points in whole points, so 9 half-points shows 4.5. The bye entry
            ' shows nothing.
            If EqualExempt Then
                Return String.Empty
            Else
                Return (zPtF / 2).ToString
            End If
        End Get
    End Property

    Public Sub SetEstimation(ByVal estimation As Integer)
        ' Only players of type E keep the estimate passed in; all others use their real rating.
        If GetRating.EloType <> ElosTypesEnum.E Then
            zEstimation = GetRating.EloValeur
        Else
            zEstimation = estimation
        End If
    End Sub

    Public ReadOnly Property EqualExempt() As Boolean
        Get
            ' Id 1 is the bye entry everywhere in this class, as LoadReader and CalculerDepartages
            ' also assume.
            If zId = 1 Then
                Return True
            End If
            Return False
        End Get
    End Property

    Public ReadOnly Property Points As Integer
        Get
            Return zPts
        End Get
    End Property

    Public ReadOnly Property PointsPourElo As Integer Implements IFicheSuisse.PointsPourElo
        Get
            Return zPtPourElo
        End Get
    End Property

    Public ReadOnly Property Pts1 As Integer
        Get
            Return zPts1
        End Get
    End Property

    Public ReadOnly Property Pts2 As Integer
        Get
            Return zPts2
        End Get
    End Property

	''' <summary>
	''' Private, so other code reaches the fictive points only through IFicheSuisse.Points.
	''' </summary>
	Private Property PtsFictif As Integer Implements IFicheSuisse.Points
		Get
			Return zPtF
		End Get
		Set(ByVal Value As Integer)
			zPtF = Value
		End Set
	End Property

	Public Property NrApp As Integer Implements IFicheSuisse.NrApp
		Get
			Return zNrApp
		End Get
		Set(ByVal Value As Integer)
			zNrApp = Value
		End Set
	End Property

	Public Property Place As Integer
		Get
			Return zPlace
		End Get
		Set(ByVal Value As Integer)
			zPlace = Value
		End Set
	End Property

	Public Property TrancheElo As Integer
		Get
			Return zTrancheElo
		End Get
		Set(ByVal Value As Integer)
			zTrancheElo = Value
		End Set
	End Property

    Public Property TournoiAttribue As Integer
        Get
            Return zTournoiAttribue
        End Get
        Set(ByVal Value As Integer)
            zTournoiAttribue = Value
        End Set
    End Property

    Public Property TournoiDemande As Integer
        Get
            Return zTournoiDemande
        End Get
        Set(ByVal Value As Integer)
            zTournoiDemande = Value
        End Set
    End Property

    Public Property Protection() As Integer Implements IFicheSuisse.Protection
        Get
            Return zProtection
        End Get
        Set(ByVal Value As Integer)
            zProtection = Value
        End Set
    End Property

    Public Property FlotteurB5() As Pairings.FlotteurType Implements IFicheSuisse.FlotteurB5
        Get
            Return zFlotteurB5
        End Get
        Set(ByVal Value As Pairings.FlotteurType)
            zFlotteurB5 = Value
        End Set
    End Property

    Public Property FlotteurB6() As Pairings.FlotteurType Implements IFicheSuisse.FlotteurB6
        Get
            Return zFlotteurB6
        End Get
        Set(ByVal Value As Pairings.FlotteurType)
            zFlotteurB6 = Value
        End Set
    End Property

    Public Property PrefCl() As Pairings.PrefClType Implements IFicheSuisse.PrefCl
        Get
            Return zPrefCl
        End Get
        Set(ByVal Value As Pairings.PrefClType)
            zPrefCl = Value
        End Set
    End Property

    Public ReadOnly Property GetCalculPoints(ByVal rd As Integer) As Integer
        Get
            ' Recomputes real points over rounds 1 to rd from the results, without touching zPts.
            Dim pts As Integer
            For i As Integer = 1 To rd
                pts += GetPoints(i)
            Next
            Return pts
        End Get
    End Property

    Public ReadOnly Property GetFlotteurHtml(r As Integer) As String
        Get
            ' Compares both scores before round r. An opponent with fewer points means this player
            ' floated down, shown as a down arrow. Round r must have a paired opponent.
            Dim pts1 As Integer = zParties(r).AdvJr.GetCalculPoints(r - 1)
            Dim pts2 As Integer = GetCalculPoints(r - 1)
            If pts1 < pts2 Then
                Return "&darr;"
            ElseIf pts1 > pts2 Then
                Return "&uarr;"
            Else
                Return "&nbsp;"
            End If
        End Get
    End Property

    Public ReadOnly Property GetFidePts As Integer
        Get
            Return zFidePts
        End Get
    End Property

    Public ReadOnly Property GetFideNbr As Integer
        Get
            Return zFideNbr
        End Get
    End Property

    Public ReadOnly Property GetFideMoyenne As NullTypes.NullIntClass
        Get
            ' With no FIDE-rated game, an empty value is returned instead of dividing by zero.
            If zFideNbr = 0 Then
                Return New NullTypes.NullIntClass(String.Empty)
            End If
            Return New NullTypes.NullIntClass(CInt(zFideEloAdv / zFideNbr))
        End Get
    End Property

    Public ReadOnly Property GetNORLARELMoyenne As NullTypes.NullIntClass
        Get
            If zNORLARELNbr = 0 Then
                Return New NullTypes.NullIntClass(String.Empty)
            End If
            Return New NullTypes.NullIntClass(CInt(ZFFEEloAdv / zNORLARELNbr))
        End Get
    End Property

    Public ReadOnly Property GetInfoPerfFide() As String
        Get
            ' A player of type F sees the signed bonus with two decimals; others see the computed
            ' performance as an integer.
            If zElo.EloType = ElosTypesEnum.F Then
                Return zFideBonus.ToString("+#0.00;-#0.00")
            Else
                Return CInt(zFidePerf).ToString
            End If
        End Get
    End Property

    Public ReadOnly Property GetNORLARELNbr As Integer
        Get
            Return zNORLARELNbr
        End Get
    End Property

    Public ReadOnly Property GetNORLARELPts As Integer
        Get
            Return zNORLARELPts
        End Get
    End Property

    Public ReadOnly Property GetNbrParties() As Integer
        Get
            ' Slot 0 is not a round, hence Count - 1.
            Return zParties.Count - 1
        End Get
    End Property

    Public ReadOnly Property GetRating() As EloClass Implements IJoueur.GetRating
		Get
            ' Picks the standard, rapid or blitz rating by the event's rating kind. Every
            ' calculation here that calls GetRating follows that choice.
            Select Case Manifestation.EloType
                Case ElosTypesEnum.B
                    Return zBlitz
                Case ElosTypesEnum.R
                    Return zRapide
                Case Else
                    Return zElo
            End Select
        End Get
    End Property

    Public ReadOnly Property GetFestivalTournoisJoues() As Integer
        Get
            Return zNbrTournoisJoues
        End Get
    End Property

    Public ReadOnly Property GetTournoiNom() As String
        Get
            Return zTournoiNom
        End Get
    End Property
#End Region

#Region "ToString"
    Public ReadOnly Property GetListeInfo(longueur As Integer) As String
        Get
            ' In a festival the tournament name replaces the club in lists, and in GetPointageInfo
            ' it replaces the e-mail.
            If Parent.Parent.ManifestationType = ManifestationsTypesEnum.Festival Then
                Return zTournoiNom
            End If
            Return GetClub.GetShortName(longueur)
        End Get
    End Property

    Public ReadOnly Property GetPointageInfo() As String
        Get
            If Parent.Parent.ManifestationType = ManifestationsTypesEnum.Festival Then
                Return zTournoiNom
            End If
            Return zEMail.URL
        End Get
    End Property

    Public ReadOnly Property GetPointeHtml() As String
        Get
            If zPointe Then
                Return "X"
            Else
                Return "&nbsp;"
            End If
        End Get
    End Property

    Public ReadOnly Property GetPtsHtml() As String
        Get
            ' Players of type S show a blank. Half-points become whole points with a half entity:
            ' 7 shows 3½, 1 shows ½, and 8 shows 4.
            If zElo.EloType = ElosTypesEnum.S Then
                Return "&nbsp;"
            End If
            If zPts Mod 2 = 0 Then
                Return (zPts / 2).ToString
            Else
                If zPts < 2 Then
                    Return "&frac12;"
                Else
                    Return Math.Floor(zPts / 2).ToString & "&frac12;"
                End If
            End If
        End Get
    End Property

    Public ReadOnly Property GetPtfHtml() As String
        Get
            If zElo.EloType = ElosTypesEnum.S Then
                Return "&nbsp;"
            End If
            If zPtF Mod 2 = 0 Then
                Return (zPtF / 2).ToString
            Else
                If zPtF < 2 Then
                    Return "&frac12;"
                Else
                    Return Math.Floor(zPtF / 2).ToString & "&frac12;"
                End If
            End If
        End Get
    End Property

    Public ReadOnly Property GetDepHtml(ByVal depNr As Integer) As String
        Get
            ' Converts quarter units back to points: 14 gives 3½, 5 gives 1¼, and 3 gives ¾ with
            ' the 0 dropped. A null slot shows a blank.
            If Not zDep(depNr).IsNumeric Then
                Return "&nbsp;"
            End If
            Dim s As String = Math.Floor(zDep(depNr).Value / 4).ToString
            If zDep(depNr).Value > 0 And zDep(depNr).Value < 4 Then
                s = String.Empty
            End If
            Select Case zDep(depNr).Value Mod 4
                Case 1
                    s &= "&frac14;"
                Case 2
                    s &= "&frac12;"

                Case 3
                    s &= "&frac34;"
            End Select
            Return s
        End Get
    End Property

    Public ReadOnly Property NORLARELPerf() As Double
        Get
            Return zNORLARELPerf
        End Get
    End Property

    Public ReadOnly Property GetRuptureDescription() As String
        Get
            Select Case Rupture
                Case RupturesEnum.Cat
                    Return GetoCat.Texte
                Case RupturesEnum.Club
                    Return zClub.Nom
                Case RupturesEnum.Fede
                    Return GetoFederation.Texte
                Case RupturesEnum.Ligue
                    Return Basic.Tools.Ligues(zClub.Ligue).Texte
                Case RupturesEnum.Sexe
                    Return GetoSexe.Texte
                Case RupturesEnum.TypeElo
                    Return "Elo " & Basic.Tools.ElosTypes(zElo.EloType).Texte
                Case RupturesEnum.Tournoi
                    Return zTournoiNom
                Case RupturesEnum.Tranche
                    Return Parent.Parent.GetTrancheEloDescription(zTrancheElo)
                Case Else
                    Return String.Empty
            End Select
        End Get
    End Property

    Public ReadOnly Property GetRuptureValue() As String
        Get
            ' Text key that IsDebutRupture compares between neighbours. Tournament and bracket
            ' numbers are padded to two digits so text order follows number order.
            Select Case Rupture
                Case RupturesEnum.Cat
                    Return GetoCat.Force.ToString
                Case RupturesEnum.Club
                    Return zClub.Nom
                Case RupturesEnum.Fede
                    Return zFederation.ToString
                Case RupturesEnum.Ligue
                    Return zClub.Ligue.ToString
                Case RupturesEnum.Sexe
                    Return zSexe.ToString
                Case RupturesEnum.TypeElo
                    Return zElo.EloType.ToString
                Case RupturesEnum.Tournoi
                    Return zTournoiAttribue.ToString("00")
                Case RupturesEnum.Tranche
                    Return zTrancheElo.ToString("00")
                Case Else
                    Return String.Empty
            End Select
        End Get
	End Property

	Public ReadOnly Property IsFiltre(Optional ByVal rd As Integer = 0) As Boolean
		Get
			' Round 0 means round 24 for the state-based filters. SansRefBase flags refs above
			' REF_NORLAREL_MAX, which only generated refs reach. SansCodeFide flags only players
			' outside FRA, and an unknown filter keeps everyone.
			If rd = 0 Then
                rd = 24
            End If
            Select Case Filtre
                Case FiltresEnum.Actifs
                    If zParties(rd).State = PairingStateEnum.Forfait Then
                        Return False
                    Else
                        Return True
                    End If
                Case FiltresEnum.Forfaits
                    If zParties(rd).State = PairingStateEnum.Forfait Then
                        Return True
                    Else
                        Return False
                    End If
                Case FiltresEnum.NonPointe
                    If Not zPointe Then
                        Return True
                    Else
                        Return False
                    End If
                Case FiltresEnum.SansCodeNORLAREL
                    If zNrNORLAREL.Value = String.Empty Then
                        Return True
                    Else
                        Return False
                    End If
                Case FiltresEnum.SansLicence
                    If HasLicence Then
                        Return False
                    Else
                        Return True
                    End If
                Case FiltresEnum.SansRefBase
                    If zRefNORLAREL > REF_NORLAREL_MAX Then
                        Return True
                    Else
                        Return False
                    End If
                Case FiltresEnum.SansCodeFide
                    If zFederation <> FederationsEnum.FRA And zFideID.Value = String.Empty Then
                        Return True
                    Else
                        Return False
                    End If
                Case Else
                    Return True
            End Select
        End Get
    End Property

    Public Property PerfTemp As Integer
        Get
            Return zPerfTemp
        End Get
        Set(ByVal Value As Integer)
            zPerfTemp = Value
        End Set
    End Property

    Public ReadOnly Property GetAppariementsAlpha(ByVal rd As Integer) As String
        Get
            ' Builds a readable pairing sentence. Round 0 or a missing opponent yields an empty
            ' string, and an exempt player's sentence ends after their own score.
            If rd = 0 Then
                Return String.Empty
            End If
            Dim r As New StringBuilder
            Dim adv As JoueurPapiClass = Parties(rd).AdvJr
            If adv Is Nothing Then
                Return String.Empty
            End If
            r.Append(NomTitre & " ")
            r.Append(GetRating.Description & " ")
            r.Append(PtfDisplay & " points")
            If Parties(rd).State = PairingStateEnum.Exempt Then
                r.Append(" est exempt")
            Else
                r.Append(" joue table " & Parties(rd).Board.ToString & " avec les ")
                r.Append(Parties(rd).GetoCl.ToLongHtml & " contre ")
                r.Append(adv.NomComplet & " " & adv.GetRating.Description & " " & adv.PtfDisplay & " points")
            End If
            Return r.ToString
        End Get
    End Property

    Public ReadOnly Property HasLicence As Boolean
        Get
            ' Affiliation A always counts as licensed; B counts only in rapid or blitz events.
            If zParent.Parent.EloType = ElosTypesEnum.R And zAffType = AffiliationsEnum.B Then
                Return True
            ElseIf zParent.Parent.EloType = ElosTypesEnum.B And zAffType = AffiliationsEnum.B Then
                Return True
            ElseIf zAffType = AffiliationsEnum.A Then
                Return True
            End If
            Return False
        End Get
    End Property

    Public ReadOnly Property GetFideURL() As String
        Get
            Return "ratings.fide.com/card.phtml?event=" & zFideID.ToString
        End Get
    End Property

    Public ReadOnly Property GetIndex() As Integer
        Get
            ' Position in the parent collection. GetNr adds 1, so reordering the collection
            ' changes the numbers that are printed and exported.
            Return zParent.IndexOf(Me)
        End Get
    End Property

    Public ReadOnly Property GetNr() As Integer
        Get
            Return GetIndex() + 1
        End Get
    End Property

    Public ReadOnly Property GetPoints(ByVal rd As Integer) As Integer
        Get
            Return Manifestation.Results.Item(Parties(rd).Res).Points
        End Get
    End Property

    Public ReadOnly Property GetPointsAjustes(ByVal rd As Integer) As Integer
        Get
            Return Manifestation.Results.Item(Parties(rd).Res).PointsAjustes
        End Get
    End Property

    Public ReadOnly Property GetPointsPourElo(ByVal rd As Integer) As Integer
        Get
            Return Manifestation.Results.Item(Parties(rd).Res).PointsPourElo
        End Get
    End Property

    Public ReadOnly Property Manifestation() As ManifestationPapiClass
        Get
            Return zParent.Parent
        End Get
    End Property

    Public ReadOnly Property IsDebutRupture() As Boolean
        Get
            ' True for the first entry and whenever the grouping key differs from the previous
            ' entry's, so the list must already be sorted by that key.
            Dim rd As Integer = zParent.IndexOf(Me)
            If rd = 0 OrElse zParent(rd).GetRuptureValue <> zParent(rd - 1).GetRuptureValue Then
                Return True
            End If
            Return False
        End Get
    End Property

    Public ReadOnly Property GetLineColor(ByVal withLignesGrisees As Boolean, Optional ByVal cpt As Integer = -1) As String
        Get
            ' Alternates f and c by position when shaded lines are wanted. cpt lets a caller pass
            ' its own counter instead of the collection index.
            If cpt < 0 Then
                cpt = zParent.IndexOf(Me)
            End If
            If Not withLignesGrisees Then
                Return "c"
            End If
            If cpt Mod 2 = 0 Then
                Return "f"
            Else
                Return "c"
            End If
        End Get
    End Property

    Private Sub SetRefNORLAREL()
        ' Seconds since a fixed start date, which gives a new entry a ref above REF_NORLAREL_MAX.
        ' Two entries made in the same second get the same ref.
        zRefNORLAREL = DateDiff(DateInterval.Second, DateSerial(2000, 1, 1), Now)
    End Sub

    Public Sub SetNonJoueForfait()
        For Each p As PartieBaseClass In zParties
            ' Every round still Ready becomes Forfait; paired and finished rounds keep their
            ' state.
            If p.State = PairingStateEnum.Ready Then
                p.State = PairingStateEnum.Forfait
            End If
        Next
    End Sub

    Public Sub ChangerProprietaire(ByVal manifestation As ManifestationPapiClass)
        zId = 0    'On force l'UPDATE
        ' The entry takes its database, owner type and parent collection from the target event.
        zDb = manifestation.GetDb
        zProprietaire = manifestation.ManifestationType
        zParent = manifestation.Joueurs
    End Sub

    Public Function GetLineEloNORLAREL() As String
        ' Builds a fixed-width line: rank in 3, name cut or padded to 15, first name to 12, the
        ' rating export, code in 6, league in 5 and birth date in 8. Then each round adds 4
        ' characters, 3 for the opponent number and 1 for the result, or 4 spaces when unplayed.
        Dim retour As New StringBuilder

        'Rang 3
        retour.Append(GetNr.ToString.PadLeft(3))

        'Nom 15
        retour.Append(zNom.ToString.PadRight(15).Substring(0, 15))

        'Prenom 12
        retour.Append(zPrenom.ToString.PadRight(12).Substring(0, 12))

        'Elo
        retour.Append(GetRating.GetExportEloNational)

        'Code NORLAREL 6
        retour.Append(zNrNORLAREL.Value.PadLeft(6))

        'Ligue 5
        retour.Append(zClub.Ligue.PadRight(5))

        'Ne Le 8
        retour.Append(zNeLe.ToString("dd/MM/yy").PadRight(8))

        ' Covers every round of the collection, not only those already played.
        For i As Integer = 1 To GetNbrParties()
            If zParties(i).IsPlayed Then
                'NR Adv 3 + Res 1
                retour.Append(zParties(i).AdvNr.ToString.PadLeft(3))
                retour.Append(zParties(i).GetRes.ExportElo)
            Else
                retour.Append("    ")
            End If
        Next
        Return retour.ToString
    End Function

    Public Function GetLineEloFide(ByVal rd As Integer, Optional ByVal classementMaxi As Integer = 10000) As String
        ' An exported match file can contain the following three types of lines and has to start with a type 1 line.
        ' Type 1 line with general information
        '---------------------------------------
        ' Position 001-003: Type of line: has to be "001". 
        '       
        ' Position 004-004: Blank 
        ' Position 005-008: Player's starting rank number. (Right justified.) 
        '       
        ' Position 009-009: Blank 
        ' Position 010-010: Sex: "m" (male) or "f" (female). 
        '       
        ' Position 011-011: Blank 
        ' Position 012-013: Title: GM, IM, WG, WIM, FM, WFM, CM, WCM. (Left justified.) 
        '       
        ' Position 014-014: Blank 
        ' Position 015-047: Name of the player / team. (Left justified.) 
        '       
        ' Position 048-048: Blank 
        ' Position 049-052: Rating: standard FIDE rating of the player. (Right justified.) 
        '       
        ' Position 053-053: Blank 
        ' Position 054-056: Federation: alphabetical code (see federations code list). 
        '       
        ' Position 057-057: Blank 
        ' Position 058-068: Identification number: FIDE identtification number of the player. (Right justified.) 
        '       
        ' Position 069-069: Blank 
        ' Position 070-079: Year of birth: in the form of YYYY.MM.DD or YYYY. (Right justified.) 
        '       
        ' Position 080-080: Blank 
        ' Position 081-084: Points: the points scored by the player / team in the given match: e.g. "4.0" (Right justified.) 
        '       
        ' Position 085-085: Blank 
        ' Position 086-089: Rank number: the ranking position of the player in that tournament. (Right justified.) 
        '
        Dim retour As New StringBuilder

        retour.Append("001 ")

        'Rank
        retour.Append(GetNr.ToString.PadLeft(4, " "c) & " ")

        'Sex
        retour.Append(GetoSexe.FideKey & " ")

        'Title
        retour.Append(GetoTitre.FideKey.PadLeft(2, " "c) & " ")

        'Nom
        retour.Append(NomExportFide.PadRight(33, " "c) & " ")

        'Elo
        retour.Append(GetRating.GetExportEloFide & " ")

        'Federation
        retour.Append(GetoFederation.Key & " ")

        'Fide ID
        retour.Append(zFideID.Value.Trim.PadLeft(11, " "c) & " ")

        'Naissance yyyy.MM.dd
        If zNeLe.IsDate Then
            retour.Append(zNeLe.ToString("yyyy.MM.dd") & " ")
        Else
            ' An unknown birth date fills its 10 characters and the separator with spaces.
            retour.Append("           ")
        End If

        'Points
        retour.Append((Points / 2).ToString("0.0").Replace(","c, "."c).PadLeft(4, " "c) & " ")

        'Ranking
        retour.Append(GetNr.ToString.PadLeft(4, " "c))

        ' A FIDE-rated player above classementMaxi passes 0 to AdvFide instead of the limit.
        If GetRating.EloValeur > classementMaxi And GetRating.EloType = ElosTypesEnum.F Then
            classementMaxi = 0
        End If

        'Données rondes
        For i As Integer = 1 To rd
            retour.Append(" " & zParties(i).AdvFide(classementMaxi))
        Next
        Return retour.ToString
    End Function

    Public Function GetAdvStrResult(ByVal adv As JoueurPapiClass, Optional ByVal rd As Integer = -1) As String
        Dim retour As String = String.Empty

        ' Collects results against one opponent over rounds 1 to rd, every round by default, so
        ' repeat meetings appear side by side separated by a non-breaking space.
        If rd < 0 Then
            rd = GetNbrParties()
        End If

        For i As Integer = 1 To rd
            If Parties(i).Adv.Value = adv.Id Then
                If retour <> String.Empty And zParties(i).GetRes.DisplayPointsHtml <> String.Empty Then
                    retour &= "&nbsp;"
                End If
                retour &= zParties(i).GetRes.DisplayPointsHtml
            End If
        Next

        Return retour
    End Function
#End Region

#Region "Fiches"
    Public Sub ListeFiche(ByVal ficheFormat As ManifestationPapiClass.FichesFormatEnum)
        ' Writes the card to fiche plus the Id in the event folder, between the event's page
        ' header and footer, then opens the file with the system's default handler.
        Dim strFile As String = Manifestation.GetBasePath & "fiche" & zId.ToString & ".html"
        Dim F As New IO.StreamWriter(strFile, False, System.Text.Encoding.Default)
        F.WriteLine(Manifestation.EnTetePage(1))
        ListeFiche(F, ficheFormat)
        F.WriteLine(Manifestation.PiedPage())
        F.Close()
        System.Diagnostics.Process.Start(strFile)
    End Sub

    Public Sub ListeFiche(ByVal F As IO.StreamWriter, ByVal ficheFormat As ManifestationPapiClass.FichesFormatEnum)
        Dim adv As JoueurPapiClass
        Dim texte As String

        F.WriteLine("<div align=center>")
        F.WriteLine("<table width=400 cellpadding=2 cellspacing=0 style=border-collapse:collapse;>")
        F.WriteLine(" <tr><td class=papi_l>")

        '===ENTETE TOURNOI
        F.WriteLine("  <table width=100% cellpadding=2 cellspacing=0 style=border-collapse:collapse;>")
        F.WriteLine("   <tr>")
        'Colonne 1: Card Nr
        If ficheFormat = ManifestationPapiClass.FichesFormatEnum.Pairing Then
            texte = zNrApp.ToString
        Else
            texte = "&nbsp;"
        End If
        F.WriteLine("    <td width=50 class=papi_titre_big align=center>" & texte & "</td>")

        'Colonne 2: Tournoi Nom
        F.WriteLine("    <td width=300 class=papi_liste_c align=center><b>" & Manifestation.Nom.ToString & "</b></br>" & Manifestation.DateDebut.ToString("dd/MM/yyyy") & " - " & Manifestation.DateFin.ToString("dd/MM/yyyy") & " - " & Manifestation.Lieu.ToString & "</td>")

        'Colonne 3: Refffe Tournoi
        F.WriteLine("    <td width=50 class=papi_titre_big align=center>" & zId.ToString & "</td>")
        F.WriteLine("   </tr>")
        F.WriteLine("  </table>")
        F.WriteLine(" </td></tr>")

        '===ENTETE JOUEUR
        F.WriteLine(" <tr><td class=papi_l>")
        F.WriteLine("  <table width=100% cellpadding=2 cellspacing=0 style=border-collapse:collapse;>")

        F.WriteLine("   <tr class=papi_liste_c>")
        F.WriteLine("    <td align=right width=60><b>Nom :&nbsp;</b></td>")
        F.WriteLine("    <td align=left colspan=3><b>" & NomTitre & "</b></td>")
        F.WriteLine("   </tr>")

        F.WriteLine("   <tr class=papi_liste_c>")
        F.WriteLine("    <td align=right width=60><b>Fide ID :&nbsp;</b></td>")
        F.WriteLine("    <td align=left width=140>" & FideId.ToHtml & "</b></td>")
        F.WriteLine("    <td align=right width=100><b>Fédération :&nbsp;</b></td>")
        F.WriteLine("    <td align=left>" & GetoFederation.Key & "</td>")
        F.WriteLine("   </tr>")

        F.WriteLine("   <tr class=papi_liste_c>")
        F.WriteLine("    <td align=right width=60><b>Code NORLAREL :&nbsp;</b></td>")
        F.WriteLine("    <td align=left width=140>" & NrNORLAREL.ToHtml & "</b></td>")
        F.WriteLine("    <td align=right width=100><b>Elo :&nbsp;</b></td>")
        F.WriteLine("    <td align=left>" & Elo.EloValeur.ToString & "</td>")
        F.WriteLine("   </tr>")
        F.WriteLine("  </table>")
        F.WriteLine(" </td></tr>")


        '=== LIGNES D'EN-TETES RONDES
        F.WriteLine(" <tr><td class=papi_l>")
        F.WriteLine("  <table width=100% cellpadding=2 cellspacing=0 style=border-collapse:collapse;>")

        'Moyennes
        zNORLARELPts = 0
        ' Resets and refills the averages and zPts while printing, so this call replaces values
        ' that CalculerFidePerf, CalculerPoints and CalculerDepartages left in the same fields.
        ZFFEEloAdv = 0
        zNORLARELNbr = 0
        zFidePts = 0
        zFideEloAdv = 0
        zFideNbr = 0

        'Points
        zPts = 0
        zPtA = 0

        For rd As Integer = 1 To Manifestation.NbrRondes
            adv = zParties(rd).AdvJr
            If zParties(rd).IsPlayed Then
                ' Opponents rated NORLAREL, FIDE rapid or FIDE count toward the national average;
                ' only FIDE counts toward the FIDE average.
                If adv.GetRating.EloType = ElosTypesEnum.N Or adv.GetRating.EloType = ElosTypesEnum.R Or adv.GetRating.EloType = ElosTypesEnum.F Then
                    zNORLARELNbr += 1
                    ZFFEEloAdv += adv.GetRating.EloValeur
                    zNORLARELPts += zParties(rd).GetRes.Points
                End If

                If adv.GetRating.EloType = ElosTypesEnum.F Then
                    zFideNbr += 1
                    zFideEloAdv += adv.GetRating.EloValeur
                    zFidePts += zParties(rd).GetRes.Points
                End If
            End If

            ' zPts counts every round, played or not. In the Pairing format its running value
            ' fills the last column.
            zPts += zParties(rd).GetRes.Points

            F.WriteLine("   <tr class=papi_liste_c>")
            F.WriteLine("    <td class=papi_c width=20>" & rd.ToString & "</td>")

            Select Case ficheFormat
                Case ManifestationPapiClass.FichesFormatEnum.Tournoi
                    'Ref NORLAREL Adversaire
                    If adv Is Nothing Then
                        texte = "&nbsp;"
                    Else
                        texte = adv.Id.ToString
                    End If
                    F.WriteLine("    <td class=papi_c width=30>" & texte & "</td>")

                    'Titre Adversaire
                    If adv Is Nothing Then
                        texte = "&nbsp;"
                    Else
                        texte = adv.GetoTitre.KeyNone
                    End If
                    F.WriteLine("    <td class=papi_c width=20>" & texte & "</td>")

                    'Nom Adversaire
                    If adv Is Nothing Then
                        texte = "&nbsp;"
                    Else
                        texte = adv.NomComplet
                    End If
                    F.WriteLine("    <td class=papi_l width=230>" & texte & "</td>")

                    'Federation Adversaire
                    If adv Is Nothing Then
                        texte = "&nbsp;"
                    Else
                        texte = adv.Federation.ToString
                    End If
                    F.WriteLine("    <td class=papi_c width=40>" & texte & "</td>")

                    'Classement Adversaire
                    If adv Is Nothing Then
                        texte = "&nbsp;"
                    Else
                        texte = adv.GetRating.Description
                    End If
                    F.WriteLine("    <td class=papi_c width=50>" & texte & "</td>")

                    'Res
                    F.WriteLine("    <td class=papi_r width=30>" & zParties(rd).GetRes.DisplayFiche & "</td>")

                Case ManifestationPapiClass.FichesFormatEnum.Fide
                    'Ref NORLAREL Adversaire
                    If adv Is Nothing Then
                        texte = "&nbsp;"
                    Else
                        texte = adv.Id.ToString
                    End If
                    F.WriteLine("    <td class=papi_c width=30>" & texte & "</td>")

                    'Titre Adversaire
                    If adv Is Nothing Then
                        texte = "&nbsp;"
                    Else
                        texte = adv.GetoTitre.KeyNone
                    End If
                    F.WriteLine("    <td class=papi_c width=20>" & texte & "</td>")

                    'Nom Adversaire
                    If adv Is Nothing Then
                        texte = "&nbsp;"
                    Else
                        texte = adv.NomComplet
                    End If
                    F.WriteLine("    <td class=papi_l width=230>" & texte & "</td>")

                    'Federation Adversaire
                    If adv Is Nothing Then
                        texte = "&nbsp;"
                    Else
                        texte = adv.Federation.ToString
                    End If
                    F.WriteLine("    <td class=papi_c width=40>" & texte & "</td>")

                    'Classement Adversaire
                    texte = "&nbsp;"
                    ' In the FIDE card, an opponent's rating is shown only when it is of type F.
                    If Not adv Is Nothing Then
                        If adv.GetRating.EloType = ElosTypesEnum.F Then
                            texte = adv.GetRating.EloValeur.ToString
                        End If
                    End If
                    F.WriteLine("    <td class=papi_c width=40>" & texte & "</td>")

                    'Res
                    F.WriteLine("    <td class=papi_r width=30>" & zParties(rd).GetRes.DisplayFiche & "</td>")

                Case ManifestationPapiClass.FichesFormatEnum.Pairing
                    'Nom Adversaire
                    If adv Is Nothing Then
                        texte = "&nbsp;"
                    Else
                        texte = adv.NomComplet
                    End If
                    F.WriteLine("    <td class=papi_l width=230>" & texte & "</td>")

                    'Ref NORLAREL Adversaire
                    If adv Is Nothing Then
                        texte = "&nbsp;"
                    Else
                        texte = adv.Id.ToString
                    End If
                    F.WriteLine("    <td class=papi_c width=30>" & texte & "</td>")

                    'Couleur
                    If adv Is Nothing Or Not zParties(rd).IsPlayed Then
                        texte = "&nbsp;"
                    Else
                        texte = zParties(rd).GetoCl.ToString
                    End If
                    F.WriteLine("    <td class=papi_c width=30>" & texte & "</td>")

                    'Flotteur
                    If adv Is Nothing Then
                        texte = "&nbsp;"
                    Else
                        texte = GetFlotteurHtml(rd)
                    End If
                    F.WriteLine("    <td class=papi_c width=30>" & texte & "</td>")

                    'Res
                    F.WriteLine("    <td class=papi_r width=30>" & zParties(rd).GetRes.DisplayFiche & "</td>")

                    'Points
                    F.WriteLine("    <td class=papi_r width=30>" & (zPts / 2).ToString("0.0") & "</td>")

            End Select

            F.WriteLine("   </tr>")

        Next

        F.WriteLine("  </table>")
        F.WriteLine(" </td></tr>")



        '=== PIED TOURNOI
        F.WriteLine(" <tr><td class=papi_l>")
        F.WriteLine("  <table>")
        F.WriteLine(" <tr class=papi_liste_c>")

        Select Case ficheFormat
            Case ManifestationPapiClass.FichesFormatEnum.Tournoi
                'Moyenne Adversaire
                F.WriteLine("    <td align=right width=240><b>Moyenne adverse :&nbsp;</b></td>")
                F.WriteLine("    <td align=left width=80>" & GetNORLARELMoyenne.ToString & "</td>")
                F.WriteLine("    <td align=left width=50>" & (GetNORLARELPts / 2).ToString & " / " & GetNORLARELNbr.ToString & "</td>")

            Case ManifestationPapiClass.FichesFormatEnum.Fide
                'Moyenne Adversaire
                F.WriteLine("    <td align=right width=240><b>Moyenne adverse :&nbsp;</b></td>")
                F.WriteLine("    <td align=left width=80>" & GetFideMoyenne.ToString & "</td>")
                F.WriteLine("    <td align=left width=50>" & (GetFidePts / 2).ToString & " / " & GetFideNbr.ToString & "</td>")

            Case ManifestationPapiClass.FichesFormatEnum.Pairing
                F.WriteLine("    <td align=right width=240><b>&nbsp;</b></td>")
                F.WriteLine("    <td align=left width=80>&nbsp;</td>")
                F.WriteLine("    <td align=left width=50>&nbsp;</td>")


        End Select

        'Points
        F.WriteLine("    <td align=right width=30>" & (zPts / 2).ToString & "</td>")
        F.WriteLine("   </tr>")
        F.WriteLine("  </table>")
        F.WriteLine(" </td></tr>")
        F.WriteLine("</table>")
        F.WriteLine("</div>")
    End Sub

    Public Function GetHoover(ByVal rd As Integer) As String
        Dim par As JoueurPapiClass
        Dim retour As New StringBuilder

        retour.Append("  <td class=papi_l>" & vbCrLf)
        retour.Append("  <div class=papi_joueur_box>" & vbCrLf)
        retour.Append("    <b>" & NomComplet & "</b>" & vbCrLf)
        retour.Append("    <div class=data align=center>" & vbCrLf)
        retour.Append("      <table border=0 cellpadding=2 cellspacing=0 bordercolor=#000000 width=500px>" & vbCrLf)
        retour.Append("        <tr class=papi_small_t>" & vbCrLf)
        retour.Append("          <td colspan=3>&nbsp;</td>" & vbCrLf)
        retour.Append("          <td class=papi_r>" & GetNr.ToString & "</td>" & vbCrLf)
        retour.Append("          <td>" & GetoTitre.ToHtml & "</td>" & vbCrLf)
        retour.Append("          <td>" & NomComplet & "</td>" & vbCrLf)
        retour.Append("          <td>" & GetRating.Description & "</td>" & vbCrLf)
        retour.Append("          <td>" & GetCatAndSexe & "</td>" & vbCrLf)
        retour.Append("          <td>" & GetoFederation.Key & "</td>" & vbCrLf)
        retour.Append("          <td>" & GetClub.Ligue & "</td>" & vbCrLf)
        retour.Append("          <td>" & GetPtsHtml & "</td>" & vbCrLf)
        retour.Append("          <td>" & GetDepHtml(0) & "</td>" & vbCrLf)
        retour.Append("          <td>" & GetDepHtml(1) & "</td>" & vbCrLf)
        retour.Append("        </tr>" & vbCrLf)

        ' The loop reuses rd as its counter. VB evaluates the upper bound once before the first
        ' pass, so it still runs from 1 to the value passed in.
        For rd = 1 To rd
            par = Parties(rd).AdvJr
            retour.Append("        <tr class=papi_small_" & GetLineColor(ManifestationPapiClass.LignesGrisees, rd) & ">" & vbCrLf)
            retour.Append("          <td>" & rd.ToString & "</td>" & vbCrLf)
            retour.Append("          <td>" & Parties(rd).GetoCl.ToString & "</td>" & vbCrLf)
            retour.Append("          <td>" & Parties(rd).GetRes.DisplayFiche & "</td>" & vbCrLf)

            If Not par Is Nothing Then
                ' Opponent columns show place, points and the first two tie-breaks, so these are
                ' current only after CalculerDepartages has run for every player.
                retour.Append("          <td class=papi_r>" & par.Place.ToString & "</td>" & vbCrLf)
                retour.Append("          <td>" & par.GetoTitre.ToHtml & "</td>" & vbCrLf)
                retour.Append("          <td>" & par.NomComplet & "</td>" & vbCrLf)
                retour.Append("          <td>" & par.GetRating.Description & "</td>" & vbCrLf)
                retour.Append("          <td>" & par.GetCatAndSexe & "</td>" & vbCrLf)
                retour.Append("          <td>" & par.GetoFederation.Key & "</td>" & vbCrLf)
                retour.Append("          <td>" & par.GetClub.Ligue & "</td>" & vbCrLf)
                retour.Append("          <td>" & par.GetPtsHtml & "</td>" & vbCrLf)
                retour.Append("          <td>" & par.GetDepHtml(0) & "</td>" & vbCrLf)
                retour.Append("          <td>" & par.GetDepHtml(1) & "</td>" & vbCrLf)
            Else
                retour.Append("          <td colspan=10>&nbsp;</td>" & vbCrLf)
            End If
            retour.Append("        </tr>" & vbCrLf)
        Next
        retour.Append("      </table>" & vbCrLf)
        retour.Append("    </div>" & vbCrLf)
        retour.Append("  </div>" & vbCrLf)
        retour.Append("  </td>")
        Return retour.ToString
    End Function
#End Region

    Public Sub CalculerPrefCl(ByVal round As Integer)
        ' Walks back from the round before round over games won, drawn or lost on the board.
        ' zPrefCl sums +1 per white and -1 per black through the enum's numeric value, while
        ' prefExp sums the same only for the two most recent such games.
        zPrefCl = Pairings.PrefClType.None
        Dim prefExp As Integer = 0
        Dim extremeExp As Integer = 0
        For i As Integer = round - 1 To 1 Step -1
            If (zParties(i).Res = ResEnum.PapiGain) Or _
               (zParties(i).Res = ResEnum.PapiNulle) Or _
               (zParties(i).Res = ResEnum.PapiDefaite) Then

                If zParties(i).Cl = PairingsColorEnum.Blanc Then
                    zPrefCl += 1
                    If extremeExp < 2 Then
                        prefExp += 1
                        extremeExp += 1
                    End If
                End If

                If zParties(i).Cl = PairingsColorEnum.Noir Then
                    zPrefCl -= 1
                    If extremeExp < 2 Then
                        prefExp -= 1
                        extremeExp += 1
                    End If
                End If
            End If
        Next

        ' Two equal colours in a row override the overall balance with plus or minus 2.
        If Math.Abs(prefExp) = 2 Then
            zPrefCl = CType(prefExp, Pairings.PrefClType)
        End If

        ' A non-zero balance moves one step further from zero. Example: colours W, B, W before
        ' round 4 give a balance of 1 and a prefExp of 0, so the result is 2. Colours B, W, W give
        ' a prefExp of 2 and a result of 3.
        If zPrefCl > 0 Then
            zPrefCl += 1
        End If
        If zPrefCl < 0 Then
            zPrefCl -= 1
        End If

        ' A balanced history falls back on the most recent game with a colour, forfeit wins
        ' included: BlancFaible after white, NoirFaible after black.
        If zPrefCl = Pairings.PrefClType.None Then
            For i As Integer = round - 1 To 1 Step -1
                If (zParties(i).Res = ResEnum.PapiGainForfait) Or _
                   (zParties(i).Res = ResEnum.PapiGain) Or _
                   (zParties(i).Res = ResEnum.PapiNulle) Or _
                   (zParties(i).Res = ResEnum.PapiDefaite) Then

                    If zParties(i).Cl = PairingsColorEnum.Blanc Then
                        zPrefCl = Pairings.PrefClType.BlancFaible
                    End If

                    If zParties(i).Cl = PairingsColorEnum.Noir Then
                        zPrefCl = Pairings.PrefClType.NoirFaible
                    End If
                End If

                If zPrefCl <> Pairings.PrefClType.None Then
                    Exit For
                End If
            Next
        End If
    End Sub
End Class
