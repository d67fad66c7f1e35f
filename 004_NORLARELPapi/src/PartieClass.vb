' Models one player's game in one round. PartieBaseClass stores the raw round data: colour, state,
' opponent id, result, board and round number. PartieClass links it to its player and derives from
' it the text for the database, FIDE and HTML outputs, the fixed board and the performance.
' EcrireForfait and EcrireReintegration switch a round between Ready and Forfait in memory and in
' the JOUEUR table. PartiesCollection builds the list of games of a player, one per round.
Imports NORLAREL.Basic
Imports NORLAREL.Framework.NullTypes

Public Class PartieClass
	Inherits PartieBaseClass
	Private zParent As JoueurPapiClass
	Public Sub New(ByVal nr As Integer)
		MyBase.New(nr)
	End Sub
	Public Sub New(ByVal nr As Integer, ByVal parent As JoueurPapiClass)
		MyBase.New(nr)
		zParent = parent
	End Sub

	Public Property Parent() As JoueurPapiClass
		Get
			Parent = zParent
		End Get
		Set(ByVal Value As JoueurPapiClass)
			zParent = Value
		End Set
	End Property

	ReadOnly Property GetDbChar() As String
		Get
			' One letter for the RdNNCl column. State is tested before colour, so an exempt round
			' is written as B, the same letter as a game with white.
			If Me.State = PairingColor.PairingStateEnum.Forfait Then
				Return "F"
			ElseIf Me.State = PairingColor.PairingStateEnum.Ready Then
				Return "R"
			ElseIf Me.State = PairingColor.PairingStateEnum.Exempt Then
				Return "B"
			ElseIf Me.Cl = PairingColor.PairingsColorEnum.Blanc Then
				Return "B"
			Else
				Return "N"
			End If
		End Get
	End Property

	ReadOnly Property AdvJr() As JoueurPapiClass
		Get
			' No opponent for a missing, non-numeric or zero id. Id 1 stands for the exempt player
			' held by the player's parent.
			If Not Me.Adv.IsNumeric Then Return Nothing
			If Me.Adv.Value = 0 Then Return Nothing
			If Me.Adv.Value = 1 Then
				Return zParent.Parent.Exempt
			Else
				Return zParent.Parent.GetJrById(Me.Adv.Value)
			End If
		End Get
	End Property

	ReadOnly Property AdvNr() As Integer
		Get
			' Position of the opponent, counted from 1; -1 when there is no numeric id, and 0 for
			' the exempt id 1.
			If Not Adv.IsNumeric Then Return -1
			If Adv.Value = 1 Then
				Return 0
			Else
				Return Parent.Parent.GetIdx(Adv.Value) + 1
			End If
		End Get
	End Property

	ReadOnly Property GetClFide() As String
		Get
			' A colour letter only for a paired game; every other state gives a single space.
			Select Case Me.State
				Case PairingColor.PairingStateEnum.Apparie
					If Me.Cl = PairingColor.PairingsColorEnum.Blanc Then
						Return "w"
					Else
						Return "b"
					End If
				Case Else
					Return " "
			End Select
		End Get
	End Property

	ReadOnly Property AdvHtml() As String
		Get
			'Héberge la publivation HTML de l'adversaire
			Dim retour, adv As String
			retour = Me.GetRes.DisplayIndiv
			' The bare result is returned unless the game is paired with a numeric opponent. An
			' exempt round shows EXE in place of the result.
			If Not Me.IsApparie Then Return retour
			If Not Me.Adv.IsNumeric Then Return retour
			If Me.State = PairingColor.PairingStateEnum.Exempt Then Return "EXE"
			adv = AdvNr.ToString
			' Pads the number to three visible characters so the HTML columns line up. For
			' example, 7 becomes two &nbsp; followed by 7.
			If adv.Length = 2 Then adv = "&nbsp;" & adv
			If adv.Length = 1 Then adv = "&nbsp;&nbsp;" & adv
			retour &= adv & GetoCl.ToString
			Return retour
		End Get
	End Property

	ReadOnly Property [AdvFide](Optional ByVal classementMaxi As Integer = 10000) As String
		Get
			' Always 9 characters wide: the exempt round gives 8 spaces and a plus sign, and a
			' missing or zero opponent gives 9 spaces.
			If Me.State = PairingColor.PairingStateEnum.Exempt Then Return "+".PadLeft(9)
			If Me.Adv.IsNumeric AndAlso Me.Adv.Value <> 0 Then
				Dim retour, t As String
				' VB evaluates And before Or, so letters are used when classementMaxi is 0, or
				' when the opponent has a FIDE-type Elo above classementMaxi. For example,
				' opponent 12, white, win gives "  12 w W", padded to 9 characters.
				If classementMaxi = 0 Or Me.AdvJr.Elo.EloValeur > classementMaxi And Me.AdvJr.Elo.EloType = Basic.Elo.ElosTypesEnum.F Then
					retour = Me.AdvNr.ToString.PadLeft(4) & " "
					retour &= Me.GetClFide & " "
					t = Me.GetRes.DisplayFide
					If t = "1" Then t = "W"
					If t = "0" Then t = "L"
					If t = "=" Then t = "D"
					retour &= t
				Else
					retour = Me.AdvNr.ToString.PadLeft(4) & " "
					retour &= Me.GetClFide & " "
					retour &= Me.GetRes.DisplayFide
				End If
				Return retour.PadLeft(9)
			Else
				Return "         "
			End If
		End Get
	End Property

	ReadOnly Property GetBoardFixe() As Integer
		Get
			' je recupère un flag éventuel de table fixe.
			' Ce flag est stocké dans la table de mon adversaire 
			' s'il a une table fixe, sinon dans ma table. 
			' Donc pour tester la fixité je dois tester les 2
			Dim BFlagFixe As Integer
			Dim adv As JoueurPapiClass
			Dim advFlagFixe As Integer
			' A fixed board may be stored on either player, so the highest of four values wins:
			' own board, own fixed table, the opponent's board for this round and the opponent's
			' fixed table. With no opponent, the opponent's value stays 0.
			BFlagFixe = System.Math.Max(Board, Me.Parent.GetTableFixe)
			adv = Me.AdvJr
			If Not adv Is Nothing Then advFlagFixe = System.Math.Max(adv.Parties(Me.Nr).Board, adv.GetTableFixe)
			Return System.Math.Max(BFlagFixe, advFlagFixe)
		End Get
	End Property

	Public Sub SetPerf()
		' Calcule la perf à partir du résultat
		Dim retour As Integer
		If Me.IsPlayed Then
			' Performance against the opponent's rating minus the player's own rating. A negative
			' value with PointsPourElo at 2 is raised to 0, and a positive value with
			' PointsPourElo at 0 is lowered to 0.
			retour = PerfEloClass.CalculerPerf(Me.GetRes.PointsPourElo, 1, Me.AdvJr.GetRating.EloValeur, 1)
			retour -= Me.Parent.GetRating.EloValeur
			If retour < 0 And Me.GetRes.PointsPourElo = 2 Then retour = 0
			If retour > 0 And Me.GetRes.PointsPourElo = 0 Then retour = 0
		End If
		' An unplayed game leaves retour at 0, so PerfTemp is reset rather than kept.
		Me.Parent.PerfTemp = retour
	End Sub

	Public Sub EcrireForfait()
		' écrit un forfait 
		If Me.State <> PairingColor.PairingStateEnum.Ready Then Exit Sub
		Me.State = PairingColor.PairingStateEnum.Forfait
		Dim cmd As String = "UPDATE JOUEUR SET "
		' The round number fills two digits: round 5 writes the columns Rd05Cl, Rd05Adv and
		' Rd05Res.
		cmd &= "Rd" & Me.Nr.ToString("00") & "Cl='F', "
		cmd &= "Rd" & Me.Nr.ToString("00") & "Adv=NULL, "
		cmd &= "Rd" & Me.Nr.ToString("00") & "Res=0"
		cmd &= " WHERE Ref=" & Me.Parent.Id.ToString
		cmd &= " AND Rd" & Me.Nr.ToString("00")
		cmd &= "Cl='R'"
		Me.Parent.ExecuteCommand(cmd)
	End Sub

	Public Sub EcrireReintegration()
		'Ecrit une réintégration après forfait
		If Me.State <> PairingColor.PairingStateEnum.Forfait Then Exit Sub
		Me.State = PairingColor.PairingStateEnum.Ready
		Dim cmd As String = "UPDATE JOUEUR SET "
		cmd &= "Rd" & Me.Nr.ToString("00") & "Cl='R', "
		cmd &= "Rd" & Me.Nr.ToString("00") & "Adv=NULL, "
		cmd &= "Rd" & Me.Nr.ToString("00") & "Res=0"
		cmd &= " WHERE Ref=" & Me.Parent.Id.ToString
		cmd &= " AND Rd" & Me.Nr.ToString("00")
		cmd &= "Cl='F'"
		Me.Parent.ExecuteCommand(cmd)
	End Sub

End Class

Public Class PartieBaseClass
	Implements IRonde
	Private zCl As PairingColor.PairingsColorEnum = PairingColor.PairingsColorEnum.None
	Private zState As PairingColor.PairingStateEnum = PairingColor.PairingStateEnum.Ready
	Private zAdv As New NullIntClass(String.Empty)
	Private zRes As Resultat.ResEnum = Resultat.ResEnum.PapiNone
	Private zNr As Integer = 0
	Private zBoard As Integer = 0

	Public Property Cl() As PairingColor.PairingsColorEnum Implements IRonde.Cl
		Get
			Cl = zCl
		End Get
		Set(ByVal Value As PairingColor.PairingsColorEnum)
			zCl = Value
		End Set
	End Property

	Public Property Adv() As NullIntClass Implements IRonde.Adv
		Get
			Adv = zAdv
		End Get
		Set(ByVal Value As NullIntClass)
			zAdv = Value
		End Set
	End Property

	Public Property Res() As Resultat.ResEnum Implements IRonde.Res
		Get
			Res = zRes
		End Get
		Set(ByVal Value As Resultat.ResEnum)
			zRes = Value
		End Set
	End Property

	Public Property State() As PairingColor.PairingStateEnum Implements IRonde.State
		Get
			State = zState
		End Get
		Set(ByVal Value As PairingColor.PairingStateEnum)
			zState = Value
		End Set
	End Property

	Public Property Board() As Integer Implements IRonde.Board
		Get
			Return zBoard
		End Get
		Set(ByVal value As Integer)
			zBoard = value
		End Set
	End Property

	Public Property Nr() As Integer Implements IRonde.Nr
		Get
			Return zNr
		End Get
		Set(ByVal Value As Integer)
			zNr = Value
		End Set
	End Property

	ReadOnly Property GetoCl() As PairingColor.PairingColorClass
		Get
			GetoCl = Basic.Tools.PairingsColor(zCl)
		End Get
	End Property

	ReadOnly Property GetRes() As Resultat.ResultatClass
		Get
			GetRes = Basic.Tools.ResultatsPapi(zRes)
		End Get
	End Property

	ReadOnly Property IsPlayed() As Boolean Implements IRonde.IsPlayed
		Get
			Select Case zRes
				' A win or a loss always counts as played, whatever the state.
				Case Resultat.ResEnum.PapiGain, Resultat.ResEnum.PapiDefaite
					Return True
				Case Resultat.ResEnum.PapiGainForfait, Resultat.ResEnum.PapiNulle
					' A forfeit result or a draw counts as played for the side that received it. It
					' does not count for the side whose state is Forfait: that is a joker point.
					Return Me.zState <> PairingColor.PairingStateEnum.Forfait
				Case Else
					Return False
			End Select
		End Get
	End Property

	ReadOnly Property IsApparie() As Boolean
		Get
			' An exempt round counts as paired even though it has no opponent game.
			If Me.zState = PairingColor.PairingStateEnum.Apparie Or Me.zState = PairingColor.PairingStateEnum.Exempt Then
				Return True
			Else
				Return False
			End If
		End Get
	End Property

	ReadOnly Property GetShortState() As String
		Get
			' Unlike GetDbChar, an exempt round with no colour gives a space here, because only
			' Forfait and Ready have letters of their own.
			Select Case zState
				Case PairingColor.PairingStateEnum.Forfait
					Return "F"
				Case PairingColor.PairingStateEnum.Ready
					Return "R"
				Case Else
					Select Case Me.zCl
						Case PairingColor.PairingsColorEnum.Blanc
							Return "B"
						Case PairingColor.PairingsColorEnum.Noir
							Return "N"
						Case Else
							Return " "
					End Select
			End Select
		End Get
	End Property

	ReadOnly Property GetBoardHtml() As String
		Get
			' A board number is shown only for a paired game; other states get a non-breaking
			' space, so the HTML cell is not empty.
			If zState <> PairingColor.PairingStateEnum.Apparie Then Return "&nbsp;"
			Return "TABLE " & zBoard.ToString
		End Get
	End Property

	Public Sub New()

	End Sub

	Public Sub New(ByVal nr As Integer)
		zNr = nr
	End Sub

	''' <summary>
	''' Copies every field except zNr, so the target keeps its own round number.
	''' </summary>
	Public Sub CopyTo(ByVal partie As PartieBaseClass)
		' Copy les champs de Me vers une autre partie
		partie.zCl = Me.zCl
		partie.zState = Me.zState
		partie.zAdv = Me.zAdv
		partie.zRes = Me.zRes
		partie.zBoard = Me.zBoard
	End Sub

End Class

Public Class PartiesCollection
	Inherits Generic.List(Of PartieClass)

	''' <summary>
	''' The new game is given its round number and its player before it is added to the list.
	''' </summary>
	Public Sub Create(ByVal RondeNr As Integer, ByVal Jr As JoueurPapiClass)
		Dim p As New PartieClass(RondeNr)
		p.Parent = Jr
		Me.Add(p)
	End Sub

	Public Function GetLast() As PartieClass
		' An empty list returns Nothing rather than raising an error.
		If Me.Count = 0 Then Return Nothing
		Return Me(Me.Count - 1)
	End Function

End Class
