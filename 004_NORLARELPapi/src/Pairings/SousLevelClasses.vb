Namespace Pairings
	''' <summary>
	''' Principal part of a score level. It relaxes pairing criteria one at a time until a pairing
	''' is found.
	''' </summary>
	Public Class SousLevelPrincipalClass
		Inherits SousLevelClass

		Public Sub New(ByRef parent As LevelClass, ByVal pairingTechnique As PairingTechniqueType)
			MyBase.New(LevelNiveauType.Principal, parent, pairingTechnique)
		End Sub

		''' <summary>
		''' Each Echec loosens one criterion and loops. The order is: upfloater B6, then upfloater
		''' B5, then widen xBl and xNr (not in Express, and only while their minimum is at most
		''' GetPprovIndex), then tripled colours. Any other result ends the loop.
		''' </summary>
		Public Function ApparierPrincipalComplet(ByVal sensPairing As SensPairingType) As PairingResultType
			' gére la procédure de pairing complet pour le levelPrincipal.
			' Retire de la procédure :
			' - le flotteur Montant en B6
			' - le flotteur Montant en B5
			Dim res As PairingResultType
			' B5 and B6 are saved so they can be restored after each widening of xBl and xNr,
			' which makes them apply again at the new width.
			Dim memFlMontantB5, memFlMontantB6 As PairingAutorisationType
			memFlMontantB5 = Me.FlMontantB5
			memFlMontantB6 = Me.FlMontantB6
			Do
				res = Me.ApparierComplet(sensPairing)
				Select Case res
					Case PairingResultType.Echec
						If FlMontantB6 <> PairingAutorisationType.Interdit Then
							FlMontantB6 = PairingAutorisationType.Interdit
							SuisseClass.Break(DebugInfoType.Groupe, Me.Parent.GetPtsNatif, LevelNiveauType.Principal, False, "Niveau principal " & (Me.Parent.GetPtsNatif / 2).ToString("#0.0") & " Suppression du critere Flotteur montant B6", BreakPointType.Level)
						Else
							Select Case res
								Case PairingResultType.Echec
									If FlMontantB5 <> PairingAutorisationType.Interdit Then
										FlMontantB5 = PairingAutorisationType.Interdit
										SuisseClass.Break(DebugInfoType.Groupe, Me.Parent.GetPtsNatif, LevelNiveauType.Principal, False, "Niveau principal " & (Me.Parent.GetPtsNatif / 2).ToString("#0.0") & " Suppression du critere Flotteur montant B5", BreakPointType.Level)
									Else
										Select Case res
											Case PairingResultType.Echec
												If SuisseClass.PairingTechnique <> PairingTechniqueType.Express AndAlso Math.Min(xBl, xNr) <= GetPprovIndex Then
													xBl += 1
													xNr += 1
													FlMontantB5 = memFlMontantB5
													FlMontantB6 = memFlMontantB6
													SuisseClass.Break(DebugInfoType.Groupe, Me.Parent.GetPtsNatif, LevelNiveauType.Principal, False, "Niveau principal " & (Me.Parent.GetPtsNatif / 2).ToString("#0.0") & " xBl passe à " & xBl & " et xNr passe à " & xNr, BreakPointType.Groupe)
												Else
													Select Case res
														Case PairingResultType.Echec
															' The second Echec with tripled colours in progress
															' forbids tripling, which ends the procedure.
															If TriplerCouleur = PairingAutorisationType.EnCours Then TriplerCouleur = PairingAutorisationType.Interdit
															If TriplerCouleur <> PairingAutorisationType.Interdit Then
																TriplerCouleur = PairingAutorisationType.EnCours
																SuisseClass.Break(DebugInfoType.Groupe, Me.Parent.GetPtsNatif, LevelNiveauType.Principal, False, "Niveau principal " & (Me.Parent.GetPtsNatif / 2).ToString("#0.0") & " essai avec triplement des couleurs", BreakPointType.Groupe)
															Else
																' Fin de la procédure de pairing complet
																Exit Do
															End If
														Case Else
															' Fin de la procédure de pairing complet
															Exit Do
													End Select
												End If
											Case Else
												' Fin de la procédure de pairing complet
												Exit Do
										End Select
									End If
								Case Else
									' appariement trouvé
									Exit Do
							End Select
						End If
					Case Else
						' appariement trouvé
						Exit Do
				End Select
			Loop
			Return res
		End Function
		Public Function ApparierFlotteurSuivant(ByVal sensPairing As SensPairingType) As PairingResultType
			' Calcule les appariements d'un premier éssai s'il existe à l'aide de l'algorithme classique.
			' Pour un level Principal
			' recherche s'il existe des appariements avec une possibilité de flotteur supplémentaire.
			' Renvoi un code d'échec
			Dim flFirst(), flNext() As Integer
			Dim res As PairingResultType
			' Calcul de la liste des flotteurs possibles.
			flFirst = GetFlotteurs()
			' A floater list whose upper bound is 0 (one entry) returns Echec without trying a
			' pairing.
			If flFirst.GetUpperBound(0) = 0 Then Return PairingResultType.Echec
			' The loop only ends on a failed pairing or on a success whose floater list differs
			' from the first one. A success with the same floaters runs the search again.
			Do
				' Tant qu'il ne se produit rien, appel de l'algorithme classique.
				res = Me.ApparierPrincipalComplet(sensPairing)
				Select Case res
					Case PairingResultType.Ok
						' appariement trouvé, on calcule la nouvelle liste de flotteurs.
						flNext = GetFlotteurs()
						If Not LevelClass.CompareTableaux(flFirst, flNext) Then
							' Une possibilité de flotteur supplémentaire a été trouvé
							' et donc un nouvel éssai est autorisé
							Return PairingResultType.Ok
						Else
							' Pas de possibilité de nouveau flotteur, 
							' On sort donc de la boucle complétement
							SuisseClass.Break(DebugInfoType.Groupe, Me.Parent.GetPtsNatif, LevelNiveauType.Principal, False, "L'éssai du Niveau " & (Me.Parent.GetPtsNatif / 2).ToString("#0.0") & " n'a pas produit de nouveaux flotteurs, nouvelle tentative", BreakPointType.LevelReussi)
						End If
					Case Else
						' pas d'appariement trouvé
						' on sort donc de la boucle complétement
						Return res
				End Select
			Loop
		End Function

		Public Overloads Function Clone() As SousLevelPrincipalClass
			' This relies on the base Clone returning an object of the derived runtime type.
			' Otherwise DirectCast throws.
			Return DirectCast(MyBase.Clone, SousLevelPrincipalClass)
		End Function

	End Class

	Public Class SousLevelResiduelClass
		Inherits SousLevelClass
		Public Sub New(ByVal parent As LevelClass, ByVal pairingTechnique As PairingTechniqueType)
			MyBase.New(LevelNiveauType.Residuel, parent, pairingTechnique)
		End Sub

		Public Overloads Function Clone() As SousLevelResiduelClass
			Return DirectCast(MyBase.Clone, SousLevelResiduelClass)
		End Function

	End Class
End Namespace
