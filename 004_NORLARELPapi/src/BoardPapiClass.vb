' Pairs, unpairs, swaps colours on and records results for one board of a round by updating the
' two players' rows in the JOUEUR table. A board holds a white player, a black player and a round
' number, and the round number picks which per-round columns are written. Before writing, each
' operation reloads the players from the database and checks their stored state. A player Id of 0
' means an empty seat, and Id 1 is handled as the exempt player. The collection builds boards and
' can unpair every board in one pass.
Option Strict Off
Option Explicit On

Imports NORLAREL.Framework.Abstract
Imports NORLAREL.Framework.Data
Imports NORLAREL.Objets.Competition.Board
Imports NORLAREL.Framework.Items
Imports NORLAREL.Basic

Public Class BoardPapiClass
	Inherits BoardBaseClass

	Private zJoueurBl As JoueurPapiClass
	Private zJoueurNr As JoueurPapiClass
	Private zRonde As Integer

	Public Property JoueurBl() As JoueurPapiClass
		Get
			JoueurBl = zJoueurBl
		End Get
		Set(ByVal Value As JoueurPapiClass)
			zJoueurBl = Value
		End Set
	End Property

	Public Property JoueurNr() As JoueurPapiClass
		Get
			JoueurNr = zJoueurNr
		End Get
		Set(ByVal Value As JoueurPapiClass)
			zJoueurNr = Value
		End Set
	End Property

	''' <summary>
	''' Default indexer: Blanc reads or writes the white seat, and any other colour value goes to
	''' the black seat.
	''' </summary>
	Default Public Property Joueur(ByVal cl As PairingColor.PairingsColorEnum) As JoueurPapiClass
		Get
			If cl = PairingColor.PairingsColorEnum.Blanc Then
				Joueur = zJoueurBl
			Else
				Joueur = zJoueurNr
			End If
		End Get
		Set(ByVal Value As JoueurPapiClass)
			If cl = PairingColor.PairingsColorEnum.Blanc Then
				zJoueurBl = Value
			Else
				zJoueurNr = Value
			End If
		End Set
	End Property

	Public Property Ronde() As Integer
		Get
			Ronde = zRonde
		End Get
		Set(ByVal Value As Integer)
			zRonde = Value
		End Set
	End Property

	ReadOnly Property GetDbCl() As String
		Get
			' The round is padded to two digits, so round 3 gives "Rd03Cl" and round 12 gives
			' "Rd12Cl". The other two column names follow the same pattern.
			GetDbCl = "Rd" & zRonde.ToString("00") & "Cl"
		End Get
	End Property
	ReadOnly Property GetDbAdv() As String
		Get
			GetDbAdv = "Rd" & zRonde.ToString("00") & "Adv"
		End Get
	End Property
	ReadOnly Property GetDbRes() As String
		Get
			GetDbRes = "Rd" & zRonde.ToString("00") & "Res"
		End Get
	End Property

	''' <summary>
	''' Both seats start as fresh tournament-owned players, so the Id checks below do not meet
	''' Nothing unless a caller assigns it.
	''' </summary>
	Public Sub New(ByVal db as dBClass)
		zDb = db
		zJoueurBl = New JoueurPapiClass(db)
		zJoueurBl.Proprietaire = ManifestationsTypesEnum.Tournoi
		zJoueurNr = New JoueurPapiClass(db)
		zJoueurNr.Proprietaire = ManifestationsTypesEnum.Tournoi
	End Sub

	Public Sub Apparier()
		' si JoueurBl ou JoueurNr id is 0 on ne fait rien : il n'y en a pas assez
		Dim Res, ResVer As String

		Try
			' Both seats must be filled. Otherwise the method returns without writing anything.
			If zJoueurBl.Id = 0 Then Exit Sub
			If zJoueurNr.Id = 0 Then Exit Sub
			If zJoueurBl.Id = JoueurNr.Id Then Throw New Exception("Il est impossible d'apparier un joueur avec lui même")
			zJoueurBl.DbLoad()
			If zJoueurBl.Parties(zRonde).State <> PairingColor.PairingStateEnum.Ready Then Throw New Exception("Impossible d'apparier " & zJoueurBl.NomComplet)
			' The exempt player (Id 1) is neither reloaded nor checked for the Ready state.
			If zJoueurNr.Id <> 1 Then
				zJoueurNr.DbLoad()
				If zJoueurNr.Parties(zRonde).State <> PairingColor.PairingStateEnum.Ready Then Throw New Exception("Impossible d'apparier " & zJoueurNr.NomComplet)
			End If

			If zJoueurNr.Id = 1 Then '                                         si c'est l'exempt, 1 victoire sinon match en cours
				' Result is set before the SQL is built, so the white row stores this index and
				' the black row stores the reverse result.
				Result = ResultatsPapi(Resultat.ResEnum.PapiExempt)
			Else
				Result = ResultatsPapi(Resultat.ResEnum.PapiNone)
			End If

			' White's row gets colour 'B' and black's row gets 'N', and each row points at the
			' other as opponent. With the exempt, the row with Ref=1 is also updated.
			Res = "UPDATE JOUEUR SET "
			Res &= GetDbCl & "='B'"
			Res &= ", " & GetDbAdv & "=" & zJoueurNr.Id.ToString
			Res &= ", " & GetDbRes & "=" & CStr(Result.PapiIndex)
			Res &= " WHERE Ref=" & JoueurBl.Id.ToString
			ExecuteCommand(Res)

			ResVer = "UPDATE JOUEUR SET "
			ResVer &= GetDbCl & "='N'"
			ResVer &= ", " & GetDbAdv & "=" & zJoueurBl.Id.ToString
			ResVer &= ", " & GetDbRes & "=" & CStr(ResultReverse.PapiIndex)
			ResVer &= " WHERE Ref=" & JoueurNr.Id.ToString

			ExecuteCommand(ResVer)
		Catch e As Exception
			' Any failure, including the checks above, is rethrown as a plain Exception that
			' carries only the message.
			Throw New Exception(e.Message)
		Finally
		End Try
	End Sub

	Public Sub Desapparier()
		' si JoueurBl ou JoueurNr id is 0 on ne fait rien : il n'y en a pas assez

		Try
			If zJoueurBl.Id = 0 Then Exit Sub
			If zJoueurNr.Id = 0 Then Exit Sub
			zJoueurBl.DbLoad()
			zJoueurNr.DbLoad()
			' Refuses to unpair unless white's stored opponent for this round is the black player.
			' This keeps two unrelated rows from being cleared.
			If JoueurBl.Parties(Ronde).Adv.ToInt <> JoueurNr.Id Then Throw New Exception("Incohérence dans les appariements")

			Dim ClNr As String
			Dim StrBl, StrNr As String

			' Both rows go back to colour 'R', with the opponent and board cleared and the result
			' set to 0. White is written first, so a failure on the second command leaves only
			' white cleared.
			StrBl = "UPDATE JOUEUR SET "
			StrBl &= GetDbCl & "='R'"
			StrBl &= ", " & GetDbAdv & "=" & "NULL"
			StrBl &= ", " & GetDbRes & "=" & "0"
			StrBl &= ", Board=" & "NULL"
			StrBl &= " WHERE Ref=" & zJoueurBl.Id.ToString

			ExecuteCommand(StrBl)

			ClNr = "R"
			StrNr = "UPDATE JOUEUR SET "
			StrNr &= GetDbCl & "='" & ClNr & "'"
			StrNr &= ", " & GetDbAdv & "=" & "NULL"
			StrNr &= ", " & GetDbRes & "=" & "0"
			StrNr &= ", Board=" & "NULL"
			StrNr &= " WHERE Ref=" & zJoueurNr.Id.ToString
			ExecuteCommand(StrNr)
		Catch e as Exception
			Throw New Exception(e.Message)
		Finally
		End Try
	End Sub

	Public Sub PermuterCouleur()
		Dim StrSql As String

		Try
			' The product is 0 when either seat is empty.
			If zJoueurBl.Id * zJoueurNr.Id = 0 Then Exit Sub
			If zJoueurNr.Id = 1 Then Throw New Exception("Impossible de permuter l'Exempt")

			zJoueurBl.DbLoad()
			zJoueurNr.DbLoad()

			If JoueurBl.Parties(Ronde).Adv.ToInt <> JoueurNr.Id Then Throw New Exception("Incohérence dans les appariements")

			' Only the colour columns are swapped. The opponent and result columns stay as they
			' were.
			StrSql = "UPDATE JOUEUR SET " & GetDbCl & "='N' WHERE Ref=" & zJoueurBl.Id.ToString
			ExecuteCommand(StrSql)
			StrSql = "UPDATE JOUEUR SET " & GetDbCl & "='B' WHERE Ref=" & zJoueurNr.Id.ToString
			ExecuteCommand(StrSql)
		Catch e as Exception
			Throw New Exception(e.Message)
		Finally
		End Try
	End Sub

	''' <summary>
	''' Report les résultats du board dans la bdD
	''' </summary>
	''' <returns>Modification des cumuls : 0 pas de modif, 2/-2 modif bl/nr</returns>
	''' <remarks></remarks>
	Public Function EcrireResultat() As Integer

		' On écrit le résultat
		Dim Renvoi As Integer = 0 ' No modification

		Try
			Dim StrSql As String
			' Returns only when both seats are empty. A board with just a white player continues,
			' and white's stored opponent must then read 0 or the check below throws.
			If zJoueurBl.Id = 0 And zJoueurNr.Id = 0 Then Exit Function
			If zJoueurNr.Id = 1 Then Throw New Exception("Impossibe de donner un résultat à l'exempt")
			zJoueurBl.DbLoad()
			If zJoueurNr.Id > 0 Then zJoueurNr.DbLoad()
			If zJoueurBl.Parties(Ronde).Adv.ToInt <> zJoueurNr.Id Then Throw New Exception("Incohérence mémoire, fermer et réouvrir le Tournoi")

			Dim Res As Resultat.ResEnum
			' Res keeps the result stored before this call, so the return value can compare the
			' old result with the new one.
			Res = zJoueurBl.Parties(Ronde).Res

			StrSql = "UPDATE JOUEUR SET " & GetDbRes & "=" & Result.PapiIndex.ToString & " WHERE Ref=" & JoueurBl.Id.ToString
			ExecuteCommand(StrSql)
			If JoueurNr.Id > 0 Then
				StrSql = "UPDATE JOUEUR SET " & GetDbRes & "=" & ResultatsPapi(Result.Reverse).PapiIndex.ToString & " WHERE Ref=" & JoueurNr.Id.ToString
				ExecuteCommand(StrSql)
				' Example: a stored PapiNone followed by a real result returns -2, and a real
				' result replacing another returns 2. A new PapiNone, or an empty black seat,
				' returns 0.
				If Res = Resultat.ResEnum.PapiNone Then
					If Result.Index <> Resultat.ResEnum.PapiNone Then Renvoi = -2
				Else
					If Result.Index <> Resultat.ResEnum.PapiNone Then Renvoi = 2
				End If
			End If
			EcrireResultat = Renvoi
		Catch e As Exception
			Throw New Exception(e.Message)
		Finally
		End Try
	End Function

End Class

Public Class BoardsPapiCollection
	Inherits CoreSqlCollection(Of BoardPapiClass)

	Public Sub New(ByVal db as dBClass)
		MyBase.New(db,20)
	End Sub

	Public Shadows Property db() As dBClass
		Get
			db = zDb
		End Get
		Set(ByVal Value As dBClass)
			zDb = value
		End Set
	End Property

	Overrides Sub CreateChild(ByVal RD As DataReaderClass)
		' Each reader row adds an empty board bound to the same database. No fields are read from
		' the row.
		Dim Itm As New BoardPapiClass(zDb)
		MyBase.Add(Itm)
	End Sub

	Public Overrides ReadOnly Property SQLSelect() As String
		Get
			SQLSelect = String.Empty
		End Get
	End Property

	Public Sub Desapparier()
		Dim EnumeratorBoard As BoardPapiClass
		' An exception from one board stops the loop. Boards handled before it stay unpaired.
		For Each EnumeratorBoard In Me
			EnumeratorBoard.Desapparier()
		Next
	End Sub

End Class
