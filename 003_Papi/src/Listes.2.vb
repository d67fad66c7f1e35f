' Writes tournament results to three files: two HTML reports and a fixed-column text export. The
' HTML reports are a general standings list split into groups, and a cross table up to a given
' round. Each function deletes any existing file, then opens a StreamWriter with the system
' default encoding. It writes one row per non-Nothing entry of J.Jrs and closes the writer in
' Finally, whether or not writing succeeded. The HTML reports put their tables between the Title
' and FooterHtml strings of NetDoc.CurrentNetDoc. The cross table and the export call
' J.SortByPlace first, while the standings list uses J in the order it receives it; all three
' return True on success and False when an exception is caught.
Imports System.IO

Partial Module Listes

#Region "Classements"
    ''' <summary>Crée un fichier Html reprenant le classement d'un tournoi "Festival".</summary>
    ''' <param name="FilePath">Chemin + nom du fichier.</param>
    ''' <param name="TournoiNom">Nom du tournoi que l'on imprimera dans les titres.</param>
    ''' <param name="J">Joueurs triés.</param>
    Public Function ClassementFestival(ByVal FilePath As String, ByVal TournoiNom As String, ByRef J As Joueurs, ByVal ClassElo As String, ByVal Methode As String) As Boolean

        ' Declared outside Try so that Finally can close it, which flushes buffered output even
        ' when writing stops halfway.
        Dim ssw As StreamWriter = Nothing
        Dim coul, Frn As String
        ' Must match the ten header cells written below, so that the title cell's colspan covers
        ' the whole table.
        Dim NbrCol As Integer = 10 ' nombre de colonnes du tableau final

        Try

            ' Supprimer le fichier...
            If File.Exists(FilePath) Then File.Delete(FilePath)
            ' False means overwrite; the file was just deleted anyway, so output always starts
            ' from an empty file.
            ssw = New StreamWriter(FilePath, False, System.Text.Encoding.Default)

            ' En-tête
            ssw.WriteLine(NetDoc.CurrentNetDoc.Title(TournoiNom & " - Classement Général"))
            ssw.WriteLine("<div align='center'>")

            ' Imprimer les joueurs...
            Dim R As Integer = 0
            ' R holds the Rupture value of the table being written and starts at 0; P is the
            ' running place inside that table and is reset each time a new table opens.
            Dim P As Integer
            For I As Integer = 0 To UBound(J.Jrs)
                If Not (J.Jrs(I) Is Nothing) Then
                    ' Players must arrive grouped by Rupture. Each change of value closes the
                    ' previous table with a page break (except before the first) and opens a new
                    ' table with its own colgroup and header. For example, Rupture values 1,1,2
                    ' give two tables, numbered 1,2 and then 1.
                    If J.Jrs(I).Rupture <> R Then
                        If R > 0 Then
                            ssw.WriteLine("</table>")
                            ssw.WriteLine("<p style='page-break-after:always'></p>")
                        End If
                        R = J.Jrs(I).Rupture
                        ssw.WriteLine("<table border='" & General.BorderSize & "' cellpadding='2' cellspacing='0' bordercolor='#000000'>")
                        ssw.WriteLine(" <colgroup>")
                        ssw.WriteLine("  <col align='right'>")
                        ssw.WriteLine("  <col align='right'>")
                        ssw.WriteLine("  <col align='left'>")
                        ssw.WriteLine("  <col align='char' char=' '>")
                        ssw.WriteLine("  <col align='center'>")
                        ssw.WriteLine("  <col align='center'>")
                        ssw.WriteLine("  <col align='center'>")
                        ssw.WriteLine("  <col align='left'>")
                        ' The points column aligns on a comma so that decimal values such as 3,5
                        ' line up.
                        ssw.WriteLine("  <col align='char' char=','>")
                        ssw.WriteLine("  <col align='right'>")
                        ssw.WriteLine(" </colgroup>")
                        ssw.WriteLine(" <tr><td colspan='" & NbrCol & "' align='center'><h1>" & TournoiNom & "<br>Classement Général</h1></td></tr>")
                        ssw.WriteLine(" <tr>")
                        ssw.WriteLine("  <td><font><b>Pl</b></font></td>")
                        ssw.WriteLine("  <td><font><b>&nbsp;</b></font></td>")
                        ssw.WriteLine("  <td><font><b>Nom</b></font></td>")
                        ssw.WriteLine("  <td><font><b>" & ClassElo & "</b></font></td>")
                        ssw.WriteLine("  <td><font><b>Cat.</b></font></td>")
                        ssw.WriteLine("  <td><font><b>Fede</b></font></td>")
                        ssw.WriteLine("  <td><font><b>Ligue</b></font></td>")
                        ssw.WriteLine("  <td><font><b>Club</b></font></td>")
                        ssw.WriteLine("  <td><font><b>Pts</b></font></td>")
                        ssw.WriteLine("  <td><font><b>Nbr</b></font></td>")
                        ssw.WriteLine(" </tr>")
                        P = 0
                    End If
                    P += 1
                    ' Odd places (1, 3, 5...) are greyed when General.LignesGrisees is set, so the
                    ' shading pattern restarts with each table.
                    If P Mod 2 = 1 And General.LignesGrisees Then
                        coul = "#E0E0E0"
                    Else
                        coul = "#FFFFFF"
                    End If
                    ssw.WriteLine(" <tr bgcolor='" & coul & "'>")
                    ssw.WriteLine("  <td><font>" & P & "</font></td>")
                    ssw.WriteLine("  <td><font>" & J.Jrs(I).FideTitre & "</font></td>")
                    ssw.WriteLine("  <td><font><b>" & J.Jrs(I).Nom & " " & J.Jrs(I).Prenom & "</b></font></td>")
                    ssw.WriteLine("  <td><font>" & J.Jrs(I).Elo & "</font></td>")
                    ssw.WriteLine("  <td><font>" & J.Jrs(I).Cat & "</font></td>")
                    ssw.WriteLine("  <td><font>" & J.Jrs(I).Federation & "</font></td>")
                    ssw.WriteLine("  <td><font>" & J.Jrs(I).Ligue & "</font></td>")
                    ssw.WriteLine("  <td><font>" & J.Jrs(I).Club & "</font></td>")
                    ' With the "Somme des Points" method, the column shows Pts halved. For
                    ' example, Pts 7 prints 3,5 or 3.5 depending on the current culture, since Frn
                    ' is a String. Any other method prints the player's Place instead.
                    If Methode = "Somme des Points" Then
                        Frn = J.Jrs(I).Pts / 2
                    Else
                        Frn = J.Jrs(I).Place
                    End If
                    ssw.WriteLine("  <td><font><b>" & Frn & "</b></font></td>")
                    ' The last column, headed Nbr, shows PtA.
                    ssw.WriteLine("  <td><font><b>" & J.Jrs(I).PtA & "</b></font></td>")
                    ssw.WriteLine(" </tr>")
                End If
            Next I

            ' Pied
            ssw.Write("</Table>")
            ssw.WriteLine(NetDoc.CurrentNetDoc.FooterHtml(General.UserLicence))
            Return True

        Catch ex As Exception
            ' The error text is shown to the user; Finally still closes the partly written file
            ' before False is returned.
            MsgBox(ex.Message)
            Return False
        Finally
            If ssw IsNot Nothing Then ssw.Close()
            ssw = Nothing
        End Try

    End Function
#End Region

#Region "Grille Américaine"
    ''' <summary>Crée une grille américaine</summary>
    ''' <param name="FilePath">Chemin + nom du fichier.</param>
    ''' <param name="TournoiNom">Nom du tournoi que l'on imprimera dans les titres.</param>
    ''' <param name="J">Les joueurs.</param>
    Public Function GrilleAmericaine(ByVal FilePath As String, ByVal TournoiNom As String, ByVal Round As Integer, ByVal ClassElo As String, ByVal Dep() As Papi.Departage.DepartageClass, ByRef J As Papi.Joueurs, ByVal AvecPerf As Boolean, ByVal decomptePoints As General.PointsType) As Boolean
        Dim ssw As StreamWriter = Nothing
        Dim Idx, K As Integer
        ' NbrCol starts at 8: seven descriptive columns plus Pts. It grows by one per round, per
        ' filled tiebreak slot and for the performance column; for example, Round 5, two tiebreaks
        ' and AvecPerf give a title colspan of 16.
        Dim NbrCol As Integer = 8, Titre As String
        Try
            ' Sorting first lets the row index I + 1 serve as the printed place in the Pl column.
            J.SortByPlace()

            ' Supprimer le fichier...
            If File.Exists(FilePath) Then File.Delete(FilePath)
            ' Append mode has no effect on old content because the file was deleted just above.
            ssw = New StreamWriter(FilePath, True, System.Text.Encoding.Default)

            ' En-tête
            Titre = "Grille américaine après la ronde " & Round
            ssw.WriteLine(NetDoc.CurrentNetDoc.Title(TournoiNom & " - " & Titre))
            ssw.WriteLine("<div align='center'>")
            ssw.WriteLine("<table border='" & General.BorderSize & "' cellpadding='1' cellspacing='0' bordercolor='#000000'>")
            ssw.WriteLine(" <colgroup>")
            ssw.WriteLine("  <col align='right'>")
            ssw.WriteLine("  <col align='right'>")
            ssw.WriteLine("  <col align='left'>")
            ssw.WriteLine("  <col align='char' char=' '>")
            ssw.WriteLine("  <col align='center'>")
            ssw.WriteLine("  <col align='center'>")
            ssw.WriteLine("  <col align='center'>")
            ' One centred column per round, matching the RdNN headers and the result cells written
            ' for each player.
            For I As Integer = 1 To Round
                ssw.WriteLine("  <Col align='center'>")
                NbrCol += 1
            Next
            ssw.WriteLine("  <col align='char' char=','>")
            ' Dep has three tiebreak slots, 0 to 2. Empty slots are skipped the same way in the
            ' colgroup, the header and every row, so the columns stay aligned.
            For I As Integer = 0 To 2
                If Not IsNothing(Dep(I)) Then
                    ssw.WriteLine("  <col align='char' char=','>")
                    NbrCol += 1
                End If
            Next
            If AvecPerf Then
                ssw.WriteLine("  <col align='right'>")
                NbrCol += 1
            End If

            ssw.WriteLine(" </colgroup>")
            ssw.WriteLine(" <tr class='papi_titre'><td colspan='" & NbrCol & "' align='center'>" & TournoiNom & "<br>" & Titre & "</td></tr>")

            ' Joueurs
            ssw.WriteLine(" <tr class='papi_small_t'>")
            ssw.WriteLine("  <td>Pl</td>")
            ssw.WriteLine("  <td>&nbsp;</td>")
            ssw.WriteLine("  <td>Nom</td>")
            ssw.WriteLine("  <td>" & ClassElo & "</td>")
            ssw.WriteLine("  <td>Cat.</td>")
            ssw.WriteLine("  <td>Fede</td>")
            ssw.WriteLine("  <td>Ligue</td>")
            For I As Integer = 1 To Round
                ' Round headers use two digits: Rd01, Rd02 and so on.
                ssw.WriteLine("  <td>Rd" & Format(I, "00") & "</td>")
            Next I
            ssw.WriteLine("  <td>Pts</td>")
            For I As Integer = 0 To 2
                If Not IsNothing(Dep(I)) Then ssw.WriteLine("  <td>" & Dep(I).Abreviation & "</td>")
            Next
            If AvecPerf Then ssw.WriteLine("  <td>NORLAREL</td>")

            ssw.WriteLine(" </tr>")

            Dim P, Cl, FrnP As String
            For I As Integer = 0 To UBound(J.Jrs)
                If Not (J.Jrs(I) Is Nothing) Then
                    ' Striping follows the array index, so with LignesGrisees set the first row
                    ' (index 0) gets papi_small_c and the second gets papi_small_f.
                    If I Mod 2 = 1 And General.LignesGrisees Then
                        Cl = "papi_small_f"
                    Else
                        Cl = "papi_small_c"
                    End If
                    ssw.WriteLine(" <tr class='" & Cl & "'>")
                    ssw.WriteLine("  <td>" & I + 1 & "</td>")
                    ssw.WriteLine("  <td>" & Null2Nbsp(J.Jrs(I).FideTitre) & "</td>")
                    ssw.WriteLine("  <td><b>" & J.Jrs(I).Nom & " " & J.Jrs(I).Prenom & "</b></td>")
                    ssw.WriteLine("  <td>" & J.Jrs(I).Elo & "</td>")
                    ssw.WriteLine("  <td>" & Null2Nbsp(J.Jrs(I).Cat) & "</td>")
                    ssw.WriteLine("  <td>" & Null2Nbsp(J.Jrs(I).Federation) & "</td>")
                    ssw.WriteLine("  <td>" & Null2Nbsp(J.Jrs(I).Ligue) & "</td>")
                    For K = 1 To Round
                        Dim Caract As String
                        ' The result code picks the cell's leading symbol. Codes 3 and 2 ask
                        ' GetSymbole for the normal-scoring symbol with True or False, 1 gives a
                        ' dash, 6 gives > and both 4 and 5 give <; anything else leaves a
                        ' non-breaking space.
                        Select Case J.Jrs(I).Rd(K).Res
                            Case 3
                                Caract = General.GetSymbole(General.PointsType.Normal, True)
                            Case 2
                                Caract = General.GetSymbole(General.PointsType.Normal, False)
                            Case 1
                                Caract = "-"
                            Case 6
                                Caract = "&gt;"
                            Case 4
                                Caract = "&lt;"
                            Case 5
                                Caract = "&lt;"
                            Case Else
                                Caract = "&nbsp;"
                        End Select
                        ' An Adv above 1 is turned into the opponent's place through J.Idx plus 1,
                        ' and the Cl text follows it; for example, J.Idx giving 11 appends 12 and
                        ' then Cl. Adv 1 replaces the whole cell with EXE, and a Cl of F or R then
                        ' blanks the cell, overriding even EXE.
                        Idx = J.Jrs(I).Rd(K).Adv
                        If Idx > 1 Then Caract &= J.Idx(Idx) + 1
                        Caract &= J.Jrs(I).Rd(K).Cl
                        If Idx = 1 Then Caract = "EXE"
                        If J.Jrs(I).Rd(K).Cl = "F" Or J.Jrs(I).Rd(K).Cl = "R" Then Caract = "&nbsp;"

                        ssw.WriteLine("  <td class='" & Cl & "'>" & Caract & "</td>")
                    Next

                    ' Under normal scoring, Pts is halved for display (Pts 9 shows 4,5 or 4.5
                    ' depending on culture); other PointsType values show Pts as stored.
                    If (decomptePoints = Papi.General.PointsType.Normal) Then
                        P = J.Jrs(I).Pts / 2
                    Else
                        P = J.Jrs(I).Pts
                    End If
                    ssw.WriteLine("  <td><b>" & P & "</b></td>")
                    For K = 0 To 2
                        If Not IsNothing(Dep(K)) Then
                            ' A tiebreak whose Key is Performance prints a blank instead of a zero
                            ' value.
                            If Dep(K).Key = "Performance" And J.Jrs(I).Dep(K) = 0 Then
                                FrnP = "&nbsp;"
                            Else
                                FrnP = J.Jrs(I).Dep(K)
                            End If
                            ssw.WriteLine("  <td>" & FrnP & "</td>")
                        End If
                    Next
                    ' Perf is formatted for every player but written only when the performance
                    ' column exists.
                    If J.Jrs(I).Perf > 0 Then
                        FrnP = J.Jrs(I).Perf
                    Else
                        FrnP = "&nbsp;"
                    End If
                    If AvecPerf Then ssw.WriteLine("  <td>" & FrnP & "</td>")
                    ssw.WriteLine(" </tr>")
                End If
            Next I

            ' Pied
            ssw.WriteLine("</table>")
            ' The footer follows the closed table, as in the standings report.
            ssw.WriteLine(NetDoc.CurrentNetDoc.FooterHtml(General.UserLicence))
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        Finally
            If ssw IsNot Nothing Then ssw.Close()
            ssw = Nothing
        End Try

    End Function
#End Region

#Region "ExportELOFIDE"
    ''' <summary>Exporte format ELO FIDE</summary>
    ''' <param name="FilePath">Chemin + nom du fichier.</param>
    ''' <param name="J">Les joueurs.</param>
    ''' <param name="TournoiNom">Nom du tournoi que l'on imprimera dans les titres.</param>
    ''' <param name="TournoiLieu">Lieu du tournoi (ou club)</param>
    ''' <param name="TournoiArbitre">Arbitre principal</param>
    ''' <param name="TournoiNbrJoueurs">Nombre de joueurs</param>
    ''' <param name="TournoiDebut">Date de début</param>
    ''' <param name="TournoiFin">Date de fin</param>
    Public Function ExportEloFideNew(ByVal FilePath As String, ByRef J As Papi.Joueurs, ByVal rd As Integer, ByVal TournoiNom As String, ByVal TournoiLieu As String, ByVal TournoiArbitre As String, ByVal TournoiNbrJoueurs As Integer, ByVal TournoiDebut As DateTime, ByVal TournoiFin As DateTime, ByVal typePairing As String) As Boolean

        Dim Idx As Integer
        Dim txt As String
        Dim sw As System.IO.StreamWriter = Nothing

        Try

            ' Sorting fixes both the order of the player lines and the rank i + 1 written in each
            ' of them.
            J.SortByPlace()

            ' Supprimer le fichier...
            If File.Exists(FilePath) Then File.Delete(FilePath)

            sw = New StreamWriter(FilePath, True, System.Text.Encoding.Default)

            ' Each header record starts with a three-digit code and a space. The country is fixed
            ' to FRA, dates use day.month.year, and codes 072, 082, 112 and 122 carry no value.
            sw.WriteLine("012 " & TournoiNom.Trim())
            sw.WriteLine("022 " & TournoiLieu)
            sw.WriteLine("032 " & "FRA")
            sw.WriteLine("042 " & TournoiDebut.ToString("dd.MM.yyyy"))
            sw.WriteLine("052 " & TournoiFin.ToString("dd.MM.yyyy"))
            sw.WriteLine("062 " & TournoiNbrJoueurs.ToString())
            sw.WriteLine("072 ")
            sw.WriteLine("082 ")
            sw.WriteLine("092 " & typePairing)
            sw.WriteLine("102 " & TournoiArbitre)
            sw.WriteLine("112 ")
            sw.WriteLine("122 ")

            For i As Integer = 0 To UBound(J.Jrs)
                If Not (J.Jrs(i) Is Nothing) Then
                    ' Player lines use fixed-width fields: rank right-aligned in 4, name padded to
                    ' 33, FIDE code right-aligned in 11, each followed by a space.
                    sw.Write("001 ")
                    sw.Write((i + 1).ToString().PadLeft(4, " "c) & " ")
                    sw.Write(J.Jrs(i).SexeFide & " ")
                    sw.Write(J.Jrs(i).FideTitreFide & " ")
                    sw.Write(J.Jrs(i).NomFide.PadRight(33, " "c) & " ")
                    sw.Write(J.Jrs(i).StrEloFide & " ")
                    sw.Write(J.Jrs(i).Federation & " ")
                    sw.Write(J.Jrs(i).FideCode.PadLeft(11, " "c) & " ")
                    sw.Write(J.Jrs(i).NeLeFide & " ")
                    ' Points are halved, given one decimal and forced to a dot whatever the
                    ' culture. For example, Pts 11 gives " 5.5" in a field four characters wide.
                    sw.Write((J.Jrs(i).Pts / 2).ToString("0.0").Replace(",", ".").PadLeft(4, " "c) & " ")
                    ' The rank i + 1 is written a second time, after the points.
                    sw.Write((i + 1).ToString().PadLeft(4, " "c) & " ")

                    ' Each round adds a block that is ten characters wide when ClFide is one
                    ' character: the opponent's place right-aligned in 5, a space, ClFide, a
                    ' space, a result mark and a space. For example, J.Idx giving 6 starts the
                    ' block with "    7 ".
                    For k As Integer = 1 To rd
                        txt = String.Empty

                        ' Gestion de l'Elo FIDE...
                        Idx = J.Jrs(i).Rd(k).Adv
                        If Idx > 1 Then
                            txt = (J.Idx(Idx) + 1).ToString().PadLeft(5) & " "
                            txt &= J.Jrs(i).Rd(k).ClFide & " "
                            ' Result marks: code 3 gives 1, 2 gives =, 1 gives 0, 6 gives +, both
                            ' 4 and 5 give -, and any other code gives two spaces so the width is
                            ' kept.
                            Select Case J.Jrs(i).Rd(k).Res
                                Case 3
                                    txt &= "1 "
                                Case 2
                                    txt &= "= "
                                Case 1
                                    txt &= "0 "
                                Case 6
                                    txt &= "+ "
                                Case 4
                                    txt &= "- "
                                Case 5
                                    txt &= "- "
                                Case Else
                                    txt &= "  "
                            End Select
                        Else
                            ' Adv 1 writes an empty opponent field followed by a + mark. Any other
                            ' Adv below 2 writes ten spaces, keeping the block width.
                            If Idx = 1 Then
                                txt = "        + "
                            Else
                                txt = "          "
                            End If
                        End If
                        sw.Write(txt)
                    Next

                    sw.WriteLine()
                End If

            Next

            Return True

        Catch
            Return False
        Finally
            ' Closing flushes what was written, also after an exception.
            If sw IsNot Nothing Then sw.Close()
        End Try

    End Function
#End Region

End Module
