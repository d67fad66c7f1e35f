' Writes three HTML tournament reports to disk: a round-robin crosstable built from the in-memory
' player list, a pairings table for one round, and a listing of results for every round. The last
' two read their data through SQL queries on the JOUEUR and RES tables. Each function deletes any
' existing file at the path and writes through a StreamWriter, placing the body between the shared
' header and footer from NetDoc.CurrentNetDoc. The writer is closed in Finally. Errors are shown
' in a message box and reported by returning False, and True means the whole file was written.
' Scores in the player data are held in half-points and divided by two for display.
Imports System.IO
Partial Module Listes
    ''' <summary>
    ''' Builds the crosstable with one row per player in ranking order and one column per player
    ''' number. Each cell sums that player's results against the opponent for that column. J is
    ''' sorted in place by SortByPlace, so the caller's player list comes back reordered. Round 0
    ''' blanks points, tiebreaks and performance, so a table with no games played shows only names
    ''' and ratings.
    ''' </summary>
    Public Function GrilleBerger(ByVal FilePath As String, ByVal TournoiNom As String, ByVal TournoiLieu As String, ByVal MoyennElo As Integer, ByVal Round As Integer, ByVal Db As DbConnect, ByVal ClassElo As String, ByVal NbrRondes As Integer, ByVal NbrJoueurs As Integer, ByVal Dep() As Departage.DepartageClass, ByRef J As Joueurs, ByVal NormeGM As Single, ByVal NormeMI As Single, ByVal NormeGF As Single, ByVal NormeMF As Single, ByVal IsFide As Boolean) As Boolean
        Dim js As StreamWriter
        Try
            Dim i, m As Integer
            Dim Message As String
            Dim Val As Integer
            Dim txt As String
            Dim val2 As Single()
            ' Sorting must happen before the loop because each row number is the player's array
            ' position plus one, and that number also decides which diagonal cell is blacked out.
            J.SortByPlace()
            ' The old file is removed first, so opening in append mode still yields a fresh file.
            ' Encoding.Default writes with the system ANSI code page.
            If System.IO.File.Exists(FilePath) Then System.IO.File.Delete(FilePath)
            js = New StreamWriter(FilePath, True, System.Text.Encoding.Default)
            With js
                js.WriteLine(NetDoc.CurrentNetDoc.Header(TournoiNom))
                js.WriteLine("<div align='center'>")
                js.WriteLine("<h1 class='papi_titre'>" & TournoiNom & "<br>" & TournoiLieu & "</h1>")
                js.WriteLine("<table border='1' cellspacing='0' cellPadding='2' borderColor='#000000'>")
                js.WriteLine(" <tr height='20' class='papi_liste_c'>")
                js.WriteLine("  <td align='right' width='20'>&nbsp;</td>")
                ' The header cell starts with the average rating and appends each norm that is
                ' above zero. For example, 2350 with NormeGM 6.5 gives "2350 g:6.5".
                Message = CStr(MoyennElo)
                If NormeGM > 0 Then Message = Message & " g:" & Format(NormeGM, "#.#")
                If NormeMI > 0 Then Message = Message & " m:" & Format(NormeMI, "#.#")
                If NormeGF > 0 Then Message = Message & " gf:" & Format(NormeGF, "#.#")
                If NormeMF > 0 Then Message = Message & " mf:" & Format(NormeMF, "#.#")
                js.WriteLine("  <td align='left' width='160'>Moyenne :&nbsp;" & Message & "</td>")
                js.WriteLine("  <td align='middle' width='40'>Pays</td>")
                js.WriteLine("  <td align='middle' width='40'>" & ClassElo & "</td>")
                For i = 1 To NbrJoueurs
                    js.WriteLine("  <td align='middle' width='20'>" & CStr(i) & "</td>")
                Next i
                js.WriteLine("  <td align='right' width='30'>Pts</td>")
                ' Only the first two tiebreak slots are shown. A Nothing slot drops its header
                ' column, and the same checks further down drop the matching data cells, so the
                ' rows stay aligned with the header.
                For i = 0 To 1
                    If Not IsNothing(Dep(i)) Then
                        js.WriteLine("  <td align='right' width='30'>" & Dep(i).Abreviation & "</td>")
                    End If
                Next i
                js.WriteLine("  <td align='right' width='30'>Perf</td>")
                js.WriteLine(" </tr>")
                ' Nothing entries are skipped, but the row number still comes from the array
                ' index, so numbering follows positions rather than a count of printed rows.
                For i = 0 To J.Jrs.GetUpperBound(0)
                    If Not J.Jrs(i) Is Nothing Then
                        js.WriteLine("  <tr height='20' class='papi_liste_c'>")
                        js.WriteLine("   <td align='right'>" & CStr(i + 1) & "</td>")
                        js.WriteLine("   <td align='left'>" & J.Jrs(i).FideTitre & " " & J.Jrs(i).Nom & " " & J.Jrs(i).Prenom & "</td>")
                        js.WriteLine("   <td align='middle'>" & J.Jrs(i).Federation & "</td>")
                        ' Ratings are italic only in a FIDE tournament, and only when the player's
                        ' Fide field is not "F".
                        If Not IsFide Or J.Jrs(i).Fide = "F" Then
                            Message = CStr(J.Jrs(i).Elo)
                        Else
                            Message = "<i>" & CStr(J.Jrs(i).Elo) & "</i>"
                        End If
                        js.WriteLine("   <td align='middle'>" & Message & "</td>")
                        ' ReDim gives indices 0 to NbrJoueurs and clears the array for each
                        ' player. Index 0 is never read because the columns are numbered from 1.
                        ReDim val2(NbrJoueurs)
                        ' Each opponent reference is mapped through J.Idx to a zero-based
                        ' position, then one is added to get the column. Results against the same
                        ' opponent accumulate, so repeated meetings add up in one cell. Opponent
                        ' references of 1 or below are skipped and leave no mark.
                        For m = 1 To NbrRondes
                            Val = J.Jrs(i).Rd(m).Adv
                            If Val > 1 Then
                                ' Result codes add half-points: codes 3 and 6 count 2, code 2
                                ' counts 1, and codes 1, 4 and 5 count 0. The extra 0.00001 makes
                                ' any counted game nonzero, so a loss prints "0" instead of a
                                ' blank. It is too small to change the Fix calls below.
                                Select Case J.Jrs(i).Rd(m).Res
                                    Case 3 : val2(J.Idx(Val) + 1) = val2(J.Idx(Val) + 1) + 2.00001
                                    Case 2 : val2(J.Idx(Val) + 1) = val2(J.Idx(Val) + 1) + 1.00001
                                    Case 1 : val2(J.Idx(Val) + 1) = val2(J.Idx(Val) + 1) + 0.00001
                                    Case 6 : val2(J.Idx(Val) + 1) = val2(J.Idx(Val) + 1) + 2.00001
                                    Case 4 : val2(J.Idx(Val) + 1) = val2(J.Idx(Val) + 1) + 0.00001
                                    Case 5 : val2(J.Idx(Val) + 1) = val2(J.Idx(Val) + 1) + 0.00001
                                    Case Else : val2(J.Idx(Val) + 1) = val2(J.Idx(Val) + 1) + 0
                                End Select
                            End If
                        Next m
                        For m = 1 To NbrJoueurs
                            ' The cell whose column number equals the row number is the player's
                            ' own cell and is filled black.
                            If m = i + 1 Then
                                js.WriteLine("  <td align='middle' bgcolor='#000000'>&nbsp;</td>")
                            Else
                                ' Zero means no counted game against that column, so the cell
                                ' stays blank.
                                If val2(m) = 0 Then
                                    txt = "&nbsp;"
                                Else
                                    ' Worked example: a win plus a draw against the same opponent
                                    ' gives 3.00002. Fix(3.00002 / 2) is 1 and Fix(3.00002) is
                                    ' odd, so the cell reads "1&frac12;". A lone draw, 1.00001,
                                    ' gives "&frac12;". A lone loss, 0.00001, gives "0".
                                    txt = CStr(CInt(Fix(val2(m) / 2)))
                                    If Fix(val2(m)) Mod 2 = 1 Then
                                        If txt = "0" Then
                                            txt = "&frac12;"
                                        Else
                                            txt = txt & "&frac12;"
                                        End If
                                    End If
                                End If
                                js.WriteLine("<td align='middle'>" & txt & "</td>")
                            End If
                        Next m
                        ' Pts is stored in half-points, so a value of 7 prints as 3.5.
                        If Round = 0 Then
                            Message = "&nbsp;"
                        Else
                            Message = CStr(J.Jrs(i).Pts / 2)
                        End If
                        js.WriteLine("  <td align='right'><b>" & Message & "</b></td>")
                        ' Tiebreak values are printed exactly as stored, with no scaling.
                        If Not IsNothing(Dep(0)) Then
                            If Round = 0 Then
                                Message = "&nbsp;"
                            Else
                                Message = CStr(J.Jrs(i).Dep(0))
                            End If
                            js.WriteLine("  <td align='right'><b>" & Message & "</b></td>")
                        End If
                        If Not IsNothing(Dep(1)) Then
                            If Round = 0 Then
                                Message = "&nbsp;"
                            Else
                                Message = CStr(J.Jrs(i).Dep(1))
                            End If
                            js.WriteLine("  <td align='right'><b>" & Message & "</b></td>")
                        End If
                        ' Outside FIDE mode, Perf is printed and 0 is shown blank. In FIDE mode, a
                        ' player whose Fide field is "F" gets PerfFIDE shown as hundredths with a
                        ' sign. For example, 1250 gives "+12.50" and -75 gives "-0.75". Other
                        ' players get PerfFIDE unchanged.
                        If Not IsFide Then
                            If J.Jrs(i).Perf = 0 Then
                                Message = "&nbsp;"
                            Else
                                Message = CStr(J.Jrs(i).Perf)
                            End If
                        Else
                            If J.Jrs(i).Fide = "F" Then
                                Message = Format(J.Jrs(i).PerfFIDE / 100, "+#0.00;-#0.00")
                            Else
                                Message = CStr(J.Jrs(i).PerfFIDE)
                            End If
                        End If
                        ' Round 0 overrides whichever performance text was chosen above.
                        If Round = 0 Then Message = "&nbsp;"
                        js.WriteLine("  <td align='right'>" & Message & "</td>")
                    End If
                Next i
                js.WriteLine("</table>")
                js.WriteLine(NetDoc.CurrentNetDoc.FooterHtml(UserLicence))
                ' Returning from inside the With block still runs Finally, which closes the writer
                ' and flushes the file.
                Return True
            End With
        Catch Ex As Exception
            ' Any exception, including a failure to open the file, is shown to the user. Any
            ' partly written file stays on disk.
            MsgBox(Ex.Message)
            Return False
        Finally
            ' js is only assigned after the constructor succeeds, so this Nothing check also
            ' covers a failure while opening.
            If js IsNot Nothing Then js.Close()
            js = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Writes the pairing or result table for a single round. Message is first read as the page
    ''' subtitle, then reused as scratch text for each cell. Because it is ByRef, the caller's
    ''' variable ends up holding the last cell text written. AvecNr adds a bracketed number column
    ''' beside each player. AvecAcceleration adds a column of italic, bracketed Pts values next to
    ''' each PtF column.
    ''' </summary>
    Public Function PairingsTables(ByVal FilePath As String, ByVal TournoiNom As String, ByVal Db As ADODB.Connection, ByVal Round As Integer, ByVal TriOrder As TriModule.TriType, ByVal ClassElo As String, ByVal AvecNr As Boolean, ByVal AvecAcceleration As Boolean, ByRef Message As String) As Boolean
        Dim js As StreamWriter
        Dim rs As XRecordset = New XRecordset
        Dim color As String
        Dim j, Colonne As Integer
        Try
            If IO.File.Exists(FilePath) Then IO.File.Delete(FilePath)
            js = New StreamWriter(FilePath, True, System.Text.Encoding.Default)
            With js
                .WriteLine(NetDoc.CurrentNetDoc.Header(TournoiNom & " - " & Message))
                .WriteLine("<div align='center'>")
                .WriteLine("<table border='" & General.BorderSize & "' cellpadding='2' cellspacing='0' bordercolor='#000000'>")
                .WriteLine(" <colgroup>")
                .WriteLine("  <col align='center'>")
                .WriteLine("  <col align='center'>")
                ' The colgroup follows the cell order of each row: board, white PtF, optional
                ' white Pts, white name, white rating, optional white number, result, optional
                ' black number, black name, black rating, black PtF, optional black Pts.
                If AvecAcceleration Then .WriteLine("  <col align='center'>")
                .WriteLine("  <col align='left'>")
                .WriteLine("  <col align='right'>")
                If AvecNr Then .WriteLine("  <col align='center'>")
                .WriteLine("  <col align='center'>")
                If AvecNr Then .WriteLine("  <col align='center'>")
                .WriteLine("  <col align='left'>")
                .WriteLine("  <col align='right'>")
                .WriteLine("  <col align='center'>")
                If AvecAcceleration Then .WriteLine("  <col align='center'>")
                .WriteLine(" </colgroup>")
                ' Colonne is the colspan of the title row. It is 8 base columns, plus 2 for the
                ' acceleration pair and 2 for the number pair, so at most 12.
                If AvecAcceleration Then Colonne = 10 Else Colonne = 8
                If AvecNr Then Colonne = Colonne + 2

                .WriteLine(" <tr class='papi_titre'><td colspan='" & Colonne & "' align='center'>" & TournoiNom & "<br>" & Message & "</td></tr>")
                .WriteLine(" <tr class='papi_liste_t'>")
                .WriteLine("  <td>Ech.</td>")
                .WriteLine("  <td>Pts</td>")
                If AvecAcceleration Then .WriteLine(" <td>&nbsp;</td>")
                .WriteLine("  <td>Blancs</td>")
                .WriteLine("  <td>&nbsp;</td>")
                If AvecNr Then .WriteLine("  <td>&nbsp;</td>")
                .WriteLine("  <td>Res.</td>")
                If AvecNr Then .WriteLine(" <td>&nbsp;</td>")
                .WriteLine("  <td>Noirs</td>")
                .WriteLine("  <td>&nbsp;</td>")
                .WriteLine("  <td>Pts</td>")
                If AvecAcceleration Then .WriteLine(" <td>&nbsp;</td>")
                .WriteLine(" </tr>")
                j = 0
                ' Self-joins JOUEUR as white and black on the round's opponent column, and joins
                ' RES to get the result text. Column names carry the round as two digits, so round
                ' 3 reads Rd03Adv, Rd03Res and Rd03Cl. Filtering on colour 'B' lists each game
                ' once, taken from the white player's row. ClassElo names the rating column shown
                ' for both sides.
                rs.OpenReadOnly("SELECT BLANC.Board AS Board, BLANC.Fixe as FixeBl, BLANC.Ref as RefBl, BLANC.Nr as NrBl, BLANC.PtF as PtFBl, BLANC.Pts as PtsBl, RES.Str AS ResBl, BLANC.Nom AS NomBl, BLANC.Prenom AS PrenomBl, BLANC.Federation AS FedeBl, BLANC." & ClassElo & " AS EloBl, NOIR.Fixe As FixeNr, NOIR.Ref as RefNr, NOIR.Nr AS NrNr, NOIR.PtF AS PtFNr, NOIR.Pts as PtsNr, NOIR.Nom AS NomNr, NOIR.Prenom AS PrenomNr, NOIR.Federation AS FedeNr, NOIR." & ClassElo & " AS EloNr FROM (JOUEUR AS BLANC INNER JOIN JOUEUR AS NOIR ON BLANC.Rd" & Format(Round, "00") & "Adv = NOIR.Ref) INNER JOIN RES ON BLANC.Rd" & Format(Round, "00") & "Res = RES.Ref WHERE BLANC.Rd" & Format(Round, "00") & "Cl='B' ORDER BY BLANC.Board", Db)
                While Not rs.EOF
                    j = j + 1
                    ' With LignesGrisees set, odd rows (first, third, and so on) get papi_liste_f,
                    ' which gives alternating shading.
                    If j Mod 2 = 1 And LignesGrisees Then color = "papi_liste_f" Else color = "papi_liste_c"
                    .WriteLine(" <tr class='" & color & "'>")
                    ' The board shown is Board unless a player's Fixe value is larger. For
                    ' example, Board 4 with FixeBl 10 prints 10. Black's value is checked last, so
                    ' if both players' values exceed Board, black's is shown.
                    Message = CStr(rs.GetInt("Board"))
                    If rs.GetInt("FixeBl") > rs.GetInt("Board") Then Message = CStr(rs.GetInt("FixeBl"))
                    If rs.GetInt("FixeNr") > rs.GetInt("Board") Then Message = CStr(rs.GetInt("FixeNr"))
                    .WriteLine("  <td>" & Message & "</td>")
                    ' PtF is in half-points and is always shown for white. The Pts cell beside it
                    ' appears only with acceleration, and it is blanked when white's Ref is 1.
                    .WriteLine("  <td>[" & CStr(rs.GetInt("PtFBl") / 2) & "]</td>")
                    If AvecAcceleration Then
                        If rs.GetInt("RefBl") = 1 Then Message = "&nbsp;" Else Message = "[" & CStr(rs.GetInt("PtsBl") / 2) & "]"
                        .WriteLine("  <td><i>" & Message & "</i></td>")
                    End If
                    .WriteLine("  <td>" & rs.GetStr("NomBl") & " " & rs.GetStr("PrenomBl") & "</td>")
                    .WriteLine("  <td>" & CStr(rs.GetInt("EloBl")) & "</td>")
                    ' The bracketed number is Nr when sorting for pairing and Ref otherwise. A
                    ' federation sort replaces it with the federation code.
                    If TriOrder = TriModule.TriType.Appariement Then
                        Message = CStr(rs.GetInt("NrBl"))
                    Else
                        Message = CStr(rs.GetInt("RefBl"))
                    End If
                    If TriOrder = TriModule.TriType.Federation Then Message = rs.GetStr("FedeBl")
                    If AvecNr Then .WriteLine("  <td>[" & Message & "]</td>")

                    ' A result string of one character or less after trimming is shown as blank.
                    If Len(Trim(rs.GetStr("ResBl"))) > 1 Then Message = rs.GetStr("ResBl") Else Message = "&nbsp;"
                    .WriteLine("  <td>" & Message & "</td>")
                    If TriOrder = TriModule.TriType.Appariement Then
                        Message = CStr(rs.GetInt("NrNr"))
                    Else
                        Message = CStr(rs.GetInt("RefNr"))
                    End If
                    If TriOrder = TriModule.TriType.Federation Then Message = rs.GetStr("FedeNr")
                    If AvecNr Then .WriteLine("  <td>[" & Message & "]</td>")
                    .WriteLine("  <td>" & rs.GetStr("NomNr") & " " & rs.GetStr("PrenomNr") & "</td>")
                    ' A black Ref of 1 blanks black's rating and both of black's point cells, but
                    ' black's name is still written.
                    If rs.GetInt("RefNr") = 1 Then Message = "&nbsp;" Else Message = CStr(rs.GetInt("EloNr"))
                    .WriteLine("  <td>" & Message & "</td>")
                    If rs.GetInt("RefNr") = 1 Then Message = "&nbsp;" Else Message = "[" & CStr(rs.GetInt("PtFNr") / 2) & "]"
                    .WriteLine("  <td>" & Message & "</td>")
                    If AvecAcceleration Then
                        If rs.GetInt("RefNr") = 1 Then Message = "&nbsp;" Else Message = "[" & CStr(rs.GetInt("PtsNr") / 2) & "]"
                        .WriteLine("  <td><i>" & Message & "</i></td>")
                    End If
                    .WriteLine(" </tr>")
                    rs.MoveNext()
                End While
                .WriteLine("</table>")
                .WriteLine("</div>")
                .WriteLine(NetDoc.CurrentNetDoc.FooterHtml(UserLicence))
            End With
            Return True
        Catch Ex As Exception
            MsgBox(Ex.Message)
            Return False
        Finally
            ' rs is created before Try, so CloseIfOpen is reached even when opening the file
            ' failed.
            If js IsNot Nothing Then js.Close()
            rs.CloseIfOpen()
            rs = Nothing
            js = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Writes the results of every round as one three-column table per round: white name, result,
    ''' black name. The query excludes any game where either player's Ref is 1 or less.
    ''' </summary>
    Public Function PairingsBerger(ByVal FilePath As String, ByVal TournoiNom As String, ByRef Db As DbConnect, ByVal NbrRondes As Integer, ByVal ClassElo As String) As Boolean
        Dim js As StreamWriter
        Dim Res As String
        Dim rs As New XRecordset
        Dim request As String
        Try
            Dim i As Integer
            If System.IO.File.Exists(FilePath) Then System.IO.File.Delete(FilePath)
            js = New StreamWriter(FilePath, True, System.Text.Encoding.Default)
            With js
                .WriteLine(NetDoc.CurrentNetDoc.Header(TournoiNom & " - Résultats"))
                .WriteLine("<div align='center'>")
                .WriteLine("<h1 class='papi_titre'>" & TournoiNom & "<br>Résultats</h1>")
                For i = 1 To NbrRondes
                    .WriteLine("<table border='" & General.BorderSize & "' cellPadding='2' cellspacing='0' borderColor='#000000'>")
                    .WriteLine("  <tr height='20' class='papi_liste_t'>")
                    .WriteLine("    <td align='middle' bgcolor='#ffffff' colspan='3'>RONDE " & CStr(i) & "</td>")
                    .WriteLine("  </tr>")

                    ' Uses the same join as the pairings query, but for round i and with both Ref
                    ' values above 1. Of the selected fields, only the names and the result string
                    ' are used.
                    request = "SELECT BLANC.Board AS Board, BLANC.Ref as RefBl, BLANC.Nr as NrBl, BLANC.Pts as PtsBl, BLANC.PtA as PtABl, RES.Str AS ResBl, BLANC.Nom AS NomBl, BLANC.Prenom AS PrenomBl, BLANC." & ClassElo & " AS EloBl, NOIR.Ref as RefNr, NOIR.Nr AS NrNr, NOIR.Pts AS PtsNr, NOIR.PtA as PtANr, NOIR.Nom AS NomNr, NOIR.Prenom AS PrenomNr, NOIR." & ClassElo & " AS EloNr FROM (JOUEUR AS BLANC INNER JOIN JOUEUR AS NOIR ON BLANC.Rd" & Format(i, "00") & "Adv = NOIR.Ref) INNER JOIN RES ON BLANC.Rd" & Format(i, "00") & "Res = RES.Ref WHERE (BLANC.Rd" & Format(i, "00") & "Cl='B') AND (BLANC.Ref > 1) AND (NOIR.Ref > 1) ORDER BY BLANC.Board"
                    rs.OpenReadOnly(request, Db)
                    While Not rs.EOF
                        .WriteLine(" <tr height='20' class='papi_liste_c'>")
                        .WriteLine("  <td align='middle' width='230'>" & rs.GetStr("NomBl") & " " & rs.GetStr("PrenomBl") & "</td>")
                        ' A result string of one character or less after trimming is shown as
                        ' blank, as in the pairings table.
                        If Len(Trim(rs.GetStr("ResBl"))) > 1 Then Res = rs.GetStr("ResBl") Else Res = "&nbsp;"
                        .WriteLine("  <td align='middle' width='40' bgcolor='#ffffff'>" & Res & "</td>")
                        .WriteLine("  <td align='middle' width='230'>" & rs.GetStr("NomNr") & " " & rs.GetStr("PrenomNr") & "</td>")
                        .WriteLine(" </tr>")

                        rs.MoveNext()
                    End While
                    ' The recordset is closed after each round so the same object can be reopened
                    ' for the next round. Finally closes it again if an exception left it open.
                    rs.CloseIfOpen()
                    .WriteLine("</table>")
                    .WriteLine("<br>")
                Next i
                .WriteLine(NetDoc.CurrentNetDoc.FooterHtml(UserLicence))
            End With
            Return True
        Catch Ex As Exception
            MsgBox(Ex.Message)
            Return False
        Finally
            rs.CloseIfOpen()
            If js IsNot Nothing Then js.Close()
            rs = Nothing
            js = Nothing
        End Try
    End Function
End Module
