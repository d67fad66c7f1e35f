' Generates round-robin (Berger) pairings. The constructor builds a position table for the players
' and pads an odd count with one dummy index. Apparier then writes board, opponent, colour and
' paired state into each fiche for every round of a cycle. After each round it calls NextRound to
' rotate the table. The table lives in zS1 and is only reset by the constructor, so a later cycle
' continues from whatever arrangement the previous Apparier call left.
Option Explicit On
Option Strict On

Imports NORLAREL.Papi.Pairings
Imports NORLAREL.Basic.PairingColor

' Created 20080101
''' <summary>
''' Used by the Swiss Pairing System to pair fiche 
''' </summary>
Public Class PairingBergerClass

    ''' <summary>
    ''' zS1 maps a table position to a player index. zS2 is the scratch copy that NextRound reads
    ''' from while it rewrites zS1. The numeric defaults below are replaced by ConstruireTableBerger
    ''' in the constructor.
    ''' </summary>
    Private zS1 As Integer()
    Private zS2 As Integer()
    Private zNbrJoueurs As Integer = 8
    Private zNbrFictif As Integer = 8
    Private zNbrBoardsFictif As Integer = 4
    Private zNbrBoards As Integer = 4
    Private zNbrRondes As Integer = 4

    ''' <summary>
    ''' Number of rounds for berger (non fictif)
    ''' </summary>
    Public ReadOnly Property GetNbrRondes() As Integer
        Get
            Return zNbrRondes
        End Get
    End Property

    ''' <summary>
    ''' Build the table to pair
    ''' </summary>
    ''' <param name="nbrJoueurs"></param>
    Public Sub New(ByVal nbrJoueurs As Integer)
        zNbrJoueurs = nbrJoueurs
        ConstruireTableBerger()
    End Sub

    ''' <summary>
    ''' Pair all rounds for a tournament
    ''' </summary>
    ''' <param name="Fiches"></param>
    Public Sub Apparier(ByVal Fiches As ICollectionBerger, Optional ByVal cycle As Integer = 1)
        Dim rd As Integer
        Dim j1 As Integer
        Dim b1 As Integer
        Dim j2 As Integer

        ' Round numbers run on across cycles. With 8 players (7 rounds), cycle 1 fills rounds 1 to
        ' 7 and cycle 2 fills rounds 8 to 14.
        Dim startRound As Integer = (cycle - 1) * zNbrRondes + 1

        For rd = startRound To startRound + zNbrRondes - 1
            ' Positions j1 and zNbrFictif-1-j1 face each other. When a dummy was added the offset
            ' is 1, so position 0 is skipped. That pair always holds index zNbrFictif-1, which is
            ' the dummy, and board numbers still start at 1.
            For j1 = zNbrBoardsFictif - zNbrBoards To zNbrBoardsFictif - 1
                b1 = zS1(j1)
                j2 = zS1(zNbrFictif - 1 - j1)
                Fiches(b1).GetPartie(rd).Board = (j1 + 1) - (zNbrBoardsFictif - zNbrBoards)
                Fiches(j2).GetPartie(rd).Board = (j1 + 1) - (zNbrBoardsFictif - zNbrBoards)
                Fiches(b1).GetPartie(rd).Adv.Value = Fiches(j2).Id
                Fiches(j2).GetPartie(rd).Adv.Value = Fiches(b1).Id
                ' Odd cycles give white to the first-half position and even cycles swap the
                ' colours, so a double round-robin reverses each pairing.
                If cycle Mod 2 = 1 Then
                    Fiches(b1).GetPartie(rd).Cl = PairingsColorEnum.Blanc
                    Fiches(j2).GetPartie(rd).Cl = PairingsColorEnum.Noir
                Else
                    Fiches(j2).GetPartie(rd).Cl = PairingsColorEnum.Blanc
                    Fiches(b1).GetPartie(rd).Cl = PairingsColorEnum.Noir
                End If
                Fiches(b1).GetPartie(rd).State = PairingStateEnum.Apparie
                Fiches(j2).GetPartie(rd).State = PairingStateEnum.Apparie
            Next
            NextRound()
        Next
    End Sub

    Private Sub ConstruireTableBerger()
        zNbrFictif = zNbrJoueurs
        ' Si la ronde est impaire nous ajoutons un joueur fictif
        If zNbrFictif Mod 2 = 1 Then
            zNbrFictif += 1
        End If
        ReDim zS1(zNbrFictif - 1)
        ReDim zS2(zNbrFictif - 1)
        ' zNbrFictif is even here, so the division is exact. With 7 players: zNbrFictif 8, 4
        ' fictive boards, 3 real boards and 7 rounds.
        zNbrBoardsFictif = CInt(zNbrFictif / 2)
        zNbrBoards = zNbrBoardsFictif
        If zNbrFictif <> zNbrJoueurs Then zNbrBoards -= 1
        zNbrRondes = zNbrFictif - 1

        ' Initialisaiton de la table
        For i As Integer = 0 To zNbrFictif - 1
            zS1(i) = i
        Next
    End Sub

    Private Sub NextRound()
        ' The snapshot is required because the loop writes into zS1 at positions that later
        ' iterations still need to read.
        Array.Copy(zS1, zS2, zNbrFictif)

        For j As Integer = 0 To zNbrFictif - 1
            Dim nextj As Integer
            ' The highest index is the fixed player and only swaps between the first and last
            ' positions. Every other index moves zNbrBoardsFictif-1 places. With 8 players, [0..7]
            ' becomes [7,5,6,0,1,2,3,4], which gives round 2 the pairs 7-4, 5-3, 6-2 and 0-1.
            If zS2(j) = zNbrFictif - 1 Then
                nextj = zNbrFictif - 1 - j
            Else
                nextj = j + (zNbrBoardsFictif - 1)
                ' A player landing on the last position is sent to 0 instead when the fixed player
                ' sits at 0 and is about to move into the last slot. Overflow past the end wraps
                ' modulo zNbrFictif-1.
                If nextj = (zNbrFictif - 1) AndAlso (zS2(nextj) <> zNbrFictif - 1) Then nextj = 0
                If nextj > (zNbrFictif - 1) Then nextj = nextj Mod (zNbrFictif - 1)
            End If
            zS1(nextj) = zS2(j)
        Next

    End Sub

End Class
