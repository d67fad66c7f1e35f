' Computes and stores the derived data of an Elo-rated tournament kept in the JOUEUR table:
' per-round scores with acceleration bonuses, pairing numbers, board numbers, floater marks and
' protection groups, plus the Elo thresholds and settings held in INFO. It also drives the pairing
' of a round, and computes tie-breaks and performance estimates for the standings. Settings come
' either from the first constructor or from INFO through the second. The methods share those
' settings, the in-memory player list J, the PtsLevel table and the counters filled by RoundInfo
' and TournoiInfos. Order matters: scores must be written by CalculerPts before numbering, boards,
' floaters or tie-breaks; LireJrs must fill J before CalculerDep or CalculerEstimation;
' CalculerLevelPerf feeds PtsLevel. The Listes methods chain these steps, write an HTML file next
' to the database, open it in the configured browser and optionally upload it through FTPData.
Imports Papi.General
Imports ADODB
Imports System.Math
Imports System.Drawing.Printing
Imports System.IO
Imports Xceed.Ftp

''' <summary>
''' The calculation methods catch their own exceptions and report success as a Boolean, so a caller
''' checks each return value to stop a chain of steps. Each method opens its own recordset on Db and
''' closes it in Finally.
''' </summary>
Public Class TournoiCalcul

    ''' <summary>
    ''' Takes the settings straight from the caller. nbrRondes arrives as text and is converted with
    ''' CInt, so a non-numeric value throws here. Only the first two Elo thresholds and the first
    ''' three tie-break names are copied, matching the fixed sizes of EloBase and Dep, so the arrays
    ''' passed in need at least that many entries.
    ''' </summary>
    Friend Sub New(db As DbConnect, genre As String, pairing As String, classElo As String,
        nbrRondes As String, eloBase() As Integer, dep() As String, protection As String, calculType As ObjPapiType)
        Me.Db = db
        Me.Genre = genre
        Me.Pairing = pairing
        Me.ClassElo = classElo
        Me.NbrRondes = CInt(nbrRondes)
        Me.EloBase(0) = eloBase(0)
        Me.EloBase(1) = eloBase(1)
        Me.Dep(0) = dep(0)
        Me.Dep(1) = dep(1)
        Me.Dep(2) = dep(2)
        Me.Protection = protection
        Me.CalculType = calculType
    End Sub

    ''' <summary>
    ''' Loads the settings from INFO, where each row is a Variable/Value pair: Dep1 to Dep3,
    ''' EloBase1 and EloBase2, Genre, Pairing, ClassElo and NbrRondes. A missing row leaves its
    ''' field at the default. Protection and CalculType are not read here and stay at their
    ''' defaults. Any error is swallowed, so the object can end up partly loaded.
    ''' </summary>
    Friend Sub New(db As DbConnect)
        Dim i As Integer
        Dim Rset As XRecordset

        Me.Db = db
        Try
            Rset = New XRecordset
            Rset.OpenReadWrite("INFO", Me.Db)
            For i = 0 To UBound(Me.Dep)
                ' Each lookup rewinds with MoveFirst because an ADO Find searches forward from the
                ' current row. Without the rewind, a variable stored before the previous match
                ' would not be found.
                Rset.MoveFirst()
                ' Names are built from a 1-based suffix, so index 0 looks up 'Dep1' and index 2
                ' looks up 'Dep3'.
                Rset.Find("Variable='Dep" & (i + 1) & "'")
                If Not Rset.EOF Then Me.Dep(i) = Rset.GetStr("Value")
            Next
            For i = 0 To UBound(Me.EloBase)
                Rset.MoveFirst()
                Rset.Find("Variable='EloBase" & (i + 1) & "'")
                ' A non-numeric EloBase value makes CInt throw. That jumps to the empty Catch and
                ' skips every variable still to be read, including Genre and Pairing.
                If Not Rset.EOF Then Me.EloBase(i) = CInt(Rset.GetStr("Value"))
            Next
            Rset.MoveFirst()
            Rset.Find("Variable='Genre'")
            If Not Rset.EOF Then Me.Genre = Rset.GetStr("Value")
            Rset.MoveFirst()
            Rset.Find("Variable='Pairing'")
            If Not Rset.EOF Then Me.Pairing = Rset.GetStr("Value")
            Rset.MoveFirst()
            Rset.Find("Variable='ClassElo'")
            If Not Rset.EOF Then Me.ClassElo = Rset.GetStr("Value")
            Rset.MoveFirst()
            Rset.Find("Variable='NbrRondes'")
            If Not Rset.EOF Then Me.NbrRondes = Rset.GetInt("Value")
        Catch
        End Try
    End Sub

    '****************************************************************************************************
    '* MODULE......: TournoiCalcul.TournoiInfos
    '*
    '* ROLE........: Trouve toutes les infos du tournoi
    '****************************************************************************************************
    Public Sub TournoiInfos()
        ' Counts the players and averages the rating column named by ClassElo into NbrJr and
        ' MoyenneElo. For a tournament the Ref threshold is 1, so the Ref 1 row is left out of
        ' both figures; for other calculation types only rows with Ref 0 or below are left out. On
        ' error the previous values stay unchanged.
        Dim rset As New XRecordset
        Try
            Dim sRef As String = "1"
            If CalculType <> ObjPapiType.ObjPapiTournoi Then sRef = "0"
            ' ClassElo is spliced into the SQL as a column name, so it must name an existing
            ' numeric column of JOUEUR or the query fails and nothing is updated.
            rset.Open("SELECT Count(Ref) AS Nbr, Avg(" & Me.ClassElo & ") AS MoyenneElo From JOUEUR WHERE Ref > " & sRef, Me.Db,
                ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
            Me.NbrJr = rset.GetInt("Nbr")
            Me.MoyenneElo = rset.GetInt("MoyenneElo")
        Catch ex As Exception
        Finally
            rset.CloseIfOpen()
            rset = Nothing
        End Try
    End Sub

    '****************************************************************************************************
    '* MODULE......: TournoiCalcul.IsInternational
    '*
    '* ROLE........: Determine si le tournoi est International
    '****************************************************************************************************
    Friend Sub IsInternational()
        ' Sets IsFide only when three conditions hold among rated foreign players (Fide 'F' or
        ' 'A', Federation not 'FRA'): there are more than 20 of them, more than 9 of them hold one
        ' of the titles g, m, gf or mf, and they come from at least three distinct federations.
        ' IsFide is cleared first, so a failed query leaves it False.
        Dim rset As New XRecordset
        Dim rset1 As New XRecordset

        Try
            Me.IsFide = False
            ' In the Access/Jet SQL used here a true comparison evaluates to -1, so
            ' Sum(-(FideTitre='g')) counts the rows holding that title.
            Dim sRequete As String = "SELECT Count(Ref) AS Nbr, Sum(-(FideTitre='g')) AS Gm, Sum(-(FideTitre='m')) AS Mi," & _
                " Sum(-(FideTitre='gf')) As Gf, Sum(-(FideTitre='mf')) As Mf" & _
                " From JOUEUR WHERE (Fide='F' Or Fide='A') AND (Federation<>'FRA')"
            rset.OpenReadOnly(sRequete, Me.Db)
            ' Example: 21 qualifying players with 10 titled among them pass the first two tests.
            ' Exactly 20 players never pass, whatever their titles.
            If rset.GetInt("Nbr") > 20 Then
                If rset.GetInt("Gm") + rset.GetInt("Mi") + rset.GetInt("Gf") + rset.GetInt("Mf") > 9 Then
                    sRequete = "SELECT DISTINCT Federation FROM JOUEUR WHERE (Federation<>'FRA') AND (Fide='F' Or Fide='A')"
                    rset1.OpenReadOnly(sRequete, Me.Db)
                    Dim i As Integer
                    ' The loop steps over at most three federation rows. It ends with i = 3 only
                    ' if none of the first three reads hit EOF. With two federations, EOF is seen
                    ' at i = 2, so the flag stays False.
                    For i = 0 To 2
                        If rset1.EOF = True Then Exit For
                        rset1.MoveNext()
                    Next
                    If i >= 3 Then Me.IsFide = True
                End If
            End If
        Catch
        Finally
            rset.CloseIfOpen()
            rset1.CloseIfOpen()
            rset = Nothing
            rset1 = Nothing
        End Try
    End Sub

    '****************************************************************************************************
    '* MODULE......: TournoiCalcul.CalculerPts
    '*
    '* ROLE........: Calcule le nombre de points et d'absents, et aussi le Nombre Virtuel.
    '*     set up points for all players based on round. ergo setup Pts field for round past.
    '*
    '* ARGUMENTS...: Round=  Round Pas
    '****************************************************************************************************
    Friend Function CalculerPts(ByVal Round As Integer) As Boolean
        Dim i As Integer
        Dim Pts As Integer
        Dim PtsTemp As Integer
        Dim PtsAcc As Integer
        Dim ptsPrime As Integer


        Dim rset As New XRecordset
        Try
            CalculerPts = False
            rset.OpenReadWrite("SELECT * FROM JOUEUR", Me.Db)
            Do Until rset.EOF
                Pts = 0
                PtsTemp = 0
                For i = 1 To Round
                    ' The result column name is built for each round, e.g. round 3 reads Rd03Res.
                    Select Case rset.GetInt("Rd" & Format(i, "00") & "Res")
                        Case ResType.Victoire
                            Pts = Pts + 2
                            PtsTemp = PtsTemp + 2
                        Case ResType.GainForfait
                            Pts = Pts + 2
                            PtsTemp = PtsTemp + 1
                        Case ResType.Nulle, ResType.GainNORLAREL
                            Pts = Pts + 1
                            PtsTemp = PtsTemp + 1
                        Case ResType.Defaite
                        Case ResType.None
                            PtsTemp = PtsTemp + 1
                        ' Codes not listed above, such as DefaiteForfait or GainAbsence, add
                        ' nothing to Pts and one half-point to PtA.
                        Case Else
                            PtsTemp = PtsTemp + 1
                    End Select
                Next
                ' The Dégressif bonus applies while Round < NbrRondes - 2. With 9 rounds, scores
                ' computed through round 6 get it and later ones do not. Players rated at or above
                ' EloBase(0) get 4. Below EloBase(1) the bonus grows with the score. In between,
                ' it starts at 2.
                If Me.Pairing = "Accéléré Dégressif" And Round < Me.NbrRondes - 2 Then
                    ptsPrime = rset.GetInt(ClassElo)
                    If ptsPrime >= Me.EloBase(0) Then
                        ptsAcc = 4
                    ElseIf ptsPrime < Me.EloBase(1) Then
                        ' Weak group: the bonus rises by one for every 3 half-points, so Pts 7
                        ' gives 2 and Pts 12 gives 4. The first case is tested first, so once Pts
                        ' reaches NbrRondes the bonus is 4 even below 12. With 9 rounds, Pts 9
                        ' therefore already gives 4 instead of 3.
                        Select Case Pts
                            Case Is >= Me.NbrRondes
                                ptsAcc = 4
                            Case Is >= 12
                                ptsAcc = 4
                            Case 9, 10, 11
                                ptsAcc = 3
                            Case 6, 7, 8
                                ptsAcc = 2
                            Case 3, 4, 5
                                ptsAcc = 1
                            Case Else
                                ptsAcc = 0
                        End Select
                    Else
                        ' Middle group: the bonus is 2 below 3 half-points, 3 for 3 to 5, and 4
                        ' from 6 or from NbrRondes. A middle player on Pts 6 therefore gets the
                        ' same 4 as the strong group.
                        Select Case Pts
                            Case Is >= Me.NbrRondes
                                ptsAcc = 4
                            Case Is >= 6
                                ptsAcc = 4
                            Case 3, 4, 5
                                ptsAcc = 3
                            Case Else
                                ptsAcc = 2
                        End Select
                    End If
                    ' PtA is overwritten with the raw score before the bonus. In these rounds PtA
                    ' no longer counts a missing or other result as 1.
                    PtsTemp = Pts
                    Pts = Pts + ptsAcc
                End If
                ' Same shape as Dégressif with smaller steps. Weak group: Pts 2-3 gives 1, 4-5
                ' gives 2, 6-7 gives 3, 8 or more gives 4. Middle group: 2 below Pts 3, 3 for Pts
                ' 3-4, 4 from Pts 5. The two blocks test different Pairing names, so at most one
                ' of them runs for a player.
                If Me.Pairing = "Accéléré Niçois" And Round < Me.NbrRondes - 2 Then
                    ptsPrime = rset.GetInt(ClassElo)
                    If ptsPrime >= Me.EloBase(0) Then
                        ptsAcc = 4
                    ElseIf ptsPrime < Me.EloBase(1) Then
                        Select Case Pts
                            Case Is >= Me.NbrRondes
                                ptsAcc = 4
                            Case Is >= 8
                                ptsAcc = 4
                            Case 6, 7
                                ptsAcc = 3
                            Case 4, 5
                                ptsAcc = 2
                            Case 2, 3
                                ptsAcc = 1
                            Case Else
                                ptsAcc = 0
                        End Select
                    Else
                        Select Case Pts
                            Case Is >= Me.NbrRondes
                                ptsAcc = 4
                            Case Is >= 5
                                ptsAcc = 4
                            Case 3, 4
                                ptsAcc = 3
                            Case Else
                                ptsAcc = 2
                        End Select
                    End If
                    PtsTemp = Pts
                    Pts = Pts + ptsAcc
                End If
                ' Haley adds 2 to players rated at or above EloBase(0) while Round is below 3,
                ' i.e. for scores computed through round 2. Lower-rated players get 0 in this
                ' block, because Round is below 3 here.
                If Me.Pairing = "Haley" And Round < 3 Then
                    If rset.GetInt(ClassElo) >= Me.EloBase(0) Then
                        ptsAcc = 2
                    ElseIf rset.GetInt(ClassElo) < Me.EloBase(0) And Round = 3 Then
                        ptsAcc = 1
                    Else
                        ptsAcc = 0
                    End If
                    PtsTemp = Pts
                    Pts = Pts + ptsAcc
                End If
                ' Each row is written with its own Update before moving on. An error partway
                ' through leaves the earlier rows updated; the Catch only cancels the pending edit
                ' of the current row.
                rset.SetInt("Pts", CStr(Pts))
                rset.SetInt("PtA", CStr(PtsTemp))
                rset.Update()
                rset.MoveNext()
            Loop
            CalculerPts = True
        Catch ex As Exception
            ' Failure shows the message and returns False. CalculerFlotteur and ApparierRonde turn
            ' that False into an exception of their own.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            If rset.State = ADODB.ObjectStateEnum.adStateOpen Then rset.CancelUpdate()
        Finally
            If rset.State = ADODB.ObjectStateEnum.adStateOpen Then rset.Close()
            rset = Nothing
        End Try
    End Function

    '****************************************************************************************************
    '* MODULE......: TournoiCalcul.CalculerFestivalPts
    '****************************************************************************************************
    Friend Function CalculerFestivalPts(ByVal Methode As String, ByVal NbrTournois As Integer, ByVal PlaceMaxi As Integer,
                ByVal BonusIndiv() As Integer, ByVal GenreFestival As String) As Boolean

        ' Totals each player over up to 24 event columns, TrnNNPts and TrnNNPlace. Pts receives
        ' the sum of the best NbrTournois scores, PtA the number of events with a numeric score,
        ' and Place a ranking figure chosen by Methode. NbrTournois 0 is treated as 1, and a Genre
        ' of 'Festival' uses all 24 events whatever is passed.
        Dim i As Integer
        Dim k As Integer
        ' Both arrays have 25 slots. Index 0 is reset to 0 for each player and indices 1 to 24
        ' hold the events, so after sorting the largest values sit at the top end.
        Dim PtsTmp() As Integer = New Integer(24) {}
        Dim PlTmp() As Integer = New Integer(24) {}
        Dim NbrPts As Integer
        Dim PtsPl As Integer
        Dim PtsApp As Integer
        Dim PlBonus As Integer

        Dim rset As New XRecordset
        Try
            If NbrTournois = 0 Then NbrTournois = 1
            If Me.Genre = "Festival" Then NbrTournois = 24
            rset.OpenReadWrite("SELECT * FROM JOUEUR", Me.Db)
            Do Until rset.EOF
                PtsPl = 0
                PtsApp = 0
                NbrPts = 0
                PlBonus = 0
                PtsTmp(0) = 0
                PlTmp(0) = 0
                For i = 1 To 24
                    ' Only cells holding a numeric value count towards the number of events stored
                    ' in PtA.
                    If IsNumeric(rset.Fields("Trn" & Format(i, "00") & "Pts").Value) Then
                        NbrPts = NbrPts + 1
                    End If
                    PtsTmp(i) = rset.GetInt("Trn" & Format(i, "00") & "Pts")
                    PlTmp(i) = rset.GetInt("Trn" & Format(i, "00") & "Place")
                Next
                ' Both arrays are sorted ascending. The NbrTournois highest scores are summed, and
                ' places use entries 1 to NbrTournois.
                Array.Sort(PtsTmp)
                Array.Sort(PlTmp)
                ' PtsTmp(25 - i) for i = 1 to NbrTournois takes the indices from 24 downwards.
                ' Example: with NbrTournois 3 and event scores 6, 4, 2 and 5, the sum is 6 + 5 + 4
                ' = 15.
                For i = 1 To NbrTournois
                    PtsPl = PtsPl + PtsTmp(25 - i)
                Next
                ' A Methode other than the two handled here leaves Place at 0, which
                ' ListesClassementFestival pairs with sorting on Pts.
                Select Case Methode
                    Case "A la Place"
                        ' 'A la Place' sums sorted entries 1 to NbrTournois, the smallest place
                        ' values, so a lower total ranks better.
                        For i = 1 To NbrTournois
                            PtsApp = PtsApp + PlTmp(i)
                        Next
                    Case "Dans les x Premiers"
                        For i = 1 To NbrTournois
                            ' 'Dans les x Premiers' rewards each place from 1 to PlaceMaxi. The
                            ' base value is PlaceMaxi - place + 1, so with PlaceMaxi 10 a first
                            ' place is worth 10 and a tenth place 1. BonusIndiv(k) is added when
                            ' the base equals PlaceMaxi - k, so BonusIndiv(0) goes to first place
                            ' and BonusIndiv(1) to second. A place of 0 earns nothing.
                            If (PlTmp(i) > 0) And (PlTmp(i) <= PlaceMaxi) Then
                                PlBonus = PlaceMaxi - PlTmp(i) + 1
                                For k = 0 To UBound(BonusIndiv)
                                    If PlBonus = PlaceMaxi - k Then
                                        PlBonus = PlBonus + BonusIndiv(k)
                                    End If
                                Next
                                PtsApp = PtsApp + PlBonus
                            End If
                        Next
                End Select
                ' Pts, Place and PtA are reused here as festival totals, replacing the tournament
                ' meanings that CalculerPts gives them.
                rset.SetInt("Pts", CStr(PtsPl))
                rset.SetInt("Place", CStr(PtsApp))
                rset.SetInt("PtA", CStr(NbrPts))
                rset.Update()
                rset.MoveNext()
            Loop
            CalculerFestivalPts = True

        Catch ex As Exception
            If rset.State = ADODB.ObjectStateEnum.adStateOpen Then rset.CancelUpdate()
            CalculerFestivalPts = False
            MsgBox(ex.Message)
        Finally
            rset.CloseIfOpen()
        End Try
    End Function

    '****************************************************************************************************
    '* MODULE......: TournoiCalcul.CalculerNrApp
    '*
    '* ROLE.........: classifie tous les joueurs en fonction des pts et numérote
    '*
    '* ARGUMENTS...: round=      Round Pas
    '****************************************************************************************************

    Public Function CalculerNrApp(ByVal Round As Integer) As Boolean
        ' Assigns pairing numbers 1, 2, 3 and so on only when Genre is 'Suisse'; other genres
        ' return True with nothing changed. Every Nr is cleared first. The players still in the
        ' round are then numbered by rating descending, then by title in the order g, gf, m, mf,
        ' f, ff, then by Nom and Prenom. When Round > 0, a player marked 'F' for that round is
        ' excluded and keeps a Null Nr.
        Dim rset As New XRecordset
        Dim NrApp As Integer
        Dim command As New ADODB.Command
        Dim requete As String


        Try
            CalculerNrApp = True
            If Me.Genre = "Suisse" Then
                command.ActiveConnection = Me.Db
                ' Clearing first means a player excluded this time cannot keep a number from an
                ' earlier run that would clash with the new sequence.
                command.CommandText = "UPDATE JOUEUR SET JOUEUR.Nr = Null"
                command.Execute()

                With rset
                    requete = "SELECT Nr FROM JOUEUR "
                    If Round > 0 Then
                        requete = requete & "WHERE Rd" & Format(Round, "00") & "Cl<>'F' "
                    End If
                    ' Each Iif term puts holders of one title ahead of others with the same
                    ' rating. Because a player holds a single title, the chain sorts g before gf,
                    ' gf before m, and so on.
                    requete = requete & "ORDER BY " & Me.ClassElo & " DESC , " & _
                        "Iif(FideTitre='g',1,0) DESC, " & _
                        "Iif(FideTitre='gf',1,0) DESC, " & _
                        "Iif(FideTitre='m',1,0) DESC," & _
                        "Iif(FideTitre='mf',1,0) DESC, " & _
                        "Iif(FideTitre='f',1,0) DESC, " & _
                        "Iif(FideTitre='ff',1,0) DESC, " & _
                        "Nom, Prenom"

                    .OpenReadWrite(requete, Me.Db)
                    NrApp = 0
                    Do Until .EOF
                        NrApp = NrApp + 1
                        ' Numbers follow the order in which rows are returned, so the ORDER BY
                        ' alone defines the numbering.
                        .Fields("Nr").Value = NrApp
                        .Update()
                        .MoveNext()
                    Loop
                End With
            End If

        Catch ex As Exception
            CalculerNrApp = False
            If rset.State = ADODB.ObjectStateEnum.adStateOpen Then rset.CancelUpdate()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            rset.CloseIfOpen()
            rset = Nothing
            command = Nothing
        End Try
    End Function

    '****************************************************************************************************
    '* MODULE......: TournoiCalcul.CalculerBoard
    '*
    '* ROLE........: attribue un numéro de board à chaque personne qui est sur la board blanc
    '*
    '* ARGUMENTS...: Round=  Round Pas
    '               nbrJoueurs=nombre de jr
    '****************************************************************************************************
    Public Function CalculerBoard(ByVal Round As Integer, ByVal nbrJoueurs As Integer, ByVal Tous As Boolean) As Boolean
        ' Gives each game of round Round a board number, stored in the Board column of both
        ' players. With Tous, every Board is cleared and numbering starts at 1. Without Tous,
        ' Swiss numbering continues after the highest board already held by a white player of that
        ' round, and only games without a board get one. Round 0 returns True without doing
        ' anything.
        Dim rset As New XRecordset
        Dim sRound As String
        Dim Board As Integer
        Dim requete As String
        Dim command As New ADODB.Command

        Try
            CalculerBoard = True
            If Round = 0 Then
                Exit Function
            End If

            With rset
                sRound = "Rd" & Format(Round, "00")
                If Tous = True Then

                    command.ActiveConnection = Me.Db
                    command.CommandText = "UPDATE JOUEUR SET JOUEUR.Board = Null"
                    command.Execute()

                    Board = 0
                Else
                    ' TOP 1 with Board DESC fetches the largest board already used by a white
                    ' player of the round. If there is none, the count restarts at 0.
                    requete = "SELECT TOP 1 Board FROM JOUEUR WHERE " & sRound & "Cl='B' AND BOARD IS NOT NULL ORDER BY Board DESC"
                    .OpenReadOnly(requete, Me.Db)
                    If Not .EOF Then
                        Board = .GetInt("Board")
                    Else
                        Board = 0
                    End If
                    .Close()
                End If

                Select Case Me.Genre
                    Case "Suisse"
                        ' Swiss boards: each white player without a board is joined to their
                        ' opponent of the round. The game against Ref 1 sorts last. The rest are
                        ' ordered by the higher of the two scores, then the lower score, then the
                        ' smaller pairing number. Example: pairs on 6-5 and 6-4 come before a 5-5
                        ' pair, and 6-5 comes before 6-4.
                        requete = "SELECT BLANC.Ref AS BRef, BLANC.Board As BBoard, NOIR.Ref AS NRef, NOIR.Board As NBoard" & _
                            " FROM JOUEUR AS BLANC INNER JOIN JOUEUR AS NOIR ON BLANC." & sRound & "Adv = NOIR.Ref" & _
                            " WHERE BLANC." & sRound & "Cl = 'B' AND BLANC.Board IS NULL" & _
                            " ORDER BY " & _
                                "IIf(NOIR.Ref=1,1,0) , " & _
                                "IIf(BLANC.Pts>=NOIR.Pts,BLANC.Pts,NOIR.Pts) DESC , " & _
                                "IIf(BLANC.Pts>=NOIR.Pts,NOIR.Pts,BLANC.Pts) DESC , " & _
                                "IIf(BLANC.Nr<NOIR.Nr,BLANC.Nr,NOIR.Nr)"
                        .OpenReadWrite(requete, Me.Db)
                        Do Until .EOF
                            Board = Board + 1
                            ' BBoard and NBoard are the Board fields of the two joined rows, so
                            ' both players receive the same board number.
                            .Fields("BBoard").Value = Board
                            .Fields("NBoard").Value = Board
                            .Update()
                            .MoveNext()
                        Loop

                    Case "Toute Ronde"
                        ' Round-robin boards come from Berger.FindNrBoard for every player of the
                        ' round that has a numeric Nr. The result is stored as an absolute value.
                        ' With an even player count the Ref 1 row is left out of the selection.
                        requete = "SELECT Ref, Nr, Board FROM JOUEUR WHERE (" & sRound & "Cl='B' OR " & sRound & "Cl='N')"

                        If nbrJoueurs Mod 2 = 0 Then
                            requete = requete & " AND (Ref>1)"
                        End If
                        .OpenReadWrite(requete, Me.Db)
                        Do Until .EOF
                            If IsNumeric(.Fields("Nr").Value) Then
                                Board = Berger.FindNrBoard(nbrJoueurs, CInt(.Fields("Nr").Value), Round)
                                .Fields("Board").Value = System.Math.Abs(Board)
                                .Update()
                            End If
                            .MoveNext()
                        Loop
                End Select
            End With

        Catch ex As Exception
            ' Failure shows the message, cancels the pending edit and returns False. Boards
            ' already written stay in place.
            CalculerBoard = False
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            If rset.State = ADODB.ObjectStateEnum.adStateOpen Then rset.CancelUpdate()
        Finally
            If rset.State = ADODB.ObjectStateEnum.adStateOpen Then rset.Close()
            rset = Nothing
            command = Nothing
        End Try

    End Function

    '****************************************************************************************************
    '* MODULE......: TournoiCalcul.CalculerFlotteur
    '*
    '* ROLE........: determine si les joueurs sont flotteur
    '*
    '* ARGUMENTS...: Round=  Round Pas
    '****************************************************************************************************
    Public Function CalculerFlotteur(ByVal Round As Integer) As Boolean
        ' Writes a letter into each player's Flotteur string at position Round. It gives 'B' when
        ' the player's score was ahead of the round's opponent, 'H' when behind and 'X' when
        ' equal. Scores are those before round Round, recomputed by CalculerPts(Round - 1) just
        ' before the query. Round below 1 returns True without doing anything.
        Dim rset As New XRecordset
        Dim requete As String
        Dim Flotteur As String
        Dim sFlot As String


        Try
            CalculerFlotteur = True
            If Round < 1 Then
                Exit Function
            End If
            'le résultat de la ronde Pas doit etre complété pour calculer le flotteur
            'en fonction du résultat du joueur.

            If Not Me.CalculerPts(Round - 1) Then Throw New Exception

            ' Despite the aliases, BLANC is every player with Ref above 1 and NOIR is that
            ' player's opponent in the round, whatever the colours. Every paired player therefore
            ' gets a letter of their own.
            requete = "SELECT BLANC.Pts as BlPts, BLANC.Flotteur as BlFlot, BLANC.Rd" & Format(Round, "00") & "Res As BlRes, NOIR.Pts as NrPts" & _
                " FROM JOUEUR AS BLANC INNER JOIN JOUEUR AS NOIR" & _
                " ON BLANC.Rd" & Format(Round, "00") & "Adv=NOIR.Ref" & _
                " WHERE BLANC.Ref>1"
            rset.OpenReadWrite(requete, Me.Db)
            Do Until rset.EOF
                If rset.GetInt("BlPts") > rset.GetInt("NrPts") Then Flotteur = "B"
                If rset.GetInt("BlPts") < rset.GetInt("NrPts") Then Flotteur = "H"
                If rset.GetInt("BlPts") = rset.GetInt("NrPts") Then Flotteur = "X"
                ' Result overrides are applied last: a forfeit win sets 'B', and a forfeit loss or
                ' GainAbsence sets 'X', whatever the scores.
                If rset.GetInt("BlRes") = ResType.GainForfait Then Flotteur = "B"
                If rset.GetInt("BlRes") = ResType.DefaiteForfait Or rset.GetInt("BlRes") = ResType.GainAbsence Then Flotteur = "X"
                sFlot = rset.GetStr("BlFlot")
                ' The letter replaces character number Round. Example: Round 3, 'XXXXX' and 'H':
                ' Left keeps 'XX', Right keeps the last 2 characters, giving 'XXHXX'. A string
                ' shorter than Round gives Right a negative length, which throws and makes the
                ' method return False.
                sFlot = Left(sFlot, Round - 1) & Flotteur & Right(sFlot, Len(sFlot) - Round)
                rset.SetStr("BlFlot", sFlot)
                rset.Update()
                rset.MoveNext()
            Loop

        Catch ex As Exception
            ' Failure returns False without a message. ApparierRonde turns it into a
            ' DataAccessErrorException.
            CalculerFlotteur = False
            If rset.State = ADODB.ObjectStateEnum.adStateOpen Then rset.CancelUpdate()
        Finally
            rset.CloseIfOpen()
        End Try
    End Function

    '****************************************************************************************************
    '* MODULE......: TournoiCalcul.CalculerProtection
    '*
    '* ROLE........: numbers all players in list by team/club.
    '*
    '****************************************************************************************************
    Public Function CalculerProtection(ByVal NbrJoueurs As Integer) As Boolean
        ' Groups players for pairing protection. The first four letters of Protection choose the
        ' field: Club, Federation, Ligue, or the family name Nom. Any other prefix returns True
        ' with nothing changed. ClubRef is reset to 0 for everyone; only values shared by at most
        ' NbrJoueurs / 5 players (rounded down) then get group numbers 1, 2, 3 and so on. Example:
        ' with 23 players the limit is 4, so a club of 5 keeps ClubRef 0.
        Dim Req As String
        Dim rset As New XRecordset
        Dim Command As ADODB.Command
        Dim champ As String
        Dim MaxiAutorise As Integer
        Dim Valeur As Object
        Dim ClubNr As Integer

        Try
            MaxiAutorise = Int(NbrJoueurs / 5)
            Select Case Left(Me.Protection, 4)
                Case "Club"
                    Champ = "Club"
                Case "Fede"
                    Champ = "Federation"
                Case "Ligu"
                    Champ = "Ligue"
                Case "Fami"
                    Champ = "Nom"
                Case Else
                    CalculerProtection = True
                    Exit Function
            End Select

            Command = New ADODB.Command
            With Command
                .ActiveConnection = Me.Db
                .CommandText = "UPDATE JOUEUR SET JOUEUR.ClubRef = 0"
                .Execute()
            End With
            Command = Nothing

            Valeur = ""
            ClubNr = 0

            ' The subquery keeps only the field values whose count is within MaxiAutorise. With
            ' fewer than 5 players the limit is 0, no value qualifies, and every ClubRef stays 0.
            Req = "SELECT " & Champ & ", ClubRef FROM JOUEUR " & _
                  "WHERE (((JOUEUR." & Champ & ") In " & _
                  "(SELECT [" & Champ & "] FROM [JOUEUR] As Tmp " & _
                  "GROUP BY [" & Champ & "] HAVING Count(*)<=" & CStr(MaxiAutorise) & " ))) " & _
                  "ORDER BY " & Champ

            rset.OpenReadWrite(Req, Me.Db)
            Do Until rset.EOF
                ' Rows arrive sorted by the field, so a new number starts exactly when the value
                ' changes, and players sharing a value share a ClubRef.
                If rset.GetStr(champ) <> Valeur Then
                    ClubNr = ClubNr + 1
                    Valeur = rset.GetStr(champ)
                End If
                rset.SetInt("ClubRef", CStr(ClubNr))
                rset.Update()
                rset.MoveNext()
            Loop

            CalculerProtection = True

        Catch ex As Exception
            If rset.State = ADODB.ObjectStateEnum.adStateOpen Then rset.CancelUpdate()
            CalculerProtection = False
        Finally
            rset.CloseIfOpen()
            rset = Nothing
        End Try
    End Function

    '*************************************************************************
    '* MODULE......: TournoiCalcul.ApparierRonde
    '*
    '* ROLE........: apparie tous les joueurs pour la ronde Pas.
    '*
    '*
    '* ARGUMENTS...:Round = Numero de la ronde a apparier
    '*              NbrJr= nombre de joueur
    '*
    '**************************************************************************
    Friend Function ApparierRonde(ByVal Round As Integer, ByVal NbrJr As Integer, _
        technique As Pairings.PairingTechType) As Boolean
        ' Pairs round Round. For 'Suisse' it prepares the data in a fixed order (floaters of the
        ' two previous rounds, scores, pairing numbers, protection groups), then calls
        ' Pairings.Suisse, moving the technique from FIDE to Mixte to Simplifie when the pairing
        ' asks to simplify. For 'Toute Ronde' it passes the work to Berger.Pairing. Any error is
        ' reported through a message box and the result is False.
        Dim FichSortie As String = ""

        Try
            ApparierRonde = False

            If Me.Genre = "Suisse" Then
                ' A Swiss needs at least as many players as rounds; for example, 7 players for 9
                ' rounds stop here with a message.
                If NbrJr < Me.NbrRondes Then Throw New Exception("Il n'y a pas asez de joueurs pour le nombre de rondes !")
                ' For round 1 both floater calls return at once. Each floater call recomputes
                ' scores for its own round, so CalculerPts(Round - 1) runs afterwards to leave Pts
                ' holding the score before this round.
                If Not Me.CalculerFlotteur(Round - 2) Then Throw New Pairings.DataAccessErrorException
                If Not Me.CalculerFlotteur(Round - 1) Then Throw New Pairings.DataAccessErrorException
                If Not Me.CalculerPts(Round - 1) Then Throw New Pairings.DataAccessErrorException
                If Not Me.CalculerNrApp(Round) Then Throw New Pairings.DataAccessErrorException
                If Not Me.CalculerProtection(NbrJr) Then Throw New Pairings.DataAccessErrorException
                If Explications Then
                    ' When Explications is on, a trace file named after the database plus the
                    ' round number is built beside it, e.g. Open05.txt for a database Open and
                    ' round 5. It is passed to the pairing and opened in Notepad at the end.
                    FichSortie = Path.GetDirectoryName(Me.Db.Server) & "\" & Path.GetFileNameWithoutExtension(Me.Db.Server) & Format(Round, "00") & ".txt"
                End If

                Pairings.Technique = technique
                Pairings.Protection = Pairings.ProtectionType.None
                ' A Protection text ending in 'absolue' or 'relative' selects that mode. Anything
                ' else leaves None, even when CalculerProtection has filled ClubRef.
                If Right(Me.Protection, 7) = "absolue" Then Pairings.Protection = Pairings.ProtectionType.Absolue
                If Right(Me.Protection, 8) = "relative" Then Pairings.Protection = Pairings.ProtectionType.Relative

                Dim res As Pairings.PairingResultType
                ' The loop retries only on Simplifier. Each retry undoes the partial pairing with
                ' DesapparierRonde and closes the debug file, then calls Suisse again with a
                ' looser technique. At most two retries happen, because a Simplifier at the
                ' Simplifie level ends the loop.
                Do
                    res = Pairings.Suisse(Round, Me.NbrRondes, Me.Pairing, Me.Db, FichSortie)
                    Select Case res
                        Case Pairings.PairingResultType.Simplifier
                            If Pairings.Technique = Pairings.PairingTechType.Simplifie Then
                                'impossible d'apparier non plus par points
                                Exit Do
                            Else
                                'changer de technique
                                If Pairings.Technique = Pairings.PairingTechType.FIDE Then
                                    Pairings.Technique = Pairings.PairingTechType.Mixte
                                Else
                                    Pairings.Technique = Pairings.PairingTechType.Simplifie
                                End If
                                Me.DesapparierRonde(Round)
                                If Explications = True Then Pairings.FDebug.Close()
                                'et essayer le moins contraignant
                            End If
                        Case Else
                            'fin pairing Suisse
                            Exit Do
                    End Select
                Loop
                ' Any result other than Ok, including a Simplifier left at the Simplifie level,
                ' raises an exception with an empty message. The outer Catch ends the function
                ' without showing anything.
                If res <> Pairings.PairingResultType.Ok Then Throw New Exception("")

                ' The reported time adds NbrAvertissement × TimePairingMaxi to the Timer seconds
                ' elapsed since TimeDebutPairing.
                MsgBox( _
                    "Appariements effectués en " & _
                    Format(Pairings.NbrAvertissement * Pairings.TimePairingMaxi + Timer - Pairings.TimeDebutPairing, _
                        "0.000 s") & _
                    vbCrLf & Pairings.NbrEssais & " éssais ont été nécéssaires")

                If FichSortie <> "" Then Shell("Notepad.exe """ & FichSortie & """", AppWinStyle.NormalFocus)
            End If
            If Me.Genre = "Toute Ronde" Then
                ' Round-robin pairing does not use Round; it passes the player and round counts to
                ' Berger.Pairing. A False result ends the function without a message.
                If Not Berger.Pairing(Me.Db, NbrJr, Me.NbrRondes) Then Throw New Exception("")
            End If

            ApparierRonde = True

        Catch ex As Pairings.DataAccessErrorException
            MsgBox(ex.Message)
            Exit Function
        Catch ex As Exception
            ' Exceptions with an empty message are used inside this method to stop quietly, so
            ' only non-empty messages are shown.
            If ex.Message <> "" Then MsgBox(ex.Message)
            Exit Function
        Finally
        End Try
    End Function

    '*************************************************************************
    '* MODULE......: TournoiCalcul.DesapparierRonde
    '*
    '* ROLE........: desapparie tous les joueurs pour la ronde Pas.
    '*
    '*
    '* ARGUMENTS...:Round = Numero de la ronde a desapparier
    '*
    '**************************************************************************
    Public Function DesapparierRonde(ByVal Round As Integer, Optional ByVal ExemptOnly As Boolean = False) As Boolean
        ' Undoes the pairing of round Round. Normally every player marked 'B' or 'N' is reset.
        ' With ExemptOnly, only the players paired against Ref 1 and the Ref 1 row itself are
        ' reset. Regular players go back to state 'R' with no opponent and result None, and their
        ' floater mark at position Round becomes 'X'. The Ref 1 row is set to 'N' with a
        ' forfeit-loss result instead.
        Dim sRequete As String
        Dim rset As New XRecordset

        Try
            DesapparierRonde = False
            With rset
                If Not ExemptOnly Then
                    sRequete = "SELECT * FROM JOUEUR WHERE Rd" & Format(Round, "00") & "Cl='B'" & _
                        " OR Rd" & Format(Round, "00") & "Cl='N'"
                Else
                    sRequete = "SELECT * FROM JOUEUR WHERE Rd" & Format(Round, "00") & "Adv=1 OR Ref=1"
                End If
                .OpenReadWrite(sRequete, Me.Db)
                Do Until .EOF
                    If .Fields("Ref").Value > 1 Then
                        .SetStr("Rd" & Format(Round, "00") & "Cl", "R")
                        .SetInt("Rd" & Format(Round, "00") & "Adv", "")
                        .Fields("Rd" & Format(Round, "00") & "Res").Value = ResType.None
                        ' Flotteur is rebuilt with Right(..., 24 - Round), so it keeps its length
                        ' only when it is exactly 24 characters long. Example: with Round 3 it
                        ' keeps 2 + 1 + 21 characters.
                        .Fields("Flotteur").Value = Left(.Fields("Flotteur").Value, Round - 1) & "X" & Right(.Fields("Flotteur").Value, 24 - Round)
                    Else
                        .SetStr("Rd" & Format(Round, "00") & "Cl", "N")
                        .SetInt("Rd" & Format(Round, "00") & "Adv", "")
                        .Fields("Rd" & Format(Round, "00") & "Res").Value = ResType.DefaiteForfait
                    End If
                    .Update()
                    .MoveNext()
                Loop
                .Close()
                DesapparierRonde = True
            End With

        Catch ex As Exception
            MsgBox(ex.Message)
            If rset.State = ADODB.ObjectStateEnum.adStateOpen Then rset.CancelUpdate()
        Finally
            If rset.State = ADODB.ObjectStateEnum.adStateOpen Then rset.Close()
            rset = Nothing
        End Try
    End Function

    '****************************************************************************************************
    '* MODULE......: TournoiCalcul.TrouverRondeEnCours
    '*
    '* ROLE........: trouve quelle ronde sera apparié ou a été apparié
    '*               pas encore entierrement rempli. si ts les rondes sont apparié ou terminé
    '*               renvois le numero de la derniere ronde terminé
    '*               si aucune ronde d'apparié, renvois 0
    '****************************************************************************************************
    Friend Function TrouverRondeEnCours() As Integer
        ' Asks RoundInfo about rounds 1 to NbrRondes in order and returns the first round that is
        ' not started, in progress or paired but unfinished. If every round is finished, the loop
        ' runs past the end and the result is clamped to NbrRondes. Example: rounds 1-4 finished
        ' and round 5 paired gives 5; with nothing paired, round 1 reports not started, so 1 is
        ' returned. NbrRondes 0 returns 0. The RoundInfo counters are left describing the last
        ' round examined.
        Dim Round As Integer
        Try
            Round = 0
            For Round = 1 To Me.NbrRondes
                Select Case Me.RoundInfo(Round)
                    Case RoundStateType.RoundStatePasCommence, RoundStateType.RoundStateEnCours, _
                        RoundStateType.RoundStateApparie
                        Exit For
                End Select
            Next
            If Round > Me.NbrRondes Then Round = Me.NbrRondes
            Return Round
        Catch ex As Exception
        End Try
    End Function

    '****************************************************************************************************
    '* MODULE......: TournoiCalcul.RoundInfo
    '*
    '* ROLE........: donne des thème de renseignements sur la ronde entre
    '*     les opposants apparies, non apparies, joueurs AVEC or WITHOUT results
    '****************************************************************************************************
    Friend Function RoundInfo(ByVal Round As Integer) As RoundStateType
        ' Counts the players with Ref above 1 for the round: NbrNonApparies in state 'R',
        ' NbrApparies in 'B' or 'N', and NbrSansRes among paired players whose result is still 0.
        ' Players in any other state, such as 'F', fall into none of the counts. Round 0 resets
        ' the counters and exits, returning the enum's default value.
        Dim reqChamp As String
        Dim rset As New XRecordset

        Try
            Me.NbrNonApparies = 0
            Me.NbrApparies = 0
            Me.NbrSansRes = 0
            If Round = 0 Then Exit Function

            With rset
                reqChamp = "SELECT JOUEUR.Rd" & Format(Round, "00")
                reqChamp = reqChamp & "Cl As JrState, Count(JOUEUR.Ref) AS Nbr"
                reqChamp = reqChamp & " From Joueur"
                reqChamp = reqChamp & " Where JOUEUR.Ref > 1"
                reqChamp = reqChamp & " GROUP BY JOUEUR.Rd" & Format(Round, "00") & "Cl"
                .OpenReadOnly(reqChamp, Me.Db)
                Do Until .EOF
                    If .GetStr("JrState") = "R" Then Me.NbrNonApparies = .GetInt("Nbr")
                    If .GetStr("JrState") = "B" Or .GetStr("JrState") = "N" Then Me.NbrApparies = Me.NbrApparies + .GetInt("Nbr")
                    .MoveNext()
                Loop
                .Close()
                ' A result code of 0 is what marks a paired game as still without a result in this
                ' count.
                reqChamp = "SELECT Count(*) As SansRes FROM JOUEUR WHERE (Rd" & Format(Round, "00") & "Cl IN ('B','N')) AND (Rd" & Format(Round, "00") & "Res=0) AND Ref>1"
                .OpenReadOnly(reqChamp, Me.Db)
                If Not .EOF Then Me.NbrSansRes = .GetInt("SansRes")
            End With

            ' The tests run in order and later ones override earlier ones. No pairs gives
            ' PasCommence, unless there are also no 'R' players; then the last test wins, so an
            ' empty table gives Termine. Some players paired and some waiting gives EnCours.
            ' Everyone paired with 3 results missing gives Apparie, and with none missing gives
            ' Termine.
            If Me.NbrApparies = 0 Then RoundInfo = RoundStateType.RoundStatePasCommence
            If Me.NbrApparies > 0 And Me.NbrNonApparies > 0 Then RoundInfo = RoundStateType.RoundStateEnCours
            If Me.NbrNonApparies = 0 And Me.NbrSansRes > 0 Then RoundInfo = RoundStateType.RoundStateApparie
            If Me.NbrNonApparies = 0 And Me.NbrSansRes = 0 Then RoundInfo = RoundStateType.RoundStateTermine

        Catch ex As Exception
        Finally
            If rset.State = ADODB.ObjectStateEnum.adStateOpen Then rset.Close()
            rset = Nothing
        End Try
    End Function

    '****************************************************************************************************
    '* MODULE......: TournoiCalcul.CalculerSeuilAcceleration
    '*
    '* ROLE........: calcul les seuils d'acceleration dans les appariements.
    '*     specific to Pairing system used in France
    '****************************************************************************************************
    Public Function CalculerSeuilAcceleration(ByVal Round As Integer) As Boolean
        ' Sets the thresholds EloBase(0) and EloBase(1) before the first round of an accelerated
        ' or Haley tournament and saves them in INFO as EloBase1 and EloBase2. It acts only when
        ' Round is 1 or less and RoundInfo reports the round not started; otherwise it returns
        ' True with nothing changed. The user chooses automatic computation or typed values. An
        ' empty answer to an input box throws, and the method returns False.
        Dim rset0 As New XRecordset
        Dim rset As New XRecordset
        Dim Str1 As String
        Dim I As Integer
        Dim NbrJr3 As Integer
        Dim NbrJr2 As Integer
        Dim NbrJr32 As Integer
        Dim NbrJr4 As Integer
        Dim FieldVal As Object


        Try
            If ((Left(Me.Pairing, 8) <> "Accéléré") And (Me.Pairing <> "Haley")) Or Round > 1 Then
                CalculerSeuilAcceleration = True
                Exit Function
            End If
            If Me.RoundInfo(Round) <> General.RoundStateType.RoundStatePasCommence Then
                CalculerSeuilAcceleration = True
                Exit Function
            End If

            rset0.OpenReadOnly("SELECT Count(*) AS Nbr FROM JOUEUR", Me.Db)
            NbrJr3 = 0
            NbrJr2 = 0
            NbrJr32 = 0
            NbrJr4 = 0
            ' Group sizes come from the whole row count, with no Ref filter. Example: 30 rows give
            ' a third of 10, two thirds of 20, a half of 15 and a quarter of 7.
            FieldVal = rset0.GetInt("Nbr")
            NbrJr3 = CInt(Int(FieldVal / 3))
            NbrJr2 = CInt(Int((FieldVal * 2 / 3)))
            NbrJr32 = CInt(Int((FieldVal / 2)))
            NbrJr4 = CInt(Int((FieldVal / 4)))
            rset0.Close()
            ' Both thresholds are zeroed first. The input loops below repeat until a non-zero
            ' value is accepted.
            Me.EloBase(0) = 0
            Me.EloBase(1) = 0

            If ((Me.Pairing = "Accéléré Dégressif") Or (Me.Pairing = "Accéléré Niçois")) Then
                If (MsgBox("Calcul automatique des seuils d'accélération ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes) Then
                    ' With fewer than 3 rows NbrJr3 is 0, so the automatic mode leaves both
                    ' thresholds at 0.
                    If NbrJr3 > 0 And NbrJr2 > 0 Then
                        ' The strong threshold is the rating of the last player in the top third
                        ' by ClassElo, so each of those players is at or above it. The median
                        ' threshold is taken the same way at the two-thirds cut. Example: with 30
                        ' players, a 10th best of 1900 and a 20th best of 1600 give 1900 and 1600.
                        rset0.OpenReadWrite("SELECT TOP " & NbrJr3 & " * FROM JOUEUR ORDER BY " & Me.ClassElo & " DESC", Me.Db)
                        rset0.MoveLast()
                        Me.EloBase(0) = rset0.GetInt(Me.ClassElo)
                        rset0.Close()
                        rset0.OpenReadWrite("SELECT TOP " & NbrJr2 & " * FROM JOUEUR ORDER BY " & Me.ClassElo & " DESC", Me.Db)
                        rset0.MoveLast()
                        Me.EloBase(1) = rset0.GetInt(Me.ClassElo)
                        rset0.Close()
                    End If
                Else
                    Do Until Me.EloBase(0) <> 0
                        Str1 = InputBox("Elo Minimum du Groupe Fort:", "Calcul des seuils d'accélération")
                        If Str1 = "" Then Throw New Exception
                        If IsNumeric(Str1) Then Me.EloBase(0) = CInt(Str1)
                    Loop
                    Do Until Me.EloBase(1) <> 0
                        Str1 = InputBox("Elo Minimum du Groupe Médian:", "Calcul des seuils d'accélération")
                        If Str1 = "" Then Throw New Exception
                        If IsNumeric(Str1) Then Me.EloBase(1) = CInt(Str1)
                        ' A median threshold that is not below the strong one is reset to 0, so
                        ' the question is asked again.
                        If Me.EloBase(1) >= Me.EloBase(0) Then Me.EloBase(1) = 0
                    Loop
                End If
            End If
            If Me.Pairing = "Haley" Then
                If MsgBox("Calcul automatique des seuils d'accélération ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    ' Haley uses a single threshold, the rating at the half-way cut (the 15th best
                    ' of 30). EloBase(1) stays 0.
                    If NbrJr32 > 0 Then
                        rset0.OpenReadWrite("SELECT TOP " & NbrJr32 & " * FROM JOUEUR ORDER BY " & Me.ClassElo & " DESC", Me.Db)
                        rset0.MoveLast()
                        Me.EloBase(0) = rset0.GetInt(Me.ClassElo)
                        rset0.Close()
                    End If
                Else
                    Do Until Me.EloBase(0) <> 0
                        Str1 = InputBox("Elo Minimum du Groupe Fort:", "Calcul des seuils d'accélération")
                        If Str1 = "" Then Throw New Exception
                        If IsNumeric(Str1) Then Me.EloBase(0) = CInt(Str1)
                    Loop
                End If
            End If
            For I = 0 To 1
                ' Each threshold is written as an upsert: the INFO row is created if missing and
                ' its Value then overwritten, so the second constructor reads the new values back
                ' later.
                rset.OpenReadWrite("SELECT * FROM INFO WHERE Variable='EloBase" & (I + 1) & "'", Me.Db)
                If rset.EOF Then
                    rset.AddNew()
                    rset.SetStr("Variable", "EloBase" & (I + 1))
                End If
                rset.SetStr("Value", CStr(Me.EloBase(I)))
                rset.Update()
                rset.Close()
            Next

            CalculerSeuilAcceleration = True
        Catch ex As Exception
            CalculerSeuilAcceleration = False
        Finally
            rset0.CloseIfOpen()
            rset.CloseIfOpen()
            rset0 = Nothing
            rset = Nothing
        End Try
    End Function

    '****************************************************************************************************
    '* MODULE......: TournoiCalcul.CalculerLevelPerf
    '*
    '* ROLE........: calcule le level perfetc
    '****************************************************************************************************
    Public Function CalculerLevelPerf() As Boolean
        ' Fills PtsLevel so that PtsLevel(score) holds the rounded average ClassElo rating of the
        ' players on that Pts value. Scores that no player has keep their previous entry. PtsLevel
        ' has slots 0 to 48, so a Pts above 48 throws and the method returns False.
        Dim rset As New XRecordset
        Dim requete As String

        Try
            With rset
                requete = "SELECT Pts, Round(Avg(" & Me.ClassElo & "),0) AS MoyenneElo" & _
                    " FROM JOUEUR" & _
                    " WHERE " & Me.ClassElo & " Is Not Null" & _
                    " GROUP BY Pts ORDER BY Pts"
                .OpenReadOnly(requete, Me.Db)
                Do Until rset.EOF
                    Me.PtsLevel(rset.GetInt("Pts")) = rset.GetInt("MoyenneElo")
                    rset.MoveNext()
                Loop
                rset.Close()
            End With

            CalculerLevelPerf = True
        Catch ex As Exception
            CalculerLevelPerf = False
        Finally
            rset.CloseIfOpen()
            rset = Nothing
        End Try
    End Function

    '****************************************************************************************************
    '* MODULE......: TournoiCalcul.LireJrs
    '*
    '* ROLE........: Create a new 'jr object (players list) with fields fromrecordset.
    '*               Filtre argument used to trim list
    '****************************************************************************************************
    Public Function LireJrs(Optional ByVal Filtre As FiltreType = FiltreType.FiltreNone, Optional ByVal Round As Integer = 0, Optional ClassElo As String = "Elo") As Boolean
        ' Rebuilds J.Jrs from JOUEUR as an array indexed by Ref. It holds the players with Ref
        ' above 1, or, for a festival, every row with Ref above 0 together with its tournament
        ' name. Slots without a player stay Nothing. Filtre adds one condition; for example,
        ' FiltreForfaits with Round 4 keeps only rows with Rd04Cl='F'.
        Dim rset As New XRecordset
        Dim i As Integer
        Dim sRequete As String

        ' J.Jrs is reset before the query, so a failure or an empty result leaves a one-slot list
        ' instead of stale players.
        Me.J.Jrs = New Jr(0) {}
        Try
            sRequete = "SELECT * FROM JOUEUR WHERE Ref>1"
            If Me.CalculType = ObjPapiType.ObjPapiFestival Then sRequete = "SELECT JOUEUR.*, TOURNOI.Nom As TournoiNom FROM JOUEUR LEFT JOIN TOURNOI ON JOUEUR.TournoiRef=TOURNOI.Ref WHERE JOUEUR.Ref>0"
            Select Case Filtre
                Case FiltreType.FiltreActifs
                    If Round > 0 Then sRequete = sRequete & " AND (Rd" & Format(Round, "00") & "Cl<>'F')"
                Case FiltreType.FiltreForfaits
                    If Round > 0 Then sRequete = sRequete & " AND (Rd" & Format(Round, "00") & "Cl='F')"
                Case FiltreType.FiltreNonPointe
                    sRequete = sRequete & " AND (Pointe = FALSE)"
                Case FiltreType.FiltreSansCodeNORLAREL
                    sRequete = sRequete & " AND (NrNORLAREL IS NULL)"
                Case FiltreType.FiltreSansLicence
                    ' The ClassElo argument only selects the licence condition here. Rows are read
                    ' below with the object's own ClassElo.
                    If ClassElo = "Elo" Then sRequete = sRequete & " AND (AffType <> 'A' OR AffType IS NULL) AND (Federation = 'FRA')"
                    If ClassElo = "Rapide" Then sRequete = sRequete & " AND (AffType = 'N' OR AffType IS NULL) AND (Federation = 'FRA')"
                Case FiltreType.FiltreSansRefBase
                    sRequete = sRequete & " AND (RefNORLAREL IS NULL)"
            End Select
            sRequete = sRequete & " ORDER BY JOUEUR.Ref DESC"

            rset.OpenReadOnly(sRequete, Me.Db)

            If Not rset.EOF Then
                ' Rows come in descending Ref order, so the first row gives the array size.
                ' Example: Refs 9, 5 and 2 give indices 0 to 9, with only 2, 5 and 9 filled.
                ReDim Me.J.Jrs(rset.GetInt("Ref"))
                Do Until rset.EOF
                    i = rset.GetInt("Ref")
                    Me.J.Jrs(i) = New Jr
                    Me.J.Jrs(i).Read(rset, Me.ClassElo)
                    ' Players with Fide 'E' get a provisional Perf from PtsLevel at their score,
                    ' so PtsLevel must already be filled for this value to mean anything. Every
                    ' player starts with Rupture 1 until EcrireRupture changes it.
                    If Me.J.Jrs(i).Fide = "E" Then _
                        Me.J.Jrs(i).Perf = CInt(Me.PtsLevel(Me.J.Jrs(i).Pts))
                    Me.J.Jrs(i).Rupture = 1
                    rset.MoveNext()
                Loop
            End If

            LireJrs = True

        Catch ex As Exception
            LireJrs = False
        Finally
            If rset IsNot Nothing Then rset.CloseIfOpen()
            rset = Nothing
        End Try
    End Function

    '****************************************************************************************************
    '* MODULE......: TournoiCalcul.EcrireJrs
    '*
    '* ROLE........: Ecris les données dans la table Joueur
    '****************************************************************************************************
    Public Function EcrireJrs() As Boolean
        ' Writes tie-breaks, place and performance back to JOUEUR after sorting J by place.
        ' J.Idx(Ref) is used both as the index into the sorted Jrs and, plus 1, as the stored
        ' Place. J must therefore hold every row of the table; otherwise the lookup fails and the
        ' method returns False. A Perf of 0 is written as an empty value.
        Dim rset As New XRecordset
        Dim NumJr As Integer

        Try
            EcrireJrs = False
            Me.J.SortByPlace()
            rset.OpenReadWrite("SELECT * FROM JOUEUR ORDER BY Ref", Me.Db)
            Do Until rset.EOF
                NumJr = rset.GetInt("Ref")
                rset.SetInt("Dep1", CStr(Me.J.Jrs(Me.J.Idx(NumJr)).Dep(0)))
                rset.SetInt("Dep2", CStr(Me.J.Jrs(Me.J.Idx(NumJr)).Dep(1)))
                rset.SetInt("Dep3", CStr(Me.J.Jrs(Me.J.Idx(NumJr)).Dep(2)))
                rset.SetInt("Place", CStr(Me.J.Idx(NumJr) + 1))
                If Me.J.Jrs(Me.J.Idx(NumJr)).Perf = 0 Then
                    rset.SetInt("Perf", "")
                Else
                    rset.SetInt("Perf", CStr(Me.J.Jrs(Me.J.Idx(NumJr)).Perf))
                End If
                rset.Update()
                rset.MoveNext()
            Loop
            EcrireJrs = True
        Catch ex As Exception
            If rset.State = ADODB.ObjectStateEnum.adStateOpen Then rset.CancelUpdate()
        Finally
            rset.CloseIfOpen()
        End Try
    End Function

    '****************************************************************************************************
    '* MODULE......: TournoiCalcul.CalculerDep
    '*
    '* ROLE........: Determine le départage et le nombre de points
    '*
    '* RETOUR......: True or False
    '*
    '****************************************************************************************************
    Public Function CalculerDep(ByVal Round As Integer) As Boolean
        ' Computes the three tie-break values of each player in J from rounds 1 to Round. Slot k
        ' uses the method named in Dep(k): Solkoff, Harkness, Brésilien, Kashdan, Performance,
        ' Sonnenborn-Berger or Cumulatif. Sums are kept in half-points and halved at the end.
        ' LireJrs must have filled J, and each Perf is reset here before use. A J.Jrs of Nothing
        ' returns True with no work.
        Dim i As Integer
        Dim k As Integer
        Dim DepTypeTemp As String
        Dim DepMed As Integer
        Dim MoyRng As Integer
        Dim PerfRng As Integer
        Dim CumRng As Integer
        Dim cumrng2 As Integer
        Dim Perf As Integer
        Dim KashRng As Integer
        Dim NbrJrPerf As Integer
        Dim ScoreAdv As Integer
        Dim IdxAdv As Integer
        Dim MoyTemp As Integer
        Dim MoyTempBRes As Integer
        Dim ElosFides() As Single
        Dim NbrVic As Integer

        Try
            CalculerDep = True
            If Me.J.Jrs Is Nothing Then Exit Function

            ' PtsLevel is refreshed first. Fide 'E' players then get the average rating of their
            ' score group as Perf, and others get their own Elo. These values feed the Performance
            ' tie-break.
            Me.CalculerLevelPerf()
            'efface les anciennes perfs
            For i = 0 To Me.J.Jrs.GetUpperBound(0)
                If Not IsNothing(Me.J.Jrs(i)) Then
                    If Me.J.Jrs(i).Fide = "E" Then
                        Me.J.Jrs(i).Perf = CInt(Me.PtsLevel(Me.J.Jrs(i).Pts))
                    Else
                        Me.J.Jrs(i).Perf = Me.J.Jrs(i).Elo
                    End If
                End If
            Next

            For i = 0 To Me.J.Jrs.GetUpperBound(0)
                If Not IsNothing(Me.J.Jrs(i)) Then
                    CumRng = 0
                    PerfRng = 0
                    cumrng2 = 0
                    KashRng = 0 'Kaschdan
                    MoyTempBRes = 0
                    DepMed = 0
                    MoyRng = 0 'Brésilien
                    MoyTemp = 0
                    ' With Round 0 the array keeps one empty slot, so the tie-break cut below
                    ' still has an entry to index.
                    ReDim ElosFides(Math.Max(Round - 1, 0))
                    NbrJrPerf = 0
                    Perf = 0
                    NbrVic = 0

                    For k = 1 To Round
                        Select Case Me.J.Jrs(i).Rd(k).Res
                            Case ResType.Victoire
                                ' Cumulative: a win in round k counts 2 × (Round + 1 - k). With
                                ' Round 5, a win in round 1 adds 10 and a win in round 5 adds 2; a
                                ' draw adds half as much. A forfeit win counts 2 × (Round - k),
                                ' one step less than a played win.
                                CumRng = CumRng + (2 * ((1 + Round) - k))
                                ' PerfRng and cumrng2 are later derived from the cumulative by
                                ' subtraction. A round-1 win removes 2 from PerfRng and 4 from
                                ' cumrng2, and a round-2 win removes 2 more from cumrng2 only.
                                ' Draws remove half these amounts.
                                If k = 1 Then PerfRng = PerfRng - 2
                                If k = 1 Then cumrng2 = cumrng2 - 4
                                If k = 2 Then cumrng2 = cumrng2 - 2
                                ' Kashdan counts 4 per win or forfeit win, 2 per draw, and 1 per
                                ' loss or any other result, including none.
                                KashRng = KashRng + 4
                            Case ResType.Nulle
                                CumRng = CumRng + 1 + Round - k
                                KashRng = KashRng + 2
                                If k = 1 Then PerfRng = PerfRng - 1
                                If k = 1 Then cumrng2 = cumrng2 - 2
                                If k = 2 Then cumrng2 = cumrng2 - 1
                            Case ResType.Defaite
                                KashRng = KashRng + 1
                            Case ResType.GainForfait
                                CumRng = CumRng + (2 * (Round - k))
                                If k = 1 Then PerfRng = PerfRng - 2
                                If k = 1 Then cumrng2 = cumrng2 - 4
                                If k = 2 Then cumrng2 = cumrng2 - 2
                                KashRng = KashRng + 4
                            Case Else
                                KashRng = KashRng + 1
                        End Select


                        ScoreAdv = 0
                        ' Adv is used directly as an index into J.Jrs, which works because LireJrs
                        ' stores each player at its Ref. An opponent index of 0 leaves the round's
                        ' ElosFides entry at 0 and adds no score.
                        IdxAdv = Me.J.Jrs(i).Rd(k).Adv
                        ' Against Ref 1 the round's entry in ElosFides is set to Round, and
                        ' nothing is added to the Sonnenborn-Berger sum.
                        If IdxAdv = 1 Then
                            ElosFides(k - 1) = Round
                            ScoreAdv = 0
                        End If
                        ' For a real opponent, ElosFides gets the opponent's PtA, halved as a
                        ' Single after a forfeit or absence result. ScoreAdv adds twice the
                        ' opponent's Pts for a win or forfeit-type result, once for a draw and
                        ' nothing for a loss. For played games, NbrVic counts the games, NbrJrPerf
                        ' sums the opponents' Perf and Perf sums the player's own half-points.
                        If IdxAdv > 1 Then
                            Select Case Me.J.Jrs(i).Rd(k).Res
                                Case ResType.Victoire
                                    ScoreAdv = Me.J.Jrs(IdxAdv).Pts * 2
                                    ElosFides(k - 1) = Me.J.Jrs(IdxAdv).PtA
                                    NbrVic = NbrVic + 1
                                    NbrJrPerf = NbrJrPerf + Me.J.Jrs(IdxAdv).Perf
                                    Perf = Perf + 2
                                Case ResType.Defaite
                                    ScoreAdv = 0
                                    ElosFides(k - 1) = Me.J.Jrs(IdxAdv).PtA
                                    NbrVic = NbrVic + 1
                                    NbrJrPerf = NbrJrPerf + Me.J.Jrs(IdxAdv).Perf
                                Case ResType.Nulle
                                    ScoreAdv = Me.J.Jrs(IdxAdv).Pts
                                    ElosFides(k - 1) = Me.J.Jrs(IdxAdv).PtA
                                    NbrVic = NbrVic + 1
                                    NbrJrPerf = NbrJrPerf + Me.J.Jrs(IdxAdv).Perf
                                    Perf = Perf + 1
                                Case ResType.DefaiteForfait, ResType.GainAbsence, ResType.GainForfait
                                    ScoreAdv = Me.J.Jrs(IdxAdv).Pts * 2
                                    ElosFides(k - 1) = CSng(Me.J.Jrs(IdxAdv).PtA / 2)
                            End Select
                        End If
                        ' MoyTemp holds the Sonnenborn-Berger sum, later divided by 4 because both
                        ' the scores and the weights are in half-points.
                        MoyTemp = MoyTemp + ScoreAdv
                    Next

                    ' Both derived cumulatives are floored at 0. Example: Round 1 with a win gives
                    ' CumRng 2, PerfRng 0, and cumrng2 -2, which is raised to 0.
                    PerfRng = PerfRng + CumRng
                    cumrng2 = cumrng2 + CumRng

                    If PerfRng < 0 Then
                        PerfRng = 0
                    End If
                    If cumrng2 < 0 Then
                        cumrng2 = 0
                    End If

                    'On trie le tableau ElosFides
                    Array.Sort(ElosFides)

                    ' MoyTempBRes is the full sum of the entries, used by Solkoff. CInt rounds
                    ' each running total to the nearest integer, ties to even, so halved values
                    ' such as 2.5 are rounded as they are added.
                    For k = 0 To ElosFides.GetUpperBound(0)
                        MoyTempBRes = CInt(MoyTempBRes + ElosFides(k))
                    Next

                    MoyRng = MoyTempBRes
                    DepMed = MoyTempBRes

                    'supprime les deux pires
                    Select Case Me.NbrRondes
                        ' The cut depends on NbrRondes. Below 8 rounds, Brésilien drops the lowest
                        ' entry and Harkness drops the lowest and the highest. From 8 to 12 rounds
                        ' the second lowest (and, for Harkness, the second highest) also go once
                        ' Round > 1. Above 12 rounds, three go from each end from Round > 2.
                        ' Example with values 1, 3, 4, 6 and 7 rounds: Solkoff 14, Brésilien 13,
                        ' Harkness 7, before halving.
                        Case Is < 8
                            MoyRng = CInt(MoyRng - ElosFides(0))
                            DepMed = CInt(DepMed - (ElosFides(0) + ElosFides(ElosFides.GetUpperBound(0))))
                        Case 8, 9, 10, 11, 12
                            MoyRng = CInt(MoyRng - ElosFides(0))
                            DepMed = CInt(DepMed - (ElosFides(0) + ElosFides(ElosFides.GetUpperBound(0))))
                            If Round > 1 Then
                                MoyRng = CInt(MoyRng - ElosFides(1))
                                DepMed = CInt(DepMed - (ElosFides(1) + ElosFides(ElosFides.GetUpperBound(0) - 1)))
                            End If
                        Case Else
                            MoyRng = CInt(MoyRng - ElosFides(0))
                            DepMed = CInt(DepMed - (ElosFides(0) + ElosFides(ElosFides.GetUpperBound(0))))
                            If Round > 1 Then
                                MoyRng = CInt(MoyRng - ElosFides(1))
                                DepMed = CInt(DepMed - (ElosFides(1) + ElosFides(ElosFides.GetUpperBound(0) - 1)))
                            End If
                            If Round > 2 Then
                                MoyRng = CInt(MoyRng - ElosFides(2))
                                DepMed = CInt(DepMed - (ElosFides(2) + ElosFides(ElosFides.GetUpperBound(0) - 2)))
                            End If
                    End Select
                    ' In early rounds both cuts can take the same entry, so the tie-break is floored at 0.
                    If DepMed < 0 Then DepMed = 0

                    'modifie la perf elo
                    If NbrVic > 3 Then
                        ' The Performance tie-break needs more than 3 counted games. It is the
                        ' rounded average of the opponents' Perf plus
                        ' PerfElo.BMPerf(NbrVic)(Perf), looked up by game count and half-points
                        ' scored. With 3 games or fewer it is 0.
                        NbrJrPerf = CInt(Math.Round(NbrJrPerf / NbrVic, 0) + PerfElo.BMPerf(NbrVic)(Perf))
                    Else
                        NbrJrPerf = 0
                    End If

                    ' Each slot is filled on its own, so one method may appear in several slots.
                    ' An unknown name leaves that slot's previous value.
                    For k = 0 To 2
                        DepTypeTemp = Me.Dep(k)
                        Select Case DepTypeTemp
                            Case "Solkoff"
                                Me.J.Jrs(i).Dep(k) = CSng(MoyTempBRes / 2)
                            Case "Harkness"
                                Me.J.Jrs(i).Dep(k) = CSng(DepMed / 2)
                            Case "Brésilien"
                                Me.J.Jrs(i).Dep(k) = CSng(MoyRng / 2)
                            Case "Kashdan"
                                Me.J.Jrs(i).Dep(k) = KashRng
                            Case "Performance"
                                Me.J.Jrs(i).Dep(k) = NbrJrPerf
                            Case "Sonnenborn-Berger"
                                Me.J.Jrs(i).Dep(k) = CSng(MoyTemp / 4)
                            Case "Cumulatif"
                                Me.J.Jrs(i).Dep(k) = CSng(CumRng / 2)
                        End Select
                    Next

                    ' When Cumulatif is chosen more than once, later slots take the derived values
                    ' instead. The second Cumulatif slot gets PerfRng and a third gets cumrng2.
                    ' Example: Dep = Cumulatif, Solkoff, Cumulatif puts PerfRng in slot 2 and
                    ' leaves Solkoff in slot 1.
                    If Me.Dep(0) = "Cumulatif" And Me.Dep(1) = "Cumulatif" And Me.Dep(2) = "Cumulatif" Then
                        Me.J.Jrs(i).Dep(1) = CSng(PerfRng / 2)
                        Me.J.Jrs(i).Dep(2) = CSng(cumrng2 / 2)
                    End If
                    If Me.Dep(0) = "Cumulatif" And Me.Dep(1) = "Cumulatif" Then
                        Me.J.Jrs(i).Dep(1) = CSng(PerfRng / 2)
                    End If
                    If Me.Dep(0) = "Cumulatif" And Me.Dep(2) = "Cumulatif" And Me.Dep(1) <> "Cumulatif" Then
                        Me.J.Jrs(i).Dep(2) = CSng(PerfRng / 2)
                    End If
                    If Me.Dep(1) = "Cumulatif" And Me.Dep(2) = "Cumulatif" And Me.Dep(0) <> "Cumulatif" Then
                        Me.J.Jrs(i).Dep(2) = CSng(PerfRng / 2)
                    End If
                End If
            Next

        Catch ex As Exception
            CalculerDep = False
            MsgBox(ex.Message)
        End Try
    End Function

    '****************************************************************************************************
    '* MODULE......: TournoiCalcul.CalculerEstimation
    '*
    '* ROLE........: calcule les parf et les nombres fide 
    '*
    '* ARGUMENTS...: Round
    '*
    '****************************************************************************************************
    Public Function CalculerEstimation(ByVal Round As Integer) As Boolean
        ' Estimates performances by iteration, then the FIDE figures. Only players with Fide 'E'
        ' and Nr of 0 or more take part in the iteration. Pass 1 uses the opponents' Perf; later
        ' passes use their PerfTmp. Each pass feeds score, game count and rating sum to
        ' PerfElo.CalculerBonusNat and averages the result into PerfTmp. Passes stop when no
        ' estimate moves by more than 20, or after 6 passes. A second loop then sets Perf and
        ' PerfFIDE for every player with Nr of 0 or more.
        Dim i As Integer
        Dim k As Integer
        Dim ScoreAdv As Integer
        Dim IdxAdv As Integer
        Dim NbrVic As Integer
        Dim NbrJrPerf As Long
        Dim boucle As Integer
        Dim Valide As Boolean
        Dim PerfAdv As Object


        Try
            CalculerEstimation = True
            boucle = 1
            Do
                Valide = True
                For i = 0 To UBound(Me.J.Jrs)
                    If Me.J.Jrs(i) IsNot Nothing Then
                        If Me.J.Jrs(i).Nr >= 0 Then
                            If Me.J.Jrs(i).Fide = "E" Then
                                NbrVic = 0
                                NbrJrPerf = 0
                                ScoreAdv = 0
                                For k = 1 To Round
                                    ' Only result codes strictly between 0 and 4 count as played
                                    ' games here. The score adds Res - 1 per game, so it depends
                                    ' on the numeric values of ResType.
                                    If Me.J.Jrs(i).Rd(k).Res > 0 And Me.J.Jrs(i).Rd(k).Res < 4 Then
                                        IdxAdv = Me.J.Jrs(i).Rd(k).Adv
                                        If boucle = 1 Then
                                            'l'adversaire doit avoir une perf
                                            If Me.J.Jrs(IdxAdv).Perf > 0 Then
                                                NbrJrPerf = NbrJrPerf + Me.J.Jrs(IdxAdv).Perf
                                                NbrVic = NbrVic + 1
                                                ScoreAdv = ScoreAdv + Me.J.Jrs(i).Rd(k).Res - 1
                                            End If
                                        Else
                                            If Me.J.Jrs(IdxAdv).PerfTmp > 0 Then
                                                ' From pass 2 a game is left out when the gap
                                                ' reaches 350 in the expected direction: a win over
                                                ' an opponent 350 or more below, or a loss to one
                                                ' 350 or more above. Example: a PerfTmp of 2000
                                                ' beating 1600 is dropped, while losing to 1600 is
                                                ' kept.
                                                If Me.J.Jrs(i).PerfTmp - Me.J.Jrs(IdxAdv).PerfTmp < 350 _
                                                    Or Not Me.J.Jrs(i).Rd(k).Res = ResType.Victoire Then
                                                    If Me.J.Jrs(IdxAdv).PerfTmp - Me.J.Jrs(i).PerfTmp < 350 _
                                                        Or Not Me.J.Jrs(i).Rd(k).Res = ResType.Defaite Then
                                                        NbrJrPerf = NbrJrPerf + Me.J.Jrs(IdxAdv).PerfTmp
                                                        NbrVic = NbrVic + 1
                                                        ScoreAdv = ScoreAdv + Me.J.Jrs(i).Rd(k).Res - 1
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                Next
                                PerfAdv = PerfElo.CalculerBonusNat(ScoreAdv, NbrVic, NbrJrPerf, False, 4, True)

                                'si l'écart entre la nouvelle perf et Perf est >20, recommence
                                If Abs(CDbl(PerfAdv - Me.J.Jrs(i).PerfTmp)) > 20 Then
                                    Valide = False
                                End If

                                If Me.J.Jrs(i).PerfTmp = 0 Then
                                    Me.J.Jrs(i).PerfTmp = PerfAdv
                                Else
                                    Me.J.Jrs(i).PerfTmp = (Me.J.Jrs(i).PerfTmp + PerfAdv) / 2
                                End If
                            End If
                        End If
                    End If
                Next

                If Valide = True Then Exit Do
                boucle = boucle + 1
            Loop Until boucle = 7

            For i = 0 To UBound(Me.J.Jrs)
                If (Me.J.Jrs(i) IsNot Nothing) AndAlso (Me.J.Jrs(i).Nr >= 0) Then
                    NbrVic = 0
                    NbrJrPerf = 0
                    ScoreAdv = 0
                    ' The FIDE counters are reset for each player. Only opponents with Fide 'F' or
                    ' 'A' add to them below.
                    Me.J.Jrs(i).NbrFide = 0
                    Me.J.Jrs(i).SumEloFide = 0
                    Me.J.Jrs(i).PtsFide = 0
                    For k = 1 To Round
                        If Me.J.Jrs(i).Rd(k).Res > 0 And Me.J.Jrs(i).Rd(k).Res < 4 Then
                            IdxAdv = Me.J.Jrs(i).Rd(k).Adv

                            If Me.J.Jrs(IdxAdv).PerfTmp > 0 Then
                                If Me.J.Jrs(i).PerfTmp - Me.J.Jrs(IdxAdv).PerfTmp < 350 _
                                    Or Not Me.J.Jrs(i).Rd(k).Res = ResType.Victoire Then
                                    If Me.J.Jrs(IdxAdv).PerfTmp - Me.J.Jrs(i).PerfTmp < 350 _
                                        Or Not Me.J.Jrs(i).Rd(k).Res = ResType.Defaite Then
                                        NbrJrPerf = NbrJrPerf + Me.J.Jrs(IdxAdv).PerfTmp
                                        NbrVic = NbrVic + 1
                                        ScoreAdv = ScoreAdv + Me.J.Jrs(i).Rd(k).Res - 1
                                    End If
                                End If
                            End If

                            If Me.J.Jrs(IdxAdv).Fide = "F" Or Me.J.Jrs(IdxAdv).Fide = "A" Then
                                Me.J.Jrs(i).NbrFide += 1
                                Select Case Me.J.Jrs(i).Rd(k).Res
                                    Case ResType.Victoire
                                        Me.J.Jrs(i).PtsFide += 2
                                        ' For an F or A player, a win over someone more than 350
                                        ' below counts as the player's own Elo - 350, and a loss
                                        ' to someone more than 350 above counts as own Elo + 350.
                                        ' Otherwise the opponent's Elo is added. Example: 2200
                                        ' beating 1700 adds 1850.
                                        If ((Me.J.Jrs(i).Fide = "F") Or (Me.J.Jrs(i).Fide = "A")) And Me.J.Jrs(i).Elo - Me.J.Jrs(IdxAdv).Elo > 350 Then
                                            Me.J.Jrs(i).SumEloFide += Me.J.Jrs(i).Elo - 350
                                        Else
                                            Me.J.Jrs(i).SumEloFide += Me.J.Jrs(IdxAdv).Elo
                                        End If
                                    Case ResType.Nulle
                                        Me.J.Jrs(i).PtsFide += 1
                                        Me.J.Jrs(i).SumEloFide += Me.J.Jrs(IdxAdv).Elo
                                    Case ResType.Defaite
                                        If ((Me.J.Jrs(i).Fide = "F") Or (Me.J.Jrs(i).Fide = "A")) And Me.J.Jrs(IdxAdv).Elo - Me.J.Jrs(i).Elo > 350 Then
                                            Me.J.Jrs(i).SumEloFide += Me.J.Jrs(i).Elo + 350
                                        Else
                                            Me.J.Jrs(i).SumEloFide += Me.J.Jrs(IdxAdv).Elo
                                        End If
                                End Select
                            End If
                        End If
                    Next
                    ' Perf uses the same filtered opponents as the last PerfTmp pass. Unrated
                    ' players get PerfFIDE from CalculerBonusNat on their FIDE games. Rated
                    ' players get CalculerBonusFide × 100, truncated by Int.
                    Me.J.Jrs(i).Perf = PerfElo.CalculerBonusNat(ScoreAdv, NbrVic, NbrJrPerf, False, 4, True)
                    If Me.J.Jrs(i).Fide <> "F" And Me.J.Jrs(i).Fide <> "A" Then
                        Me.J.Jrs(i).PerfFIDE = PerfElo.CalculerBonusNat(Me.J.Jrs(i).PtsFide, Me.J.Jrs(i).NbrFide, Me.J.Jrs(i).SumEloFide, True, 3, True)
                    Else
                        Me.J.Jrs(i).PerfFIDE = Int(PerfElo.CalculerBonusFide(Me.J.Jrs(i).PtsFide, Me.J.Jrs(i).NbrFide, Me.J.Jrs(i).SumEloFide, Me.J.Jrs(i).Elo) * 100)
                    End If
                End If
            Next
        Catch ex As Exception
            CalculerEstimation = False
        End Try
    End Function

    '****************************************************************************************************
    '* MODULE......: TournoiCalcul.CalculerFIDECat
    '*
    '* ROLE........: calcule la catégorie FIDE du tournoi si jamais on en a besoin 
    '*
    '****************************************************************************************************
    Public Function CalculerFIDECat() As Boolean
        ' Computes the tournament category from the average rating of the players with Ref above
        ' 1, counting 2000 for anyone not marked F or A. An average above 2250 gives the open
        ' category (average - 2250) / 25 + 1, provided at least one player is not marked 'F' in
        ' Sexe. An average above 2050 gives the women's category the same way from 2050, provided
        ' a woman plays. Both categories use the same overall average.
        Dim rset As New XRecordset
        Dim ScoreCat As Single
        Dim NbrJrFemin As Integer
        Dim NbrJrOpen As Integer

        Try
            CalculerFIDECat = False
            Me.FideCat = 0
            Me.FideCatFeminin = 0
            NbrJrFemin = 0
            NbrJrOpen = 0
            rset.OpenReadOnly("SELECT Elo, Fide, Sexe FROM JOUEUR WHERE Ref > 1", Me.Db)
            Do Until rset.EOF
                If (rset.GetStr("Fide") = "A") Or (rset.GetStr("Fide") = "F") Then
                    ScoreCat = ScoreCat + rset.GetInt("Elo")
                Else
                    ScoreCat = ScoreCat + 2000
                End If
                If rset.GetStr("Sexe") = "F" Then
                    NbrJrFemin = NbrJrFemin + 1
                Else
                    NbrJrOpen = NbrJrOpen + 1
                End If
                rset.MoveNext()
            Loop
            ' An empty table gives 0/0, a NaN average, so both tests fail and both categories stay
            ' 0.
            ScoreCat = Math.Round(ScoreCat / (NbrJrFemin + NbrJrOpen))
            ' CInt rounds to the nearest integer, ties to even. Example: an average of 2310 gives
            ' CInt(2.4) + 1 = 3 for the open category and CInt(10.4) + 1 = 11 for the women's.
            If NbrJrOpen > 0 And ScoreCat > 2250 Then Me.FideCat = CInt((ScoreCat - 2250) / 25) + 1
            If NbrJrFemin > 0 And ScoreCat > 2050 Then Me.FideCatFeminin = CInt((ScoreCat - 2050) / 25) + 1
            CalculerFIDECat = True

        Catch ex As Exception
        Finally
            rset.CloseIfOpen()
            rset = Nothing
        End Try
    End Function

    '****************************************************************************************************
    '* MODULE......: TournoiCalcul.Veterans
    '*
    '* ROLE........: DEfinit si un vétéran ou non
    '*
    '****************************************************************************************************

    Public Function Veterans() As Boolean
        ' Asks for a birth-date cut-off, proposing today's day and month 55 years back, and sets
        ' Cat to 'Vet' for every player born on or before it. It then reports how many rows
        ' changed. An answer that is not a date returns False with nothing changed. Players born
        ' after the cut-off keep their current Cat.
        Dim rset As New XRecordset
        Dim Sdate As String
        Dim cpt As Integer
        Dim sRequete As String

        Try
            Veterans = False
            Sdate = InputBox("A partir de quelle date de Naissance ?", "Prise en compte des Vétérans", _
                CStr(Day(Now())) & "/" & Month(Now()) & "/" & Year(Now()) - 55)
            If Not IsDate(Sdate) Then Exit Function

            ' The date is formatted yyyy-MM-dd inside # delimiters as an Access date literal, so
            ' the order of day and month typed in the box does not reach the SQL.
            sRequete = "SELECT * FROM JOUEUR WHERE NeLe<=#" & Format(CDate(Sdate), "yyyy-MM-dd") & "#"
            rset.OpenReadWrite(sRequete, Me.Db)
            cpt = 0
            Do Until rset.EOF
                cpt = cpt + 1
                rset.SetStr("Cat", "Vet")
                rset.Update()
                rset.MoveNext()
            Loop
            MsgBox(CStr(cpt) & " joueurs ont été transformés en vétérans")
            Veterans = True

        Catch ex As Exception
            If rset.State = ADODB.ObjectStateEnum.adStateOpen Then rset.CancelUpdate()
            MsgBox(ex.Message)
        Finally
            rset.CloseIfOpen()
            rset = Nothing
        End Try
    End Function

    '****************************************************************************************************
    '* MODULE......: TournoiCalcul.ListesXXX
    '*
    '* ROLE........: Creation des documents, ouverture du navigateur 
    '*  Telechargement sur le serveur WEb
    '*
    '* ARGUMENTS...: TournoiNom, Lieu, DAte Debut, Date Fin
    '*
    '****************************************************************************************************

    Public Sub ListesParticipants(ByVal TournoiNom As String, ByVal CurrentRd As Integer, ByVal Filtre As FiltreType, ByVal Tri As TriByType, _
        ByVal Rupture As RuptureType, ByRef Ruptures() As Integer, ByVal AvecTournoi As Boolean, ByVal FormatPointage As Boolean)

        ' Builds the participant list. For a tournament it first refreshes scores and pairing
        ' numbers for CurrentRd; then it loads J with the filter, sets the group keys with
        ' EcrireRupture and sorts within the groups. The file is <database name>Ls.htm, or
        ' <database name>Pointage.htm for the check-in format. It is opened in the browser, and
        ' only the list, not the check-in sheet, is uploaded. Any failing step ends the sub
        ' without a file.
        Dim Fichier As String

        If Me.CalculType = ObjPapiType.ObjPapiTournoi Then
            If Not Me.CalculerPts(CurrentRd) Then Exit Sub
            If Not Me.CalculerNrApp(CurrentRd) Then Exit Sub
        End If
        If Not Me.LireJrs(Filtre, CurrentRd, Me.ClassElo) Then Exit Sub

        Me.J.EcrireRupture(Rupture, Ruptures)
        Select Case Tri
            Case TriByType.TriByNom
                Me.J.SortByNom()
            Case TriByType.TriByElo
                ' Sorting on Rupture first keeps each group together; the second field orders the
                ' players within a group.
                Me.J.SortByField("Rupture", TriSensType.Decroissant, "Elo")
            Case TriByType.TriByRef
                Me.J.SortByField("Rupture", TriSensType.Croissant, "Ref")
            Case TriByType.TriByClassement
                Me.J.SortByPlace()
            Case TriByType.TriByAppariement
                Me.J.SortByField("Rupture", TriSensType.Croissant, "Nr")
            Case TriByType.TriByFederation
                Me.J.SortByField("Rupture", TriSensType.Croissant, "Federation")
            Case TriByType.TriByLigue
                Me.J.SortByField("Rupture", TriSensType.Croissant, "Ligue")
        End Select

        'ne pas sauvegarder les données sur le serveur WEB si FormatPointage
        If Not FormatPointage Then
            Fichier = Path.GetDirectoryName(Me.Db.Server) & "\" & Path.GetFileNameWithoutExtension(Me.Db.Server) & "Ls.htm"
            Listes.Participants(Fichier, TournoiNom, Me.J, Me.ClassElo, AvecTournoi)
        Else
            Fichier = Path.GetDirectoryName(Me.Db.Server) & "\" & Path.GetFileNameWithoutExtension(Me.Db.Server) & "Pointage.htm"
            Listes.Pointage(Fichier, TournoiNom, Me.J, Me.ClassElo, AvecTournoi)
        End If
        Shell(Navigator & " """ & Fichier & """", AppWinStyle.NormalFocus)
        If FTPAutomatique And Not FormatPointage Then Me.TelechargerDocument(Fichier, "Ls")
    End Sub

    ''' <summary>
    ''' Writes the pairing or result sheet of round CurrentRd to &lt;database name&gt;NN.htm. Scores
    ''' from before the round are recomputed and every board renumbered first, because the sheet
    ''' reads them from the database. The title becomes 'Résultats' once the round is finished.
    ''' AvecMatch is set for accelerated systems before round NbrRondes - 1 and for Haley before
    ''' round 4.
    ''' </summary>
    Public Sub ListesAppariementsParTable(ByVal TournoiNom As String, ByVal CurrentRd As Integer, ByVal AvecNr As Boolean, ByVal TriOrder As TriByType)
        Dim AvecMatch As Boolean = False
        Dim Titre As String
        Dim RoundSt As RoundStateType

        Titre = "Appariements"
        If (Left(Me.Pairing, 8) = "Accéléré" And CurrentRd < Me.NbrRondes - 1) Or _
            (Me.Pairing = "Haley" And CurrentRd < 4) Then AvecMatch = True

        RoundSt = Me.RoundInfo(CurrentRd)
        If RoundSt = RoundStateType.RoundStateTermine Then Titre = "Résultats"
        Titre = Titre & " de la ronde " & CurrentRd

        Me.CalculerPts(CurrentRd - 1)
        Me.CalculerBoard(CurrentRd, Me.NbrJr, True)

        Dim fichier As String = System.IO.Path.GetDirectoryName(Me.Db.Server) & "\" & _
            System.IO.Path.GetFileNameWithoutExtension(Me.Db.Server) & Format(CurrentRd, "00") & ".htm"
        Listes.PairingsTables(fichier, TournoiNom, Me.Db, CurrentRd, TriOrder, Me.ClassElo, AvecNr, AvecMatch, Titre)
        Shell(Navigator & " """ & fichier & """", AppWinStyle.NormalFocus)
        If FTPAutomatique Then Me.TelechargerDocument(fichier, Format(CurrentRd, "00"))
    End Sub

    ''' <summary>
    ''' Prepares scores and boards the same way as the table sheet, then writes &lt;database
    ''' name&gt;NNAlpha.htm. This sheet is not uploaded.
    ''' </summary>
    Public Sub ListesAppariementsAlpha(ByVal TournoiNom As String, ByVal CurrentRd As Integer, ByVal AvecNr As Boolean, ByVal TriOrder As TriByType)
        Dim fichier As String

        fichier = System.IO.Path.GetDirectoryName(Me.Db.Server) & "\" & _
            System.IO.Path.GetFileNameWithoutExtension(Me.Db.Server) & _
            Format(CurrentRd, "00") & "Alpha.htm"

        Me.CalculerPts(CurrentRd - 1)
        Me.CalculerBoard(CurrentRd, Me.NbrJr, True)
        Listes.PairingsAlpha(fichier, TournoiNom, Me.Db, CurrentRd, TriOrder, Me.ClassElo)
        Shell(Navigator & " """ & fichier & """", AppWinStyle.NormalFocus)
    End Sub

    ''' <summary>
    ''' Writes the round-robin schedule for NbrRondes rounds to &lt;database name&gt;Pairing.htm
    ''' without recomputing anything first.
    ''' </summary>
    Public Sub ListesAppariementsBerger(ByVal TournoiNom As String)
        Dim Fichier As String

        Fichier = System.IO.Path.GetDirectoryName(Me.Db.Server) & "\" & _
           System.IO.Path.GetFileNameWithoutExtension(Me.Db.Server) & "Pairing.htm"
        Listes.PairingsBerger(Fichier, TournoiNom, Me.Db, Me.NbrRondes, Me.ClassElo)
        Shell(Navigator & " """ & Fichier & """", AppWinStyle.NormalFocus)
        If FTPAutomatique Then Me.TelechargerDocument(Fichier, "Pairing")
    End Sub

    ''' <summary>
    ''' Writes the standings. If CurrentRd is not finished, the round before it is used. Scores,
    ''' players, tie-breaks and, with AvecPerf, performance estimates are then computed in that
    ''' order before sorting by place. Any failing step ends the sub without a file.
    ''' </summary>
    Public Sub ListesClassement(ByVal TournoiNom As String, ByVal CurrentRd As Integer, ByVal Rupture As RuptureType, ByRef Ruptures() As Integer)
        Dim Fichier As String

        If Me.RoundInfo(CurrentRd) <> RoundStateType.RoundStateTermine Then CurrentRd = CurrentRd - 1
        If Not Me.CalculerPts(CurrentRd) Then Exit Sub
        If Not Me.LireJrs() Then Exit Sub
        If Not Me.CalculerDep(CurrentRd) Then Exit Sub
        If AvecPerf = True Then
            If Not Me.CalculerEstimation(CurrentRd) Then Exit Sub
        End If
        Me.J.EcrireRupture(Rupture, Ruptures)
        Me.J.SortByPlace()

        Fichier = System.IO.Path.GetDirectoryName(Me.Db.Server) & "\" & _
                System.IO.Path.GetFileNameWithoutExtension(Me.Db.Server) & "Cl.htm"
        Listes.Classement(Fichier, TournoiNom, CurrentRd, Me.J, Me.ClassElo, Me.Dep, AvecPerf)
        Shell(Navigator & " """ & Fichier & """", AppWinStyle.NormalFocus)
        If FTPAutomatique Then Me.TelechargerDocument(Fichier, "Cl")
    End Sub

    ''' <summary>
    ''' Festival standings, read from the totals written by CalculerFestivalPts, with group bounds 0
    ''' and 3000. 'Somme des Points' sorts Pts downwards, 'A la Place' sorts Place upwards and 'Dans
    ''' les x Premiers' sorts Place downwards, matching how each method builds Place.
    ''' </summary>
    Public Sub ListesClassementFestival(ByVal TournoiNom As String, ByVal Methode As String, ByVal Rupture As RuptureType)
        Dim Fichier As String

        Me.LireJrs()
        Me.J.EcrireRupture(Rupture, New Integer() {0, 3000})
        Select Case Methode
            Case "Somme des Points"
                Me.J.SortByField("Rupture", TriSensType.Decroissant, "Pts")
            Case "A la Place"
                Me.J.SortByField("Rupture", TriSensType.Croissant, "Place")
            Case "Dans les x Premiers"
                Me.J.SortByField("Rupture", TriSensType.Decroissant, "Place")
        End Select
        Fichier = System.IO.Path.GetDirectoryName(Me.Db.Server) & "\" & _
            System.IO.Path.GetFileNameWithoutExtension(Me.Db.Server) & "Cl.htm"
        Listes.ClassementFestival(Fichier, TournoiNom, Me.J, Me.ClassElo, Methode)
        Shell(Navigator & " """ & Fichier & """", AppWinStyle.NormalFocus)
        If FTPAutomatique Then Me.TelechargerDocument(Fichier, "Cl")
    End Sub

    ''' <summary>
    ''' Team standings. For a tournament, players are ranked by place after the usual score and
    ''' tie-break steps. Otherwise they are ranked by Pts or Place according to ClassementMethode,
    ''' and the places are written by EcrirePlace. J is then sorted by the team field before being
    ''' read into Equipes. Teams are sorted ascending for 'A la Place' and descending otherwise.
    ''' </summary>
    Public Sub ListesClassementParEquipe(ByVal TournoiNom As String, ByVal fieldEquipeNom As String, ByVal CurrentRd As Integer, _
            ByVal ClassementMethode As String, ByVal ClassementNbrMini As Integer, ByVal ClassementPlaceMaxi As Integer)

        If Me.CalculType = ObjPapiType.ObjPapiTournoi Then
            If Me.RoundInfo(CurrentRd) <> General.RoundStateType.RoundStateTermine Then CurrentRd = CurrentRd - 1
            If Not Me.CalculerPts(CurrentRd) Then Exit Sub
        End If

        If Not Me.LireJrs() Then Exit Sub

        If Me.CalculType = ObjPapiType.ObjPapiTournoi Then
            Me.CalculerDep(CurrentRd)
        End If

        If Me.CalculType = ObjPapiType.ObjPapiTournoi Then
            Me.J.SortByPlace()
        Else
            ' Any method name ending in 'Points' ranks players by Pts descending; the others rank
            ' by Place ascending.
            If Right(ClassementMethode, 6) = "Points" Then
                J.SortByField("Pts", TriSensType.Decroissant, "")
            Else
                J.SortByField("Place", TriSensType.Croissant, "")
            End If
            Me.J.EcrirePlace()
        End If
        Me.J.SortByField(fieldEquipeNom, TriSensType.Croissant, "")

        Dim Ek As New Equipe.Equipes(Me.Db, fieldEquipeNom, Me.ClassElo, ClassementMethode, ClassementNbrMini, ClassementPlaceMaxi)
        Ek.LireFromJrs(Me.J.Jrs)
        Ek.CalculerClassement()

        Dim defaut As General.TriSensType = General.TriSensType.Decroissant
        If ClassementMethode = "A la Place" Then defaut = General.TriSensType.Croissant
        Array.Sort(Ek.Ek, Equipe.EquipeClass.CompareParPts(defaut))

        Dim Fichier As String = System.IO.Path.GetDirectoryName(Me.Db.Server) & "\" & _
                System.IO.Path.GetFileNameWithoutExtension(Me.Db.Server) & "ClEquipes.htm"
        Listes.ClassementEquipes(Fichier, TournoiNom, Ek, fieldEquipeNom, ClassementMethode)
        Shell(Navigator & " """ & Fichier & """", AppWinStyle.NormalFocus)
    End Sub

    ''' <summary>
    ''' Writes the cross table. For 'Toute Ronde' it computes the FIDE category and writes a Berger
    ''' grid to &lt;database name&gt;Berger.htm; otherwise it writes an American grid to
    ''' &lt;database name&gt;Ga.htm. Round 0 is kept as it is, and a later unfinished round falls
    ''' back by one. MoyenneElo and NbrJr given to the Berger grid are the values TournoiInfos last
    ''' stored.
    ''' </summary>
    Public Sub ListesGrille(ByVal TournoiNom As String, ByVal CurrentRd As Integer, ByVal TournoiLieu As String)
        Dim fichier As String
        Dim grilleName As String = "Ga"

        If Me.Genre = "Toute Ronde" Then grilleName = "Berger"

        If CurrentRd > 0 Then
            If Me.RoundInfo(CurrentRd) <> General.RoundStateType.RoundStateTermine Then CurrentRd = CurrentRd - 1
        End If

        If Not Me.CalculerPts(CurrentRd) Then Exit Sub

        If Not Me.LireJrs() Then Exit Sub

        If Not Me.CalculerDep(CurrentRd) Then Exit Sub

        If AvecPerf = True Then
            If Not Me.CalculerEstimation(CurrentRd) Then Exit Sub
        End If

        If Me.Genre = "Toute Ronde" Then
            If Not Me.CalculerFIDECat Then Exit Sub

            fichier = System.IO.Path.GetDirectoryName(Me.Db.Server) & "\" & _
                         System.IO.Path.GetFileNameWithoutExtension(Me.Db.Server) & grilleName & ".htm"
            Listes.GrilleBerger(fichier, TournoiNom, TournoiLieu, Me.MoyenneElo, CurrentRd, Me.Db, Me.ClassElo, Me.NbrRondes, Me.NbrJr, Me.Dep, Me.J, Me.FideCat, Me.FideCatFeminin)
        Else
            fichier = System.IO.Path.GetDirectoryName(Me.Db.Server) & "\" & _
                         System.IO.Path.GetFileNameWithoutExtension(Me.Db.Server) & grilleName & ".htm"
            Listes.GrilleAmericaine(fichier, TournoiNom, CurrentRd, Me.ClassElo, Me.Dep, Me.J, AvecPerf)
        End If

        Shell(Navigator & " """ & fichier & """", AppWinStyle.NormalFocus)
        If FTPAutomatique Then Me.TelechargerDocument(fichier, grilleName)
    End Sub

    ''' <summary>
    ''' Writes FIDE performances for the last finished round to &lt;database name&gt;Fide.htm. Only
    ''' scores, players and estimates are computed; tie-breaks are not needed here.
    ''' </summary>
    Public Sub ListesPerfsFide(ByVal TournoiNom As String, ByVal CurrentRd As Integer)
        Dim Fichier As String

        If Me.RoundInfo(CurrentRd) <> RoundStateType.RoundStateTermine Then CurrentRd = CurrentRd - 1
        If Not Me.CalculerPts(CurrentRd) Then Exit Sub
        If Not Me.LireJrs() Then Exit Sub
        If Not Me.CalculerEstimation(CurrentRd) Then Exit Sub

        Fichier = System.IO.Path.GetDirectoryName(Me.Db.Server) & "\" & _
            System.IO.Path.GetFileNameWithoutExtension(Me.Db.Server) & "Fide.htm"
        Listes.PerfsFide(Fichier, TournoiNom, CurrentRd, Me.J.Jrs)
        Shell(Navigator & " """ & Fichier & """", AppWinStyle.NormalFocus)
        If FTPAutomatique Then Me.TelechargerDocument(Fichier, "Fide")
    End Sub

    ''' <summary>
    ''' Writes the card of player JrRef to &lt;database name&gt;Fich&lt;JrRef&gt;.htm, refreshing
    ''' pairing numbers for CurrentRd before J is reloaded.
    ''' </summary>
    Friend Sub ListeFiches(ByVal TournoiNom As String, ByVal Lieu As String, _
        ByVal DateDebut As Date, ByVal DateFin As Date, ByVal Format As Listes.FormatFicheType, _
        CurrentRd As Integer, ByVal JrRef As Integer)

        Dim Fichier As String

        Fichier = System.IO.Path.GetDirectoryName(Me.Db.Server) & "\" & _
                System.IO.Path.GetFileNameWithoutExtension(Me.Db.Server) & "Fich" & JrRef & ".htm"
        If Not Me.CalculerNrApp(CurrentRd) Then Exit Sub
        Me.LireJrs()
        Listes.FicheJoueur(Fichier, TournoiNom, Lieu, DateDebut, DateFin, Me.NbrRondes, Me.ClassElo, Me.J, JrRef, Format)
        Shell(Navigator & " """ & Fichier & """", AppWinStyle.NormalFocus)
    End Sub

    ''' <summary>
    ''' Writes the statistics page to &lt;database name&gt;Stats.htm, built by Listes.Statistiques
    ''' from the database.
    ''' </summary>
    Public Sub ListesStatistiques(ByVal TournoiNom As String)
        Dim Fichier As String

        Fichier = System.IO.Path.GetDirectoryName(Me.Db.Server) & "\" & _
            System.IO.Path.GetFileNameWithoutExtension(Me.Db.Server) & "Stats.htm"
        Listes.Statistiques(Fichier, Me.Db, Me.ClassElo, TournoiNom)
        Shell(Navigator & " """ & Fichier & """", AppWinStyle.NormalFocus)
        If FTPAutomatique Then Me.TelechargerDocument(Fichier, "Stats")
    End Sub

    ''' <summary>
    ''' Produces the full set of documents. Unless only the current round is wanted, it first writes
    ''' the presentation page &lt;database name&gt;.htm. Then come the standings, the cross table
    ''' and the FIDE performances. Last come either the current and previous round sheets, or every
    ''' round's sheet followed by participants and statistics. Each document is opened in the
    ''' browser and uploaded when FTPAutomatique is set. Errors are swallowed.
    ''' </summary>
    Public Sub ListesTousDocuments(ByVal TournoiNom As String, ByVal TournoiLieu As String, ByVal CurrentRd As Integer, _
        ByVal DateDebut As Date, ByVal DateFin As Date, _
        ByVal FormatPresentation As PresentationType)

        Try
            Dim fichier As String = System.IO.Path.GetDirectoryName(Me.Db.Server) & "\" & _
                    System.IO.Path.GetFileNameWithoutExtension(Me.Db.Server) & ".htm"
            If FormatPresentation <> PresentationType.RondeEnCours Then
                Listes.Presentation(fichier, TournoiNom, Me.Genre, Me.NbrRondes, DateDebut, DateFin)
                If FTPAutomatique Then Me.TelechargerDocument(fichier, "")
            End If
            ' PresentationSeule stops after showing the presentation page.
            If FormatPresentation = PresentationType.PresentationSeule Then
                Shell(Navigator & " """ & fichier & """", AppWinStyle.NormalFocus)
                Exit Sub
            End If

            Dim i As Integer
            ' The group bounds 0 and 3000 with ByNone are the same setting the festival standings
            ' use.
            Dim Ruptures(1) As Integer
            Ruptures(0) = 0
            Ruptures(1) = 3000
            Me.ListesClassement(TournoiNom, CurrentRd, RuptureType.ByNone, Ruptures)

            Me.ListesGrille(TournoiNom, CurrentRd, TournoiLieu)

            Me.ListesPerfsFide(TournoiNom, CurrentRd)

            If FormatPresentation = PresentationType.RondeEnCours Then
                If CurrentRd > 1 Then
                    Me.ListesAppariementsParTable(TournoiNom, CurrentRd - 1, False, TriByType.TriByNom)
                End If
                Me.ListesAppariementsParTable(TournoiNom, CurrentRd, False, TriByType.TriByNom)
            Else
                ' Every round from 1 to NbrRondes gets a sheet, including rounds not yet paired.
                For i = 1 To Me.NbrRondes
                    Me.ListesAppariementsParTable(TournoiNom, i, False, TriByType.TriByNom)
                Next
                ' Each sheet above left scores and boards at its own round, so both are recomputed
                ' for CurrentRd before the participant list.
                Me.CalculerPts(CurrentRd)
                Me.CalculerBoard(CurrentRd, Me.NbrJr, True)
                Me.ListesParticipants(TournoiNom, CurrentRd, FiltreType.FiltreNone, TriByType.TriByNom, RuptureType.ByNone, Ruptures, False, False)
                Me.ListesStatistiques(TournoiNom)
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Uploads a generated file. It is first copied over a new temporary file, and that copy is
    ''' sent through FTPData to the remote path computed from RemoteExtension, e.g. 'Cl' for
    ''' standings. FTPData must be set before any upload, since it is not created in this class.
    ''' </summary>
    Public Sub TelechargerDocument(ByVal FilePath As String, ByVal RemoteExtension As String)
        Dim source As String = System.IO.Path.GetTempFileName()
        File.Copy(FilePath, source, True)
        Dim destination As String = Me.FTPData.CalculRemotePath(RemoteExtension)
        Me.FTPData.PutFiles(source, destination)
    End Sub

    Public WithEvents FTPData As FTP

    Public Const SEUIL_PROTECTION As Integer = 5

    ''' <summary>
    ''' The connection shared by every query. Its Server path also gives the folder and base name of
    ''' every generated file.
    ''' </summary>
    Private Db As DbConnect

    ''' <summary>
    ''' The values 'Suisse', 'Toute Ronde' and 'Festival' are compared here to choose between code
    ''' paths.
    ''' </summary>
    Private Genre As String
    ''' <summary>
    ''' Compared with 'Accéléré Dégressif', 'Accéléré Niçois', 'Haley' and the 'Accéléré' prefix to
    ''' decide bonuses and thresholds.
    ''' </summary>
    Private Pairing As String
    ''' <summary>
    ''' Name of the rating column, spliced into SQL and used when reading players, such as 'Elo' or
    ''' 'Rapide'.
    ''' </summary>
    Private ClassElo As String
    Private NbrRondes As Integer
    ''' <summary>
    ''' Index 0 is the strong-group threshold and index 1 the median-group threshold; index 1 stays
    ''' 0 for Haley.
    ''' </summary>
    Private EloBase(1) As Integer
    ''' <summary>
    ''' Tie-break method names in slot order, matched by name in CalculerDep.
    ''' </summary>
    Private Dep(2) As String
    ''' <summary>
    ''' The first four letters choose the grouping field, and an ending of 'absolue' or 'relative'
    ''' chooses the protection mode.
    ''' </summary>
    Private Protection As String
    Private CalculType As ObjPapiType

    Friend NbrJr As Integer = 0              'Nombre de joueurs dans le tournoi
    ''' <summary>
    ''' These three counters are set by RoundInfo for the last round it examined.
    ''' </summary>
    Friend NbrNonApparies As Integer = 0     'Nombre de joueurs en instance d'appariement
    Friend NbrApparies As Integer = 0        'Nombre de joueur appariés
    Friend NbrSansRes As Integer = 0         'NOmbre d'appariés non terminés
    Friend MoyenneElo As Integer = 0         'Moyenne Elo des Joueurs

    ''' <summary>
    ''' Indexed by Pts in half-points, from 0 to 48, and filled by CalculerLevelPerf.
    ''' </summary>
    Public PtsLevel(48) As Single            'Level perf pour chaque pts

    ''' <summary>
    ''' In-memory player list indexed by Ref after LireJrs, shared by the tie-break, estimate,
    ''' write-back and list methods.
    ''' </summary>
    Public J As New Joueurs

    ''' <summary>
    ''' Set by CalculerFIDECat; stays 0 while the average is not above 2250.
    ''' </summary>
    Public FideCat As Integer                'Catégorie Fide du tournoi
    Public FideCatFeminin As Integer         'Catégorie Fideo du tournoi Feminin
    ''' <summary>
    ''' Set only by IsInternational.
    ''' </summary>
    Public IsFide As Boolean                 'Le tournoi est de niveau Fide

End Class
