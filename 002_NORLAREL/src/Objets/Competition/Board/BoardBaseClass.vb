' Represents one board of a team match: its number, its white and black players and its result.
' LoadReader reads the columns suffixed with the two-digit board number from a row that holds
' several boards, so BoardNr must be set first. It stores only the player ids, and LoadJoueurs
' then fetches each player whose id is positive. PgnHeader and TomaHeader format the board as PGN
' tag text from those players and the result; the second adds team codes and board-input tags.
Imports NORLAREL.Basic
Imports NORLAREL.Basic.PairingColor
Imports NORLAREL.Basic.Resultat
Imports NORLAREL.Framework.NullTypes
Imports NORLAREL.Framework.Data
Imports NORLAREL.Framework.TexteTypes
Imports NORLAREL.Framework.Web.UI
Imports NORLAREL.Objets.Joueur

Namespace Objets.Competition.Board
Public Class BoardBaseClass
    Inherits Framework.Abstract.CoreSqlClass


#Region " Data "

    Private zBoardNr As Integer = 0
    Private zJoueurBl As JoueurBaseClass
    Private zJoueurNr As JoueurBaseClass
    Private zResult As ResultatClass

#End Region


#Region " Properties "

    Public Property BoardNr() As Integer
        Get
            Return zBoardNr
        End Get
        Set(ByVal value As Integer)
            zBoardNr = value
        End Set
    End Property

    Public Property JoueurBl() As JoueurBaseClass
        Get
            Return zJoueurBl
        End Get
        Set(ByVal value As JoueurBaseClass)
            zJoueurBl = value
        End Set
    End Property

    Public Property JoueurNr() As JoueurBaseClass
        Get
            Return zJoueurNr
        End Get
        Set(ByVal value As JoueurBaseClass)
            zJoueurNr = value
        End Set
    End Property

    ''' <summary>
    ''' Any colour other than Blanc selects the black player, for reads and writes alike.
    ''' </summary>
    Public Property Joueur(ByVal cl As PairingsColorEnum) As JoueurBaseClass
        Get
            If cl = PairingsColorEnum.Blanc Then
                Return zJoueurBl
            Else
                Return zJoueurNr
            End If
        End Get
        Set(ByVal value As JoueurBaseClass)
            If cl = PairingsColorEnum.Blanc Then
                zJoueurBl = value
            Else
                zJoueurNr = value
            End If
        End Set
    End Property

    Public Property Result() As ResultatClass
        Get
            Return zResult
        End Get
        Set(ByVal value As ResultatClass)
            zResult = value
        End Set
    End Property

    ''' <summary>
    ''' Looks up through Tools.Resultats the result object for the reversed code of zResult.
    ''' </summary>
    Public ReadOnly Property ResultReverse() As ResultatClass
        Get
            Return Tools.Resultats(zResult.Reverse)
        End Get
    End Property


#End Region


#Region " Constructeurs "

    ' New
    Public Sub New()
        ' Creates empty players and an empty result, so the properties and LoadReader never meet
        ' Nothing before something is assigned.
        zJoueurBl = New JoueurBaseClass
        zJoueurNr = New JoueurBaseClass
        zResult = New ResultatClass
    End Sub
    ' New dB
    Public Sub New(ByVal db As dBClass)
        ' This constructor also gives the database handle to both players, which DbLoad in
        ' LoadJoueurs relies on.
        zJoueurBl = New JoueurBaseClass
        zJoueurNr = New JoueurBaseClass
        zResult = New ResultatClass
        zDb = db
        zJoueurBl.Db = zDb
        zJoueurNr.Db = zDb
    End Sub

#End Region



#Region " Propriétés Core "

    Protected Overrides ReadOnly Property KeyField() As String
        Get
            Return "Ref"
        End Get
    End Property

#End Region

#Region " Méthodes Base "

    Public Overrides Sub AddParametres(ByVal CMD As System.Data.SqlClient.SqlCommand)
    End Sub

    Public Overrides Sub LoadReader(ByVal dR As Framework.Data.DataReaderClass)
        ' BoardNr 3 gives "03" and the columns BRef03, NRef03 and Result03; numbers of two or more
        ' digits are used unchanged.
        Dim BrdTxt As String = Me.zBoardNr.ToString.PadLeft(2, CChar("0"))
        zJoueurBl.Id = dR.GetInt32("BRef" & BrdTxt)
        zJoueurNr.Id = dR.GetInt32("NRef" & BrdTxt)
        ' The stored byte is cast to ResEnum and turned into a result object through
        ' Tools.Resultats.
        zResult = Tools.Resultats(CType(dR.GetByte("Result" & BrdTxt), ResEnum))
    End Sub


#End Region

#Region " Propriétés SQL "

    Protected Overrides ReadOnly Property ProcName() As String
        Get
            Return "board"
        End Get
    End Property

    Protected Overrides ReadOnly Property SQLSelect() As String
        Get
            Return "SELECT"
        End Get
    End Property

    Protected Overrides ReadOnly Property SQLUpdate() As String
        Get
            Return String.Empty
        End Get
    End Property

    Protected Overrides ReadOnly Property SQLInsert() As String
        Get
            Return String.Empty
        End Get
    End Property

#End Region

#Region " Méthodes Joueur "

    Public Sub LoadJoueurs()
        ' An id of 0 means no player on that side, and that player is left unloaded.
        If Me.JoueurBl.Id > 0 Then Me.JoueurBl.DbLoad()
        If Me.JoueurNr.Id > 0 Then Me.JoueurNr.DbLoad()
    End Sub

#End Region

#Region " Pgn "

    Public Overridable Function PgnHeader(ByVal pgnEvent As String, ByVal pgnSite As String, ByVal pgnDate As NullDateClass, ByVal pgnRound As Integer, Optional ByVal whiteTeam As String = "", Optional ByVal blackTeam As String = "") As String
        Dim SB As New Text.StringBuilder
        SB.Append("[Event """ & pgnEvent & """]" & vbCrLf)
        SB.Append("[Site """ & pgnSite & """]" & vbCrLf)
        ' PGN dates use year, month and day separated by dots.
        SB.Append("[Date """ & pgnDate.ToString("yyyy.MM.dd") & """]" & vbCrLf)
        ' Round and board are joined with a dot: round 4, board 2 gives "4.2".
        SB.Append("[Round """ & pgnRound.ToString & "." & zBoardNr & """]" & vbCrLf)

        SB.Append("[White """ & Me.JoueurBl.NomPgn & """]" & vbCrLf)
        SB.Append("[Black """ & Me.JoueurNr.NomPgn & """]" & vbCrLf)
        SB.Append("[Result """ & Me.Result.DisplayPgn & """]" & vbCrLf)

        ' The Elo tags take EloValeur from each player, so the players need to be loaded through
        ' LoadJoueurs first for real ratings.
        SB.Append("[WhiteElo """ & Me.JoueurBl.Elo.EloValeur.ToString & """]" & vbCrLf)
        SB.Append("[BlackElo """ & Me.JoueurNr.Elo.EloValeur.ToString & """]" & vbCrLf)

        SB.Append("[WhiteTeam """ & whiteTeam & """]" & vbCrLf)
        ' Two line breaks end the tag section, and the result is then repeated as the movetext.
        SB.Append("[BlackTeam """ & blackTeam & """]" & vbCrLf & vbCrLf)

        SB.Append(Me.Result.DisplayPgn & vbCrLf)

        Return SB.ToString
    End Function

    Public Overridable Function TomaHeader(ByVal pgnEvent As String, ByVal pgnSite As String, ByVal pgnDate As NullDateClass, ByVal pgnRound As Integer, Optional ByVal whiteTeam As String = "", Optional ByVal blackTeam As String = "", Optional ByVal tomaBoardId As String = "") As String
        ' Team names are cut to three characters and uppercased, so "Paris Club" becomes "PAR".
        If whiteTeam.Length > 3 Then whiteTeam = whiteTeam.Substring(0, 3)
        If blackTeam.Length > 3 Then blackTeam = blackTeam.Substring(0, 3)
        whiteTeam = whiteTeam.ToUpper
        blackTeam = blackTeam.ToUpper

        Dim SB As New Text.StringBuilder
        SB.Append("[Event """ & pgnEvent & """]" & vbCrLf)
        SB.Append("[Site """ & pgnSite & """]" & vbCrLf)
        SB.Append("[Date """ & pgnDate.ToString("yyyy.MM.dd") & """]" & vbCrLf)
        SB.Append("[Round ""Ronde " & pgnRound.ToString & """]" & vbCrLf)

        ' Only the white team decides whether team codes appear; an empty white team drops both
        ' suffixes and the Board tag even when blackTeam is set.
        If whiteTeam <> String.Empty Then
            SB.Append("[White """ & Me.JoueurBl.NomPgn & " (" & whiteTeam & ")""]" & vbCrLf)
            SB.Append("[Black """ & Me.JoueurNr.NomPgn & " (" & blackTeam & ")""]" & vbCrLf)
        Else
            SB.Append("[White """ & Me.JoueurBl.NomPgn & """]" & vbCrLf)
            SB.Append("[Black """ & Me.JoueurNr.NomPgn & """]" & vbCrLf)
        End If
        SB.Append("[Result """ & Me.Result.DisplayPgn & """]" & vbCrLf)

        ' With teams PAR and LYO on board 5, the tag reads "PAR-LYO 5".
        If whiteTeam <> String.Empty Then SB.Append("[Board """ & whiteTeam & "-" & blackTeam & " " & zBoardNr.ToString & """]" & vbCrLf)
        ' tomaBoardId is appended to "DGT", so an empty id leaves the tag as just DGT.
        SB.Append("[Input ""DGT" & tomaBoardId & """]" & vbCrLf)
        SB.Append("[Owner ""Organisation Exemple""]" & vbCrLf & vbCrLf)
        ' Unlike PgnHeader, the text ends with the result and no trailing line break.
        SB.Append(Me.Result.DisplayPgn)
        Return SB.ToString
    End Function

#End Region

End Class
End Namespace
