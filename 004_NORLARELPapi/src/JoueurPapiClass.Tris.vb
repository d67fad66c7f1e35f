Imports NORLAREL.Basic.PairingColor

Partial Public Class JoueurPapiClass

#Region "Tris"
	''' <summary>
	''' These shared comparers hold no state. All except CompareByBoard and CompareByPerf first
	''' group players by GetRuptureValue, which reads the shared Rupture field, so changing Rupture
	''' regroups every one of them at once.
	''' </summary>
	Public Shared CompareByNom As New CompareByNomClass
	Public Shared CompareByElo As New CompareByEloClass
	Public Shared CompareById As New CompareByIdClass
	Public Shared CompareByPlace As New CompareByPlaceClass
	Public Shared CompareByFederation As New CompareByFederationClass
	Public Shared CompareByLigue As New CompareByLigueClass
	Public Shared CompareByClub As New CompareByClubClass
	Public Shared CompareByCriteresAppariements As New CompareByCritereAppariementsClass
	Public Shared CompareByDepartage As New CompareByDepartagesClass
	''' <summary>
	''' A new instance is created per call because the round number is fixed at construction.
	''' </summary>
	Public Shared Function CompareByBoard(ByVal rd As Integer) As CompareByBoardClass
		Return New CompareByBoardClass(rd)
	End Function
	Public Shared Function CompareByPerf() As CompareByPerfClass
		Return New CompareByPerfClass
	End Function
	
	''' <summary>
	''' Pairing order: rupture group ascending, then fictitious points, rating and title strength
	''' descending, then full name ascending. Null entries sort after real players.
	''' </summary>
	Public Class CompareByCritereAppariementsClass
		Implements IComparer(Of JoueurPapiClass)
		Public Function Compare(ByVal j1 As JoueurPapiClass, ByVal j2 As JoueurPapiClass) As Integer Implements System.Collections.Generic.IComparer(Of JoueurPapiClass).Compare
			If j1 Is Nothing And j2 Is Nothing Then
				Return 0
			End If
			'Jr Lambo, range deriere sous Jr Liste
			If j1 Is Nothing Then
				Return 1
			End If
			'Jr Liste, range devant sous Jr lambo
			If j2 Is Nothing Then
				Return -1
			End If
			' GetRuptureValue returns text, so groups compare as strings. Numeric keys are padded
			' to two digits there so that "02" sorts before "10".
			If j1.GetRuptureValue > j2.GetRuptureValue Then
				Return 1
			End If
			If j1.GetRuptureValue < j2.GetRuptureValue Then
				Return -1
			End If

			'Tri par points fictifs
			If j1.zPtF < j2.zPtF Then
				Return 1
			End If
			If j1.zPtF > j2.zPtF Then
				Return -1
			End If

			'Tri par Elo
			If j1.GetRating < j2.GetRating Then
				Return 1
			End If
			If j1.GetRating > j2.GetRating Then
				Return -1
			End If

			'Tri par force
			If j1.GetoTitre.Force < j2.GetoTitre.Force Then
				Return 1
			End If
			If j1.GetoTitre.Force > j2.GetoTitre.Force Then
				Return -1
			End If

			'Tri alpha sur nom complet
			If j1.NomComplet > j2.NomComplet Then
				Return 1
			End If
			If j1.NomComplet < j2.NomComplet Then
				Return -1
			End If
			Return 0

		End Function
	End Class

	''' <summary>
	''' Orders one round: every White before every Black, each side by ascending board. zRd indexes
	''' Parties directly, so it must be a round from 0 to 24.
	''' </summary>
	Public Class CompareByBoardClass
		Implements IComparer(Of JoueurPapiClass)

		Private zRd As Integer
		Public Sub New(ByVal rd As Integer)
			zRd = rd
		End Sub

		Public Function Compare(ByVal j1 As JoueurPapiClass, ByVal j2 As JoueurPapiClass) As Integer Implements System.Collections.Generic.IComparer(Of JoueurPapiClass).Compare
			If j1 Is Nothing And j2 Is Nothing Then
				Return 0
			End If
			'Jr Lambo, range deriere sous Jr Liste
			If j1 Is Nothing Then
				Return 1
			End If
			'Jr Liste, range devant sous Jr lambo
			If j2 Is Nothing Then
				Return -1
			End If

			'Tri par couleur
			If j1.Parties(zRd).Cl <> PairingsColorEnum.Blanc And j2.Parties(zRd).Cl = PairingsColorEnum.Blanc Then
				Return 1
			End If
			If j1.Parties(zRd).Cl = PairingsColorEnum.Blanc And j2.Parties(zRd).Cl <> PairingsColorEnum.Blanc Then
				Return -1
			End If

			'Tri par table
			If j1.Parties(zRd).Board > j2.Parties(zRd).Board Then
				Return 1
			End If
			If j1.Parties(zRd).Board < j2.Parties(zRd).Board Then
				Return -1
			End If

			Return 0

		End Function
	End Class

	''' <summary>
	''' Groups by rupture, then by surname and first name, both ascending. Null entries sort last.
	''' </summary>
	Public Class CompareByNomClass
		Implements IComparer(Of JoueurPapiClass)
		Public Function Compare(ByVal p1 As JoueurPapiClass, ByVal p2 As JoueurPapiClass) As Integer Implements System.Collections.Generic.IComparer(Of JoueurPapiClass).Compare
			If p1 Is Nothing And p2 Is Nothing Then
				Return 0
			End If
			'Jr Lambo, range deriere sous Jr Liste
			If p1 Is Nothing Then
				Return 1
			End If
			'Jr Liste, range devant sous Jr lambo
			If p2 Is Nothing Then
				Return -1
			End If

			If p1.GetRuptureValue > p2.GetRuptureValue Then
				Return 1
			End If
			If p1.GetRuptureValue < p2.GetRuptureValue Then
				Return -1
			End If

			If p1.zNom > p2.zNom Then
				Return 1
			End If
			If p1.zNom < p2.zNom Then
				Return -1
			End If
			If p1.zPrenom > p2.zPrenom Then
				Return 1
			End If
			If p1.zPrenom < p2.zPrenom Then
				Return -1
			End If

			Return 0
		End Function
	End Class

	''' <summary>
	''' Unlike the name and pairing comparers, this one puts nulls first. The Place, Federation,
	''' Ligue, Club and Departage comparers do the same.
	''' </summary>
	Public Class CompareByEloClass
		Implements IComparer(Of JoueurPapiClass)
		Public Function Compare(ByVal p1 As JoueurPapiClass, ByVal p2 As JoueurPapiClass) As Integer Implements System.Collections.Generic.IComparer(Of JoueurPapiClass).Compare
			If p1 Is Nothing And p2 Is Nothing Then
				Return 0
			End If
			If p1 Is Nothing Then
				Return -1
			End If
			If p2 Is Nothing Then
				Return 1
			End If

			If p1.GetRuptureValue > p2.GetRuptureValue Then
				Return 1
			End If
			If p1.GetRuptureValue < p2.GetRuptureValue Then
				Return -1
			End If

			' Within a group the higher rating comes first.
			If p1.GetRating > p2.GetRating Then
				Return -1
			End If
			If p1.GetRating < p2.GetRating Then
				Return 1
			End If

			Return 0
		End Function
	End Class

	Partial Public Class CompareByIdClass
		Implements IComparer(Of JoueurPapiClass)
	End Class

	''' <summary>
	''' Within a group the lower place comes first.
	''' </summary>
	Public Class CompareByPlaceClass
		Implements IComparer(Of JoueurPapiClass)
		Public Function Compare(ByVal p1 As JoueurPapiClass, ByVal p2 As JoueurPapiClass) As Integer Implements System.Collections.Generic.IComparer(Of JoueurPapiClass).Compare
			If p1 Is Nothing And p2 Is Nothing Then
				Return 0
			End If
			If p1 Is Nothing Then
				Return -1
			End If
			If p2 Is Nothing Then
				Return 1
			End If

			If p1.GetRuptureValue > p2.GetRuptureValue Then
				Return 1
			End If
			If p1.GetRuptureValue < p2.GetRuptureValue Then
				Return -1
			End If

			If p1.zPlace > p2.zPlace Then
				Return 1
			End If
			If p1.zPlace < p2.zPlace Then
				Return -1
			End If

			Return 0
		End Function
	End Class

	Public Class CompareByFederationClass
		Implements IComparer(Of JoueurPapiClass)
		Public Function Compare(ByVal p1 As JoueurPapiClass, ByVal p2 As JoueurPapiClass) As Integer Implements System.Collections.Generic.IComparer(Of JoueurPapiClass).Compare
			If p1 Is Nothing And p2 Is Nothing Then
				Return 0
			End If
			If p1 Is Nothing Then
				Return -1
			End If
			If p2 Is Nothing Then
				Return 1
			End If

			If p1.GetRuptureValue > p2.GetRuptureValue Then
				Return 1
			End If
			If p1.GetRuptureValue < p2.GetRuptureValue Then
				Return -1
			End If

			If p1.zFederation > p2.zFederation Then
				Return 1
			End If
			If p1.zFederation < p2.zFederation Then
				Return -1
			End If

			Return 0
		End Function
	End Class

	Public Class CompareByLigueClass
		Implements IComparer(Of JoueurPapiClass)
		Public Function Compare(ByVal p1 As JoueurPapiClass, ByVal p2 As JoueurPapiClass) As Integer Implements System.Collections.Generic.IComparer(Of JoueurPapiClass).Compare
			If p1 Is Nothing And p2 Is Nothing Then
				Return 0
			End If
			If p1 Is Nothing Then
				Return -1
			End If
			If p2 Is Nothing Then
				Return 1
			End If

			If p1.GetRuptureValue > p2.GetRuptureValue Then
				Return 1
			End If
			If p1.GetRuptureValue < p2.GetRuptureValue Then
				Return -1
			End If

			If p1.zClub.Ligue > p2.zClub.Ligue Then
				Return 1
			End If
			If p1.zClub.Ligue < p2.zClub.Ligue Then
				Return -1
			End If

			Return 0
		End Function
	End Class

	Public Class CompareByClubClass
		Implements IComparer(Of JoueurPapiClass)
		Public Function Compare(ByVal p1 As JoueurPapiClass, ByVal p2 As JoueurPapiClass) As Integer Implements System.Collections.Generic.IComparer(Of JoueurPapiClass).Compare
			If p1 Is Nothing And p2 Is Nothing Then
				Return 0
			End If
			If p1 Is Nothing Then
				Return -1
			End If
			If p2 Is Nothing Then
				Return 1
			End If

			If p1.GetRuptureValue > p2.GetRuptureValue Then
				Return 1
			End If
			If p1.GetRuptureValue < p2.GetRuptureValue Then
				Return -1
			End If

			If p1.zClub.Nom > p2.zClub.Nom Then
				Return 1
			End If
			If p1.zClub.Nom < p2.zClub.Nom Then
				Return -1
			End If

			Return 0
		End Function
	End Class

	''' <summary>
	''' Standings order inside a group: points, then tie-break slots 0 to 2, all descending. Slot 3,
	''' which always holds the performance, is not consulted.
	''' </summary>
	Public Class CompareByDepartagesClass
		Implements IComparer(Of JoueurPapiClass)
		Public Function Compare(ByVal p1 As JoueurPapiClass, ByVal p2 As JoueurPapiClass) As Integer Implements System.Collections.Generic.IComparer(Of JoueurPapiClass).Compare
			If p1 Is Nothing And p2 Is Nothing Then
				Return 0
			End If
			If p1 Is Nothing Then
				Return -1
			End If
			If p2 Is Nothing Then
				Return 1
			End If

			If p1.GetRuptureValue > p2.GetRuptureValue Then
				Return 1
			End If
			If p1.GetRuptureValue < p2.GetRuptureValue Then
				Return -1
			End If

			' In a festival, a player who played no tournament ranks after those who did
			If (p1.zNbrTournoisJoues = 0) <> (p2.zNbrTournoisJoues = 0) Then
				Return If(p1.zNbrTournoisJoues = 0, 1, -1)
			End If

			'Points
			If p1.zPts > p2.zPts Then
				Return -1
			End If
			If p1.zPts < p2.zPts Then
				Return 1
			End If

			'Departage
			If p1.zDep(0) > p2.zDep(0) Then
				Return -1
			End If
			If p1.zDep(0) < p2.zDep(0) Then
				Return 1
			End If

			'Departage
			If p1.zDep(1) > p2.zDep(1) Then
				Return -1
			End If
			If p1.zDep(1) < p2.zDep(1) Then
				Return 1
			End If

			'Departage
			If p1.zDep(2) > p2.zDep(2) Then
				Return -1
			End If
			If p1.zDep(2) < p2.zDep(2) Then
				Return 1
			End If
			Return 0

		End Function
	End Class

	''' <summary>
	''' Ignores Rupture and sorts by zPerfTemp descending, so PerfTemp must be filled for every
	''' player before sorting. Null entries sort last.
	''' </summary>
	Public Class CompareByPerfClass
		Implements IComparer(Of JoueurPapiClass)
		Public Function Compare(ByVal p1 As JoueurPapiClass, ByVal p2 As JoueurPapiClass) As Integer Implements System.Collections.Generic.IComparer(Of JoueurPapiClass).Compare
			If p1 Is Nothing And p2 Is Nothing Then
				Return 0
			End If
			'Jr Lambo, range deriere sous Jr Liste
			If p1 Is Nothing Then
				Return 1
			End If
			'Jr Liste, range devant sous Jr lambo
			If p2 Is Nothing Then
				Return -1
			End If

			If p1.zPerfTemp > p2.zPerfTemp Then
				Return -1
			End If
			If p1.zPerfTemp < p2.zPerfTemp Then
				Return 1
			End If

			Return 0
		End Function
	End Class

#End Region

End Class
