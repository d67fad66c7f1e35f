' Writes three HTML reports for a tournament round to disk: an alphabetical pairing list read from
' the JOUEUR table by SQL, a list of FIDE figures from an in-memory player array, and a
' per-score-level view of pairing data from the Lv structures. Each function deletes any existing
' target file and opens a StreamWriter in append mode with the system default encoding. It then
' writes the page header from NetDoc.CurrentNetDoc, one or more tables, and the footer built with
' General.UserLicence. Alternate-row shading depends on the shared LignesGrisees flag. Any
' exception is shown in a message box and becomes a False return, and the Finally block closes the
' writer.
Imports System.IO

Partial Module Listes

    '**********************************
    '  Impression des appariements
    '**********************************
    Public Function PairingsAlpha(ByVal FilePath As String, ByVal TournoiNom As String, ByVal Db As ADODB.Connection, ByVal Round As Integer, ByVal TriOrder As TriModule.TriType, ByVal ClassElo As String) As Boolean

        ' Declared outside the Try so the Finally block can still close the writer when opening
        ' the file or writing to it fails.
        Dim Sw As StreamWriter = Nothing
        ' Created before the Try so the Finally block can always call CloseIfOpen, even when the
        ' query never ran.
        Dim RsPair As New XRecordset
        Try

            Dim Board As String
            Dim Classe As String
            Dim BNr As Integer
            Dim BlackAss As String
            Dim ClasseB As String
            Dim SqlOrder As String

            ' The writer below opens in append mode, so without this delete a new report would be
            ' added after the old file's content.
            If System.IO.File.Exists(FilePath) = True Then
                System.IO.File.Delete(FilePath)
            End If

            Sw = New StreamWriter(FilePath, True, System.Text.Encoding.Default)
            Sw.WriteLine(NetDoc.CurrentNetDoc(TournoiNom & " - Appariements de la ronde " & Round))
            Sw.WriteLine("<div align='center'>")
            Sw.WriteLine("<table border='" & General.BorderSize & "' cellpadding='2' cellspacing='0' bordercolor = '#000000'>")
            Sw.WriteLine(" <colgroup>")
            Sw.WriteLine("  <col align='left'>")
            Sw.WriteLine("  <col align='right'>")
            Sw.WriteLine("  <col align='center'>")
            Sw.WriteLine("  <col align='left'>")
            Sw.WriteLine("  <col align='left'>")
            Sw.WriteLine("  <col align='left'>")
            Sw.WriteLine("  <col align='right'>")
            Sw.WriteLine("  <col align='center'>")
            Sw.WriteLine(" </colgroup>")

            Sw.WriteLine(" <tr class='papi_titre'><td colspan='12' align='center'>" & TournoiNom & "<br>Appariements de la ronde " & Round & "</td></tr>")

            ' BNr only counts written rows to alternate the shading; the board number printed
            ' comes from the query instead.
            BNr = 0

            ' ClassElo is concatenated into the SQL as a column name, so only word characters are
            ' accepted. Anything else throws, which ends in the Catch with a message box and a
            ' False result.
            If Not System.Text.RegularExpressions.Regex.IsMatch(ClassElo, "^\w+$") Then
                Throw New ArgumentException("Colonne Elo invalide : " & ClassElo)
            End If

            ' Self-join on JOUEUR: each row is one player (alias BLANC) whose per-round opponent
            ' column holds the partner's Ref. Round columns are built with two digits, e.g. round
            ' 7 gives Rd07Cl and Rd07Adv. Only players with colour B or N in that round are kept,
            ' and Ref > 1 leaves out reference 1, which the loop handles as the bye. Rows are per
            ' player, ordered by surname then first name.
            SqlOrder = "SELECT BLANC.Board as Board, BLANC.Fixe As BlFixe, BLANC.Ref As BlRef, BLANC.Nr as BlNum, BLANC.PtF as BlPts, BLANC.Nom AS BlNom, BLANC.Prenom AS BlPrenom, BLANC." & ClassElo & " AS BlElo, BLANC.Rd" & Format(Round, "00") & "Cl AS BlCouleur, NOIR.Fixe As NrFixe, NOIR.Ref As NrRef, NOIR.Nr AS NrNum, NOIR.PtF AS NrPts, NOIR.Nom as NrNom, NOIR.Prenom AS NrPrenom, NOIR." & ClassElo & " AS NrElo FROM JOUEUR AS BLANC INNER JOIN JOUEUR AS NOIR ON BLANC.Rd" & Format(Round, "00") & "Adv = NOIR.Ref WHERE ((BLANC.Rd" & Format(Round, "00") & "Cl='B') OR (BLANC.Rd" & Format(Round, "00") & "Cl='N')) AND BLANC.Ref > 1 ORDER BY BLANC.Nom, BLANC.Prenom"

            With RsPair
                .OpenReadOnly(SqlOrder, Db)
                While (.EOF = False)
                    BNr = BNr + 1

                    ' With LignesGrisees on, odd rows (1st, 3rd, ...) get the shaded class;
                    ' otherwise every row uses the plain one.
                    If ((BNr Mod 2) = 1) And LignesGrisees = True Then
                        Classe = "papi_small_f"
                    Else
                        Classe = "papi_small_c"
                    End If

                    ' The player's own colour feeds the "avec les blancs/noirs" text. Only B and N
                    ' pass the query filter, so anything other than B means black.
                    If .GetStr("BlCouleur") = "B" Then
                        ClasseB = "blancs"
                    Else
                        ClasseB = "noirs"
                    End If

                    ' The table shown is the largest of the board number and both players' Fixe
                    ' values, e.g. board 5 with BlFixe 0 and NrFixe 12 prints TABLE 12. Board is a
                    ' String, so these comparisons convert it back to a number.
                    Board = .GetInt("Board")
                    If .GetInt("BlFixe") > Board Then
                        Board = .GetInt("BlFixe")
                    End If
                    If .GetInt("NrFixe") > Board Then
                        Board = .GetInt("NrFixe")
                    End If

                    Sw.WriteLine(" <tr class='" & Classe & "'>")
                    Sw.WriteLine("  <td><b>" & .GetStr("BlNom") & " " & .GetStr("BlPrenom") & "</b></td>")
                    Sw.WriteLine("  <td>" & .GetInt("BlElo") & "</td>")
                    ' Points are stored doubled, so a stored 7 prints as [3.5].
                    Sw.WriteLine("  <td>[" & (.GetInt("BlPts")) / 2 & "]</td>")

                    ' An opponent with Ref 1 marks a bye: the row reads "est exempt" with blank
                    ' opponent cells. Otherwise it reads "TABLE n avec les ..." followed by the
                    ' opponent's name, rating and points.
                    If .GetInt("NrRef") = 1 Then
                        BlackAss = "est"
                    Else
                        BlackAss = "TABLE&nbsp;" & Board
                    End If

                    Sw.WriteLine("  <td><b>" & BlackAss & "</b></td>")

                    If .GetInt("NrRef") = 1 Then
                        BlackAss = "exempt"
                    Else
                        BlackAss = "avec les " & ClasseB
                    End If
                    Sw.WriteLine("  <td><b>" & BlackAss & "</b></td>")

                    If .GetInt("NrRef") = 1 Then
                        BlackAss = "&nbsp;"
                    Else
                        BlackAss = .GetStr("NrNom") & " " & .GetStr("NrPrenom")
                    End If
                    Sw.WriteLine("  <td>" & BlackAss & "</td>")

                    If .GetInt("NrRef") = 1 Then
                        BlackAss = "&nbsp;"
                    Else
                        BlackAss = .GetInt("NrElo")
                    End If
                    Sw.WriteLine("  <td>" & BlackAss & "</td>")

                    If .GetInt("NrRef") = 1 Then
                        BlackAss = "&nbsp;"
                    Else
                        ' Same halving as for the listed player: stored 4 prints as [2].
                        BlackAss = "[" & (.GetInt("NrPts")) / 2 & "]"
                    End If
                    Sw.WriteLine("  <td>" & BlackAss & "</td>")

                    Sw.WriteLine("  </tr>")
                    .MoveNext()
                End While
            End With
            Sw.WriteLine("</table>")

            Sw.WriteLine(NetDoc.CurrentNetDoc.FooterHtml(General.UserLicence))

            ' True is returned only after the footer has been written; the Finally block still
            ' runs afterwards.
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False

        Finally
            If Sw IsNot Nothing Then
                Sw.Close()
            End If
            ' The recordset is closed here whether the loop finished or an exception stopped it.
            RsPair.CloseIfOpen()
            RsPair = Nothing
            Sw = Nothing
        End Try
    End Function

    '********************************************************************************************
    '  Edition des listes des performances Fide
    '********************************************************************************************

    Public Function PerfsFide(ByVal FilePath As String, ByVal TournoiNom As String, ByVal Round As Integer, ByRef jrs() As Jr) As Boolean

        Dim Sw As StreamWriter = Nothing
        Try
            Dim I As Integer
            Dim X As String
            Dim TxtFree As String
            Dim Nr As Integer

            ' The array is passed ByRef and sorted in place by name, so the caller's array keeps
            ' the new order after this call.
            Array.Sort(jrs, Jr.CompareParNom)


            If System.IO.File.Exists(FilePath) Then
                System.IO.File.Delete(FilePath)
            End If

            Sw = New StreamWriter(FilePath, True, System.Text.Encoding.Default)
            Sw.WriteLine(NetDoc.CurrentNetDoc(TournoiNom & " - Performances FIDE après la ronde " & Round))

            Sw.WriteLine("<div align='center'>")
            Sw.WriteLine("<table border='" & General.BorderSize & "' cellpadding='2' cellspacing='0' bordercolor='#000000'>")
            Sw.WriteLine(" <colgroup>")
            Sw.WriteLine("  <col align='right'>")
            Sw.WriteLine("  <col align='right'>")
            Sw.WriteLine("  <col align='left'>")
            Sw.WriteLine("  <col align='right'>")
            Sw.WriteLine("  <col align='right'>")
            Sw.WriteLine("  <col align='center'>")
            Sw.WriteLine("  <col align='right'>")
            Sw.WriteLine("  <col align='right'>")
            Sw.WriteLine("  <col align='right'>")
            Sw.WriteLine("  <col align='right'>")
            Sw.WriteLine(" </colgroup>")


            Sw.WriteLine(" <tr><td colspan='10' align='center' class='papi_titre'>" & TournoiNom & "<br>Performances Fide après la ronde " & Round & "</td></tr>")
            Sw.WriteLine(" <tr class='papi_liste_t'>")
            Sw.WriteLine("  <td>Nr.</td>")
            Sw.WriteLine("  <td>&nbsp;</td>")
            Sw.WriteLine("  <td>Nom</td>")
            Sw.WriteLine("  <td>Elo</td>")
            Sw.WriteLine("  <td>&nbsp;</td>")
            Sw.WriteLine("  <td>Fede</td>")
            Sw.WriteLine("  <td>Points</td>")
            Sw.WriteLine("  <td>Nbr</td>")
            Sw.WriteLine("  <td>Moyenne</td>")
            Sw.WriteLine("  <td>Gain/Perf</td>")
            Sw.WriteLine(" </tr>")

            ' Nr counts only the players actually listed, so the shading alternates over printed
            ' rows rather than array positions.
            Nr = 0

            ' Parcours des joueurs
            For I = 0 To jrs.GetUpperBound(0)
                ' Empty slots in the array are skipped. Only players with at least one
                ' FIDE-counted game are listed.
                If jrs(I) IsNot Nothing Then
                    If jrs(I).NbrFide > 0 Then
                        Nr = Nr + 1
                        If ((Nr Mod 2) = 1) And LignesGrisees = True Then
                            X = "papi_liste_f"
                        Else
                            X = "papi_liste_c"
                        End If

                        Sw.WriteLine(" <tr class='" & X & "'>")
                        ' Nr d'ordre
                        Sw.WriteLine("  <td>" & jrs(I).Ref & "</td>")

                        ' Titre fide
                        Sw.WriteLine("  <td>" & Null2Nbsp(jrs(I).FideTitre) & "</td>")

                        ' Nom Prénom
                        Sw.WriteLine("  <td>" & jrs(I).Nom & " " & jrs(I).Prenom & "</td>")

                        ' Elo
                        Sw.WriteLine("  <td>" & jrs(I).Elo & "</td>")

                        ' F, N ou Rien
                        Sw.WriteLine("  <td>" & jrs(I).Fide & "</td>")

                        ' Fédération
                        Sw.WriteLine("  <td>" & Null2Nbsp(jrs(I).Federation) & "</td>")

                        ' Nombre de pts
                        Sw.WriteLine("  <td>" & jrs(I).PtsFide / 2 & "</td>")

                        ' Nombre de parties
                        Sw.WriteLine("  <td>" & jrs(I).NbrFide & "</td>")

                        ' Moyenne des elos
                        If jrs(I).NbrFide = 0 Then
                            TxtFree = "&nbsp;"
                        Else
                            ' Average opponent rating: the sum divided by the game count.
                            ' Math.Round rounds halves to even, e.g. 9630 over 5 games gives 1926,
                            ' and 1924.5 gives 1924.
                            TxtFree = Math.Round(jrs(I).SumEloFide / jrs(I).NbrFide)
                        End If

                        Sw.WriteLine("  <td>" & TxtFree & "</td>")


                        ' Performance 
                        If jrs(I).PerfFIDE = 0 Then
                            ' A zero value leaves the last column blank.
                            TxtFree = "&nbsp;"
                        Else
                            ' For players marked F or P the value is held in hundredths and
                            ' printed with an explicit sign and two decimals, e.g. 250 gives +2.50
                            ' and -75 gives -0.75. For other players the stored number is printed
                            ' as is.
                            If jrs(I).Fide = "F" Or jrs(I).Fide = "P" Then
                                TxtFree = Format(jrs(I).PerfFIDE / 100, "+#0.00;-#0.00")
                            Else
                                TxtFree = jrs(I).PerfFIDE
                            End If
                        End If

                        Sw.WriteLine("  <td>" & TxtFree & "</td>")
                        Sw.WriteLine(" </tr>")

                    End If
                End If
            Next
            Sw.WriteLine("</table>")

            Sw.WriteLine("<p class='papi_liste_c'><i>ATTENTION: les Gains/Pertes sont calculées sur la base d'un coefficient 10 pour tous les joueurs</i></p>")

            Sw.WriteLine(NetDoc.CurrentNetDoc.FooterHtml(General.UserLicence))
            Return True
        Catch ex As Exception
            ' Only a generic message is shown; the exception's own text is not displayed.
            MsgBox("Erreur Innatendue...", MsgBoxStyle.Critical)
            Return False
        Finally
            If Sw IsNot Nothing Then
                Sw.Close()
            End If
            Sw = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Lv is indexed by score level, and each level's P.S1 holds its players from index 1 upward.
    ''' One table is written per level, from LevelMax down to LevelMin.
    ''' </summary>
    Public Function PairingsInfo(ByVal FilePath As String, ByRef Db As DbConnect, ByRef Lv() As Pairings.SuperLevelClass, ByVal TournoiNom As String, ByVal Round As Integer) As Boolean

        Dim Sw As StreamWriter = Nothing
        Try
            Dim Nr As Integer
            Dim Cpt As Integer, Col As Integer, I As Integer
            Dim Text As String
            Dim BgColor As String
            Dim Sort As String

            If System.IO.File.Exists(FilePath) = True Then
                System.IO.File.Delete(FilePath)
            End If

            Sw = New StreamWriter(FilePath, True, System.Text.Encoding.Default)
            Sw.WriteLine(NetDoc.CurrentNetDoc(TournoiNom & " - Informations sur les appariements de la ronde  " & Round))
            Sw.WriteLine("<div align='center'>")
            Sw.WriteLine("<p align='center'><h1>" & TournoiNom & "<br>Informations sur les appariements de la Ronde " & Round & "</h1></p>")

            ' Levels are walked from highest to lowest. The level number is a doubled score, so
            ' level 7 is titled "3.5 points".
            For Cpt = Pairings.LevelMax To Pairings.LevelMin Step -1
                Sort = " joueur"
                ' S1 is read from index 1, so GetUpperBound(0) is taken as the player count.
                ' "joueurs" is used when that count is above 1.
                If Lv(Cpt).P.S1.GetUpperBound(0) > 1 Then
                    Sort = Sort & "s"
                End If
                Sw.WriteLine("<h1>Niveau " & Cpt & " - " & Format(Cpt / 2, "0.0") & " points - " & Lv(Cpt).P.S1.GetUpperBound(0) & Sort & " </h1>")
                Sw.WriteLine("<table border='" & General.BorderSize & "' cellpadding='2' cellspacing='0' bordercolor='#000000'>")
                Sw.WriteLine(" <colgroup>")
                Sw.WriteLine("  <col align='right' width='15'>")
                Sw.WriteLine("  <col align='left'>")
                Sw.WriteLine("  <col align='right' width='20'>")
                Sw.WriteLine("  <col align='center' width='30'>")
                ' Two groups of Round - 1 columns follow: opponents in earlier rounds, then
                ' colours in earlier rounds. For round 1 both groups are empty.
                For I = 1 To Round - 1
                    Sw.WriteLine("  <col align='right' width='15'>")
                Next
                Sw.WriteLine("  <col width='20'>")
                For I = 1 To Round - 1
                    Sw.WriteLine("  <col align='center' width='10'>")
                Next
                Sw.WriteLine(" </colgroup>")
                Nr = 0

                For Col = 1 To Lv(Cpt).P.S1.GetUpperBound(0)
                    Nr = Nr + 1
                    ' Shading here uses an inline bgcolor attribute instead of the CSS classes
                    ' used by the other two reports.
                    If ((Nr Mod 2) = 1) And LignesGrisees = True Then
                        BgColor = "#E0E0E0"
                    Else
                        BgColor = "#FFFFFF"
                    End If

                    Sw.WriteLine(" <tr bgcolor='" & BgColor & "'>")

                    ' ref
                    Sw.WriteLine("  <td><font><b>" & Lv(Cpt).P.S1(Col).Ref & "</b></font></td>")

                    ' Nom prénom
                    Sw.WriteLine("  <td><font><b>" & Lv(Cpt).P.S1(Col).NomComplet & "</b></font></td>")

                    ' Nr.
                    Sw.WriteLine("  <td><font>" & Lv(Cpt).P.S1(Col).Nr & "</font></td>")


                    ' Flotteurs
                    Select Case Lv(Cpt).P.S1(Col).FlotteurB6
                        Case Pairings.FlotType.Down
                            Text = "&darr;"
                        Case Pairings.FlotType.Up
                            Text = "&uarr;"
                        Case Else
                            Text = "."
                    End Select

                    Select Case Lv(Cpt).P.S1(Col).FlotteurB5
                        Case Pairings.FlotType.Down
                            Text = Text & "&darr;"
                        Case Pairings.FlotType.Up
                            Text = Text & "&uarr;"
                        Case Else
                            Text = Text & "."
                    End Select

                    Sw.WriteLine("  <td><font>" & Text & "</font></td>")


                    ' For each earlier round, the opponent's number is printed when the player had
                    ' colour B or N; any other colour value prints a dot.
                    For I = 1 To Round - 1
                        Text = "  <td><font>"
                        If Lv(Cpt).P.S1(Col).Rd(I).Cl = "B" Or Lv(Cpt).P.S1(Col).Rd(I).Cl = "N" Then
                            Text = Text & Lv(Cpt).P.S1(Col).Rd(I).Adv.ToString
                        Else
                            Text = Text & "."
                        End If

                        Sw.WriteLine(Text & "</font></td>")
                    Next

                    Sw.WriteLine("  <td>&nbsp;</td>")

                    For I = 1 To Round - 1
                        Text = "  <td><font>"
                        ' The colour is shown only when the player had B or N and Res is at most
                        ' 3; every other case prints a dot.
                        If (Lv(Cpt).P.S1(Col).Rd(I).Cl = "B" Or Lv(Cpt).P.S1(Col).Rd(I).Cl = "N") And Lv(Cpt).P.S1(Col).Rd(I).Res <= 3 Then
                            Text = Text & Lv(Cpt).P.S1(Col).Rd(I).Cl
                        Else
                            Text = Text & "."
                        End If

                        Sw.WriteLine(Text & "</font></td>")
                    Next
                    Sw.WriteLine(" </tr>")
                Next

                Sw.WriteLine("</table>")
            Next

            Sw.WriteLine(NetDoc.CurrentNetDoc.FooterHtml(General.UserLicence))

            Return True
        Catch ex As Exception
            ' Only a generic message is shown; the exception's own text is not displayed.
            MsgBox("Erreur imprévue...")
            Return False
        Finally
            If Sw IsNot Nothing Then
                Sw.Close()
            End If
            Sw = Nothing
        End Try
    End Function

End Module
