''' <summary>
''' Builds three text exports of the tournament's players, each in two calls: ReadFromJrs walks the
''' player array and builds one record per filled slot, and WriteToFile then writes those records'
''' lines to the file. Each record builds its line from the player's fields plus one round object
''' per round, reading players and the round count through the Shared fields of ExportationElo.
''' Because those fields are Shared, constructing any exporter replaces the players and round count
''' seen by every exporter. ReadFromJrs must run before WriteToFile, which otherwise finds no record
''' array, fails and reports the error in a message box.
''' </summary>
Public Module EloExport
    ''' <summary>
    ''' EloFide.WriteToFile needs at least this many games before it writes a player whose Fide flag
    ''' is neither "F" nor "A".
    ''' </summary>
    Public Const NBR_PARTIES_FIDE_MINI As Integer = 3
    Public Const NBR_PARTIES_ELO_MINI As Integer = 4
    '---------------------------------------------------------------------------
    Public Class ExportationElo
        ''' <summary>
        ''' Record builders loop rounds 1 to this value and size their round arrays with one extra
        ''' slot, so index 0 is never filled.
        ''' </summary>
        Public Shared NbrRondes As Integer
        Public Shared J As Joueurs
        Friend FilePath As String
        Friend TournoiNom As String = ""
        Friend TournoiDate As String = ""
        Friend TournoiLieu As String = ""
        Friend Cadence As String = ""
        Friend Arbitre As String = ""

        ''' <summary>
        ''' Stores the round count and player collection in Shared fields, so a second exporter
        ''' built later changes what earlier ones read.
        ''' </summary>
        Public Sub New(ByVal filePath As String, ByVal nbrRondes As Integer, ByRef j As Joueurs)
            Me.FilePath = filePath
            ExportationElo.NbrRondes = nbrRondes
            ExportationElo.J = j
        End Sub
    End Class
    '---------------------------------------------------------------------------
    Public Class EloNORLAREL
        Inherits ExportationElo
        Private NbrJr As Integer
        Private EloNORLARELJr() As EloNORLARELRecord
        Public Sub New(ByVal filePath As String, ByVal nbrRondes As Integer, ByRef j As Joueurs)
            MyBase.New(filePath, nbrRondes, j)
        End Sub

        ''' <summary>
        ''' The record array mirrors the player array index for index, so empty player slots stay
        ''' Nothing and the record's i matches the player's position. NbrJr counts only filled slots
        ''' for the header. Any exception from a record's Read stops the loop, shows a message box
        ''' and returns False, leaving later records unbuilt.
        ''' </summary>
        Public Function ReadFromJrs() As Boolean
            Dim i As Integer
            Try
                ReDim EloNORLARELJr(J.Jrs.GetUpperBound(0))
                NbrJr = 0
                For i = 0 To J.Jrs.GetUpperBound(0)
                    If J.Jrs(i) IsNot Nothing Then
                        EloNORLARELJr(i) = New EloNORLARELRecord(i)
                        EloNORLARELJr(i).Read()
                        NbrJr += 1
                    End If
                Next i
                Return (True)
            Catch ex As Exception
                MsgBox(ex.Message)
                Return (False)
            Finally
            End Try
        End Function

        Public Function WriteToFile() As Boolean
            Dim fic As IO.StreamWriter
            Dim i As Integer

            Try
                ' Deleting first makes the append-mode writer below start from an empty file
                ' instead of adding to an old export.
                If IO.File.Exists(FilePath) Then IO.File.Delete(FilePath)
                fic = New IO.StreamWriter(FilePath, True, System.Text.Encoding.Default)
                fic.WriteLine("Tournament name : " & Me.TournoiNom)
                fic.WriteLine("Date : " & Me.TournoiDate)
                fic.WriteLine("City and country : " & Me.TournoiLieu)
                fic.WriteLine("Nombre de rondes : " & ExportationElo.NbrRondes)
                fic.WriteLine("Nombre de joueurs : " & Me.NbrJr)
                fic.WriteLine("Cadence : " & Me.Cadence)
                fic.WriteLine("Arbitre : " & Me.Arbitre)

                ' If ReadFromJrs was never called, the array is Nothing, UBound throws, and the
                ' Catch reports it and returns False.
                For i = 0 To UBound(Me.EloNORLARELJr)
                    If Me.EloNORLARELJr(i) IsNot Nothing Then
                        fic.WriteLine(Me.EloNORLARELJr(i).Line)
                    End If
                Next
                Return (True)

            Catch ex As Exception
                MsgBox(ex.Message)
                Return (False)
            Finally
                ' The writer is closed on success and on failure; if the constructor threw, fic is
                ' still Nothing and nothing is closed.
                If fic IsNot Nothing Then fic.Close()
                fic = Nothing
            End Try
        End Function

        ''' <summary>
        ''' One fixed-width line per player, keyed by the player's index i in the shared array.
        ''' </summary>
        Public Class EloNORLARELRecord
            Private i As Integer
            Private Nom As String
            Private Prenom As String
            Private Fide As String
            Private Elo As String
            Private NrNORLAREL As String
            Private Ligue As String
            Private NeLe As String
            Private Rd() As EloNORLARELRonde
            Friend Line As String

#Region "init"
            Public Sub New(ByVal ligne As Integer)
                i = ligne
            End Sub
#End Region

            ''' <summary>
            ''' Builds one fixed-width line: number (3), name (15), first name (12), flag (1), Elo
            ''' (4), NORLAREL number (6), league (5), birth date (8), then 4 characters per round.
            ''' PadLeft and PadRight never shorten a value, so an over-long Elo, NORLAREL number or
            ''' league pushes every later column to the right.
            ''' </summary>
            Public Sub Read()
                ' Left$ cuts and PadRight fills, so the name is always exactly 15 characters, e.g.
                ' "DUPONT" becomes "DUPONT" followed by 9 spaces.
                Me.Nom = Left$(EloExport.ExportationElo.J.Jrs(i).Nom, 15).PadRight(15)
                Me.Prenom = Left$(EloExport.ExportationElo.J.Jrs(i).Prenom, 12).PadRight(12)

                ' Players flagged "A" or "F" get "#" in the one-character flag column, and every
                ' other value gets a space.
                If EloExport.ExportationElo.J.Jrs(i).Fide = "A" Or EloExport.ExportationElo.J.Jrs(i).Fide = "F" Then
                    Fide = "#"
                Else
                    Fide = " "
                End If
                ' A short Elo is zero-filled to four digits, so 985 becomes "0985".
                Me.Elo = CStr(EloExport.ExportationElo.J.Jrs(i).Elo).PadLeft(4, "0"c)
                Me.NrNORLAREL = EloExport.ExportationElo.J.Jrs(i).NrNORLAREL.PadRight(6)

                ' A missing or unparseable birth date is eight spaces, the same width as a
                ' "dd/MM/yy" date.
                If IsDate(EloExport.ExportationElo.J.Jrs(i).NeLe) Then
                    Me.NeLe = Format(CDate(EloExport.ExportationElo.J.Jrs(i).NeLe), "dd/MM/yy")
                Else
                    Me.NeLe = "        "
                End If

                Me.Ligue = EloExport.ExportationElo.J.Jrs(i).Ligue.PadRight(5)

                ' The line number is the array position plus one, so empty slots in the player
                ' array leave gaps in the numbering.
                Me.Line = CStr(i + 1).PadLeft(3) & Me.Nom & Me.Prenom & Me.Fide & Me.Elo & _
                    Me.NrNORLAREL & Me.Ligue & Me.NeLe
                ' Sized to NbrRondes so round r sits at Rd(r); a round count of 0 adds no round
                ' columns.
                ReDim Rd(EloExport.ExportationElo.NbrRondes)
                For r As Integer = 1 To EloExport.ExportationElo.NbrRondes
                    Rd(r) = New EloNORLARELRonde(i, r)
                    Rd(r).Read()
                    ' Each round appends exactly four characters: the three-character opponent
                    ' number followed by the one-character result.
                    Line &= Rd(r).Adv & Rd(r).Res
                Next
            End Sub
            Public Class EloNORLARELRonde
                Private i As Integer
                Private r As Integer
                Friend Adv As String
                Friend Res As String

#Region "init"
                Public Sub New(ByVal ligne As Integer, ByVal ronde As Integer)
                    i = ligne
                    r = ronde
                End Sub
#End Region

                Public Sub Read()
                    ' The opponent column is the value J.Idx returns for the round's Adv, plus
                    ' one, right-aligned in three characters, the same plus-one numbering used for
                    ' record lines.
                    Me.Adv = CStr(EloExport.ExportationElo.J.Idx(EloExport.ExportationElo.J.Jrs(i).Rd(r).Adv) + 1).PadLeft(3, " "c)

                    ' Only plain wins, losses and draws are written. Every other ResType value,
                    ' forfeits included, blanks both the result and the opponent, giving four
                    ' spaces.
                    Select Case EloExport.ExportationElo.J.Jrs(i).Rd(r).Res
                        Case Jr.ResType.Gagnant
                            Me.Res = "+"
                        Case Jr.ResType.Perdant
                            Me.Res = "-"
                        Case Jr.ResType.Nulle
                            Me.Res = "="
                        Case Else
                            Me.Res = " "
                            Me.Adv = "   "
                    End Select
                End Sub
            End Class
        End Class
    End Class
    '---------------------------------------------------------------------------
    Public Class EloPELRAVIA
        Inherits ExportationElo
        ''' <summary>
        ''' Results and forfeit flags are padded to this many characters and opponents to 57 (19
        ''' rounds of 3), so lines share one width while there are 19 rounds or fewer.
        ''' </summary>
        Public Const NBR_RDES_ELO_PELRAVIA As Integer = 19
        Private NbrJr As Integer
        Private EloPELRAVIAJr() As EloPELRAVIARecord
        Public Sub New(ByVal filePath As String, ByVal nbrRondes As Integer, ByRef j As Joueurs)
            MyBase.New(filePath, nbrRondes, j)
        End Sub

        ''' <summary>
        ''' Same traversal as EloNORLAREL.ReadFromJrs: records mirror player indexes, NbrJr counts
        ''' filled slots, and any exception is shown and returns False.
        ''' </summary>
        Public Function ReadFromJrs() As Boolean
            Dim i As Integer
            Try
                ReDim EloPELRAVIAJr(J.Jrs.GetUpperBound(0))
                NbrJr = 0
                For i = 0 To J.Jrs.GetUpperBound(0)
                    If J.Jrs(i) IsNot Nothing Then
                        EloPELRAVIAJr(i) = New EloPELRAVIARecord(i)
                        EloPELRAVIAJr(i).Read()
                        NbrJr += 1
                    End If
                Next i
                Return (True)
            Catch ex As Exception
                MsgBox(ex.Message)
                Return (False)
            Finally
            End Try
        End Function

        ''' <summary>
        ''' No header is written, and Write adds no line break, so the records follow one another
        ''' with no separator.
        ''' </summary>
        Public Function WriteToFile() As Boolean
            Dim fic As IO.StreamWriter
            Dim i As Integer

            Try
                If IO.File.Exists(FilePath) Then IO.File.Delete(FilePath)
                fic = New IO.StreamWriter(FilePath, True, System.Text.Encoding.Default)
                For i = 0 To UBound(Me.EloPELRAVIAJr)
                    If Me.EloPELRAVIAJr(i) IsNot Nothing Then
                        fic.Write(Me.EloPELRAVIAJr(i).Line)
                    End If
                Next
                Return (True)

            Catch ex As Exception
                MsgBox(ex.Message)
                Return (False)
            Finally
                If fic IsNot Nothing Then fic.Close()
                fic = Nothing
            End Try
        End Function

        ''' <summary>
        ''' One record per player, holding the result, opponent and forfeit columns for every round.
        ''' </summary>
        Public Class EloPELRAVIARecord
            Private i As Integer
            Private NrPELRAVIA As String
            Private Nom As String
            Private Rd() As EloPELRAVIARonde
            Friend Line As String

#Region "init"
            Public Sub New(ByVal ligne As Integer)
                i = ligne
            End Sub
#End Region

            Public Sub Read()

                ' A numeric NORLAREL number is trimmed, cut to 5 characters and zero-padded, so "123"
                ' becomes "00123". A non-numeric one becomes "00000".
                If IsNumeric(EloExport.ExportationElo.J.Jrs(i).NrNORLAREL) Then

                    Me.NrPELRAVIA = Left$(EloExport.ExportationElo.J.Jrs(i).NrNORLAREL.Trim(), 5).PadLeft(5, "0"c)
                Else
                    Me.NrPELRAVIA = "00000"
                End If

                ' When no usable number was found and the player's Fide flag is not "E", the field
                ' becomes "R" followed by the Elo, e.g. Elo 1500 gives "R1500".
                If NrPELRAVIA = "00000" And EloExport.ExportationElo.J.Jrs(i).Fide <> "E" Then
                    NrPELRAVIA = "R" & EloExport.ExportationElo.J.Jrs(i).Elo
                End If
                ' Only the first four characters of the name are kept, padded with spaces when
                ' shorter.
                Me.Nom = Left$(EloExport.ExportationElo.J.Jrs(i).Nom, 4).PadRight(4)

                ReDim Rd(EloExport.ExportationElo.NbrRondes)
                Dim Res As String
                Dim Adv As String
                Dim Forfait As String
                ' Each round adds one result character, three opponent characters and one forfeit
                ' character, so 10 rounds give strings of 10, 30 and 10 characters before padding.
                For r As Integer = 1 To EloExport.ExportationElo.NbrRondes
                    Rd(r) = New EloPELRAVIARonde(i, r)
                    Rd(r).Read()
                    Res &= Rd(r).Res
                    Adv &= Rd(r).Adv
                    Forfait &= Rd(r).Forfait
                Next
                Res = Res.PadRight(NBR_RDES_ELO_PELRAVIA)
                Adv = Adv.PadRight(57)
                Forfait = Forfait.PadRight(NBR_RDES_ELO_PELRAVIA)
                ' Assembles the zero-padded three-digit number (index 4 gives "005"), the number
                ' field, the four-character name, then the results, opponents and forfeit flags as
                ' three separate blocks.
                Me.Line = CStr(i + 1).PadLeft(3, "0"c) & NrPELRAVIA & Nom & Res & Adv & Forfait
            End Sub
            Public Class EloPELRAVIARonde
                Private i As Integer
                Private r As Integer
                Friend Adv As String
                Friend Res As String
                Friend Forfait As String

#Region "init"
                Public Sub New(ByVal ligne As Integer, ByVal ronde As Integer)
                    i = ligne
                    r = ronde
                End Sub
#End Region

                Public Sub Read()
                    ' The opponent number is zero-filled to three digits here, e.g. 7 becomes
                    ' "007".
                    Me.Adv = CStr(EloExport.ExportationElo.J.Idx(EloExport.ExportationElo.J.Jrs(i).Rd(r).Adv) + 1).PadLeft(3, "0"c)
                    ' A raw Adv value of 1 blanks the opponent column, whatever the result turns
                    ' out to be.
                    If EloExport.ExportationElo.J.Jrs(i).Rd(r).Adv = 1 Then Adv = "   "

                    ' Forfeit results reuse the score characters of played games ("1", "0", "X")
                    ' and are told apart only by "F" in the parallel forfeit string; PerdantFF1
                    ' and PerdantFF2 produce the same output.
                    Select Case EloExport.ExportationElo.J.Jrs(i).Rd(r).Res
                        Case Jr.ResType.Gagnant
                            Me.Res = "1"
                            Forfait = " "
                        Case Jr.ResType.Perdant
                            Me.Res = "0"
                            Forfait = " "
                        Case Jr.ResType.Nulle
                            Me.Res = "X"
                            Forfait = " "
                        Case Jr.ResType.GagnantFF
                            Me.Res = "1"
                            Forfait = "F"
                        Case Jr.ResType.PerdantFF1, Jr.ResType.PerdantFF2
                            Me.Res = "0"
                            Forfait = "F"
                        Case Jr.ResType.NulleFF
                            Me.Res = "X"
                            Forfait = "F"
                        Case Else
                            Me.Res = " "
                            Me.Adv = "   "
                            Forfait = " "
                    End Select
                End Sub
            End Class
        End Class
    End Class
    '---------------------------------------------------------------------------
    Public Class EloFide
        Inherits ExportationElo
        ''' <summary>
        ''' ReadFromJrs does not count players, so the header prints whatever value this field holds
        ''' when WriteToFile runs.
        ''' </summary>
        Friend NbrJoueurs As Integer
        Private EloFideJr() As EloFideRecord

        Public Sub New(ByVal filePath As String, ByVal nbrRondes As Integer, ByRef j As Joueurs)
            MyBase.New(filePath, nbrRondes, j)
        End Sub

        Public Function ReadFromJrs() As Boolean
            Dim i As Integer
            Try
                ' Setting the return value first makes normal completion return True, while the
                ' Catch returns False.
                ReadFromJrs = True
                ReDim EloFideJr(J.Jrs.GetUpperBound(0))
                For i = 0 To J.Jrs.GetUpperBound(0)
                    If J.Jrs(i) IsNot Nothing Then
                        EloFideJr(i) = New EloFideRecord(i)
                        EloFideJr(i).Read()
                    End If
                Next i

            Catch ex As Exception
                MsgBox(ex.Message)
                Return (False)
            Finally
            End Try
        End Function

        Public Function WriteToFile() As Boolean
            Dim fic As IO.StreamWriter
            Dim i As Integer

            Try
                If IO.File.Exists(FilePath) Then IO.File.Delete(FilePath)
                fic = New IO.StreamWriter(FilePath, True, System.Text.Encoding.Default)
                fic.WriteLine("Tournament name : " & Me.TournoiNom)
                fic.WriteLine("Number of Players : " & Me.NbrJoueurs)
                fic.WriteLine("Date : " & Me.TournoiDate)
                fic.WriteLine("Time Control : " & Me.Cadence)
                fic.WriteLine("City and country : " & Me.TournoiLieu)
                fic.WriteLine("Arbiter : " & Me.Arbitre)

                ' Players flagged "F" or "A" are written with one or more FIDE games, others only
                ' from NBR_PARTIES_FIDE_MINI games up. So an "F" player with 1 game is listed, and
                ' an unflagged player with 2 games is left out.
                For i = 0 To EloFideJr.GetUpperBound(0)
                    If Me.EloFideJr(i) IsNot Nothing Then
                        If IsNumeric(Me.EloFideJr(i).NbrParties) Then
                            If (Me.EloFideJr(i).Fide = "F" Or Me.EloFideJr(i).Fide = "A") And CInt(Me.EloFideJr(i).NbrParties) > 0 Then
                                fic.WriteLine(Me.EloFideJr(i).Line)
                            End If
                            If Me.EloFideJr(i).Fide <> "F" And Me.EloFideJr(i).Fide <> "A" And CInt(Me.EloFideJr(i).NbrParties) >= NBR_PARTIES_FIDE_MINI Then
                                fic.WriteLine(Me.EloFideJr(i).Line)
                            End If
                        End If
                    End If
                Next
                Return (True)

            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                If fic IsNot Nothing Then fic.Close()
                fic = Nothing
            End Try
        End Function
        ''' <summary>
        ''' Fide and NbrParties are Friend so that WriteToFile can filter on them after Read has
        ''' built the line.
        ''' </summary>
        Public Class EloFideRecord
            Private i As Integer
            Private NomComplet As String
            Private FideId As String
            Private Federation As String
            Private Pts As String
            Friend Fide As String
            Friend NbrParties As String
            Private EloAdv As String
            Private Sexe As String
            Private NeLe As String
            Friend Line As String

#Region "init"
            Public Sub New(ByVal ligne As Integer)
                i = ligne
            End Sub
#End Region

            Public Sub Read()
                Me.NomComplet = EloExport.ExportationElo.J.Jrs(i).Nom & " " & EloExport.ExportationElo.J.Jrs(i).Prenom
                Me.FideId = EloExport.ExportationElo.J.Jrs(i).FideCode
                Me.Federation = EloExport.ExportationElo.J.Jrs(i).Federation
                ' Halves PtsFide to one decimal and turns a comma decimal separator into a dot, so
                ' PtsFide 9 gives "4.5" under any culture.
                Me.Pts = Replace(Format(EloExport.ExportationElo.J.Jrs(i).PtsFide / 2, "#0.0"), ",", ".")
                Me.Fide = EloExport.ExportationElo.J.Jrs(i).Fide
                Me.NbrParties = CStr(EloExport.ExportationElo.J.Jrs(i).NbrFide)
                ' The average opponent rating is computed only when there are games, so a player
                ' with none gets an empty sixth field. CInt rounds halves to even, e.g. a sum of
                ' 6002 over 4 games is 1500.5 and gives 1500.
                If EloExport.ExportationElo.J.Jrs(i).NbrFide > 0 Then
                    Me.EloAdv = CStr(CInt(EloExport.ExportationElo.J.Jrs(i).SumEloFide / EloExport.ExportationElo.J.Jrs(i).NbrFide))
                End If
                Me.Sexe = EloExport.ExportationElo.J.Jrs(i).Sexe
                If IsDate(EloExport.ExportationElo.J.Jrs(i).NeLe) Then
                    ' Slashes become dots, e.g. 05/03/90 becomes 05.03.90; an unusable date leaves
                    ' the last field empty.
                    Me.NeLe = Replace(Format(CDate(EloExport.ExportationElo.J.Jrs(i).NeLe), "dd/MM/yy"), "/", ".")
                Else
                    Me.NeLe = ""
                End If

                ' Produces a comma-separated line: full name, FIDE code, federation, points,
                ' games, average opponent rating, lower-cased sex and birth date.
                Me.Line = NomComplet & "," & FideId & "," & Federation & "," & Pts & "," & NbrParties & "," & _
                    EloAdv & "," & LCase(Sexe) & "," & NeLe

            End Sub
        End Class
    End Class
End Module
