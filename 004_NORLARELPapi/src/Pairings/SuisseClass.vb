' Runs a Swiss pairing over score levels kept in the shared collection Lv, indexed by doubled
' points: level 7 is shown as "3.5". Initialiser must run first, since it sets the database and
' fills Lv. Suisse then walks from LevelMax down to LevelMin, pairing each level, and moves
' leftover players to the level below. It uses three snapshots of Lv entries to retry an upper
' level, and merges levels upward when the bottom fails. Break can pause the pairing thread after
' publishing its state in the Thread* fields. EcrireLevels writes the result and checks that no
' player is left in the Ready state.
Imports NORLAREL.Basic
Imports NORLAREL.Papi.PapiTools

Namespace Pairings
	Public Class SuisseClass
		Public Const SEUIL_PROTECTION As Integer = 5
		''' <summary>
		''' Level table shared by every method here; Initialiser fills it, and Suisse replaces
		''' entries with clones when it restores a snapshot.
		''' </summary>
		Public Shared Lv As New LevelsCollection
		''' <summary>
		''' TimePairingMaxi is the number of seconds that each warning adds to GetTime.
		''' </summary>
		Public Shared TimeDebutPairing As Double, TimePairingMaxi As Double = 30
		Public Shared NbrEssais As Integer = 0
		Public Shared NbrAvertissement As Integer = 0
		''' <summary>
		''' Bounds of the walk. Suisse lowers LevelMax once the top level is emptied, and
		''' RemonterNiveau raises LevelMin when the bottom level is merged upward.
		''' </summary>
		Public Shared LevelMax, LevelMin As Integer
		Public Shared DefaultColorR1 As PairingColor.PairingsColorEnum
		Public Shared PairingTechnique As PairingTechniqueType
		Public Shared Protect As ProtectionClass
		Public Shared Trace As TraceType
		Public Shared BreakPoint As BreakPointType
		Public Shared BreakLevel As Integer

		''' <summary>
		''' Set by Break just before it waits; the pairing thread sleeps until some other code
		''' resets ThreadMustWait to False.
		''' </summary>
		Public Shared ThreadMustWait As Boolean
		Public Shared ThreadMessage As String
		Public Shared ThreadCurrentLevelPts As Integer
		Public Shared ThreadPairingEssaiEnCours As Boolean
		Public Shared ThreadCurrentLevelType As LevelNiveauType
		Public Shared ThreadDebugInfo As DebugInfoType

		Public Shared Event LevelChangeEvent(ByVal level As Integer, ByVal levelMin As Integer, ByVal levelMax As Integer)

		''' <summary>
		''' Copies of Lv entries taken just before each descent, so that a failed lower level can
		''' restore the upper level and itself.
		''' </summary>
		Private Shared SuperLevelFirstPairingState As LevelClass
		Private Shared SuperLevelCurrentState As LevelClass
		Private Shared SuperLevelInitialState As LevelClass
		Private Shared zDb As Framework.Data.dBClass

		Public Shared ReadOnly Property GetTime() As Double
			Get
				' Uses VB Timer, which counts seconds since midnight. For example, 2 warnings and
				' 5 seconds elapsed give 2*30+5 = 65.
				GetTime = NbrAvertissement * TimePairingMaxi + Timer - TimeDebutPairing
			End Get
		End Property

		Public Shared Sub Initialiser(ByVal round As Integer, ByVal roundMax As Integer, ByVal fiches As ICollectionSuisse, ByVal readyOnly As Boolean)
			' Initialize la premiere ronde.
			'Init globales
			zDb = fiches.Db
			Lv.FillWithActifs(round, roundMax, fiches, readyOnly)
		End Sub

		Public Shared Function Suisse(ByVal round As Integer, ByVal roundMax As Integer) As PairingResultType
			Dim niveau As Integer
			Dim descendus As Integer
			Dim res As PairingResultType
			TimeDebutPairing = Timer
			NbrEssais = 0
			' The walk starts at the top level and goes downward. sensPairing switches to Up only
			' when the bottom level fails, and nothing resets it within this call.
			niveau = LevelMax
			Dim sensPairing As SensPairingType = SensPairingType.Down
			SuisseClass.BreakPoint = BreakPointType.ToEnd
			Break(DebugInfoType.Debut, LevelMax, LevelNiveauType.Principal, False, "Niveaux d'appariements constitués", BreakPointType.ToEnd)

			Do
				Break(DebugInfoType.Level, niveau, LevelNiveauType.Principal, False, Lv(niveau).P.GetPairingStateInfo & " essai du Niveau Complet " & (niveau / 2).ToString("#0.0"), BreakPointType.Groupe)

				' début du niveau
				If niveau = LevelMax Then
					' gestion d'un surnombre éventuel résiduel de la ronde précédente.
					descendus = DescendreInappariables(round, niveau)
				End If

				If Not (Trace = TraceType.Visual) Then
					RaiseEvent LevelChangeEvent(niveau, LevelMin, LevelMax)
				End If
				'appariement du niveau complet 
				res = Lv(niveau).Apparier(sensPairing)
				If res <> PairingResultType.Echec Then
					Break(DebugInfoType.Level, niveau, LevelNiveauType.Principal, False, "Appariement du Niveau Complet " & (niveau / 2).ToString("#0.0") & " Réussi", BreakPointType.GroupeReussi)
				ElseIf sensPairing <> SensPairingType.Up AndAlso (niveau = LevelMax Or Lv(niveau).NouvelEssaiNiveauSup = PairingAutorisationType.Interdit) AndAlso Not niveau = LevelMin Then
					descendus = DescendreInappariables(round, niveau)
					' The p value is capped at half of S1's last index, rounded down. For example,
					' last index 7 gives Int(3.5) = 3.
					Lv(niveau).P.pProv = Math.Min(Int(Lv(niveau).P.S1.GetLastIndex / 2), Lv(niveau).P.GetPprovIndex)
					' With p at zero and nobody moved down, control falls through to the
					' upper-level retry below. Otherwise the same level is paired again.
					If Lv(niveau).P.pProv = 0 And descendus = 0 Then
						' le niveau inapparié a besoin d'un retour arrière au niveau supérieur
					Else
						Break(DebugInfoType.Level, niveau, LevelNiveauType.Principal, False, "Niveau " & (niveau / 2).ToString("#0.0") & "p passe à " & Lv(niveau).P.pProv, BreakPointType.GroupeReussi)
						Continue Do
					End If
				End If

				' Retry of the upper level: this level goes back to its state before the descent,
				' and the upper level goes back to its current state, so another float can be
				' sought there.
				If res = PairingResultType.Echec AndAlso Not (niveau = LevelMax) AndAlso sensPairing <> SensPairingType.Up AndAlso Lv(niveau).NouvelEssaiNiveauSup = PairingAutorisationType.Autorise Then
					' un niveau Complet peut admettre un nouvel éssai avec 1 flotteur B5
					Lv(niveau).NouvelEssaiNiveauSup = PairingAutorisationType.EnCours

					Lv(niveau) = SuperLevelInitialState.Clone
					niveau += 1
					Lv(niveau) = SuperLevelCurrentState.Clone
					Break(DebugInfoType.Level, niveau, LevelNiveauType.Principal, False, "Niveau " & ((niveau - 1) / 2).ToString("#0.0") & " inappariable, Nouvel essai du Niveau " & (niveau / 2).ToString("#0.0"), BreakPointType.GroupeReussi)
					' premier essai du levelPrincipal avec possibilité de flotteur B5
					res = Lv(niveau).ApparierFlotteurSuivant(sensPairing, SuisseClass.PairingTechnique)
					' When no new float appears, the upper level keeps its first successful
					' pairing and the lower level is barred from asking again. This stops an
					' endless retry loop.
					If res <> PairingResultType.Ok Then
						' Certains appariements sont récupérés.
						' Il faut redescendre sur le level inférieur dans l'état
						' du premier appariement
						Lv(niveau) = SuperLevelFirstPairingState.Clone
						Break(DebugInfoType.Level, niveau, LevelNiveauType.Principal, False, "Plus de possibilité du Niveau " & (niveau / 2).ToString("#0.0") & " récupération du premier éssai", BreakPointType.GroupeReussi)
						Lv(niveau - 1) = SuperLevelInitialState.Clone
						Lv(niveau - 1).NouvelEssaiNiveauSup = PairingAutorisationType.Interdit
					Else
						' The new upper state becomes the current snapshot, so that a later retry
						' of this level starts from it.
						SuperLevelCurrentState = Lv(niveau)
						DescendreNiveau(niveau)
						niveau -= 1
						Continue Do
					End If
				End If

				If Not niveau = LevelMin Then
					'descente au niveau inférieur
					SuperLevelFirstPairingState = Lv(niveau).Clone
					SuperLevelCurrentState = Lv(niveau).Clone
					SuperLevelInitialState = Lv(niveau - 1).Clone
					DescendreNiveau(niveau)
					niveau -= 1
					'initialisation de la ronde suivante
					If Lv(niveau + 1).IsVide Then
						Lv(niveau).NouvelEssaiNiveauSup = PairingAutorisationType.Interdit
						If niveau + 1 = LevelMax Then
							LevelMax = niveau
						End If
					End If
				Else
					If res = PairingResultType.Ok Then
						Break(DebugInfoType.Fin, 0, LevelNiveauType.Principal, False, "Cliquez sur Ecrire pour valider cet appariement", BreakPointType.ToEnd)
						AttribuerCouleurs(round)
						EcrireLevels(round)
						Return PairingResultType.Ok
					Else
						' Bottom level failed: from here on the walk climbs, merging levels until
						' a pairing succeeds or the top is reached.
						sensPairing = SensPairingType.Up
						If niveau = LevelMax Then
							' remontée au dessus du niveau Max impossible : plus de solution
							Return PairingResultType.Echec
						Else
							'remontée au niveau supérieur
							Lv(niveau).InitialiserRemontee(SuisseClass.PairingTechnique)
							Lv(niveau).P.DeplacerS2ToS1()
							' The bottom level first absorbs its own residual group. If the upper
							' level has a residual, it is merged in and this level is retried;
							' otherwise the whole level joins the upper one.
							IntegrerResiduel(niveau, niveau)
							If Lv(niveau + 1).R.pProv > 0 Then
								' le niveau supérieur a un résiduel
								IntegrerResiduel(niveau, niveau + 1)
								Break(DebugInfoType.Level, niveau, LevelNiveauType.Principal, False, "Niveau " & (niveau / 2).ToString("#0.0") & " inappariable, regroupement du résiduel " & ((niveau + 1) / 2).ToString("#0.0"), BreakPointType.GroupeReussi)
							Else
								RemonterNiveau(niveau)
								niveau += 1
								Lv(niveau).InitialiserRemontee(SuisseClass.PairingTechnique)
								Break(DebugInfoType.Level, niveau, LevelNiveauType.Principal, False, "Niveau " & ((niveau - 1) / 2).ToString("#0.0") & " inappariable, regroupement dans le Niveau " & (niveau / 2).ToString("#0.0"), BreakPointType.GroupeReussi)
							End If
						End If
					End If
				End If
			Loop
		End Function

		''' <summary>
		''' Returns how many players were moved. Each index of 0 or more returned by EstAppariable
		''' is moved from this level's S1 to the S1 of the level below. It stops on a negative index
		''' or when S1 is empty.
		''' </summary>
		Private Shared Function DescendreInappariables(ByVal Round As Integer, ByVal Pt As Integer) As Integer
			' Descendre les inappariables du niveau Principal vers le niveau inférieur
			Dim b As Integer
			Dim pts As Integer = Lv(Pt).GetPtsNatif
			DescendreInappariables = 0
			' S2 is folded back into S1 first, so the indices that EstAppariable returns refer to
			' S1.
			Lv(Pt).P.DeplacerS2ToS1()
			Do
				b = Lv(Pt).P.EstAppariable(Round)
				If b >= 0 Then
					DescendreInappariables += 1

					' The player's text is read before RemoveAt, since the trace message needs it
					' after the removal.
					Dim strTrace As String = Lv(Pt).P.S1(b).Info

					Lv(Pt - 1).P.S1.Add(Lv(Pt).P.S1(b))

					Lv(Pt).P.S1.RemoveAt(b)
					Break(DebugInfoType.Groupe, Lv(Pt).GetPtsNatif, LevelNiveauType.Principal, False, strTrace & " est descendu dans le niveau " & ((Pt - 1) / 2).ToString("#0.0"), BreakPointType.GroupeReussi)

					If Lv(Pt).P.S1.Count = 0 Then Exit Function
				Else
					Exit Function
				End If
			Loop
		End Function

		Private Shared Sub AttribuerCouleurs(ByVal round As Integer)
			Dim i As Integer

			' Colours are given from the top level down, principal group before residual group, at
			' every level.
			For i = LevelMax To LevelMin Step -1
				Lv(i).P.AttribuerCouleurs(round, DefaultColorR1)
				Lv(i).R.AttribuerCouleurs(round, DefaultColorR1)
			Next
		End Sub

		Private Shared Sub EcrireLevels(ByVal round As Integer)
			Dim DbCmd As New NORLAREL.Framework.Data.DbCommandClass(zDb)
			Try
				Dim i, nb As Integer, CmdSql As String
				For i = LevelMax To LevelMin Step -1
					Lv(i).P.WriteToRecordset(zDb, round)
					Lv(i).R.WriteToRecordset(zDb, round)
				Next
				' The count runs after every level has been written, so it sees the rows just
				' updated. For round 3 the column checked is Rd03Cl.
				If zDb.State <> ConnectionState.Open Then zDb.Open()
				CmdSql = "SELECT Count(*) AS NonApparies FROM JOUEUR " & _
						 " WHERE Ref>1 AND Rd" & round.ToString("00") & "Cl='R'"
				nb = CType(DbCmd.ExecuteSQLScalar(CmdSql), Integer)
				zDb.Close()
				' Any player still marked R after writing makes the whole write fail.
				If nb > 0 Then Throw New Exception("Il reste des joueurs non appariés")
			Catch ex As Exception
				Throw New Exception(ex.Message)
			Finally
				DbCmd.Dispose()
			End Try
		End Sub

		''' <summary>
		''' Passes DeplacerBloc each source from its p index through its last index, with the lower
		''' level's principal S1 as the target. R.S1 uses R's p value.
		''' </summary>
		Private Shared Sub DescendreNiveau(ByVal Pt As Integer)
			SousLevelClass.DeplacerBloc(Lv(Pt).P.S2, Lv(Pt - 1).P.S1, Lv(Pt).P.pProv, Lv(Pt).P.S2.GetLastIndex)
			SousLevelClass.DeplacerBloc(Lv(Pt).R.S2, Lv(Pt - 1).P.S1, Lv(Pt).R.pProv, Lv(Pt).R.S2.GetLastIndex)
			SousLevelClass.DeplacerBloc(Lv(Pt).R.S1, Lv(Pt - 1).P.S1, Lv(Pt).R.pProv, Lv(Pt).R.S1.GetLastIndex)
		End Sub

		Private Shared Sub IntegrerResiduel(ByVal PPt As Integer, ByVal RPt As Integer)
			' Incorporer le résiduel du niveau inférieur
			Dim i As Integer
			' S1 entries are appended before S2 entries. Both lists are cleared and p is reset
			' only after both copies, so no player is lost.
			For i = 0 To Lv(RPt).R.S1.Count - 1
				Lv(PPt).P.S1.Add(Lv(RPt).R.S1(i))
			Next
			For i = 0 To Lv(RPt).R.S2.Count - 1
				Lv(PPt).P.S1.Add(Lv(RPt).R.S2(i))
			Next
			Lv(RPt).R.S1.Clear()
			Lv(RPt).R.S2.Clear()
			Lv(RPt).R.pProv = 0
		End Sub

		Private Shared Sub RemonterNiveau(ByVal Pt As Integer)
			' Remontée au niveau supérieur volontaire;
			Dim i As Integer
			' The upper level's S2 is folded into its S1 before this level's players are appended.
			' The emptied level then sits below the new LevelMin.
			Lv(Pt + 1).P.DeplacerS2ToS1()
			For i = 0 To Lv(Pt).P.S1.GetLastIndex
				Lv(Pt + 1).P.S1.Add(Lv(Pt).P.S1(i))
			Next
			Lv(Pt).P.S1.Clear()
			LevelMin = Pt + 1
			Lv(Pt).R.pProv = 0
		End Sub

		Public Shared Sub Break(ByVal debugInfo As DebugInfoType, ByVal LevelPts As Integer, ByVal LevelType As LevelNiveauType, ByVal PairingEssaiEnCours As Boolean, ByVal Message As String, ByVal BreakLevel As BreakPointType)

			' Pauses only in Visual trace mode, only for messages ranked at or above the
			' configured BreakPoint, and in ToGroupe mode only for the level in BreakLevel.
			If Not Trace = TraceType.Visual Then Exit Sub
			If BreakPoint > BreakLevel Then Exit Sub
			If BreakPoint = BreakPointType.ToGroupe And Not LevelPts = SuisseClass.BreakLevel Then Exit Sub

			ThreadDebugInfo = debugInfo
			ThreadCurrentLevelPts = LevelPts
			ThreadCurrentLevelType = LevelType
			ThreadPairingEssaiEnCours = PairingEssaiEnCours
			ThreadMessage = Message

			ThreadMustWait = True

			' Maintien ici le thread de pairing pendant que l'affichage utilisateur se réactualise
			While ThreadMustWait
				Threading.Thread.Sleep(5)
			End While

		End Sub

	End Class
End Namespace
