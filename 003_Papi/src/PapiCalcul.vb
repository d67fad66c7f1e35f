' Computes tournament and festival results on the JOUEUR table and turns them into document files,
' which are opened in the configured browser and may also be uploaded. PapiBasicCalcul owns the
' connection and the in-memory player array J.Jrs, which LireJrs rebuilds with each player at the
' index equal to its Ref. FestivalCalcul folds up to 24 per-tournament results into one total per
' player. TournoiCalcul recomputes points, pairing numbers, boards, float letters and protection
' groups before handing a round to Pairings or Berger, then derives tiebreaks, performance
' estimates and norm scores for the standings. Database columns are the shared state: the Pts,
' PtF, Nr, Flotteur and ClubRef that one method writes are read by the next, so the call order
' inside each list and pairing method matters.
Imports System.IO

Public Module PapiCalcul

#Region "Classes"
    ''' <summary>
    ''' The constructors of TournoiCalcul map the setting texts "Suisse" and "Toute Ronde" to these
    ''' members; any other text leaves the field at 0, which matches neither member.
    ''' </summary>
    Public Enum PairingGenreType
        Suisse = 1
        TouteRonde = 2
    End Enum

    ''' <summary>
    ''' Mapped from the pairing setting texts "Standard", "Haley", "Accéléré Dégressif", "Accéléré
    ''' Niçois" and "Berger". SAD, Nicois and Haley drive the PtF bonuses in CalculerPts and the
    ''' thresholds asked for in CalculerSeuilAcceleration.
    ''' </summary>
    Public Enum PairingMethodeType
        Standard = 1
        Haley = 2
        SAD = 3
        Nicois = 4
        Berger = 5
    End Enum

    ''' <summary>
    ''' Shared base for festivals and tournaments: holds the connection and the calculation kind,
    ''' loads players into J and writes the common list documents. Each document is named after the
    ''' database file with a suffix.
    ''' </summary>
    Public Class PapiBasicCalcul
        ''' <summary>
        ''' Db.Server is handled as a file path, and every document is written in its folder under
        ''' its base name.
        ''' </summary>
        Protected Db As DbConnect
        ''' <summary>
        ''' Festival adds the tournament-name join in LireJrs, Tournoi sets Exempt to 1, and
        ''' ListesStatistiques passes the value on.
        ''' </summary>
        Protected CalculType As General.ObjPapiType
        ''' <summary>
        ''' Exclusive lower bound on Ref in LireJrs and Infos. It is 1 for a tournament, so the Ref
        ''' 1 row is never read into J, and 0 otherwise.
        ''' </summary>
        Protected Exempt As Integer
        ''' <summary>
        ''' Filled only by Infos. TournoiCalcul passes it to CalculerBoard, the grids and the FIDE
        ''' export, and uses it in the norm tests, so it stays 0 unless Infos has run.
        ''' </summary>
        Friend NbrJr As Integer = 0
        ''' <summary>
        ''' Average of the ClassElo column, set by Infos. CalculerFIDECat overwrites it when the
        ''' event qualifies, and it is printed on the round-robin grid.
        ''' </summary>
        Friend MoyenneElo As Integer = 0
        ''' <summary>
        ''' Name of the rating column. It is pasted into SQL text (Avg, ORDER BY and TOP queries),
        ''' so it must be a real JOUEUR column name. TournoiCalcul reads it from INFO or from its
        ''' constructor; FestivalCalcul fixes it to Elo.
        ''' </summary>
        Friend ClassElo As String
        ''' <summary>
        ''' After LireJrs, J.Jrs(r) is the player whose Ref is r. Slots with no matching row stay
        ''' Nothing, and every loop over Jrs checks for that.
        ''' </summary>
        Public J As New Joueurs
        ''' <summary>
        ''' Average rating per points total, indexed by Pts from 0 to 48 and filled by
        ''' CalculerLevelPerf. Players with Fide "E" take their Perf from this table, so their Pts
        ''' must lie within that range.
        ''' </summary>
        Public PtsLevel(48) As Single
        ''' <summary>
        ''' Must be assigned before any upload; TelechargerDocument is its only user.
        ''' </summary>
        Public FTPData As FTP

        ''' <summary>
        ''' Sets Exempt from the kind: a tournament skips the Ref 1 row when reading players, and
        ''' other kinds read every positive Ref.
        ''' </summary>
        Public Sub New(ByVal Db As DbConnect, ByVal calculType As General.ObjPapiType)
            Me.Db = Db
            Me.CalculType = calculType
            If calculType = General.ObjPapiType.Tournoi Then
                Exempt = 1
            Else
                Exempt = 0
            End If
        End Sub

        ''' <summary>
        ''' Leaves Db unset and Exempt at 0.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Counts the players that LireJrs would read (Ref above Exempt) into NbrJr and averages
        ''' their ClassElo column into MoyenneElo. Any error, such as ClassElo not yet being set, is
        ''' swallowed and the previous values remain.
        ''' </summary>
        Public Sub Infos()
            Dim Rs As New XRecordset
            Try
                Rs.OpenReadOnly("SELECT Count(Ref) AS Nbr, Avg(" & ClassElo & ") AS MoyenneElo From JOUEUR WHERE Ref > " & Exempt, Db)
                NbrJr = Rs.GetInt("Nbr")
                MoyenneElo = Rs.GetInt("MoyenneElo")
            Catch ex As Exception
            Finally
                Rs.CloseIfOpen()
                Rs = Nothing
            End Try
        End Sub

        ''' <summary>
        ''' Rebuilds J.Jrs from JOUEUR, putting each player at the index equal to its Ref, and
        ''' resets every Rupture to 1. The ClassElo parameter hides the field: a call with no
        ''' arguments reads ratings from the Elo column, whatever the field holds. Any error returns
        ''' False and leaves J.Jrs partly filled.
        ''' </summary>
        Public Function LireJrs(Optional ByRef Filtre As TriModule.TriClass = Nothing, Optional ByVal Round As Integer = 0, Optional ByVal ClassElo As String = "Elo") As Boolean
            Dim RefJr As Integer
            Dim Rs As New XRecordset
            ' An empty result leaves a one-slot array holding Nothing, and the method still
            ' returns True.
            ReDim J.Jrs(0)
            Try
                Dim Sql As Object = "SELECT * FROM JOUEUR WHERE Ref>" & Exempt
                If CalculType = General.ObjPapiType.Festival Then
                    ' Festival players carry their tournament's name through the left join; a
                    ' player with no TOURNOI row is still read, with no TournoiNom.
                    Sql = "SELECT JOUEUR.*, TOURNOI.Nom As TournoiNom FROM JOUEUR LEFT JOIN TOURNOI ON JOUEUR.TournoiRef=TOURNOI.Ref WHERE JOUEUR.Ref>" & Exempt
                End If
                ' The filter object's default member is called with the round and the rating
                ' column. Its text is appended straight after the Ref condition and before the
                ' ORDER BY.
                If Not Filtre Is Nothing Then Sql = Sql & Filtre(Round, ClassElo)
                ' Descending Ref order makes the first row carry the highest Ref, so the array can
                ' be sized once before the loop.
                Sql = Sql & " ORDER BY JOUEUR.Ref DESC"
                Rs.OpenReadOnly(Sql, Db)
                If Not Rs.EOF Then
                    ' If the highest Ref read is 37, Jrs spans 0 to 37. Index 0, index 1 in
                    ' tournaments, and any Ref that was filtered out or absent stay Nothing.
                    ReDim J.Jrs(Rs.GetInt("Ref"))
                    While Not Rs.EOF
                        RefJr = Rs.GetInt("Ref")
                        J.Jrs(RefJr) = New Jr
                        J.Jrs(RefJr).Read(Rs, ClassElo)
                        ' Unrated (Fide "E") players get the average rating of everyone on the
                        ' same points. Unless CalculerLevelPerf has filled PtsLevel on this
                        ' instance, the value read is 0.
                        If J.Jrs(RefJr).Fide = "E" Then
                            J.Jrs(RefJr).Perf = PtsLevel(J.Jrs(RefJr).Pts)
                        End If
                        ' Every player starts in break group 1; EcrireRupture reassigns the groups
                        ' afterwards when a list needs them.
                        J.Jrs(RefJr).Rupture = 1
                        Rs.MoveNext()
                    End While
                End If
                Return True
            Catch ex As Exception
                Return False
            Finally
                If Not Rs Is Nothing Then Rs.CloseIfOpen()
                Rs = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Builds team standings from players already loaded in J, so the overriding method must
        ''' have read and placed them first. Players are grouped by the team column, handed to
        ''' Equipes, ranked, sorted and written to the ClEquipes document. That document is opened
        ''' but not uploaded.
        ''' </summary>
        Public Overridable Sub ListesClassementParEquipe(ByVal TournoiNom As String, ByVal fieldEquipeNom As String, ByVal currentRd As Integer, ByVal ClassementMethode As String, ByVal ClassementNbrMini As Integer, ByVal ClassementPlaceMaxi As Integer)
            J.SortByField(fieldEquipeNom, General.TriSensType.Croissant, "")

            Dim equipes As New [Equipe].Equipes(Me.Db, fieldEquipeNom, Me.ClassElo, ClassementMethode, ClassementNbrMini, ClassementPlaceMaxi)
            equipes.LireFromJrs(J.Jrs)
            equipes.CalculerClassement()

            ' Under "A la Place" a smaller total is better, so teams are sorted ascending; every
            ' other method sorts them by descending points.
            Dim trisens As General.TriSensType = General.TriSensType.Decroissant
            If ClassementMethode = "A la Place" Then
                trisens = Papi.General.TriSensType.Croissant
            End If

            Array.Sort(equipes.Ek, Equipe.EquipeClass.CompareParPts(trisens))

            ' All document names follow this pattern: the folder and base name of Db.Server, a
            ' suffix, and the current document extension. With a database at D:\Data\Open.mdb and
            ' extension htm, this gives D:\Data\OpenClEquipes.htm.
            Dim nomFichier As String = Path.GetDirectoryName(Db.Server) & "\" & Path.GetFileNameWithoutExtension(Db.Server) & "ClEquipes." & NetDoc.CurrentNetDoc.Extension
            Listes.ClassementEquipes(nomFichier, TournoiNom, equipes, fieldEquipeNom, ClassementMethode)
            ' The file name is wrapped in quotes so that a path with spaces reaches the browser as
            ' one argument. Shell returns without waiting for the window.
            Shell(General.Navigator & " """ & nomFichier & """", AppWinStyle.NormalFocus)
        End Sub

        ''' <summary>
        ''' Writes the participant list or the check-in sheet for the players that pass Filtre.
        ''' Breaks are written before sorting because most sort choices pass Rupture as their first
        ''' key. Tri.Index chooses the order; an index outside 0 to 6 keeps the order left after
        ''' EcrireRupture.
        ''' </summary>
        Public Overridable Sub ListesParticipants(ByVal TournoiNom As String, ByVal CurrentRd As Integer, ByVal Filtre As TriModule.TriClass, ByVal Tri As TriModule.TriClass, ByVal Rupture As TriModule.TriClass, ByRef Ruptures() As Integer, ByVal AvecTournoi As Boolean, ByVal FormatPointage As Boolean)
            ' Reads with the instance's ClassElo rather than the Elo default, so both the filter
            ' and the ratings use the configured column.
            If Not LireJrs(Filtre, CurrentRd, ClassElo) Then Exit Sub
            J.EcrireRupture(Rupture, Ruptures)
            Select Case Tri.Index
                Case 0 'Alpha
                    J.SortByNom()
                Case 1 'Elo
                    J.SortByField("Rupture", General.TriSensType.Decroissant, "Elo")
                Case 2 'Ref
                    J.SortByField("Rupture", General.TriSensType.Croissant, "Ref")
                Case 3 'Place
                    J.SortByPlace()
                Case 4 'Numero
                    J.SortByField("Rupture", General.TriSensType.Croissant, "Nr")
                Case 5 'Federation
                    J.SortByField("Rupture", General.TriSensType.Croissant, "Federation")
                Case 6 'Ligue
                    J.SortByField("Rupture", General.TriSensType.Croissant, "Ligue")
            End Select
            Dim NomFichier As String
            ' FormatPointage switches from the list file (suffix Ls) to the check-in file (suffix
            ' Pointage); only the list is uploaded.
            If Not FormatPointage Then
                NomFichier = Path.GetDirectoryName(Db.Server) & "\" & Path.GetFileNameWithoutExtension(Db.Server) & "Ls." & NetDoc.CurrentNetDoc.Extension
                Listes.Participants(NomFichier, TournoiNom, J, ClassElo, AvecTournoi)
            Else
                NomFichier = Path.GetDirectoryName(Db.Server) & "\" & Path.GetFileNameWithoutExtension(Db.Server) & "Pointage." & NetDoc.CurrentNetDoc.Extension
                Listes.Pointage(NomFichier, TournoiNom, J, ClassElo, AvecTournoi)
            End If
            Shell(General.Navigator & " """ & NomFichier & """", AppWinStyle.NormalFocus)

            If General.FTPAutomatique And (Not FormatPointage) Then
                TelechargerDocument(NomFichier, "Ls")
            End If
        End Sub

        ''' <summary>
        ''' Listes.Statistiques builds this document from the database itself, so no prior LireJrs
        ''' is needed.
        ''' </summary>
        Public Sub ListesStatistiques(ByVal TournoiNom As String)
            Dim NomFichier As String
            NomFichier = Path.GetDirectoryName(Db.Server) & "\" & Path.GetFileNameWithoutExtension(Db.Server) & "Stats." & NetDoc.CurrentNetDoc.Extension
            Listes.Statistiques(NomFichier, Db, ClassElo, TournoiNom, CalculType)
            Shell(General.Navigator & " """ & NomFichier & """", AppWinStyle.NormalFocus)

            If General.FTPAutomatique Then
                TelechargerDocument(NomFichier, "Stats")
            End If
        End Sub

        ''' <summary>
        ''' Uploads a document through FTPData under the remote name that CalculRemotePath builds
        ''' from the suffix. The upload reads a temporary copy, not the file just given to the
        ''' browser.
        ''' </summary>
        Public Sub TelechargerDocument(ByVal FilePath As String, ByVal RemoteExtension As String)
            Dim TempFilePath As String = Path.GetTempFileName()
            ' GetTempFileName has already created an empty file at that path, so Copy must be
            ' allowed to overwrite it.
            File.Copy(FilePath, TempFilePath, True)

            Dim DatasFileName As String = FTPData.CalculRemotePath(RemoteExtension)

            FTPData.PutFiles(TempFilePath, DatasFileName)
        End Sub

#Region "Outils"
        ''' <summary>
        ''' Asks for a birth-date cut-off, defaulting to today's day and month 55 years back. Every
        ''' player born on or before that date gets Cat "Vet". An answer that is not a date,
        ''' including Cancel, returns False and changes nothing.
        ''' </summary>
        Public Function Veterans() As Boolean
            Dim Rs As New XRecordset
            Try
                Dim DateStr As String
                Dim Sql As String
                Veterans = False
                DateStr = InputBox("A partir de quelle date de Naissance ?", "Prise en compte des Vétérans", Day(Now) & "/" & Month(Now) & "/" & Year(Now) - 55)
                If IsDate(DateStr) Then
                    ' The database reads a # date literal month first, whatever the user's locale,
                    ' so the date is reformatted as MM/dd/yyyy with the invariant culture.
                    Sql = "SELECT * FROM JOUEUR WHERE NeLe<=#" & CDate(DateStr).ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
                    Rs.OpenReadWrite(Sql, Db)
                    Dim Cpt As Integer
                    Cpt = 0
                    While Not Rs.EOF
                        ' Rows are counted and updated one at a time; the count is shown in the
                        ' closing message.
                        Cpt = Cpt + 1
                        Rs.SetStr("Cat", "Vet")
                        Rs.Update()
                        Rs.MoveNext()
                    End While
                    MsgBox(Cpt & " joueurs ont été transformés en vétérans")
                    Veterans = True
                End If
            Catch ex As Exception
                ' Only the current row's pending edit is cancelled; rows updated before the error
                ' keep Cat "Vet".
                If Rs.State = ADODB.ObjectStateEnum.adStateOpen Then Rs.CancelUpdate()
                MsgBox(ex.Message)
            Finally
                Rs.CloseIfOpen()
                Rs = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Copies the pairings of odd round Rd into round Rd+1 with colours swapped. With Rd 3, a
        ''' player with Rd03Adv 12 and Rd03Cl "B" gets Rd04Adv 12 and Rd04Cl "N". Results are not
        ''' copied, and an even Rd stops with a message and returns False.
        ''' </summary>
        Public Function DupliquerRonde(ByVal Rd As Integer) As Boolean
            Dim RD_A As Integer
            Dim RD_A_Cl As String
            Dim RD_B_Cl As String
            Dim Sql As String
            Dim Rs As New XRecordset
            Try
                If Rd Mod 2 = 0 Then
                    Throw New Exception("Impossible de dupliquer une ronde paire")
                End If
                Sql = "SELECT * FROM JOUEUR"
                Rs.OpenReadWrite(Sql, Db)
                While Not Rs.EOF
                    ' Column names are built from the round with two digits, so round 3 reads
                    ' Rd03Cl and Rd03Adv.
                    RD_A_Cl = Rs.GetStr("Rd" & Format(Rd, "00") & "Cl")
                    RD_A = Rs.GetInt("Rd" & Format(Rd, "00") & "Adv")
                    ' A row with no opponent in round Rd (Adv 0) is left untouched in round Rd+1.
                    If RD_A <> 0 Then
                        RD_B_Cl = RD_A_Cl
                        ' Against the Ref 1 row the colour is copied unchanged. For any other
                        ' opponent B and N swap, and any other letter is kept.
                        If RD_A <> 1 Then
                            If RD_A_Cl = "B" Then RD_B_Cl = "N"
                            If RD_A_Cl = "N" Then RD_B_Cl = "B"
                        End If
                        Rs.SetStr("Rd" & Format(Rd + 1, "00") & "Cl", RD_B_Cl)
                        Rs.SetInt("Rd" & Format(Rd + 1, "00") & "Adv", RD_A.ToString)
                        Rs.Update()
                    End If
                    Rs.MoveNext()
                End While
                DupliquerRonde = True
            Catch ex As Exception
                ' Rows updated before the error keep their copied pairing; only the current row's
                ' pending edit is cancelled.
                If Rs.State = ADODB.ObjectStateEnum.adStateOpen Then Rs.CancelUpdate()
                MsgBox(ex.Message)
            Finally
                Rs.CloseIfOpen()
                Rs = Nothing
            End Try
        End Function
#End Region
    End Class

    ''' <summary>
    ''' Festival mode. Each JOUEUR row holds up to 24 tournament results in Trn01Pts to Trn24Pts and
    ''' Trn01Place to Trn24Place. CalculerFestivalPts folds these into Pts, Place and PtA before the
    ''' standings are listed.
    ''' </summary>
    Public Class FestivalCalcul
        Inherits PapiBasicCalcul
        Friend Sub New(ByVal db As DbConnect)
            MyBase.New(db, General.ObjPapiType.Festival)
            ClassElo = "Elo"
        End Sub
        ''' <summary>
        ''' For each player, sums the best NbrTournois point results into Pts and combines the best
        ''' places into Place according to Methode; under "Somme des Points" Place stays 0. PtA
        ''' receives the number of tournaments with a numeric points value. An error cancels the
        ''' current edit, shows the message and returns False; rows already written keep their new
        ''' values.
        ''' </summary>
        Friend Function CalculerFestivalPts(ByVal Methode As String, ByVal NbrTournois As Integer, ByVal PlaceMaxi As Integer, ByVal BonusIndiv() As Integer, ByVal GenreFestival As String) As Boolean
            Dim Rs As New XRecordset
            ' Index 0 of both arrays is never filled from a column and stays 0. The sorts and
            ' copies below work on indices 1 to 24, but LastIndexOf also sees index 0.
            Dim Rg(24), Rp(24) As Integer
            Dim Pts As Integer
            Dim Place As Integer
            Dim Bonus As Integer
            Dim i, IdxBonus As Integer
            Dim Nbr As Integer
            Try
                ' Zero tournaments to count is treated as one, and the "Festival" genre always
                ' counts all 24.
                If NbrTournois = 0 Then NbrTournois = 1
                If GenreFestival = "Festival" Then NbrTournois = 24
                Rs.OpenReadWrite("SELECT * FROM JOUEUR", Db)
                While Not Rs.EOF
                    Pts = 0
                    Place = 0
                    Nbr = 0
                    Bonus = 0
                    'récupération des données brutes
                    For i = 1 To 24
                        ' Only numeric points cells count as played, but both arrays are filled
                        ' through GetInt for all 24 columns.
                        If IsNumeric(Rs.Fields("Trn" & Format(i, "00") & "Pts").Value) Then Nbr = Nbr + 1
                        Rp(i) = Rs.GetInt("Trn" & Format(i, "00") & "Pts")
                        Rg(i) = Rs.GetInt("Trn" & Format(i, "00") & "Place")
                    Next
                    ' Sorting indices 1 to 24 ascending and then reversing them puts the best
                    ' points result at index 1, so the first NbrTournois entries are the best
                    ' ones.
                    Array.Sort(Rp, 1, 24)
                    Array.Reverse(Rp, 1, 24)
                    ' Places are sorted ascending, then the zeros are shifted out so the real
                    ' places come first. Example: 21 empty places plus places 1, 3 and 7 sort to
                    ' zeros at 0 to 21 and 1, 3, 7 at 22 to 24. LastIndexOf gives 21, Copy moves 3
                    ' entries from index 22 to index 1, and Clear zeroes 4 to 24.
                    Array.Sort(Rg, 1, 24)
                    ' If indices 1 to 24 hold no zero, the only zero is at index 0, so the result
                    ' is 0 and the copy and clear change nothing. If all 24 are zero, the result
                    ' is 24 and the whole range is cleared.
                    Dim NbrZeros As Integer = Array.LastIndexOf(Rg, 0)
                    Array.Copy(Rg, NbrZeros + 1, Rg, 1, 24 - NbrZeros)
                    Array.Clear(Rg, 25 - NbrZeros, NbrZeros)
                    'Calcul de la somme des points
                    For i = 1 To NbrTournois
                        Pts = Pts + Rp(i)
                    Next
                    Select Case Methode
                        Case "A la Place"
                            ' Place is the sum of the first NbrTournois places after the shift; a
                            ' missing place adds 0.
                            For i = 1 To NbrTournois
                                Place = Place + Rg(i)
                            Next
                        Case "Dans les x Premiers"
                            ' Each place from 1 to PlaceMaxi earns PlaceMaxi - place + 1, plus
                            ' BonusIndiv(k) when that value equals PlaceMaxi - k. BonusIndiv(0)
                            ' therefore goes to first places and BonusIndiv(1) to second places.
                            ' With PlaceMaxi 10 and BonusIndiv {5, 3}, first place scores 15,
                            ' second 12 and third 8.
                            For i = 1 To NbrTournois
                                If Rg(i) > 0 And Rg(i) <= PlaceMaxi Then
                                    Bonus = PlaceMaxi - Rg(i) + 1
                                    For IdxBonus = 0 To UBound(BonusIndiv)
                                        If Bonus = PlaceMaxi - IdxBonus Then Bonus = Bonus + BonusIndiv(IdxBonus)
                                    Next IdxBonus
                                    Place = Place + Bonus
                                End If
                            Next i
                    End Select
                    ' PtA is reused here for the count of tournaments with points; SetInt receives
                    ' the values as strings.
                    Rs.SetInt("Pts", CStr(Pts))
                    Rs.SetInt("Place", CStr(Place))
                    Rs.SetInt("PtA", CStr(Nbr))
                    Rs.Update()
                    Rs.MoveNext()
                End While
                Return True
            Catch ex As Exception
                If Rs.State = ADODB.ObjectStateEnum.adStateOpen Then Rs.CancelUpdate()
                MsgBox(ex.Message)
                Return False
            Finally
                Rs.CloseIfOpen()
                Rs = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Lists the festival standings in a single break group spanning 0 to 3000. Sorting depends
        ''' on the method: points descending, place total ascending for "A la Place", and bonus
        ''' total descending for "Dans les x Premiers". LireJrs runs without a filter, reads the Elo
        ''' column, and its result is not used.
        ''' </summary>
        Public Sub ListesClassementFestival(ByVal TournoiNom As String, ByVal Methode As String, ByVal Rupture As TriModule.TriClass)
            Dim NomFichier As String
            Dim Ruptures() As Integer
            Dim D() As String

            LireJrs()
            ReDim Ruptures(1)
            Ruptures(0) = 0
            Ruptures(1) = 3000
            J.EcrireRupture(Rupture, Ruptures)
            Select Case Methode
                Case "Somme des Points"
                    J.SortByField("Rupture", General.TriSensType.Decroissant, "Pts")
                Case "A la Place"
                    J.SortByField("Rupture", General.TriSensType.Croissant, "Place")
                Case "Dans les x Premiers"
                    J.SortByField("Rupture", General.TriSensType.Decroissant, "Place")
            End Select
            D = New String() {Path.GetDirectoryName(Db.Server), "\", Path.GetFileNameWithoutExtension(Db.Server), "Cl.", NetDoc.CurrentNetDoc.Extension}
            NomFichier = String.Concat(D)
            Listes.ClassementFestival(NomFichier, TournoiNom, J, ClassElo, Methode)
            Shell(General.Navigator & " """ & NomFichier & """", AppWinStyle.NormalFocus)

            If General.FTPAutomatique Then
                TelechargerDocument(NomFichier, "Cl")
            End If
        End Sub

        ''' <summary>
        ''' When the method name ends with "Points", players are ordered by descending points;
        ''' otherwise by ascending place total. EcrirePlace then records each player's rank in that
        ''' order before the base class builds the teams.
        ''' </summary>
        Public Overrides Sub ListesClassementParEquipe(ByVal TournoiNom As String, ByVal fieldEquipeNom As String, ByVal currentRd As Integer, ByVal ClassementMethode As String, ByVal ClassementNbrMini As Integer, ByVal ClassementPlaceMaxi As Integer)
            If Not LireJrs() Then Exit Sub

            If Right(ClassementMethode, 6) = "Points" Then
                J.SortByField("Pts", Papi.General.TriSensType.Decroissant, "")
            Else
                J.SortByField("Place", Papi.General.TriSensType.Croissant, "")
            End If

            J.EcrirePlace()

            MyBase.ListesClassementParEquipe(TournoiNom, fieldEquipeNom, currentRd, ClassementMethode, ClassementNbrMini, ClassementPlaceMaxi)
        End Sub

    End Class

    ''' <summary>
    ''' Tournament calculations. Settings come from INFO or from constructor arguments, and the
    ''' per-round columns RdNNCl, RdNNAdv and RdNNRes drive points, floats and boards. The Ref 1 row
    ''' is handled separately throughout: it is skipped in counts, placed last on boards and reset
    ''' differently when a round is unpaired.
    ''' </summary>
    Public Class TournoiCalcul
        Inherits PapiBasicCalcul

        Public Const SEUIL_PROTECTION As Integer = 5

        ''' <summary>
        ''' Normal scores a win as 2 points; any other value scores it as 3 in CalculerPts. Draws
        ''' score 1 either way.
        ''' </summary>
        Friend DecomptePoints As General.PointsType
        ''' <summary>
        ''' Set only from the setting texts; numbering, boards, pairing and the grid each branch on
        ''' it.
        ''' </summary>
        Friend PairingGenre As PairingGenreType
        Private PairingMethode As PairingMethodeType
        ''' <summary>
        ''' Total rounds planned. It bounds the acceleration bonuses, the round search, the tiebreak
        ''' trimming, the norm scores and the Berger lists.
        ''' </summary>
        Private NbrRondes As Integer
        ''' <summary>
        ''' EloBase(0) is the lowest rating of the strong group and EloBase(1) that of the middle
        ''' group. CalculerPts compares ClassElo with them for the SAD, Nicois and Haley bonuses;
        ''' CalculerSeuilAcceleration resets and stores them.
        ''' </summary>
        Private EloBase(1) As Integer
        ''' <summary>
        ''' Up to three tiebreak choices, each selected by its Index in CalculerDep. A slot holding
        ''' Nothing is skipped there.
        ''' </summary>
        Private Dep(2) As Departage.DepartageClass
        ''' <summary>
        ''' GroupField names the JOUEUR column whose small groups receive a ClubRef in
        ''' CalculerProtection; ApparierRonde passes this object to Pairings.
        ''' </summary>
        Private Protection As Protection.ProtectionClass

        ''' <summary>
        ''' Counts from the last RoundInfo call: players still to pair (R), players paired (B or N),
        ''' and paired players without a result. Every call resets them, so after
        ''' TrouverRondeEnCours they describe the last round it examined.
        ''' </summary>
        Friend NbrNonApparies As Integer = 0
        Friend NbrApparies As Integer = 0
        Friend NbrSansRes As Integer = 0

        ''' <summary>
        ''' Set by IsInternational or by CalculerFIDECat and passed to the round-robin grid.
        ''' </summary>
        Public IsFide As Boolean

        ''' <summary>
        ''' Scores each norm requires, in whole or half points. CalculerFIDECat sets them only when
        ''' at least 80 percent of players are rated; otherwise they keep their earlier values.
        ''' </summary>
        Public NormeGM As Single
        Public NormeIM As Single
        Public NormeGF As Single
        Public NormeMF As Single

        ''' <summary>
        ''' Builds the tournament from explicit settings. An unknown genre or pairing text leaves
        ''' that field at 0, matching no enum member. Fixed indices are copied, so eloBase needs at
        ''' least two entries and dep at least three; nbrRondes arrives as text and is converted on
        ''' assignment.
        ''' </summary>
        Friend Sub New(ByVal db As DbConnect, ByVal genre As String, ByVal pairing As String, ByVal classElo As String, ByVal nbrRondes As String, ByVal eloBase() As Integer, ByVal dep() As Departage.DepartageClass, ByVal protection As Protection.ProtectionClass, ByVal decomptePoints As General.PointsType)
            MyBase.New(db, General.ObjPapiType.Tournoi)
            Select Case genre
                Case "Suisse"
                    Me.PairingGenre = PairingGenreType.Suisse
                Case "Toute Ronde"
                    Me.PairingGenre = PairingGenreType.TouteRonde
            End Select
            Select Case pairing
                Case "Standard"
                    Me.PairingMethode = PairingMethodeType.Standard
                Case "Haley"
                    Me.PairingMethode = PairingMethodeType.Haley
                Case "Accéléré Dégressif"
                    Me.PairingMethode = PairingMethodeType.SAD
                Case "Accéléré Niçois"
                    Me.PairingMethode = PairingMethodeType.Nicois
                Case "Berger"
                    Me.PairingMethode = PairingMethodeType.Berger
            End Select
            Me.ClassElo = classElo
            Me.NbrRondes = nbrRondes
            Me.EloBase(0) = eloBase(0)
            Me.EloBase(1) = eloBase(1)
            Me.Dep(0) = dep(0)
            Me.Dep(1) = dep(1)
            Me.Dep(2) = dep(2)
            Me.Protection = protection
            Me.DecomptePoints = decomptePoints
        End Sub

        ''' <summary>
        ''' Builds the tournament from the INFO table, where each setting is a row with Variable and
        ''' Value columns. A setting missing from INFO keeps its default, and an error stops the
        ''' reading but keeps whatever was already read.
        ''' </summary>
        Friend Sub New(ByVal db As DbConnect)
            MyBase.New(db, General.ObjPapiType.Tournoi)
            Dim MyInfo As New XRecordset
            Try
                Dim Dummy As String
                Dim DummyPairing As String

                MyInfo.OpenReadWrite("INFO", Db)

                Dim i As Integer
                For i = 0 To UBound(Dep)
                    ' Find searches forward from the current row, so each lookup restarts at the
                    ' first row; otherwise a setting stored above the previous match would not be
                    ' found.
                    MyInfo.MoveFirst()
                    MyInfo.Find("Variable='Dep" & i + 1 & "'", 0, ADODB.SearchDirectionEnum.adSearchForward)
                    ' Rows Dep1 to Dep3 fill slots 0 to 2 through the Departages lookup on the
                    ' stored text.
                    If Not MyInfo.EOF Then Dep(i) = Departage.Departages(MyInfo.GetStr("Value"))
                Next i
                For i = 0 To UBound(EloBase)
                    MyInfo.MoveFirst()
                    MyInfo.Find("Variable='EloBase" & i + 1 & "'", 0, ADODB.SearchDirectionEnum.adSearchForward)
                    If Not MyInfo.EOF Then EloBase(i) = CInt(MyInfo.GetStr("Value"))
                Next i
                MyInfo.MoveFirst()
                MyInfo.Find("Variable='Genre'", 0, ADODB.SearchDirectionEnum.adSearchForward)
                If Not MyInfo.EOF Then Dummy = MyInfo.GetStr("Value")
                ' Only "Suisse" and "Toute Ronde" set the genre. A missing Genre row leaves Dummy
                ' at Nothing, so no case matches.
                Select Case Dummy
                    Case "Suisse"
                        Me.PairingGenre = PairingGenreType.Suisse
                    Case "Toute Ronde"
                        Me.PairingGenre = PairingGenreType.TouteRonde
                End Select
                MyInfo.MoveFirst()
                MyInfo.Find("Variable='Pairing'", 0, ADODB.SearchDirectionEnum.adSearchForward)
                If Not MyInfo.EOF Then DummyPairing = MyInfo.GetStr("Value")
                Select Case DummyPairing
                    Case "Standard"
                        Me.PairingMethode = PairingMethodeType.Standard
                    Case "Haley"
                        Me.PairingMethode = PairingMethodeType.Haley
                    Case "Accéléré Dégressif"
                        Me.PairingMethode = PairingMethodeType.SAD
                    Case "Accéléré Niçois"
                        Me.PairingMethode = PairingMethodeType.Nicois
                    Case "Berger"
                        Me.PairingMethode = PairingMethodeType.Berger
                End Select
                MyInfo.MoveFirst()
                MyInfo.Find("Variable='ClassElo'", 0, ADODB.SearchDirectionEnum.adSearchForward)
                If Not MyInfo.EOF Then
                    ClassElo = MyInfo.GetStr("Value")
                End If
                MyInfo.MoveFirst()
                MyInfo.Find("Variable='NbrRondes'", 0, ADODB.SearchDirectionEnum.adSearchForward)
                If Not MyInfo.EOF Then NbrRondes = MyInfo.GetInt("Value")
            Catch
            Finally
                MyInfo.CloseIfOpen()
            End Try
        End Sub

        ''' <summary>
        ''' Tests whether the event qualifies as international. It needs more than 20 players rated
        ''' F or A from outside FRA, more than 9 of them titled g, m, gf or mf, and at least three
        ''' distinct federations among them. Any error leaves IsFide False.
        ''' </summary>
        Friend Sub IsInternational()
            Dim Rs As New XRecordset
            Dim Rs2 As New XRecordset
            Try
                IsFide = False
                ' A true comparison evaluates to -1 in this SQL, so summing its negation counts
                ' the matching rows.
                Rs.OpenReadOnly("SELECT Count(Ref) AS Nbr, Sum(-(FideTitre='g')) AS Gm, Sum(-(FideTitre='m')) AS Mi, Sum(-(FideTitre='gf')) As Gf, Sum(-(FideTitre='mf')) As Mf From JOUEUR WHERE (Fide='F' Or Fide='A') AND (Federation<>'FRA')", Db)
                If Rs.GetInt("Nbr") > 20 AndAlso (Rs.GetInt("Gm") + Rs.GetInt("Mi") + Rs.GetInt("Gf") + Rs.GetInt("Mf")) > 9 Then
                    Rs2.OpenReadOnly("SELECT DISTINCT Federation FROM JOUEUR WHERE (Federation<>'FRA') AND (Fide='F' Or Fide='A')", Db)
                    Dim i As Integer
                    ' The loop ends with i = 3 only if it moves past three rows before reaching
                    ' EOF. With two federations it hits EOF at i = 2, and IsFide stays False.
                    For i = 0 To 2
                        If Rs2.EOF Then Exit For
                        Rs2.MoveNext()
                    Next
                    If i >= 3 Then IsFide = True
                End If
            Catch ex As Exception
            Finally
                Rs.CloseIfOpen()
                Rs2.CloseIfOpen()
                Rs = Nothing
                Rs2 = Nothing
            End Try
        End Sub

        ''' <summary>
        ''' Rewrites Pts, PtA and PtF on every JOUEUR row from rounds 1 to Round. In Normal scoring:
        ''' a win gives 2 and 2, a forfeit win 2 points but 1 PtA, either kind of draw 1 and 1, a
        ''' loss nothing, and any other result 1 PtA only. The other scoring gives 3 points for wins
        ''' and forfeit wins and 3 PtA for wins. Example in Normal: win, forfeit win, draw, loss
        ''' gives Pts 5 and PtA 4. Round 0 writes zeros.
        ''' </summary>
        Friend Function CalculerPts(ByVal Round As Integer) As Boolean
            Dim Pts As Integer
            Dim PtA As Integer
            Dim PtF As Integer
            Dim Rd As Integer
            Dim Grp1 As Integer
            Dim Rs As New XRecordset
            Try
                With Rs
                    .OpenReadWrite("SELECT * FROM JOUEUR", Db)
                    While Not .EOF
                        Pts = 0
                        PtA = 0
                        For Rd = 1 To Round
                            If DecomptePoints = General.PointsType.Normal Then
                                Select Case .GetInt("Rd" & Format$(Rd, "00") & "Res")
                                    Case General.ResType.Victoire
                                        Pts = Pts + 2
                                        PtA = PtA + 2
                                    Case General.ResType.Forfait
                                        Pts = Pts + 2
                                        PtA = PtA + 1
                                    Case General.ResType.Nul, General.ResType.DemiJourNulAvecResultat
                                        Pts = Pts + 1
                                        PtA = PtA + 1
                                    Case General.ResType.Defaite
                                        'Pas de points
                                    Case Else
                                        PtA = PtA + 1
                                End Select
                            Else
                                Select Case .GetInt("Rd" & Format$(Rd, "00") & "Res")
                                    Case General.ResType.Victoire
                                        Pts = Pts + 3
                                        PtA = PtA + 3
                                    Case General.ResType.Forfait
                                        Pts = Pts + 3
                                        PtA = PtA + 1
                                    Case General.ResType.Nul, General.ResType.DemiJourNulAvecResultat
                                        Pts = Pts + 1
                                        PtA = PtA + 1
                                    Case General.ResType.Defaite
                                        'Pas de points
                                    Case Else
                                        PtA = PtA + 1
                                End Select
                            End If
                        Next
                        'Calcul du plus Grp1
                        PtF = Pts
                        ' The SAD bonus applies only while Round < NbrRondes - 2. The strong group
                        ' (rating at least EloBase(0)) gets 4. Below EloBase(1): 3-5 points give
                        ' 1, 6-8 give 2, 9-11 give 3, 12 or more give 4. The middle group gets 2,
                        ' then 3 from 3 points and 4 from 6. Reaching NbrRondes points also gives
                        ' 4. Example: 9 rounds, Round 3, a middle player on 4 points gets PtF 4 +
                        ' 3 = 7.
                        If PairingMethode = PairingMethodeType.SAD And Round < NbrRondes - 2 Then
                            Grp1 = .GetInt(ClassElo)
                            If Grp1 >= EloBase(0) Then
                                PtF = 4
                            ElseIf Grp1 < EloBase(1) Then
                                Select Case Pts
                                    Case Is >= NbrRondes
                                        PtF = 4
                                    Case Is >= 12
                                        PtF = 4
                                    Case 9 To 11
                                        PtF = 3
                                    Case 6 To 8
                                        PtF = 2
                                    Case 3 To 5
                                        PtF = 1
                                    Case Else
                                        PtF = 0
                                End Select
                            Else
                                Select Case Pts
                                    Case Is >= NbrRondes
                                        PtF = 4
                                    Case Is >= 6
                                        PtF = 4
                                    Case 3 To 5
                                        PtF = 3
                                    Case Else
                                        PtF = 2
                                End Select
                            End If
                            PtF = Pts + PtF
                        End If
                        ' Nicois uses the same scheme with lower steps. Below EloBase(1): 2-3
                        ' points give 1, 4-5 give 2, 6-7 give 3, 8 or more give 4. The middle
                        ' group gets 2, then 3 from 3 points and 4 from 5; the strong group always
                        ' gets 4. Example: a weak-group player on 5 points gets PtF 5 + 2 = 7.
                        If PairingMethode = PairingMethodeType.Nicois And Round < NbrRondes - 2 Then
                            Select Case .GetInt(ClassElo)
                                Case Is >= EloBase(0)
                                    PtF = 4
                                Case Is < EloBase(1)
                                    Select Case Pts
                                        Case Is >= NbrRondes
                                            PtF = 4
                                        Case Is >= 8
                                            PtF = 4
                                        Case 6, 7
                                            PtF = 3
                                        Case 4, 5
                                            PtF = 2
                                        Case 2, 3
                                            PtF = 1
                                        Case Else
                                            PtF = 0
                                    End Select
                                Case Else
                                    Select Case Pts
                                        Case Is >= NbrRondes
                                            PtF = 4
                                        Case Is >= 5
                                            PtF = 4
                                        Case 3, 4
                                            PtF = 3
                                        Case Else
                                            PtF = 2
                                    End Select
                            End Select
                            PtF = Pts + PtF
                        End If
                        ' Haley adds 2 to players rated at least EloBase(0), and only when points
                        ' are computed through round 0 or 1, which is what ApparierRonde asks for
                        ' when pairing rounds 1 and 2.
                        If PairingMethode = PairingMethodeType.Haley And Round < 2 Then
                            If .GetInt(ClassElo) >= EloBase(0) Then
                                PtF = 2
                            Else
                                PtF = 0
                            End If
                            PtF = Pts + PtF
                        End If

                        .SetInt("Pts", CStr(Pts))
                        .SetInt("PtA", CStr(PtA))
                        .SetInt("PtF", CStr(PtF))
                        .Update()
                        .MoveNext()
                    End While
                    Return True
                End With
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                If Rs.State = ADODB.ObjectStateEnum.adStateOpen Then Rs.CancelUpdate()
                Return False
            Finally
                Rs.CloseIfOpen()
                Rs = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Swiss only: clears every Nr, then numbers the rows 1, 2, 3 and so on by descending
        ''' rating. Ties are broken by title (g, gf, m, mf, f, ff), then by name and first name. For
        ''' Round above 0, rows whose round letter is 'F' keep Nr Null. Round-robin tournaments keep
        ''' their Nr, and the method still returns True.
        ''' </summary>
        Public Function CalculerNrApp(ByVal Round As Integer) As Boolean
            Dim IndNa As Integer
            Dim Rs As New XRecordset
            Dim cmd As New ADODB.Command
            Dim Sql As String
            Try
                CalculerNrApp = True
                If PairingGenre = PairingGenreType.Suisse Then
                    cmd.ActiveConnection = Db
                    cmd.CommandText = "UPDATE JOUEUR SET JOUEUR.Nr = Null"
                    ' Clearing first means a player excluded by the WHERE clause ends up with no
                    ' number rather than a stale one.
                    cmd.Execute()

                    With Rs
                        Sql = "SELECT Nr FROM JOUEUR "
                        If Round > 0 Then Sql = Sql & "WHERE Rd" & Format(Round, "00") & "Cl<>'F' "
                        Sql = Sql & "ORDER BY " & ClassElo & " DESC , Iif(FideTitre='g',1,0) DESC, Iif(FideTitre='gf',1,0) DESC, Iif(FideTitre='m',1,0) DESC,Iif(FideTitre='mf',1,0) DESC, Iif(FideTitre='f',1,0) DESC, Iif(FideTitre='ff',1,0) DESC, Nom, Prenom"
                        .OpenReadWrite(Sql, Db)
                        IndNa = 0
                        While Not .EOF
                            IndNa = IndNa + 1
                            .Fields("Nr").Value = IndNa
                            .Update()
                            .MoveNext()
                        End While
                    End With
                    CalculerNrApp = True
                End If
            Catch ex As Exception
                If Rs.State = ADODB.ObjectStateEnum.adStateOpen Then Rs.CancelUpdate()
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                CalculerNrApp = False
            Finally
                Rs.CloseIfOpen()
                Rs = Nothing
                cmd = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Assigns board numbers for round Round. With Tous, every Board is cleared and numbering
        ''' restarts at 1; otherwise it continues after the highest board a white player already
        ''' holds this round. Round 0 does nothing, and errors return False without a message.
        ''' </summary>
        Public Function CalculerBoard(ByVal Round As Integer, ByVal nbrJoueurs As Integer, ByVal Tous As Boolean) As Boolean
            Dim Rs As New XRecordset
            Dim cmd As New ADODB.Command
            Dim Board As Integer
            Dim Sql As String
            Try
                If Round = 0 Then Return True
                With Rs
                    Dim RdDotCl As String = "Rd" & Format(Round, "00")
                    If Tous Then
                        cmd.ActiveConnection = Db
                        cmd.CommandText = "UPDATE JOUEUR SET JOUEUR.Board = Null"
                        cmd.Execute()
                        Board = 0
                    Else
                        ' The highest board among this round's white players who already have one
                        ' is the starting point for the new numbers.
                        Sql = "SELECT TOP 1 Board FROM JOUEUR WHERE " & RdDotCl & "Cl='B' AND BOARD IS NOT NULL ORDER BY Board DESC"
                        .OpenReadOnly(Sql, Db)
                        If Not .EOF Then
                            Board = .GetInt("Board")
                        Else
                            Board = 0
                        End If
                        .Close()
                    End If
                    Select Case PairingGenre
                        Case PairingGenreType.Suisse
                            ' Each game appears once, through its white player, who must still
                            ' have no board. Games against Ref 1 come last. The rest are ordered
                            ' by the higher PtF of the pair, then the lower PtF, both descending,
                            ' then the smaller pairing number, so 6-5 comes before 6-4, and 6-4
                            ' before 5-5. Both players of a game receive the same board.
                            Sql = "SELECT BLANC.Ref AS BRef, BLANC.Board As BBoard, NOIR.Ref AS NRef, NOIR.Board As NBoard" _
                                & " FROM JOUEUR AS BLANC INNER JOIN JOUEUR AS NOIR ON BLANC." & RdDotCl & "Adv = NOIR.Ref" _
                                & " WHERE BLANC." & RdDotCl & "Cl = 'B' AND BLANC.Board IS NULL" _
                                & " ORDER BY IIf(NOIR.Ref=1,1,0) , IIf(BLANC.PtF>=NOIR.PtF,BLANC.PtF,NOIR.PtF) DESC , IIf(BLANC.PtF>=NOIR.PtF,NOIR.PtF,BLANC.PtF) DESC , IIf(BLANC.Nr<NOIR.Nr,BLANC.Nr,NOIR.Nr)"
                            .OpenReadWrite(Sql, Db)
                            While Not .EOF
                                Board = Board + 1
                                .Fields("BBoard").Value = Board
                                .Fields("NBoard").Value = Board
                                .Update()
                                .MoveNext()
                            End While
                        Case PairingGenreType.TouteRonde
                            ' Round-robin boards come from the Berger table by pairing number, and
                            ' the returned sign is dropped. With an even player count the Ref 1
                            ' row is left out.
                            Sql = "SELECT Ref, Nr, Board FROM JOUEUR WHERE (" & RdDotCl & "Cl='B' OR " & RdDotCl & "Cl='N')"
                            If nbrJoueurs Mod 2 = 0 Then Sql = Sql & " AND (Ref>1)"
                            .OpenReadWrite(Sql, Db)
                            While Not .EOF
                                ' Rows without a numeric Nr keep their board.
                                If IsNumeric(.Fields("Nr").Value) Then
                                    Board = Berger.FindNrBoard(nbrJoueurs, CInt(.Fields("Nr").Value), Round)
                                    .Fields("Board").Value = System.Math.Abs(Board)
                                    .Update()
                                End If
                                .MoveNext()
                            End While
                    End Select
                End With
                Return True
            Catch
                Return False
            Finally
                Rs.CloseIfOpen()
                Rs = Nothing
                cmd = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Recomputes scores through Round - 1, then writes one letter at position Round of each
        ''' paired player's Flotteur by comparing PtF with the opponent's: "B" when higher, "H" when
        ''' lower, "X" when equal. A forfeit win forces "B"; a forfeit loss or
        ''' DemiJourNulSansResultat forces "X". A Round below 1 does nothing.
        ''' </summary>
        Public Function CalculerFlotteur(ByVal Round As Integer) As Boolean
            Dim FlotI As String
            Dim Rs As New XRecordset
            Dim Flot As String
            Dim Sql As String
            Try
                If Round < 1 Then Return True
                ' PtF must hold the scores before this round. As a side effect, Pts and PtF in the
                ' database are left at that level.
                If Not CalculerPts(Round - 1) Then Throw New Exception
                With Rs
                    ' BLANC is only an alias: every row above Ref 1 with an opponent this round is
                    ' read, whatever its colour. Rows without an opponent drop out of the inner
                    ' join.
                    Sql = "SELECT BLANC.PtF as BlPts, BLANC.Flotteur as BlFlot, BLANC.Rd" & Format(Round, "00") & "Res As BlRes, NOIR.PtF as NrPts FROM JOUEUR AS BLANC INNER JOIN JOUEUR AS NOIR ON BLANC.Rd" & Format(Round, "00") & "Adv=NOIR.Ref WHERE BLANC.Ref>1"
                    .OpenReadWrite(Sql, Db)
                    While Not .EOF
                        If .GetInt("BlPts") > .GetInt("NrPts") Then FlotI = "B"
                        If .GetInt("BlPts") < .GetInt("NrPts") Then FlotI = "H"
                        If .GetInt("BlPts") = .GetInt("NrPts") Then FlotI = "X"
                        If .GetInt("BlRes") = General.ResType.Forfait Then FlotI = "B"
                        If .GetInt("BlRes") = General.ResType.DefaiteForfait Or .GetInt("BlRes") = General.ResType.DemiJourNulSansResultat Then FlotI = "X"
                        Flot = .GetStr("BlFlot")
                        ' Replaces only character Round. With Round 3 and "XHBXX", Left gives
                        ' "XH", Right gives "XX", and the new letter goes between them. Flotteur
                        ' must be at least Round characters long, or Right fails and the method
                        ' returns False.
                        Flot = Left(Flot, Round - 1) & FlotI & Right(Flot, Len(Flot) - Round)
                        .SetStr("BlFlot", Flot)
                        .Update()
                        .MoveNext()
                    End While
                End With
                Return True
            Catch ex As Exception
                If Rs.State = ADODB.ObjectStateEnum.adStateOpen Then Rs.CancelUpdate()
                Return False
            Finally
                Rs.CloseIfOpen()
                Rs = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Gives each small group of the protection column its own ClubRef, numbered 1, 2, 3 and so
        ''' on in group order. A group is small when it has at most NbrJoueurs / 5 members, rounded
        ''' down. Every other row ends with ClubRef 0. Example: 47 players allow 9 per group, so a
        ''' club of 6 gets a number and a club of 12 stays at 0.
        ''' </summary>
        Public Function CalculerProtection(ByVal NbrJoueurs As Integer) As Boolean
            Dim Rs As New XRecordset
            Try
                Dim IndexRond As Integer
                Dim MaxNbrParClub As Integer = Int(NbrJoueurs / 5)
                Dim GrpEnCours As Object
                Dim cmd As New ADODB.Command
                cmd.ActiveConnection = Db
                ' Resetting first means rows outside small groups carry 0, and so does every row
                ' when no column is configured.
                cmd.CommandText = "UPDATE JOUEUR SET JOUEUR.ClubRef = 0"
                cmd.Execute()
                cmd = Nothing

                If Protection.GroupField = "" Then Return True

                GrpEnCours = ""
                IndexRond = 0
                Dim sql As String = "SELECT " & Protection.GroupField & ", ClubRef FROM JOUEUR WHERE (((JOUEUR." & Protection.GroupField & ") In (SELECT [" & Protection.GroupField & "] FROM [JOUEUR] As Tmp GROUP BY [" & Protection.GroupField & "] HAVING Count(*)<=" & MaxNbrParClub & " ))) ORDER BY " & Protection.GroupField
                Rs.OpenReadWrite(sql, Db)
                While Not Rs.EOF
                    ' The rows arrive ordered by group, so a change of value marks a new group and
                    ' takes the next number.
                    If Rs.GetStr(Protection.GroupField) <> GrpEnCours Then
                        IndexRond = IndexRond + 1
                        GrpEnCours = Rs.GetStr(Protection.GroupField)
                    End If
                    Rs.SetInt("ClubRef", IndexRond)
                    Rs.Update()
                    Rs.MoveNext()
                End While
                Return True
            Catch ex As Exception
                If Rs.State = ADODB.ObjectStateEnum.adStateOpen Then Rs.CancelUpdate()
                Return False
            Finally
                Rs.CloseIfOpen()
                Rs = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Pairs round Round. For Swiss it updates the float letters of the two previous rounds,
        ''' the points through Round - 1, the pairing numbers and the protection groups, then calls
        ''' Pairings.Suisse. For round-robin it calls Berger.Pairing. Data errors show a message;
        ''' any other failure returns False silently.
        ''' </summary>
        Friend Function ApparierRonde(ByVal Round As Integer, ByVal NbrJr As Integer, ByVal technique As Pairings.PairingTechType) As Boolean
            Dim Sql As String = ""
            Try
                ApparierRonde = False
                If PairingGenre = PairingGenreType.Suisse Then

                    ' CalculerFlotteur recomputes points for its own round, so CalculerPts(Round -
                    ' 1) must come after both calls to leave Pts and PtF at their level before
                    ' this round.
                    If Not CalculerFlotteur(Round - 2) Then Throw New Pairings.DataAccessErrorException
                    If Not CalculerFlotteur(Round - 1) Then Throw New Pairings.DataAccessErrorException
                    If Not CalculerPts(Round - 1) Then Throw New Pairings.DataAccessErrorException
                    If Not CalculerNrApp(Round) Then Throw New Pairings.DataAccessErrorException
                    If Not CalculerProtection(NbrJr) Then Throw New Pairings.DataAccessErrorException

                    Pairings.Technique = technique
                    Pairings.Protect = Protection

                    Dim resultat As Pairings.PairingResultType
                    ' A Simplifier result triggers a retry with a simpler technique, FIDE then
                    ' Mixte then Simplifie. The loop ends on any other result, or once Simplifie
                    ' has been tried.
                    Do
                        resultat = Pairings.Suisse(Round, NbrRondes, Db)
                        If resultat <> Pairings.PairingResultType.Simplifier OrElse Pairings.Technique = Pairings.PairingTechType.Simplifie Then
                            Exit Do
                        End If

                        If Pairings.Technique = Pairings.PairingTechType.FIDE Then
                            Pairings.Technique = Pairings.PairingTechType.Mixte
                        Else
                            Pairings.Technique = Pairings.PairingTechType.Simplifie
                        End If

                        ' Sets every B and N row of the round back to R, so the next attempt
                        ' starts from an unpaired round.
                        DesapparierRonde(Round, False)
                    Loop

                    ' Any final result other than Ok falls into the silent catch, and the method
                    ' returns False.
                    If resultat <> Pairings.PairingResultType.Ok Then Throw New Exception

                    ' The elapsed time adds NbrAvertissement periods of TimePairingMaxi to the
                    ' Timer difference since TimeDebutPairing.
                    MsgBox("Appariements effectués en " & Format$(Pairings.NbrAvertissement * Pairings.TimePairingMaxi + Timer - Pairings.TimeDebutPairing, "0.000 s") & vbCrLf & Pairings.NbrEssais & " essais ont été nécéssaires")
                End If

                If PairingGenre = PairingGenreType.TouteRonde Then
                    If Not Berger.Pairing(Db, NbrJr, NbrRondes) Then Throw New Exception("")
                End If
                ApparierRonde = True

            Catch ex As Pairings.DataAccessErrorException
                MsgBox(ex.Message)

            Catch ex As Exception

            Finally

            End Try
        End Function

        ''' <summary>
        ''' Unpairs round Round, or with ExemptOnly only the games involving Ref 1. Players above
        ''' Ref 1 go back to "R" with no opponent, result None and float letter "X". The Ref 1 row
        ''' is set to "N" with result DefaiteForfait. An error shows a message and returns False.
        ''' </summary>
        Public Function DesapparierRonde(ByVal Round As Integer, ByVal ExemptOnly As Boolean) As Boolean
            Dim Sql As String
            Dim Rs As New XRecordset
            Try
                DesapparierRonde = False
                With Rs
                    If Not ExemptOnly Then
                        Sql = "SELECT * FROM JOUEUR WHERE Rd" & Format$(Round, "00") & "Cl='B' OR Rd" & Format$(Round, "00") & "Cl='N'"
                    Else
                        Sql = "SELECT * FROM JOUEUR WHERE Rd" & Format$(Round, "00") & "Adv=1 OR Ref=1"
                    End If
                    .OpenReadWrite(Sql, Db)
                    While Not .EOF
                        If .Fields("Ref").Value > 1 Then
                            .SetStr("Rd" & Format$(Round, "00") & "Cl", "R")
                            .SetInt("Rd" & Format$(Round, "00") & "Adv", "")
                            .Fields("Rd" & Format$(Round, "00") & "Res").Value = General.ResType.None
                            ' Rebuilds Flotteur with "X" at position Round: for Round 5, the first
                            ' four characters, then "X", then the last 19. This assumes a
                            ' 24-character Flotteur.
                            .Fields("Flotteur").Value = Left$(.Fields("Flotteur").Value, Round - 1) & "X" & Right$(.Fields("Flotteur").Value, 24 - Round)
                        Else
                            .SetStr("Rd" & Format$(Round, "00") & "Cl", "N")
                            .SetInt("Rd" & Format$(Round, "00") & "Adv", "")
                            .Fields("Rd" & Format$(Round, "00") & "Res").Value = General.ResType.DefaiteForfait
                        End If
                        .Update()
                        .MoveNext()
                    End While
                    .Close()
                End With
                DesapparierRonde = True
            Catch ex As Exception
                MsgBox(ex.Message)
                If Rs.State = ADODB.ObjectStateEnum.adStateOpen Then Rs.CancelUpdate()
            Finally
                Rs.CloseIfOpen()
                Rs = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Sets unpaired players ("R") rated at most EloMax to "X" for the round; the comparison
        ''' uses the Elo column, not ClassElo. RoundInfo counts only R, B and N, so these players no
        ''' longer keep the round in EnCours.
        ''' </summary>
        Public Function StandOff(ByVal EloMax As Integer, ByVal Ronde As Integer) As Boolean
            Dim cmd As New ADODB.Command
            Try
                cmd.ActiveConnection = Db
                cmd.CommandText = "UPDATE JOUEUR SET Rd" & Format$(Ronde, "00") & "Cl = 'X' WHERE Rd" & Format$(Ronde, "00") & "Cl = 'R' AND Elo<=" & EloMax
                cmd.Execute()
                Return True
            Catch ex As Exception
                Return False
            Finally
                cmd = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Returns every "X" of the round to "R", whatever the rating.
        ''' </summary>
        Public Function StandOn(ByVal Ronde As Integer) As Boolean
            Dim cmd As New ADODB.Command
            Try
                cmd.ActiveConnection = Db
                cmd.CommandText = "UPDATE JOUEUR SET Rd" & Format$(Ronde, "00") & "Cl = 'R' WHERE Rd" & Format$(Ronde, "00") & "Cl = 'X'"
                cmd.Execute()
                Return True
            Catch ex As Exception
                Return False
            Finally
                cmd = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Returns the first round from 1 to NbrRondes that is PasCommence, EnCours or Apparie, or
        ''' NbrRondes when all are Termine; with rounds 1-3 finished and round 4 paired it returns
        ''' 4. With NbrRondes 0 the For leaves IdxRd at 1, which is then cut to 0. An error returns
        ''' 0.
        ''' </summary>
        Friend Function TrouverRondeEnCours() As Integer
            Try
                Dim IdxRd As Integer
                IdxRd = 0
                For IdxRd = 1 To NbrRondes
                    Select Case RoundInfo(IdxRd)
                        Case Papi.General.RoundStateType.PasCommence, Papi.General.RoundStateType.EnCours, Papi.General.RoundStateType.Apparie
                            Exit For
                    End Select
                Next
                If IdxRd > NbrRondes Then IdxRd = NbrRondes
                Return IdxRd
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' Classifies round Round from the JOUEUR rows above Ref 1 and stores the counts in the
        ''' three fields. Round 0 only resets the counts and returns the enum's zero value.
        ''' </summary>
        Friend Function RoundInfo(ByVal Round As Integer) As General.RoundStateType
            Dim Rs As New XRecordset
            Try
                Dim Sql As String
                NbrNonApparies = 0
                NbrApparies = 0
                NbrSansRes = 0
                If Round = 0 Then Exit Function
                With Rs
                    Sql = "SELECT JOUEUR.Rd" & Format$(Round, "00") & "Cl As JrState, Count(JOUEUR.Ref) AS Nbr From Joueur Where JOUEUR.Ref > 1 GROUP BY JOUEUR.Rd" & Format(Round, "00") & "Cl"
                    .OpenReadOnly(Sql, Db)
                    While Not .EOF
                        If .GetStr("JrState") = "R" Then NbrNonApparies = .GetInt("Nbr")
                        If .GetStr("JrState") = "B" Or .GetStr("JrState") = "N" Then NbrApparies = NbrApparies + .GetInt("Nbr")
                        .MoveNext()
                    End While
                    .Close()
                    ' A paired row whose Res is 0 counts as still missing its result.
                    Sql = "SELECT Count(*) As SansRes FROM JOUEUR WHERE (Rd" & Format$(Round, "00") & "Cl IN ('B','N')) AND (Rd" & Format$(Round, "00") & "Res=0) AND Ref>1"
                    .OpenReadOnly(Sql, Db)
                    If Not .EOF Then NbrSansRes = .GetInt("SansRes")
                End With

                ' The tests run in order, and later ones override earlier ones: none paired gives
                ' PasCommence, some paired with some still R gives EnCours, none R with results
                ' missing gives Apparie, and none R with nothing missing gives Termine. With 20
                ' players, 18 paired and 2 R, the state is EnCours. With neither R nor paired
                ' rows, the last test wins, giving Termine.
                If NbrApparies = 0 Then RoundInfo = Papi.General.RoundStateType.PasCommence
                If NbrApparies > 0 And NbrNonApparies > 0 Then RoundInfo = Papi.General.RoundStateType.EnCours
                If NbrNonApparies = 0 And NbrSansRes > 0 Then RoundInfo = Papi.General.RoundStateType.Apparie
                If NbrNonApparies = 0 And NbrSansRes = 0 Then RoundInfo = Papi.General.RoundStateType.Termine

            Catch ex As Exception
            Finally
                If Rs.State = ADODB.ObjectStateEnum.adStateOpen Then Rs.Close()
                Rs = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Sets EloBase for SAD, Nicois or Haley and stores both values in INFO as EloBase1 and
        ''' EloBase2. It returns True without doing anything for other methods, for Round above 1,
        ''' or when RoundInfo does not report PasCommence. Cancelling a prompt returns False with
        ''' EloBase reset to 0 and INFO unchanged.
        ''' </summary>
        Public Function CalculerSeuilAcceleration(ByVal Round As Integer) As Boolean
            Dim Rs As New XRecordset
            Dim Rs2 As New XRecordset
            Try
                If Not (PairingMethode = PairingMethodeType.SAD) And Not (PairingMethode = PairingMethodeType.Nicois) And Not (PairingMethode = PairingMethodeType.Haley) Then Return True
                If Round > 1 Then Return True
                If RoundInfo(Round) <> Papi.General.RoundStateType.PasCommence Then Return True
                Dim i As Integer
                Dim NbrTotal As Integer
                Dim NbrGroupe1, NbrGroupe2, NbrGroupe3, NbrGroupe4 As Integer
                Dim sql As String

                Rs.OpenReadOnly("SELECT Count(*) AS Nbr FROM JOUEUR", Db)
                NbrGroupe1 = 0
                NbrGroupe2 = 0
                NbrGroupe3 = 0
                NbrGroupe4 = 0
                NbrTotal = Rs.GetInt("Nbr")
                ' Group sizes come from the total row count. With 31 rows: 10 strong, 20 strong
                ' plus middle, and 15 for Haley's upper half.
                NbrGroupe1 = Int(NbrTotal / 3)           'Nombre de joueurs du Groupe Fort
                NbrGroupe2 = Int(NbrTotal * 2 / 3)       'Nombre de joueurs du Groupe Intermédiaire
                NbrGroupe3 = Int(NbrTotal / 2)           '1ere Partie du groupe Classique
                NbrGroupe4 = Int(NbrTotal / 4)           '1ere Partie du groupe moins Classique

                Rs.Close()
                EloBase(0) = 0
                EloBase(1) = 0
                If PairingMethode = PairingMethodeType.SAD Or PairingMethode = PairingMethodeType.Nicois Then
                    If MsgBox("Calcul automatique des seuils d'accélération ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        If NbrGroupe1 > 0 And NbrGroupe2 > 0 Then
                            ' TOP n sorted by descending rating, followed by MoveLast, gives the
                            ' rating of the n-th strongest row. With 31 rows, EloBase(0) comes
                            ' from the 10th and EloBase(1) from the 20th.
                            Rs.OpenReadWrite("SELECT TOP " & NbrGroupe1 & " * FROM JOUEUR ORDER BY " & ClassElo & " DESC", Db)
                            Rs.MoveLast()
                            EloBase(0) = Rs.GetInt(ClassElo)
                            Rs.Close()

                            Rs.OpenReadWrite("SELECT TOP " & NbrGroupe2 & " * FROM JOUEUR ORDER BY " & ClassElo & " DESC", Db)
                            Rs.MoveLast()
                            EloBase(1) = Rs.GetInt(ClassElo)
                            Rs.Close()
                        End If
                    Else
                        ' The prompt repeats until a non-zero number is typed, and an empty answer
                        ' (which Cancel also returns) aborts. A middle threshold that is not below
                        ' the strong one is rejected and asked for again.
                        While EloBase(0) = 0
                            sql = InputBox("Elo Minimum du Groupe Fort:", "Calcul des seuils d'accélération")
                            If sql = "" Then Throw New Exception
                            If IsNumeric(sql) Then EloBase(0) = CInt(sql)
                        End While
                        While EloBase(1) = 0
                            sql = InputBox("Elo Minimum du Groupe Médian:", "Calcul des seuils d'accélération")
                            If sql = "" Then Throw New Exception
                            If IsNumeric(sql) Then EloBase(1) = CInt(sql)
                            If EloBase(1) >= EloBase(0) Then EloBase(1) = 0
                        End While
                    End If
                End If

                If PairingMethode = PairingMethodeType.Haley Then
                    If MsgBox("Calcul automatique des seuils d'accélération ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        ' Haley needs only the strong threshold, the rating at half the field, so
                        ' EloBase(1) stays 0.
                        If NbrGroupe3 > 0 Then
                            Rs.OpenReadWrite("SELECT TOP " & NbrGroupe3 & " * FROM JOUEUR ORDER BY " & ClassElo & " DESC", Db)
                            Rs.MoveLast()
                            EloBase(0) = Rs.GetInt(ClassElo)
                            Rs.Close()
                        End If
                    Else
                        While EloBase(0) = 0
                            sql = InputBox("Elo Minimum du Groupe Fort:", "Calcul des seuils d'accélération")
                            If sql = "" Then Throw New Exception
                            If IsNumeric(sql) Then EloBase(0) = CInt(sql)
                        End While
                    End If
                End If

                ' Both slots are written, even for Haley; a missing INFO row is created with
                ' AddNew first.
                For i = 0 To 1
                    Rs2.OpenReadWrite("SELECT * FROM INFO WHERE Variable='EloBase" & i + 1 & "'", Db)
                    If Rs2.EOF Then
                        Rs2.AddNew()
                        Rs2.SetStr("Variable", "EloBase" & i + 1)
                    End If
                    Rs2.SetStr("Value", EloBase(i))
                    Rs2.Update()
                    Rs2.Close()
                Next
                Return True
            Catch ex As Exception
                Return False
            Finally
                Rs.CloseIfOpen()
                Rs2.CloseIfOpen()
                Rs = Nothing
                Rs2 = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Fills PtsLevel with the rounded average ClassElo of the players on each Pts value, read
        ''' from the database, so Pts must already be current. Two players on 6 points rated 1500
        ''' and 1700 give PtsLevel(6) = 1600. Points values with no player keep whatever PtsLevel
        ''' held before.
        ''' </summary>
        Public Function CalculerLevelPerf() As Boolean
            Dim Sql As String
            Dim Rs As New XRecordset
            Try
                With Rs
                    ' Rows with a Null rating are left out of both the average and the grouping.
                    Sql = "SELECT Pts, Round(Avg(" & ClassElo & "),0) AS MoyenneElo FROM JOUEUR WHERE " & ClassElo & " Is Not Null GROUP BY Pts ORDER BY Pts"
                    .OpenReadOnly(Sql, Db)
                    While Not .EOF
                        PtsLevel(.GetInt("Pts")) = .GetInt("MoyenneElo")
                        .MoveNext()
                    End While
                    .Close()
                End With
                Return True
            Catch ex As Exception
                Return False
            Finally
                Rs.CloseIfOpen()
                Rs = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Writes the tiebreaks, place and Perf computed in J back to JOUEUR, row by row in Ref
        ''' order. After SortByPlace, J.Idx(Ref) is used as the player's position in Jrs, and the
        ''' stored Place is that position plus 1. A zero Perf is written as an empty string. On
        ''' error the current edit is cancelled and False is returned.
        ''' </summary>
        Public Function EcrireJrs() As Boolean
            Dim Jr As Integer
            Dim Rs As New XRecordset
            Try
                EcrireJrs = False
                J.SortByPlace()
                With Rs
                    .OpenReadWrite("SELECT * FROM JOUEUR ORDER BY Ref", Db)
                    While Not .EOF
                        Jr = .GetInt("Ref")
                        .SetInt("Dep1", J.Jrs(J.Idx(Jr)).Dep(0))
                        .SetInt("Dep2", J.Jrs(J.Idx(Jr)).Dep(1))
                        .SetInt("Dep3", J.Jrs(J.Idx(Jr)).Dep(2))
                        .SetInt("Place", J.Idx(Jr) + 1)
                        If J.Jrs(J.Idx(Jr)).Perf = 0 Then
                            .SetInt("Perf", "")
                        Else
                            .SetInt("Perf", J.Jrs(J.Idx(Jr)).Perf)
                        End If
                        .Update()
                        .MoveNext()
                    End While
                End With
                EcrireJrs = True
            Catch ex As Exception
                If Rs.State = ADODB.ObjectStateEnum.adStateOpen Then
                    Rs.CancelUpdate()
                End If
            Finally
                Rs.CloseIfOpen()
            End Try
        End Function

        ''' <summary>
        ''' Computes each loaded player's tiebreak values over rounds 1 to Round and stores them in
        ''' Dep(0) to Dep(2) according to the chosen tiebreaks. It first refreshes PtsLevel and
        ''' every Perf, then builds per player the cumulative scores, the opponent figures and the
        ''' clamped opponent ratings. A second pass derives index 5 from other players' index-0
        ''' values. With Round 0 the buffer is empty, so indexing it makes the method return False.
        ''' </summary>
        Public Function CalculerDep(ByVal Round As Integer) As Boolean
            Dim i, k As Integer
            Dim Encore, IdxDep As Integer
            Dim Bonus, Moyennes() As Single
            Dim fScore As Integer
            Dim sScore As Integer
            Dim lScore As Integer
            Dim Score As Single
            Dim Som As Single
            Dim lNbr, fNbr, iVic As Integer
            Dim Perf, PerfNat As Integer
            Dim iSom As Integer
            Dim Adv As Integer
            Dim Sonne, iSonne As Integer
            Dim SumPerf As Integer

            Try
                If J.Jrs Is Nothing Then Return True

                CalculerLevelPerf()
                'Calcul du niveau de Performance
                For i = 0 To J.Jrs.GetUpperBound(0)
                    If Not IsNothing(J.Jrs(i)) Then
                        If J.Jrs(i).Fide = "E" Then
                            ' Unrated (Fide "E") players are valued at the average rating of their
                            ' points group, everyone else at their own rating; these Perf values
                            ' feed the clamped opponent sums below.
                            J.Jrs(i).Perf = PtsLevel(J.Jrs(i).Pts)
                        Else
                            J.Jrs(i).Perf = J.Jrs(i).Elo
                        End If
                    End If
                Next

                For Encore = 0 To J.Jrs.GetUpperBound(0)
                    If Not IsNothing(J.Jrs(Encore)) Then
                        'Initialisations pour les départages
                        fScore = 0
                        sScore = 0
                        lScore = 0
                        lNbr = 0
                        fNbr = 0
                        Score = 0.0
                        Som = 0.0
                        Bonus = 0.0
                        iSom = 0
                        iSonne = 0
                        ' Per-round buffer of opponent figures, recreated for each player; any
                        ' entry not set stays 0.
                        ReDim Moyennes(Round - 1)
                        Perf = 0
                        PerfNat = 0
                        k = 0
                        'Calcul des différentes sommes de points
                        For i = 1 To Round
                            Select Case J.Jrs(Encore).Rd(i).Res
                                Case General.ResType.Victoire
                                    ' fScore is the cumulative score, in units where a win counts
                                    ' 2: a win in round i counts in every running total from round
                                    ' i to Round. With Round 4, a round-1 win adds 8 and a round-3
                                    ' draw adds 2. A forfeit win in round 4 adds 0, because
                                    ' forfeits start counting one round later.
                                    fScore = fScore + 2 * (1 + Round - i)
                                    ' sScore and lScore later start from fScore, minus the first
                                    ' running total and minus the first two respectively. A
                                    ' round-1 win takes 2 off sScore and 4 off lScore, and a
                                    ' round-2 win takes 2 off lScore; draws take half as much.
                                    If i = 1 Then sScore = sScore - 2
                                    If i = 1 Then lScore = lScore - 4
                                    If i = 2 Then lScore = lScore - 2
                                    ' lNbr adds 4 per win or forfeit win, 2 per draw and 1 for a
                                    ' loss or any other result; fNbr counts only wins played over
                                    ' the board.
                                    lNbr = lNbr + 4
                                    fNbr = fNbr + 1
                                Case General.ResType.Nul
                                    fScore = fScore + 1 + Round - i
                                    lNbr = lNbr + 2
                                    If i = 1 Then sScore = sScore - 1
                                    If i = 1 Then lScore = lScore - 2
                                    If i = 2 Then lScore = lScore - 1
                                Case General.ResType.Defaite
                                    lNbr = lNbr + 1
                                Case General.ResType.Forfait
                                    fScore = fScore + 2 * (Round - i)
                                    If i = 1 Then sScore = sScore - 2
                                    If i = 1 Then lScore = lScore - 4
                                    If i = 2 Then lScore = lScore - 2
                                    lNbr = lNbr + 4
                                Case Else
                                    lNbr = lNbr + 1
                            End Select

                            SumPerf = 0
                            Sonne = 0
                            Adv = J.Jrs(Encore).Rd(i).Adv
                            ' An Adv of 0 and an Adv of 1 are treated alike below: no opponent's
                            ' figures are used.
                            If Adv = 0 Then
                                iVic = 0
                            Else
                                iVic = Adv
                            End If

                            'Vérification des bonus de Sonneborg
                            If iVic <= 1 Then
                                ' A round without a real opponent puts Round in the buffer and
                                ' adds nothing to the other sums.
                                Moyennes(i - 1) = Round
                                SumPerf = 0
                                Sonne = 0
                            Else
                                Select Case J.Jrs(Encore).Rd(i).Res
                                    Case General.ResType.Victoire
                                        ' For a win, the opponent's Pts counts twice toward iSom
                                        ' and their PtA goes in the buffer. Perf receives the
                                        ' opponent's Perf clamped to within 350 of the player's
                                        ' own, k counts the game, and PerfNat adds 2. Sonne is 2
                                        ' when the beaten opponent has at least Round points.
                                        SumPerf = J.Jrs(iVic).Pts * 2
                                        Moyennes(i - 1) = J.Jrs(iVic).PtA
                                        k = k + 1
                                        Perf = Perf + System.Math.Max(System.Math.Min(J.Jrs(iVic).Perf, J.Jrs(Encore).Perf + 350), J.Jrs(Encore).Perf - 350)
                                        PerfNat = PerfNat + 2
                                        If J.Jrs(iVic).Pts >= Round Then Sonne = 2
                                    Case General.ResType.Defaite
                                        SumPerf = 0
                                        Moyennes(i - 1) = J.Jrs(iVic).PtA
                                        k = k + 1
                                        Perf = Perf + System.Math.Max(System.Math.Min(J.Jrs(iVic).Perf, J.Jrs(Encore).Perf + 350), J.Jrs(Encore).Perf - 350)
                                    Case General.ResType.Nul
                                        ' A draw counts the opponent's Pts once and adds 1 to
                                        ' PerfNat. It gives Sonne 1 against an opponent with at
                                        ' least Round points.
                                        SumPerf = J.Jrs(iVic).Pts
                                        If J.Jrs(iVic).Pts >= Round Then Sonne = 1
                                        Moyennes(i - 1) = J.Jrs(iVic).PtA
                                        k = k + 1
                                        Perf = Perf + System.Math.Max(System.Math.Min(J.Jrs(iVic).Perf, J.Jrs(Encore).Perf + 350), J.Jrs(Encore).Perf - 350)
                                        PerfNat = PerfNat + 1
                                    ' Forfeit results feed the buffer and iSom but not Perf or k,
                                    ' so only games played over the board shape the performance.
                                    Case General.ResType.Forfait
                                        SumPerf = J.Jrs(iVic).Pts * 2
                                        If J.Jrs(iVic).Pts >= Round Then Sonne = 2
                                        Moyennes(i - 1) = J.Jrs(iVic).PtA
                                    Case General.ResType.DefaiteForfait, General.ResType.DemiJourNulSansResultat
                                        SumPerf = 0
                                        Moyennes(i - 1) = J.Jrs(iVic).PtA
                                End Select
                            End If
                            iSom = iSom + SumPerf
                            iSonne = iSonne + Sonne
                        Next
                        ' Both start from the full cumulative score and are then floored at 0.
                        sScore = sScore + fScore
                        lScore = lScore + fScore
                        If sScore < 0 Then sScore = 0
                        If lScore < 0 Then lScore = 0
                        'Calcul de l'écart
                        System.Array.Sort(Moyennes)
                        ' The buffer is sorted ascending and then summed into Score. Bonus drops
                        ' the lowest 1, 2 or 3 entries, and Som drops that many from each end. The
                        ' count depends on NbrRondes (one under 8, two from 8 to 12, three above)
                        ' and is limited by Round.
                        For i = 0 To Moyennes.GetUpperBound(0)
                            Score = Score + Moyennes(i)
                        Next
                        Bonus = Score
                        Som = Score
                        'Suppression des retraits
                        Select Case NbrRondes
                            ' Example with NbrRondes 7 and buffer {4, 6, 6, 8, 10}: Score 34,
                            ' Bonus 30, Som 20. When chosen, they are stored halved as 17, 15 and
                            ' 10.
                            Case Is < 8
                                Bonus = Bonus - Moyennes(0)
                                Som = Som - Moyennes(0)
                                Som = Som - Moyennes(Moyennes.GetUpperBound(0))
                            Case 8 To 12
                                Bonus = Bonus - Moyennes(0)
                                Som = Som - Moyennes(0)
                                Som = Som - Moyennes(Moyennes.GetUpperBound(0))
                                If Round > 1 Then
                                    Bonus = Bonus - Moyennes(1)
                                    Som = Som - Moyennes(1)
                                    Som = Som - Moyennes(Moyennes.GetUpperBound(0) - 1)
                                End If
                            Case Else
                                Bonus = Bonus - Moyennes(0)
                                Som = Som - Moyennes(0)
                                Som = Som - Moyennes(Moyennes.GetUpperBound(0))
                                If Round > 1 Then
                                    Bonus = Bonus - Moyennes(1)
                                    Som = Som - Moyennes(1)
                                    Som = Som - Moyennes(Moyennes.GetUpperBound(0) - 1)
                                End If
                                If Round > 2 Then
                                    Bonus = Bonus - Moyennes(2)
                                    Som = Som - Moyennes(2)
                                    Som = Som - Moyennes(Moyennes.GetUpperBound(0) - 2)
                                End If
                        End Select

                        ' With fewer than two games played, Perf stays the raw clamped sum (0, or
                        ' one opponent's value) instead of going through CalculerPerfNat.
                        If k > 1 Then
                            Perf = PerfElo.CalculerPerfNat(PerfNat, k, Perf, False, 1, True)
                        End If

                        IdxDep = 0
                        Do
                            If Not IsNothing(Dep(IdxDep)) Then
                                ' Index to value: 0 Score/2, 1 Som/2, 2 Bonus/2, 3 fScore/2, 4
                                ' Perf, 6 lNbr, 7 fNbr, 8 iSom/4, 9 iSonne/2. Index 5 is filled
                                ' after the loop; any other index keeps its previous value.
                                Select Case Dep(IdxDep).Index
                                    Case 0
                                        J.Jrs(Encore).Dep(IdxDep) = Score / 2
                                    Case 1
                                        J.Jrs(Encore).Dep(IdxDep) = Som / 2
                                    Case 2
                                        J.Jrs(Encore).Dep(IdxDep) = Bonus / 2
                                    Case 6
                                        J.Jrs(Encore).Dep(IdxDep) = lNbr
                                    Case 7
                                        J.Jrs(Encore).Dep(IdxDep) = fNbr
                                    Case 4    'Perf
                                        J.Jrs(Encore).Dep(IdxDep) = Perf
                                    Case 8
                                        J.Jrs(Encore).Dep(IdxDep) = iSom / 4
                                    Case 9
                                        J.Jrs(Encore).Dep(IdxDep) = iSonne / 2
                                    Case 3
                                        J.Jrs(Encore).Dep(IdxDep) = fScore / 2
                                End Select
                            End If
                            IdxDep = IdxDep + 1
                        Loop While IdxDep <= 2
                        ' When the cumulative tiebreak (index 3) is chosen more than once, the
                        ' later slots get the reduced forms. With all three slots on index 3, slot
                        ' 1 gets sScore/2 and slot 2 gets lScore/2. With two of them, the later
                        ' slot gets sScore/2.
                        If Not IsNothing(Dep(2)) AndAlso Dep(0).Index = 3 AndAlso Dep(1).Index = 3 AndAlso Dep(2).Index = 3 Then
                            J.Jrs(Encore).Dep(1) = sScore / 2
                            J.Jrs(Encore).Dep(2) = lScore / 2
                        ElseIf Not IsNothing(Dep(1)) AndAlso Dep(0).Index = 3 AndAlso Dep(1).Index = 3 Then
                            J.Jrs(Encore).Dep(1) = sScore / 2
                        ElseIf Not IsNothing(Dep(2)) AndAlso Dep(0).Index = 3 AndAlso Dep(2).Index = 3 Then
                            J.Jrs(Encore).Dep(2) = sScore / 2
                        ElseIf Not IsNothing(Dep(2)) AndAlso Dep(1).Index = 3 AndAlso Dep(2).Index = 3 Then
                            J.Jrs(Encore).Dep(2) = sScore / 2
                        End If
                    End If
                Next

                Dim iDepSonne As Integer = -1
                Dim iDepSSonne As Integer = -1
                For IdxDep = 0 To 2
                    If Not Dep(IdxDep) Is Nothing Then
                        If Dep(IdxDep).Index = 0 Then
                            iDepSonne = IdxDep
                        End If
                        If Dep(IdxDep).Index = 5 Then
                            iDepSSonne = IdxDep
                        End If
                    End If
                Next

                ' Index 5 needs every player's index-0 value, so it runs as a second pass. It runs
                ' only when the index-5 slot comes after the index-0 slot, and sums the index-0
                ' values of each real opponent (Adv above 1) over rounds 1 to Round.
                If iDepSonne > -1 And iDepSSonne > -1 And iDepSSonne > iDepSonne Then
                    For Encore = 0 To J.Jrs.GetUpperBound(0)
                        If Not IsNothing(J.Jrs(Encore)) Then
                            J.Jrs(Encore).Dep(iDepSSonne) = 0
                            For i = 1 To Round
                                If J.Jrs(Encore).Rd(i).Adv > 1 Then
                                    Adv = J.Jrs(Encore).Rd(i).Adv
                                    J.Jrs(Encore).Dep(iDepSSonne) = J.Jrs(Encore).Dep(iDepSSonne) + J.Jrs(Adv).Dep(iDepSonne)
                                End If
                            Next
                        End If
                    Next
                End If

                CalculerDep = True

            Catch ex As Exception
                CalculerDep = False
            End Try
        End Function

        ''' <summary>
        ''' Estimates performances in two stages. First, up to six passes refine PerfTmp for unrated
        ''' (Fide "E") players from their opponents, until no player moves by more than 20. Then
        ''' every player with Nr of 0 or more gets Perf from opponents' PerfTmp, and PerfFIDE from
        ''' games against F or A opponents. Only results 1 to 3 count, each adding Res - 1 (0, 1 or
        ''' 2) to NbrRd.
        ''' </summary>
        Public Function CalculerEstimation(ByVal Round As Integer) As Boolean
            Dim Ct, Adv, Bonus, Encore, Rd, NbrJr, NbrRd As Integer
            Dim SumPerf As Long
            Dim Ok As Boolean

            Try
                CalculerEstimation = True
                For Ct = 1 To 6

                    Ok = True
                    For Encore = 0 To UBound(J.Jrs)
                        If Not J.Jrs(Encore) Is Nothing AndAlso J.Jrs(Encore).Nr >= 0 AndAlso J.Jrs(Encore).Fide = "E" Then
                            SumPerf = 0
                            NbrJr = 0
                            NbrRd = 0
                            For Rd = 1 To Round
                                If J.Jrs(Encore).Rd(Rd).Res > 0 And J.Jrs(Encore).Rd(Rd).Res < 4 Then
                                    Adv = J.Jrs(Encore).Rd(Rd).Adv

                                    ' The first pass uses the opponents' Perf already set on J;
                                    ' later passes use PerfTmp.
                                    If Ct = 1 Then
                                        If J.Jrs(Adv).Perf > 0 Then
                                            SumPerf = SumPerf + J.Jrs(Adv).Perf
                                            NbrJr = NbrJr + 1
                                            NbrRd = NbrRd + (J.Jrs(Encore).Rd(Rd).Res - 1)
                                        End If
                                    Else
                                        ' A Res 3 game against an opponent 350 or more below, or a
                                        ' Res 1 game against an opponent 350 or more above, is
                                        ' left out of the estimate.
                                        If J.Jrs(Adv).PerfTmp > 0 AndAlso (J.Jrs(Encore).PerfTmp - J.Jrs(Adv).PerfTmp < 350 Or Not J.Jrs(Encore).Rd(Rd).Res = 3) AndAlso (J.Jrs(Adv).PerfTmp - J.Jrs(Encore).PerfTmp < 350 Or Not J.Jrs(Encore).Rd(Rd).Res = 1) Then
                                            SumPerf = SumPerf + J.Jrs(Adv).PerfTmp
                                            NbrJr = NbrJr + 1
                                            NbrRd = NbrRd + (J.Jrs(Encore).Rd(Rd).Res - 1)
                                        End If
                                    End If
                                End If
                            Next Rd
                            Bonus = PerfElo.CalculerPerfNat(NbrRd, NbrJr, SumPerf, False, 4, True)
                            ' Convergence is tested before the update, so a single change above 20
                            ' forces another pass. The stored value is the first estimate, or else
                            ' the average of the old and new values: 1600 and 1650 give 1625 and
                            ' another pass.
                            If Math.Abs(Bonus - J.Jrs(Encore).PerfTmp) > 20 Then Ok = False
                            If J.Jrs(Encore).PerfTmp = 0 Then
                                J.Jrs(Encore).PerfTmp = Bonus
                            Else
                                J.Jrs(Encore).PerfTmp = (J.Jrs(Encore).PerfTmp + Bonus) / 2
                            End If
                        End If
                    Next
                    If Ok Then Exit For
                Next

                For Encore = 0 To UBound(J.Jrs)
                    If Not J.Jrs(Encore) Is Nothing AndAlso J.Jrs(Encore).Nr >= 0 Then
                        SumPerf = 0
                        NbrJr = 0
                        NbrRd = 0
                        J.Jrs(Encore).NbrFide = 0
                        J.Jrs(Encore).SumEloFide = 0
                        J.Jrs(Encore).PtsFide = 0
                        For Rd = 1 To Round
                            If J.Jrs(Encore).Rd(Rd).Res > 0 And J.Jrs(Encore).Rd(Rd).Res < 4 Then
                                Adv = J.Jrs(Encore).Rd(Rd).Adv
                                If J.Jrs(Adv).PerfTmp > 0 AndAlso (J.Jrs(Encore).PerfTmp - J.Jrs(Adv).PerfTmp < 350 Or Not J.Jrs(Encore).Rd(Rd).Res = 3) AndAlso (J.Jrs(Adv).PerfTmp - J.Jrs(Encore).PerfTmp < 350 Or Not J.Jrs(Encore).Rd(Rd).Res = 1) Then
                                    SumPerf = SumPerf + J.Jrs(Adv).PerfTmp
                                    NbrJr = NbrJr + 1
                                    NbrRd = NbrRd + J.Jrs(Encore).Rd(Rd).Res - 1
                                End If
                                ' Games against F or A opponents also feed the FIDE counters. When
                                ' the player is rated as well, the opponent's rating is capped at
                                ' 400 from the player's, so 2000 against 1500 counts as 1600.
                                If J.Jrs(Adv).Fide = "F" Or J.Jrs(Adv).Fide = "A" Then
                                    J.Jrs(Encore).NbrFide = J.Jrs(Encore).NbrFide + 1
                                    Dim eloAdv As Integer
                                    If J.Jrs(Encore).Fide = "F" Or J.Jrs(Encore).Fide = "A" Then
                                        Dim Dif As Integer = J.Jrs(Encore).Elo - J.Jrs(Adv).Elo
                                        Select Case Dif
                                            Case Is > 400
                                                eloAdv = J.Jrs(Encore).Elo - 400
                                            Case Is < -400
                                                eloAdv = J.Jrs(Encore).Elo + 400
                                            Case Else
                                                eloAdv = J.Jrs(Adv).Elo
                                        End Select
                                    Else
                                        eloAdv = J.Jrs(Adv).Elo
                                    End If
                                    Select Case J.Jrs(Encore).Rd(Rd).Res
                                        Case General.ResType.Victoire
                                            J.Jrs(Encore).PtsFide = J.Jrs(Encore).PtsFide + 2
                                            J.Jrs(Encore).SumEloFide = J.Jrs(Encore).SumEloFide + eloAdv
                                        Case General.ResType.Nul
                                            J.Jrs(Encore).PtsFide = J.Jrs(Encore).PtsFide + 1
                                            J.Jrs(Encore).SumEloFide = J.Jrs(Encore).SumEloFide + eloAdv
                                        Case General.ResType.Defaite
                                            J.Jrs(Encore).SumEloFide = J.Jrs(Encore).SumEloFide + eloAdv
                                    End Select
                                End If
                            End If
                        Next Rd
                        J.Jrs(Encore).Perf = PerfElo.CalculerPerfNat(NbrRd, NbrJr, SumPerf, False, 4, True)
                        'Calcul du bonus FIDE
                        If Not J.Jrs(Encore).Fide = "F" And Not J.Jrs(Encore).Fide = "A" Then
                            ' Players not rated F or A get a performance from the FIDE counters.
                            ' Rated players get CalculerBonusFide times 100, rounded, the same
                            ' scaling CalculerPico uses.
                            J.Jrs(Encore).PerfFIDE = PerfElo.CalculerPerfNat(J.Jrs(Encore).PtsFide, J.Jrs(Encore).NbrFide, J.Jrs(Encore).SumEloFide, True, 3, True)
                        Else
                            J.Jrs(Encore).PerfFIDE = CInt(PerfElo.CalculerBonusFide(J.Jrs(Encore).PtsFide, J.Jrs(Encore).NbrFide, J.Jrs(Encore).SumEloFide, J.Jrs(Encore).Elo) * 100)
                        End If
                    End If
                Next Encore
            Catch ex As Exception
                CalculerEstimation = False
            End Try
        End Function

        ''' <summary>
        ''' Fills the FIDE counters from every game with result 1 to 3, whatever the opponent's
        ''' status: NbrFide games, PtsFide at 2 per win and 1 per draw, and SumEloFide as the sum of
        ''' opponents' Elo. PerfFIDE is CalculerBonusFide times 100, rounded; UpdateBase divides it
        ''' back by 100. Round 0 leaves all counters at 0.
        ''' </summary>
        Public Function CalculerPico(ByVal Round As Integer) As Boolean
            Dim Encore, Adv, p As Integer
            Try
                For Encore = J.Jrs.GetLowerBound(0) To J.Jrs.GetUpperBound(0)
                    If Not J.Jrs(Encore) Is Nothing AndAlso J.Jrs(Encore).Nr >= 0 Then
                        J.Jrs(Encore).NbrFide = 0
                        J.Jrs(Encore).SumEloFide = 0
                        J.Jrs(Encore).PtsFide = 0
                        For p = 1 To Round
                            If J.Jrs(Encore).Rd(p).Res > 0 And J.Jrs(Encore).Rd(p).Res < 4 Then
                                Adv = J.Jrs(Encore).Rd(p).Adv
                                J.Jrs(Encore).NbrFide = J.Jrs(Encore).NbrFide + 1
                                Select Case J.Jrs(Encore).Rd(p).Res
                                    Case General.ResType.Victoire
                                        J.Jrs(Encore).PtsFide = J.Jrs(Encore).PtsFide + 2
                                        J.Jrs(Encore).SumEloFide = J.Jrs(Encore).SumEloFide + J.Jrs(Adv).Elo
                                    Case General.ResType.Nul
                                        J.Jrs(Encore).PtsFide = J.Jrs(Encore).PtsFide + 1
                                        J.Jrs(Encore).SumEloFide = J.Jrs(Encore).SumEloFide + J.Jrs(Adv).Elo
                                    Case General.ResType.Defaite
                                        J.Jrs(Encore).SumEloFide = J.Jrs(Encore).SumEloFide + J.Jrs(Adv).Elo
                                End Select
                            End If
                        Next p
                        'Calcul du bonus FIDE
                        J.Jrs(Encore).PerfFIDE = CInt(PerfElo.CalculerBonusFide(J.Jrs(Encore).PtsFide, J.Jrs(Encore).NbrFide, J.Jrs(Encore).SumEloFide, J.Jrs(Encore).Elo) * 100)
                    End If
                Next Encore
                CalculerPico = True
            Catch ex As Exception
                CalculerPico = False
            End Try
        End Function

        ''' <summary>
        ''' Computes round-robin category figures for players with Nr of 0 or more: whether the
        ''' event counts as FIDE, the average rating MoyenneElo, and the norm scores. Players not
        ''' rated F or A count as 1800 in the strength sums. When the event qualifies, players not
        ''' rated F are given a rating in J derived from MoyenneElo, and F players then get PerfFIDE
        ''' from CalculerBonusFide.
        ''' </summary>
        Public Function CalculerFIDECat(ByVal Round As Integer) As Boolean
            Dim i, Jr, ScoreTmp, Adv, NbrRonde, PtsTmp As Integer
            Dim iNorm As Integer, fiNorm As Integer, achNorm As Integer, mfNorm As Integer
            Dim bonusFic As Single, scoreForce As Single, gmForce As Single, imForce As Single, gfForce As Single, mfForce As Single
            Dim nbrM, nbrW As Integer
            Dim iNbrGm, iNbrMi, iNbrGf, iNbrMf As Integer
            Dim realNbrJr As Integer

            Try
                For Jr = 0 To J.Jrs.GetUpperBound(0)
                    If Not J.Jrs(Jr) Is Nothing AndAlso J.Jrs(Jr).Nr >= 0 Then
                        Dim elo As Integer
                        If J.Jrs(Jr).Fide = "A" Or J.Jrs(Jr).Fide = "F" Then
                            elo = J.Jrs(Jr).Elo
                        Else
                            elo = 1800
                        End If

                        ' Each strength sum floors the rating: a 1900 adds 2200 to gmForce, 2050
                        ' to imForce, 2000 to gfForce and 1900 to mfForce.
                        gmForce += Math.Max(2200, elo)
                        imForce += Math.Max(2050, elo)
                        gfForce += Math.Max(2000, elo)
                        mfForce += Math.Max(1850, elo)

                        ' Anyone whose Sexe is not "F" counts as a man in the norm tests.
                        If J.Jrs(Jr).Sexe = "F" Then nbrW += 1 Else nbrM += 1
                        If J.Jrs(Jr).FideTitre = "g" Then iNbrGm += 1
                        If J.Jrs(Jr).FideTitre = "m" Then iNbrMi += 1
                        If J.Jrs(Jr).FideTitre = "gf" Then iNbrGf += 1
                        If J.Jrs(Jr).FideTitre = "mf" Then iNbrMf += 1

                        PtsTmp = 0 : NbrRonde = 0
                        For i = 1 To Round
                            Select Case J.Jrs(Jr).Rd(i).Res
                                Case General.ResType.Victoire
                                    NbrRonde += 1
                                    PtsTmp += 2
                                Case General.ResType.Defaite
                                    NbrRonde += 1
                                Case General.ResType.Nul
                                    NbrRonde += 1
                                    PtsTmp += 1
                            End Select
                        Next i
                        If J.Jrs(Jr).Fide = "F" Or J.Jrs(Jr).Fide = "A" Then
                            realNbrJr += 1
                            If NbrRonde > 0 Then
                                ' The score percentage is rounded: 3 wins, 1 draw and 2 losses
                                ' give 7 out of 12, so 58.
                                ScoreTmp = CInt(Math.Round(100 * (PtsTmp / (NbrRonde * 2))))
                                bonusFic += PerfElo.CalculerBonus(ScoreTmp)
                            End If
                            scoreForce += J.Jrs(Jr).Elo
                        Else
                            ' achNorm first counts players not rated F or A; further down it is
                            ' reused as the index into NormMI.
                            achNorm += 1
                        End If
                        J.Jrs(Jr).PtsFide = PtsTmp
                        J.Jrs(Jr).NbrFide = NbrRonde
                    End If
                Next Jr

                ' The event qualifies when rated players number at least half the unrated ones,
                ' rounded down: 10 rated and 5 unrated gives 10 >= 2.
                If realNbrJr >= Int(achNorm / 2) Then
                    IsFide = True
                Else
                    IsFide = False
                End If

                bonusFic = bonusFic / realNbrJr
                scoreForce = scoreForce / realNbrJr

                ' Average rating minus the average bonus weighted by n/(n+1), where n is the
                ' number of all counted players.
                Dim eloMoyen As Single = (scoreForce - bonusFic * ((realNbrJr + achNorm) / (realNbrJr + achNorm + 1)))
                Dim tauxResultat As Double = realNbrJr * 100 / (realNbrJr + achNorm)

                ' Norm scores are set only when at least 80 percent of the players are rated;
                ' otherwise the Norme fields keep their earlier values.
                If tauxResultat >= 80 Then
                    gmForce = CInt(gmForce / (nbrM + nbrW))
                    imForce = CInt(imForce / (nbrM + nbrW))
                    gfForce = CInt(gfForce / (nbrM + nbrW))
                    mfForce = CInt(mfForce / (nbrM + nbrW))

                    ' Table index from the average floored strength: a gmForce of 2300 gives
                    ' Int(250/25) + 1 = 11. Each lookup below falls back to 0 when the index is
                    ' outside the table or no player of the needed sex is present.
                    iNorm = CInt(Int((gmForce - 2050) / 25) + 1)
                    fiNorm = CInt(Int((gfForce - 2050) / 25) + 1)
                    achNorm = CInt(Int((imForce - 2050) / 25) + 1)
                    mfNorm = CInt(Int((mfForce - 2050) / 25) + 1)

                    If nbrM > 0 And iNorm >= PerfElo.NormGM.GetLowerBound(0) And iNorm <= PerfElo.NormGM.GetUpperBound(0) Then
                        ScoreTmp = PerfElo.NormGM(iNorm)
                    Else
                        ScoreTmp = 0
                    End If
                    ' The required score is rounded to the nearest half point: 9 rounds at 67 give
                    ' 9 * 67 * 2 / 100 = 12.06, CInt 12, halved to 6. It is set only while fewer
                    ' than NbrJr players hold the titles counted.
                    If iNbrGm < NbrJr Then NormeGM = CInt(NbrRondes * ScoreTmp * 2 / 100) / 2

                    If nbrM > 0 And achNorm >= PerfElo.NormMI.GetLowerBound(0) And achNorm <= PerfElo.NormMI.GetUpperBound(0) Then
                        ScoreTmp = PerfElo.NormMI(achNorm)
                    Else
                        ScoreTmp = 0
                    End If
                    If iNbrGm + iNbrMi < NbrJr Then NormeIM = CInt((NbrRondes * ScoreTmp * 2) / 100) / 2

                    If nbrW > 0 And fiNorm >= PerfElo.NormWG.GetLowerBound(0) And fiNorm <= PerfElo.NormWG.GetUpperBound(0) Then
                        ScoreTmp = PerfElo.NormWG(fiNorm)
                    Else
                        ScoreTmp = 0
                    End If
                    If iNbrGf < nbrW Then NormeGF = CInt(NbrRondes * ScoreTmp * 2 / 100) / 2

                    If nbrW > 0 And mfNorm >= PerfElo.NormWM.GetLowerBound(0) And mfNorm <= PerfElo.NormWM.GetUpperBound(0) Then
                        ScoreTmp = PerfElo.NormWM(mfNorm)
                    Else
                        ScoreTmp = 0
                    End If
                    If iNbrGf + iNbrMf < nbrW Then NormeMF = CInt(NbrRondes * ScoreTmp * 2 / 100) / 2

                End If

                ' Two passes are needed because the rated players' pass compares against ratings
                ' that the first pass has just replaced for the other players.
                If IsFide Then
                    MoyenneElo = CInt(eloMoyen)
                    For Jr = 0 To J.Jrs.GetUpperBound(0)
                        If Not J.Jrs(Jr) Is Nothing AndAlso J.Jrs(Jr).Nr >= 0 Then
                            ' Every player not "F" (including "A") gets MoyenneElo plus a
                            ' score-based amount, and that value replaces Elo in memory. At 50
                            ' percent or more the amount is 12.5 per unit of PtsFide above
                            ' NbrFide, so PtsFide 8 from 6 games adds 25.
                            If Not J.Jrs(Jr).Fide = "F" Then
                                J.Jrs(Jr).PerfTmp = MoyenneElo
                                If J.Jrs(Jr).NbrFide > 0 Then
                                    ScoreTmp = CInt((J.Jrs(Jr).PtsFide * 100) / (J.Jrs(Jr).NbrFide * 2))
                                Else
                                    ScoreTmp = 50
                                End If
                                If ScoreTmp >= 50 Then
                                    J.Jrs(Jr).PerfFIDE = J.Jrs(Jr).PerfTmp + Math.Round((J.Jrs(Jr).PtsFide - J.Jrs(Jr).NbrFide) * 12.5001)
                                Else
                                    J.Jrs(Jr).PerfFIDE = J.Jrs(Jr).PerfTmp + PerfElo.CalculerBonus(ScoreTmp) * (J.Jrs(Jr).NbrFide / (J.Jrs(Jr).NbrFide + 1))
                                End If
                                J.Jrs(Jr).SumEloFide = J.Jrs(Jr).PerfTmp * J.Jrs(Jr).NbrFide
                                J.Jrs(Jr).Elo = J.Jrs(Jr).PerfFIDE
                            Else
                                ' Each F player's PerfTmp is the average of the other players:
                                ' with MoyenneElo 2200, 9 rounds and Elo 2400, (2200 * 10 - 2400)
                                ' / 9 rounds to 2178.
                                J.Jrs(Jr).PerfTmp = CInt(((MoyenneElo * (NbrRondes + 1)) - J.Jrs(Jr).Elo) / NbrRondes)
                            End If
                        End If
                    Next Jr

                    For Jr = 0 To J.Jrs.GetUpperBound(0)
                        If Not J.Jrs(Jr) Is Nothing AndAlso J.Jrs(Jr).Nr >= 0 AndAlso J.Jrs(Jr).Fide = "F" Then
                            PtsTmp = 0
                            ' PtsTmp sums, over every other loaded player rather than only the
                            ' opponents, how far each rating gap exceeds 400 in either direction,
                            ' keeping the sign; it is then divided by NbrRondes.
                            For Adv = 1 To J.Jrs.GetUpperBound(0)
                                If Not J.Jrs(Adv) Is Nothing AndAlso Not Jr = Adv Then
                                    If J.Jrs(Jr).Elo > (J.Jrs(Adv).Elo + 400) Then
                                        PtsTmp = PtsTmp + J.Jrs(Jr).Elo - J.Jrs(Adv).Elo - 400
                                    End If
                                    If J.Jrs(Jr).Elo < (J.Jrs(Adv).Elo - 400) Then
                                        PtsTmp = PtsTmp + J.Jrs(Jr).Elo - J.Jrs(Adv).Elo + 400
                                    End If
                                End If
                            Next
                            PtsTmp = CInt(PtsTmp / NbrRondes)
                            J.Jrs(Jr).SumEloFide = (J.Jrs(Jr).PerfTmp + PtsTmp) * J.Jrs(Jr).NbrFide
                            ' With the adjusted SumEloFide, PerfFIDE follows the same hundredfold
                            ' CalculerBonusFide scaling.
                            J.Jrs(Jr).PerfFIDE = CInt(PerfElo.CalculerBonusFide(J.Jrs(Jr).PtsFide, J.Jrs(Jr).NbrFide, J.Jrs(Jr).SumEloFide, J.Jrs(Jr).Elo) * 100)
                        End If
                    Next Jr
                End If

                CalculerFIDECat = True
            Catch ex As Exception
                CalculerFIDECat = False
            Finally
            End Try
        End Function

        ''' <summary>
        ''' Copies players into the rating database passed as Db, which hides the field here;
        ''' Me.Db is the tournament. Rows are matched on the external Ref held in RefNORLAREL.
        ''' PerfFIDE here comes from CalculerPico.
        ''' </summary>
        Public Function UpdateBase(ByRef Db As DbConnect, ByVal CurrentRd As Integer, Optional ByVal AvecPerf As Boolean = False) As Object
            Dim Jr As Integer
            Dim NetId, BaseId As Integer
            Dim Rs As New XRecordset
            Dim VRs As New XRecordset
            ' Points are recomputed first so that LireJrs reads current Pts, and CalculerPico then
            ' fills PerfFIDE. Any failure returns Nothing before anything is written.
            If Not CalculerPts(CurrentRd) Then Exit Function
            If Not LireJrs() Then Exit Function
            If Not CalculerPico(CurrentRd) Then Exit Function
            For Jr = J.Jrs.GetLowerBound(0) To J.Jrs.GetUpperBound(0)
                If Not J.Jrs(Jr) Is Nothing Then
                    ' When no row in the rating database matches RefNORLAREL, a new row is added.
                    Rs.OpenReadWrite("SELECT * FROM JOUEUR WHERE Ref=" & J.Jrs(Jr).RefNORLAREL, Db)
                    If Rs.EOF Then
                        Rs.AddNew()
                        Rs.Fields("Nom").Value = J.Jrs(Jr).Nom
                        Rs.Fields("Prenom").Value = J.Jrs(Jr).Prenom
                        If IsDate(J.Jrs(Jr).NeLe) Then Rs.Fields("NeLe").Value = J.Jrs(Jr).NeLe
                        Rs.Fields("Cat").Value = J.Jrs(Jr).Cat
                        Rs.Fields("Ligue").Value = J.Jrs(Jr).Ligue

                        If AvecPerf Then
                            ' PerfFIDE is a hundredfold value, so the rating change is PerfFIDE /
                            ' 100 rounded: 1250 adds 12, because CInt rounds halves to even.
                            Rs.Fields("Elo").Value = J.Jrs(Jr).Elo + CInt(J.Jrs(Jr).PerfFIDE / 100)
                        Else
                            Rs.Fields("Elo").Value = J.Jrs(Jr).Elo
                        End If
                        Rs.Update()
                        ' The new row's Ref is written back into the tournament's RefNORLAREL so
                        ' the next update finds the player.
                        NetId = Rs.Fields("Ref").Value

                        'Mise a jour de la colonne RefNORLAREL

                        VRs.OpenReadWrite("SELECT * FROM JOUEUR WHERE Ref=" & Jr, Me.Db)
                        ' J.Jrs is indexed by Ref, so Jr is the Ref of the tournament row.
                        If Not VRs.EOF Then
                            VRs.Fields("RefNORLAREL").Value = NetId
                            VRs.Update()
                        End If
                        VRs.Close()
                    Else
                        If Rs.Fields("Nom").Value <> J.Jrs(Jr).Nom Or Rs.Fields("Prenom").Value <> J.Jrs(Jr).Prenom Then
                            'Vérifier les data mais bon on les écrase quand même
                        End If

                        ' On an existing row the change is added to the rating stored in the
                        ' rating database, not to the tournament's Elo.
                        If AvecPerf Then
                            BaseId = Rs.Fields("Elo").Value
                            Rs.Fields("Elo").Value = BaseId + CInt(J.Jrs(Jr).PerfFIDE / 100)
                        End If
                        Rs.Fields("Nom").Value = J.Jrs(Jr).Nom
                        Rs.Fields("Prenom").Value = J.Jrs(Jr).Prenom
                        Rs.Fields("Cat").Value = J.Jrs(Jr).Cat
                        Rs.Fields("Ligue").Value = J.Jrs(Jr).Ligue
                        ' Unlike an insert, an update writes NeLe even when it is not a valid
                        ' date.
                        Rs.Fields("NeLe").Value = J.Jrs(Jr).NeLe
                        Rs.Update()
                    End If
                    Rs.Close()
                End If
            Next
        End Function

#Region "Listes"
        ''' <summary>
        ''' Recomputes points and pairing numbers before the shared participant list, and always
        ''' hides the tournament column. Being Shadows, it runs only when called through a
        ''' TournoiCalcul reference; through a PapiBasicCalcul reference the base version runs
        ''' without the recomputation.
        ''' </summary>
        Public Shadows Sub ListesParticipants(ByVal TournoiNom As String, ByVal CurrentRd As Integer, ByVal Filtre As TriModule.TriClass, ByVal Tri As TriModule.TriClass, ByVal Rupture As TriModule.TriClass, ByRef Ruptures() As Integer, ByVal AvecTournoi As Boolean, ByVal FormatPointage As Boolean)
            If Not CalculerPts(CurrentRd) Then Exit Sub
            If Not CalculerNrApp(CurrentRd) Then Exit Sub

            MyBase.ListesParticipants(TournoiNom, CurrentRd, Filtre, Tri, Rupture, Ruptures, False, FormatPointage)
        End Sub

        ''' <summary>
        ''' Writes the pairings or results of round CurrentRd, listed by board. ARappeler is set for
        ''' SAD and Nicois before the last two rounds and for Haley in the first three rounds, and
        ''' is passed to Listes.PairingsTables.
        ''' </summary>
        Public Sub ListesAppariementsParTable(ByVal TournoiNom As String, ByVal CurrentRd As Integer, ByVal AvecNr As Boolean, ByVal TriOrder As TriModule.TriType, ByVal RecalculerBoard As Boolean)
            Dim NomFichier As String
            Dim ARappeler As Boolean = False
            Dim Statut As String

            If (PairingMethode = PairingMethodeType.SAD Or PairingMethode = PairingMethodeType.Nicois) And CurrentRd < NbrRondes - 1 Then ARappeler = True
            If PairingMethode = PairingMethodeType.Haley And CurrentRd < 4 Then ARappeler = True

            ' A finished round is titled as results; any other state is titled as pairings.
            Select Case RoundInfo(CurrentRd)
                Case Papi.General.RoundStateType.Termine
                    Statut = "Résultats"
                Case Else
                    Statut = "Appariements"
            End Select

            Statut = Statut & " de la ronde " & CurrentRd

            CalculerPts(CurrentRd - 1)
            ' Points are first set to their level before the round. CalculerBoard receives the
            ' NbrJr field, which only Infos fills; the round-robin path uses it for the board
            ' table.
            If RecalculerBoard Then CalculerBoard(CurrentRd, NbrJr, True)

            ' The file name carries the two-digit round, such as Open05.htm, and is uploaded under
            ' the suffix 05.
            NomFichier = Path.GetDirectoryName(Db.Server) & "\" & Path.GetFileNameWithoutExtension(Db.Server) & Format$(CurrentRd, "00") & "." & NetDoc.CurrentNetDoc.Extension
            Listes.PairingsTables(NomFichier, TournoiNom, Db, CurrentRd, TriOrder, ClassElo, AvecNr, ARappeler, Statut)
            Shell(General.Navigator & " """ & NomFichier & """", AppWinStyle.NormalFocus)

            If General.FTPAutomatique Then
                TelechargerDocument(NomFichier, Format$(CurrentRd, "00"))
            End If
        End Sub

        ''' <summary>
        ''' Boards are always renumbered before the alphabetical list, and this list is not
        ''' uploaded.
        ''' </summary>
        Public Sub ListesAppariementsAlpha(ByVal TournoiNom As String, ByVal CurrentRd As Integer, ByVal AvecNr As Boolean, ByVal TriOrder As TriModule.TriType)
            Dim NomFichier As String
            NomFichier = Path.GetDirectoryName(Db.Server) & "\" & Path.GetFileNameWithoutExtension(Db.Server) & Format$(CurrentRd, "00") & "Alpha." & NetDoc.CurrentNetDoc.Extension
            CalculerPts(CurrentRd - 1)
            CalculerBoard(CurrentRd, NbrJr, True)
            Listes.PairingsAlpha(NomFichier, TournoiNom, Db, CurrentRd, TriOrder, ClassElo)
            Shell(General.Navigator & " """ & NomFichier & """", AppWinStyle.NormalFocus)
        End Sub

        ''' <summary>
        ''' The Berger table for all NbrRondes rounds is built from the database alone, without
        ''' LireJrs.
        ''' </summary>
        Public Sub ListesAppariementsBerger(ByVal TournoiNom As String)
            Dim NomFichier As String
            NomFichier = Path.GetDirectoryName(Db.Server) & "\" & Path.GetFileNameWithoutExtension(Db.Server) & "Pairing." & NetDoc.CurrentNetDoc.Extension
            Listes.PairingsBerger(NomFichier, TournoiNom, Db, NbrRondes, ClassElo)
            Shell(General.Navigator & " """ & NomFichier & """", AppWinStyle.NormalFocus)

            If General.FTPAutomatique Then
                TelechargerDocument(NomFichier, "Pairing")
            End If
        End Sub

        ''' <summary>
        ''' Standings use the last finished round: when CurrentRd is above 0 and not Termine, it
        ''' steps back one, so round 5 still in play gives standings after round 4. Points, players,
        ''' tiebreaks and, if enabled, estimates are then computed in that order, each reading the
        ''' previous step's output.
        ''' </summary>
        Public Sub ListesClassement(ByVal TournoiNom As String, ByVal CurrentRd As Integer, ByVal Rupture As TriModule.TriClass, ByRef Ruptures() As Integer)
            Dim NomFichier As String
            If CurrentRd > 0 AndAlso RoundInfo(CurrentRd) <> Papi.General.RoundStateType.Termine Then CurrentRd = CurrentRd - 1

            If Not CalculerPts(CurrentRd) Then Exit Sub
            If Not LireJrs() Then Exit Sub

            ' A failed tiebreak computation does not stop the list.
            CalculerDep(CurrentRd)
            If General.AvecPerf Then
                If Not CalculerEstimation(CurrentRd) Then Exit Sub
            End If

            J.EcrireRupture(Rupture, Ruptures)
            J.SortByPlace()
            NomFichier = Path.GetDirectoryName(Db.Server) & "\" & Path.GetFileNameWithoutExtension(Db.Server) & "Cl." & NetDoc.CurrentNetDoc.Extension
            Listes.Classement(NomFichier, TournoiNom, CurrentRd, J, ClassElo, Dep, General.AvecPerf, DecomptePoints)
            Shell(General.Navigator & " """ & NomFichier & """", AppWinStyle.NormalFocus)

            If General.FTPAutomatique Then
                TelechargerDocument(NomFichier, "Cl")
            End If
        End Sub

        Public Overrides Sub ListesClassementParEquipe(ByVal TournoiNom As String, ByVal fieldEquipeNom As String, ByVal currentRd As Integer, ByVal ClassementMethode As String, ByVal ClassementNbrMini As Integer, ByVal ClassementPlaceMaxi As Integer)
            ' Steps back to the previous round unless the current one is Termine. It then computes
            ' tiebreaks and places the players before the base class groups them into teams.
            If RoundInfo(currentRd) <> Papi.General.RoundStateType.Termine Then currentRd = currentRd - 1

            If Not CalculerPts(currentRd) Then Exit Sub
            If Not LireJrs() Then Exit Sub

            If CalculType = General.ObjPapiType.Tournoi Then
                CalculerDep(currentRd)
            End If

            J.SortByPlace()

            MyBase.ListesClassementParEquipe(TournoiNom, fieldEquipeNom, currentRd, ClassementMethode, ClassementNbrMini, ClassementPlaceMaxi)
        End Sub

        ''' <summary>
        ''' Round-robin tournaments get the Berger grid, with FIDE category and norms, under the
        ''' suffix Berger; Swiss tournaments get the Ga grid. The round steps back as in
        ''' ListesClassement.
        ''' </summary>
        Public Sub ListesGrille(ByVal TournoiNom As String, ByVal CurrentRd As Integer, ByVal TournoiLieu As String)
            Dim NomFichier As String
            Dim Filename As String = "Ga"
            If PairingGenre = PairingGenreType.TouteRonde Then Filename = "Berger"
            If CurrentRd > 0 AndAlso RoundInfo(CurrentRd) <> Papi.General.RoundStateType.Termine Then CurrentRd = CurrentRd - 1
            If Not CalculerPts(CurrentRd) Then Exit Sub
            If Not LireJrs() Then Exit Sub
            CalculerDep(CurrentRd)
            If General.AvecPerf Then
                If Not CalculerEstimation(CurrentRd) Then Exit Sub
            End If
            If PairingGenre = PairingGenreType.TouteRonde Then
                'On ne calcule la norme FIDE que pour les TR
                If Not CalculerFIDECat(CurrentRd) Then Exit Sub
                NomFichier = Path.GetDirectoryName(Db.Server) & "\" & Path.GetFileNameWithoutExtension(Db.Server) & Filename & "." & NetDoc.CurrentNetDoc.Extension
                Listes.GrilleBerger(NomFichier, TournoiNom, TournoiLieu, MoyenneElo, CurrentRd, Db, ClassElo, NbrRondes, NbrJr, Dep, J, NormeGM, NormeIM, NormeGF, NormeMF, IsFide)
            Else
                NomFichier = Path.GetDirectoryName(Db.Server) & "\" & Path.GetFileNameWithoutExtension(Db.Server) & Filename & "." & NetDoc.CurrentNetDoc.Extension
                Listes.GrilleAmericaine(NomFichier, TournoiNom, CurrentRd, ClassElo, Dep, J, General.AvecPerf, DecomptePoints)
            End If
            Shell(General.Navigator & " """ & NomFichier & """", AppWinStyle.NormalFocus)

            If General.FTPAutomatique Then
                TelechargerDocument(NomFichier, Filename)
            End If
        End Sub

        ''' <summary>
        ''' Writes the FIDE export text file for the last finished round and returns its path
        ''' without opening or uploading it. An early failure returns Nothing.
        ''' </summary>
        Public Function ExportFideNew(ByVal TournoiNom As String, ByVal CurrentRd As Integer, ByVal TournoiLieu As String, ByVal Arbitre As String, ByVal Debut As Date, ByVal Fin As Date, ByVal typepairing As String) As String
            Dim NomFichier As String
            Dim Filename As String = "Fide"
            If CurrentRd > 0 AndAlso RoundInfo(CurrentRd) <> Papi.General.RoundStateType.Termine Then CurrentRd = CurrentRd - 1
            If Not CalculerPts(CurrentRd) Then Exit Function
            If Not LireJrs() Then Exit Function
            CalculerDep(CurrentRd)

            NomFichier = Path.GetDirectoryName(Db.Server) & "\" & Path.GetFileNameWithoutExtension(Db.Server) & Filename & ".txt"
            Listes.ExportEloFideNew(NomFichier, J, CurrentRd, TournoiNom, TournoiLieu, Arbitre, NbrJr, Debut, Fin, typepairing)

            Return NomFichier
        End Function

        ''' <summary>
        ''' For the ACE database format the performances come from CalculerPico; otherwise they come
        ''' from CalculerEstimation.
        ''' </summary>
        Public Sub ListesPerfsFide(ByVal TournoiNom As String, ByVal CurrentRd As Integer)
            Dim NomFichier As String
            If CurrentRd > 0 AndAlso RoundInfo(CurrentRd) <> Papi.General.RoundStateType.Termine Then CurrentRd = CurrentRd - 1
            If Not CalculerPts(CurrentRd) Then Exit Sub
            If Not LireJrs() Then Exit Sub
            If Region.CurrentRegion.DbFormat = Region.DbType.ACE Then
                If Not CalculerPico(CurrentRd) Then Exit Sub
            Else
                If Not CalculerEstimation(CurrentRd) Then Exit Sub
            End If
            NomFichier = Path.GetDirectoryName(Db.Server) & "\" & Path.GetFileNameWithoutExtension(Db.Server) & "Fide." & NetDoc.CurrentNetDoc.Extension
            Listes.PerfsFide(NomFichier, TournoiNom, CurrentRd, J.Jrs)
            Shell(General.Navigator & " """ & NomFichier & """", AppWinStyle.NormalFocus)

            If General.FTPAutomatique Then
                TelechargerDocument(NomFichier, "Fide")
            End If
        End Sub

        Friend Sub ListeFiches(ByVal TournoiNom As String, ByVal Lieu As String, ByVal DateDebut As Date, ByVal DateFin As Date, ByVal Format As Papi.Listes.FormatFicheType, ByVal CurrentRd As Integer, ByVal JrRef As Integer)
            ' The sheet is named with JrRef, such as OpenFich12.htm, and pairing numbers are
            ' recomputed before the players are read.
            Dim NomFichier As String = Path.GetDirectoryName(Db.Server) & "\" & Path.GetFileNameWithoutExtension(Db.Server) & "Fich" & JrRef & "." & NetDoc.CurrentNetDoc.Extension
            If Not CalculerNrApp(CurrentRd) Then Exit Sub
            LireJrs()
            Listes.FicheJoueur(NomFichier, TournoiNom, Lieu, DateDebut, DateFin, NbrRondes, ClassElo, J, JrRef, Format)
            Shell(General.Navigator & " """ & NomFichier & """", AppWinStyle.NormalFocus)
        End Sub

        ''' <summary>
        ''' Each document opens its own browser window. Any error ends the run with no message.
        ''' The presentation is uploaded under the base name.
        ''' </summary>
        Public Sub ListesTousDocuments(ByVal TournoiNom As String, ByVal TournoiLieu As String, ByVal CurrentRd As Integer, ByVal DateDebut As Date, ByVal DateFin As Date, ByVal FormatPresentation As Papi.General.PresentationType)
            Try
                Dim RdDoc As Integer
                Dim NomFichier As String
                NomFichier = Path.GetDirectoryName(Db.Server) & "\" & Path.GetFileNameWithoutExtension(Db.Server) & "." & NetDoc.CurrentNetDoc.Extension
                ' The presentation page is written for every format except RondeEnCours.
                If FormatPresentation <> General.PresentationType.RondeEnCours Then
                    Listes.Presentation(NomFichier, TournoiNom, PairingGenre, NbrRondes, DateDebut, DateFin)
                    If General.FTPAutomatique Then
                        TelechargerDocument(NomFichier, "")
                    End If
                End If
                ' PresentationSeule stops after opening the presentation.
                If FormatPresentation = General.PresentationType.PresentationSeule Then
                    Shell(General.Navigator & " """ & NomFichier & """", AppWinStyle.NormalFocus)
                    Exit Sub
                End If
                Dim Ruptures() As Integer
                ReDim Ruptures(1)
                Ruptures(0) = 0
                Ruptures(1) = 3000
                ' CurrentRd is passed ByVal, so the step back inside each list does not change it
                ' here.
                ListesClassement(TournoiNom, CurrentRd, TriModule.Ruptures(0), Ruptures)
                ListesGrille(TournoiNom, CurrentRd, TournoiLieu)
                ListesPerfsFide(TournoiNom, CurrentRd)
                ' RondeEnCours lists only the previous and current rounds; otherwise every round
                ' from 1 to NbrRondes is listed, each recomputing its own points and boards.
                If FormatPresentation = General.PresentationType.RondeEnCours Then
                    If CurrentRd > 1 Then
                        ListesAppariementsParTable(TournoiNom, CurrentRd - 1, False, TriModule.TriType.Nom, True)
                    End If
                    ListesAppariementsParTable(TournoiNom, CurrentRd, False, TriModule.TriType.Nom, True)
                Else
                    For RdDoc = 1 To NbrRondes
                        ListesAppariementsParTable(TournoiNom, RdDoc, False, TriModule.TriType.Nom, True)
                    Next
                    ' The loop leaves the database with the points and boards of the last round
                    ' listed, so they are set back to CurrentRd before the participant list.
                    CalculerPts(CurrentRd)
                    CalculerBoard(CurrentRd, NbrJr, True)
                    ' Inside TournoiCalcul this call reaches the Shadows version, which recomputes
                    ' points and pairing numbers once more.
                    ListesParticipants(TournoiNom, CurrentRd, TriModule.Filtres(0), TriModule.Tris(0), TriModule.Ruptures(0), Ruptures, False, False)
                    ListesStatistiques(TournoiNom)
                End If
            Catch
            End Try
        End Sub

#End Region

    End Class

#End Region

End Module
