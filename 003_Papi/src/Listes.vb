' Writes the tournament's HTML reports into a freshly recreated file: the participant list, the
' check-in sheet with payments, the standings after a round, and the team standings. Every report
' follows the same path. It deletes any existing file and opens an appending writer. It then
' writes the shared page header from NetDoc.CurrentNetDoc, builds tables row by row from the
' Joueurs or Equipes arrays, and ends with the footer built from UserLicence. The player reports
' start a new table for each run of equal Rupture values, separate the tables with print page
' breaks, and restart row numbering and stripe shading in each table. Player text goes through
' EncoderHtml or Null2NbspHtml, which escape markup characters but keep the blank-cell entity
' working; any exception is shown in a message box and gives a False return.
Option Explicit On
Imports System.IO
Imports System.Net
Partial Friend Module Listes

    ''' <summary>
    ''' Turns a database-style value into HTML-safe text: Nothing and DBNull both become an empty
    ''' string, and anything else is converted with CStr and escaped, so a name such as "A&lt;B" is
    ''' written as "A&amp;lt;B".
    ''' </summary>
    Private Function EncoderHtml(ByVal Valeur As Object) As String
        If Valeur Is Nothing OrElse IsDBNull(Valeur) Then Return ""
        Return WebUtility.HtmlEncode(CStr(Valeur))
    End Function

    ''' <summary>
    ''' Escapes a cell value but keeps the blank placeholder working. If Null2Nbsp yields exactly
    ''' "&amp;nbsp;", that text is returned untouched, because HtmlEncode would turn it into
    ''' "&amp;amp;nbsp;" and the cell would show the literal text instead of a space.
    ''' </summary>
    Private Function Null2NbspHtml(ByVal Valeur As Object) As String
        Dim Texte As String = Null2Nbsp(Valeur)
        If Texte = "&nbsp;" Then Return Texte
        Return WebUtility.HtmlEncode(Texte)
    End Function

    ''' <summary>
    ''' Writes the participant list to FilePath and returns True on success. Each non-Nothing player
    ''' in J.Jrs gives one row: a number within its table, title, name, rating, category,
    ''' federation, league, and then the club or the tournament name depending on AvecTournoi.
    ''' ClassElo is used as the heading of the rating column.
    ''' </summary>
    Public Function Participants(ByVal FilePath As String, ByVal TournoiNom As String, ByRef J As Joueurs, ByVal ClassElo As String, ByVal AvecTournoi As Boolean) As Boolean
        Dim Output As StreamWriter = Nothing
        Dim Css As String
        Dim I As Integer
        Dim LigneNr As Integer
        Dim Field2 As String
        Dim RetVal As Boolean
        Dim XR As New XRecordset

        Try
            ' The delete is needed because the writer below opens in append mode; without it, a
            ' new report would be added after the old one in the same file.
            If File.Exists(FilePath) Then File.Delete(FilePath)

            Output = New StreamWriter(FilePath, True, System.Text.Encoding.Default)
            Output.WriteLine(NetDoc.CurrentNetDoc(TournoiNom & " - " & "Liste des participants"))
            Output.WriteLine("<div align='center'>")

            ' Rupture holds the group value of the table that is open; 0 means no table is open
            ' yet, so the first player whose Rupture is not 0 opens the first table.
            Dim Rupture As Integer = 0
            For I = 0 To J.Jrs.GetUpperBound(0)
                If J.Jrs(I) IsNot Nothing Then
                    ' Any change of Rupture starts a new table, so J.Jrs is expected to hold each
                    ' group as one contiguous run; a value that comes back after another group
                    ' gets a second table.
                    If J.Jrs(I).Rupture <> Rupture Then
                        ' The previous table is closed and a page break inserted only when a group
                        ' was open, that is when the old value is above 0.
                        If Rupture > 0 Then
                            Output.WriteLine("</table>")
                            Output.WriteLine("<p style='page-break-after:always'></p>")
                        End If
                        Rupture = J.Jrs(I).Rupture
                        Output.WriteLine("<table border='" & BorderSize & "' cellpadding='2' cellspacing='0' bordercolor='#000000'>")
                        Output.WriteLine(" <colgroup>")
                        Output.WriteLine("  <col align='right'>")
                        Output.WriteLine("  <col align='right'>")
                        Output.WriteLine("  <col align='left'>")
                        Output.WriteLine("  <col align='char' char=' '>")
                        Output.WriteLine("  <col align='center'>")
                        Output.WriteLine("  <col align='center'>")
                        Output.WriteLine("  <col align='center'>")
                        Output.WriteLine("  <col align='left'>")
                        Output.WriteLine(" </colgroup>")
                        Output.WriteLine(" <tr class='papi_titre'><td colspan='8' align='center'>" & EncoderHtml(TournoiNom) & "</td></tr>")
                        Output.WriteLine(" <tr class='papi_liste_t'>")
                        Output.WriteLine("  <td>Nr</td>")
                        Output.WriteLine("  <td>&nbsp;</td>")
                        Output.WriteLine("  <td>Nom</td>")
                        Output.WriteLine("  <td>" & ClassElo & "</td>")
                        Output.WriteLine("  <td>Cat.</td>")
                        Output.WriteLine("  <td>Fede</td>")
                        Output.WriteLine("  <td>Ligue</td>")
                        ' The header label follows AvecTournoi and must match the per-row choice
                        ' further down, where the tournament name replaces the club.
                        If AvecTournoi Then Field2 = "Tournoi" Else Field2 = "Club"
                        Output.WriteLine("  <td>" & Field2 & "</td>")
                        Output.WriteLine(" </tr>")
                        ' Numbering restarts in every table, so the Nr column counts players
                        ' within their group, not across the whole list.
                        LigneNr = 0
                    End If
                    LigneNr += 1
                    ' With LignesGrisees on, odd rows (1, 3, 5…) get the shaded class papi_liste_f
                    ' and even rows get papi_liste_c; with it off, every row uses papi_liste_c.
                    If (LigneNr Mod 2 = 1) And LignesGrisees Then Css = "papi_liste_f" Else Css = "papi_liste_c"
                    Output.WriteLine(" <tr class='" & Css & "'>")
                    Output.WriteLine("  <td>" & LigneNr & "</td>")
                    Output.WriteLine("  <td>" & Null2NbspHtml(J.Jrs(I).FideTitre) & "</td>")
                    ' Surname and first name are escaped separately and joined by one space.
                    Output.WriteLine("  <td>" & EncoderHtml(J.Jrs(I).Nom) & " " & EncoderHtml(J.Jrs(I).Prenom) & "</td>")
                    ' Elo and Fide are joined by a non-breaking space, so both ratings stay on one
                    ' line in the cell.
                    Output.WriteLine("  <td>" & EncoderHtml(J.Jrs(I).Elo) & "&nbsp;" & EncoderHtml(J.Jrs(I).Fide) & "</td>")
                    Output.WriteLine("  <td>" & Null2NbspHtml(J.Jrs(I).Cat) & "</td>")
                    Output.WriteLine("  <td>" & Null2NbspHtml(J.Jrs(I).Federation) & "</td>")
                    Output.WriteLine("  <td>" & Null2NbspHtml(J.Jrs(I).Ligue) & "</td>")
                    If AvecTournoi = False Then Field2 = J.Jrs(I).Club Else Field2 = J.Jrs(I).TournoiNom
                    Output.WriteLine("  <td>" & Null2NbspHtml(Field2) & "</td>")
                    Output.WriteLine(" </tr>")
                End If
            Next I
            ' Closes the last group's table; inside the loop, tables are closed only when the
            ' group changes.
            Output.WriteLine("</table>")
            Output.WriteLine("</div>")
            Output.WriteLine(NetDoc.CurrentNetDoc.FooterHtml(UserLicence))
            RetVal = True
        Catch ex As System.Exception
            MsgBox(ex.Message)
            RetVal = False
        Finally
            If Output IsNot Nothing Then Output.Close()
            XR.CloseIfOpen()
            Output = Nothing
            XR = Nothing
        End Try
        Return RetVal
    End Function

    ''' <summary>
    ''' Writes the check-in sheet. Each player row shows the reference, regional id, name, rating,
    ''' category, phone, check-in mark, amounts paid and owed, comment, and then the e-mail or the
    ''' tournament name. A single totals row for the payments comes last.
    ''' </summary>
    Public Function Pointage(ByVal FilePath As String, ByVal TournoiNom As String, ByVal J As Joueurs, ByVal ClassElo As String, ByVal AvecTournoi As Boolean) As Boolean
        Dim Output As StreamWriter = Nothing
        Dim Css As String
        Dim Field2 As String
        Dim I As Integer
        Dim LigneNr As Integer
        ' These running totals cover every player in every group; they are not reset when a new
        ' table starts, so the totals row covers the whole list.
        Dim DuTotal, ReglementTotal As Integer
        Dim RetVal As Boolean

        Try
            If File.Exists(FilePath) Then File.Delete(FilePath)

            Output = New StreamWriter(FilePath, True, System.Text.Encoding.Default)
            Output.WriteLine(NetDoc.CurrentNetDoc(TournoiNom & " - " & "Liste de pointage"))
            Output.WriteLine("<div align='center'>")

            Dim Rupture As Integer = 0
            For I = 0 To J.Jrs.GetUpperBound(0)
                If J.Jrs(I) IsNot Nothing Then
                    If J.Jrs(I).Rupture <> Rupture Then
                        If Rupture > 0 Then
                            Output.WriteLine("</table>")
                            Output.WriteLine("<p style='page-break-after:always'></p>")
                        End If
                        Rupture = J.Jrs(I).Rupture
                        Output.WriteLine("<table border='" & BorderSize & "' cellpadding='2' cellspacing='0' bordercolor='#000000'>")
                        Output.WriteLine(" <colgroup>")
                        Output.WriteLine("  <col align='right'>")
                        Output.WriteLine("  <col align='left'>")
                        Output.WriteLine("  <col align='left'>")
                        Output.WriteLine("  <col align='char' char=' '>")
                        Output.WriteLine("  <col align='center'>")
                        Output.WriteLine("  <col align='center'>")
                        Output.WriteLine("  <col align='center'>")
                        Output.WriteLine("  <col align='right'>")
                        Output.WriteLine("  <col align='right'>")
                        Output.WriteLine("  <col align='left'>")
                        Output.WriteLine("  <col align='left'>")
                        Output.WriteLine("  <col align='left'>")
                        Output.WriteLine(" </colgroup>")
                        Output.WriteLine(" <tr class='papi_titre'><td colspan='11' align='center'>" & EncoderHtml(TournoiNom) & "<br>Liste de pointage</td></tr>")
                        Output.WriteLine(" <tr class='papi_liste_t'>")
                        Output.WriteLine("  <td>Ref</td>")
                        ' The second column heading comes from the current region's IdName and
                        ' labels the NrNORLAREL value printed in each row.
                        Output.WriteLine("  <td>" & Region.CurrentRegion.IdName & "</td>")
                        Output.WriteLine("  <td>Nom</td>")
                        Output.WriteLine("  <td>" & ClassElo & "</td>")
                        Output.WriteLine("  <td>Cat.</td>")
                        Output.WriteLine("  <td>Téléphone</td>")
                        Output.WriteLine("  <td>Pt.</td>")
                        Output.WriteLine("  <td>Réglé</td>")
                        Output.WriteLine("  <td>Du</td>")
                        Output.WriteLine("  <td>Commentaires</td>")
                        ' The last column shows the tournament name when AvecTournoi is set and
                        ' the player's e-mail otherwise, matching the per-row choice below.
                        If AvecTournoi Then Field2 = "Tournoi" Else Field2 = "EMail"
                        Output.WriteLine("  <td>" & Field2 & "</td>")
                        Output.WriteLine(" </tr>")
                        LigneNr = 0
                    End If
                    LigneNr += 1
                    If (LigneNr Mod 2 = 1) And LignesGrisees Then Css = "papi_liste_f" Else Css = "papi_liste_c"
                    Output.WriteLine(" <tr class='" & Css & "'>")
                    Output.WriteLine("  <td>" & J.Jrs(I).Ref & "</td>")
                    Output.WriteLine("  <td>" & Null2NbspHtml(J.Jrs(I).NrNORLAREL) & "</td>")
                    Output.WriteLine("  <td>" & EncoderHtml(J.Jrs(I).Nom) & " " & EncoderHtml(J.Jrs(I).Prenom) & "</td>")
                    Output.WriteLine("  <td>" & EncoderHtml(J.Jrs(I).Elo) & "&nbsp;" & EncoderHtml(J.Jrs(I).Fide) & "</td>")
                    Output.WriteLine("  <td>" & Null2NbspHtml(J.Jrs(I).Cat) & "</td>")
                    Output.WriteLine("  <td>" & Null2NbspHtml(FormaterTel(J.Jrs(I).Tel)) & "</td>")
                    ' Checked-in players get an "X", and the others get a blank entity so that the
                    ' cell still renders.
                    If J.Jrs(I).Pointe Then Field2 = "X" Else Field2 = "&nbsp;"
                    Output.WriteLine("  <td>" & Field2 & "</td>")
                    ' Amounts are printed only when IsNumeric accepts them; any other value,
                    ' including an empty one, leaves a blank cell and is also left out of the
                    ' totals below.
                    If IsNumeric(J.Jrs(I).InscriptionRegle) Then Field2 = J.Jrs(I).InscriptionRegle Else Field2 = "&nbsp;"
                    Output.WriteLine("  <td>" & Field2 & "</td>")
                    If IsNumeric(J.Jrs(I).InscriptionDu) Then Field2 = J.Jrs(I).InscriptionDu Else Field2 = "&nbsp;"
                    Output.WriteLine("  <td>" & Field2 & "</td>")
                    Output.WriteLine("  <td>" & Null2NbspHtml(J.Jrs(I).Commentaire) & "</td>")
                    If AvecTournoi = False Then Field2 = J.Jrs(I).EMail Else Field2 = J.Jrs(I).TournoiNom
                    Output.WriteLine("  <td>" & Null2NbspHtml(Field2) & "</td>")
                    Output.WriteLine(" </tr>")
                    ' The amounts are added into Integer totals, so each value is converted to
                    ' Integer as it is summed.
                    If IsNumeric(J.Jrs(I).InscriptionDu) Then DuTotal += J.Jrs(I).InscriptionDu
                    If IsNumeric(J.Jrs(I).InscriptionRegle) Then ReglementTotal += J.Jrs(I).InscriptionRegle
                End If
            Next I
            ' In the totals row, "Total" sits under Ref, six blank cells span the regional id to
            ' the check-in mark, and then come the paid and owed totals. The pattern "# ###" puts
            ' a space between the thousands, so 1500 prints "1 500", and a total of 0 prints no
            ' digits.
            Output.WriteLine(" <tr class='papi_liste_c'><td><b>Total</b></td><td colspan='6'>&nbsp;</td><td><b>" & Format(ReglementTotal, "# ###") & "</b></td><td><b>" & Format(DuTotal, "# ###") & "</b></td><td>&nbsp;</td></tr>")
            ' There is only one closing tag after the totals, so the totals row ends up in the
            ' last group's table.
            Output.WriteLine("</table>")
            Output.WriteLine(NetDoc.CurrentNetDoc.FooterHtml(UserLicence))
            RetVal = True
        Catch ex As System.Exception
            MsgBox(ex.Message)
            RetVal = False
        Finally
            If Output IsNot Nothing Then Output.Close()
            Output = Nothing
        End Try
        Return RetVal
    End Function

    ''' <summary>
    ''' Writes the standings after round Round: place, title, name, rating, category, federation,
    ''' league, club, points, up to three tie-break columns from Dep, and an optional performance
    ''' column. Dep must have indexes 0 to 2; a Nothing entry drops that tie-break from the column
    ''' list, the header and every row alike.
    ''' </summary>
    Public Function Classement(ByVal FilePath As String, ByVal TournoiNom As String, ByVal Round As Integer, ByRef J As Joueurs, ByVal ClassElo As String, ByVal Dep() As Departage.DepartageClass, ByVal AvecPerf As Boolean, ByVal decomptePoints As PointsType) As Boolean
        Dim Output As StreamWriter = Nothing
        Dim LigneNr As Integer
        Dim Css As String
        Dim I, D As Integer
        Dim Field1, Field2 As String
        ' UB counts the table's columns for the title row's colspan: nine fixed ones (place
        ' through points), plus one per tie-break present, plus one for performance.
        Dim UB As Integer = 9
        Dim RetVal As Boolean

        Try
            If File.Exists(FilePath) Then File.Delete(FilePath)

            Output = New StreamWriter(FilePath, True, System.Text.Encoding.Default)
            Field2 = "Classement après la ronde " & Round
            Output.WriteLine(NetDoc.CurrentNetDoc(TournoiNom & " - " & Field2))
            Output.WriteLine("<div align='center'>")

            Dim Rupture As Integer = 0
            For I = 0 To J.Jrs.GetUpperBound(0)
                If J.Jrs(I) IsNot Nothing Then
                    If J.Jrs(I).Rupture <> Rupture Then
                        If Rupture > 0 Then
                            Output.WriteLine("</table>")
                            Output.WriteLine("<p style='page-break-after:always'></p>")
                        End If
                        Rupture = J.Jrs(I).Rupture
                        Output.WriteLine("<table border='" & BorderSize & "' cellpadding='2' cellspacing='0' bordercolor='#000000'>")
                        Output.WriteLine(" <colgroup>")
                        UB = 9
                        Output.WriteLine("  <col align='right'>") 'Place
                        Output.WriteLine("  <col align='right'>") 'Titre
                        Output.WriteLine("  <col align='left'>") 'Nom et Prenom
                        Output.WriteLine("  <col align='char' char=' '>") 'Elo
                        Output.WriteLine("  <col align='center'>") 'Cat.
                        Output.WriteLine("  <col align='center'>") 'Fede
                        Output.WriteLine("  <col align='center'>") 'Ligue
                        Output.WriteLine("  <col align='left'>") 'Club
                        'Pts, decomptes et performance
                        Output.WriteLine("  <col align='char' char=','>") 'Points
                        ' For example, with Dep(0) and Dep(2) set, Dep(1) Nothing and AvecPerf on,
                        ' UB ends at 9 + 2 + 1 = 12; it is reset and recomputed for every table.
                        For D = 0 To 2
                            If Not IsNothing(Dep(D)) Then
                                Output.WriteLine("  <col align='char' char=','>")
                                UB += 1
                            End If
                        Next
                        If AvecPerf Then
                            Output.WriteLine("  <col align='right'>")
                            UB += 1
                        End If
                        Output.WriteLine(" </colgroup>")
                        Output.WriteLine(" <tr class='papi_titre'><td colspan='" & UB & "' align='center'>" & EncoderHtml(TournoiNom) & "<br>" & Field2 & "</td></tr>")
                        Output.WriteLine(" <tr class='papi_small_t'>")
                        Output.WriteLine("  <td>Pl</td>")
                        Output.WriteLine("  <td>&nbsp;</td>")
                        Output.WriteLine("  <td>Nom</td>")
                        Output.WriteLine("  <td>" & ClassElo & "</td>")
                        Output.WriteLine("  <td>Cat.</td>")
                        Output.WriteLine("  <td>Fede</td>")
                        Output.WriteLine("  <td>Ligue</td>")
                        Output.WriteLine("  <td>Club</td>")
                        Output.WriteLine("  <td>Pts</td>")
                        For D = 0 To 2
                            ' Tie-break headings use each entry's Abreviation, in the same index
                            ' order as the values written in each row.
                            If Not IsNothing(Dep(D)) Then Output.WriteLine("  <td>" & Dep(D).Abreviation & "</td>")
                        Next
                        If AvecPerf Then Output.WriteLine("  <td>NORLAREL</td>")
                        Output.WriteLine(" </tr>")
                        LigneNr = 0
                    End If
                    LigneNr += 1
                    If (LigneNr Mod 2 = 1) And LignesGrisees Then Css = "papi_small_f" Else Css = "papi_small_c"
                    Output.WriteLine(" <tr class='" & Css & "'>")
                    ' The place is the array index plus one, not LigneNr. It therefore follows the
                    ' order of J.Jrs over the whole list and keeps counting across groups instead
                    ' of restarting in each table.
                    Output.WriteLine("  <td>" & I + 1 & "</td>")
                    Output.WriteLine("  <td>" & Null2NbspHtml(J.Jrs(I).FideTitre) & "</td>")
                    Output.WriteLine("  <td><b>" & EncoderHtml(J.Jrs(I).Nom) & " " & EncoderHtml(J.Jrs(I).Prenom) & "</b></td>")
                    Output.WriteLine("  <td>" & EncoderHtml(J.Jrs(I).Elo) & "</td>")
                    Output.WriteLine("  <td>" & Null2NbspHtml(J.Jrs(I).Cat) & "</td>")
                    Output.WriteLine("  <td>" & Null2NbspHtml(J.Jrs(I).Federation) & "</td>")
                    Output.WriteLine("  <td>" & Null2NbspHtml(J.Jrs(I).Ligue) & "</td>")
                    Output.WriteLine("  <td>" & Null2NbspHtml(J.Jrs(I).Club) & "</td>")
                    ' With PointsType.Normal the stored Pts are halved for display, so 7 gives
                    ' 3.5, written with the current culture's decimal separator (3,5 under a comma
                    ' culture), which is what the ','-aligned column lines up on. Other modes
                    ' print Pts as stored.
                    If decomptePoints = PointsType.Normal Then
                        Field1 = CStr(J.Jrs(I).Pts / 2)
                    Else
                        Field1 = CStr(J.Jrs(I).Pts)
                    End If
                    Output.WriteLine("  <td><b>" & Field1 & "</b></td>")
                    For D = 0 To 2
                        If Not IsNothing(Dep(D)) Then
                            ' A tie-break keyed "Performance" with value 0 is shown blank instead
                            ' of 0, while other tie-breaks print 0. The Dep(D) definition and the
                            ' player's Dep(D) value share the same index D.
                            If (Dep(D).Key = "Performance") And (J.Jrs(I).Dep(D) = 0) Then
                                Field1 = "&nbsp;"
                            Else
                                Field1 = J.Jrs(I).Dep(D)
                            End If
                            Output.WriteLine("  <td>" & Field1 & "</td>")
                        End If
                    Next
                    ' Perf is printed only when it is positive. The cell is written only when
                    ' AvecPerf added the matching column, so every row has as many cells as the
                    ' header.
                    If J.Jrs(I).Perf > 0 Then Field1 = J.Jrs(I).Perf Else Field1 = "&nbsp;"
                    If AvecPerf Then Output.WriteLine("  <td>" & Field1 & "</td>")
                    Output.WriteLine(" </tr>")
                End If
            Next
            Output.Write("</table>")
            Output.WriteLine(NetDoc.CurrentNetDoc.FooterHtml(UserLicence))
            RetVal = True
        Catch ex As System.Exception
            MsgBox(ex.Message)
            RetVal = False
        Finally
            If Output IsNot Nothing Then Output.Close()
            Output = Nothing
        End Try
        Return RetVal
    End Function

    ''' <summary>
    ''' Writes the overall team standings: one row per team with its place, name, points and member
    ''' count, each followed by italic rows for its members. FieldEquipeName names the grouping in
    ''' the title and the header, and ClassementMethode decides what the member rows show.
    ''' </summary>
    Public Function ClassementEquipes(ByVal FilePath As String, ByVal TournoiNom As String, ByRef C As Equipe.Equipes, ByVal FieldEquipeName As String, ByVal ClassementMethode As String) As Boolean
        Dim Output As StreamWriter = Nothing
        Dim I, E As Integer
        Dim Field1 As String
        Dim RetVal As Boolean

        Try
            If File.Exists(FilePath) Then File.Delete(FilePath)

            Output = New StreamWriter(FilePath, True, System.Text.Encoding.Default)
            Output.WriteLine(NetDoc.CurrentNetDoc(TournoiNom & " - " & "Classement Général par " & FieldEquipeName))
            Output.WriteLine("<div align='center'>")

            ' There is no Rupture grouping here; the whole ranking is a single four-column table.
            Output.WriteLine("<table border='" & BorderSize & "' cellpadding='2' cellspacing='0' bordercolor='#000000'>")
            Output.WriteLine(" <colgroup>")
            Output.WriteLine("  <col align='right'>")
            Output.WriteLine("  <col align='left'>")
            Output.WriteLine("  <col align='char' char=' '>")
            Output.WriteLine("  <col align='right'>")
            Output.WriteLine(" </colgroup>")
            Output.WriteLine(" <tr class='papi_titre'><td colspan='4' align='center'>" & EncoderHtml(TournoiNom) & "<br> Classement Général par " & EncoderHtml(FieldEquipeName) & "</td></tr>")
            Output.WriteLine(" <tr class='papi_liste_t'>")
            Output.WriteLine("  <td>Pl</td>")
            Output.WriteLine("  <td>" & EncoderHtml(FieldEquipeName) & "</td>")
            Output.WriteLine("  <td>Pts</td>")
            Output.WriteLine("  <td>Nbr</td>")
            Output.WriteLine(" </tr>")

            Dim Pl As Integer = 0
            For I = 0 To UBound(C.Ek)
                ' Teams that are Nothing or have negative points are skipped, and Pl counts only
                ' printed teams, so places stay consecutive. Places follow the array order, so
                ' C.Ek must already be sorted by ranking.
                If C.Ek(I) IsNot Nothing AndAlso C.Ek(I).Pts >= 0 Then
                    Pl += 1
                    Output.WriteLine(" <tr class='papi_liste_f'>")
                    Output.WriteLine("  <td>" & Pl & "</td>")
                    Output.WriteLine("  <td>" & EncoderHtml(C.Ek(I).Nom) & "</td>")
                    ' Team points are printed as stored, while member points below are halved.
                    Output.WriteLine("  <td>" & C.Ek(I).Pts & "</td>")
                    ' Nbr is the size of the member array, so Nothing slots that get no member row
                    ' below are still counted.
                    Output.WriteLine("  <td>" & UBound(C.Ek(I).Jrs) + 1 & "</td>")
                    Output.WriteLine(" </tr>")
                    For E = 0 To UBound(C.Ek(I).Jrs)
                        If C.Ek(I).Jrs(E) IsNot Nothing Then
                            Output.WriteLine(" <tr class='papi_liste_c'>")
                            Output.WriteLine("  <td>&nbsp;</td>")
                            Output.WriteLine("  <td><i>" & EncoderHtml(C.Ek(I).Jrs(E).NomComplet) & "</i></td>")
                            ' When ClassementMethode ends in "Points", members show their own
                            ' points halved (5 becomes 2.5); any other method shows their Place
                            ' instead.
                            If Right(ClassementMethode, 6) = "Points" Then
                                Field1 = CStr(C.Ek(I).Jrs(E).Pts / 2)
                            Else
                                Field1 = C.Ek(I).Jrs(E).Place
                            End If
                            Output.WriteLine("  <td><i>" & Field1 & "</i></td>")
                            Output.WriteLine("  <td>&nbsp;</td>")
                            Output.WriteLine(" </tr>")
                        End If
                    Next

                End If
            Next

            ' Closes the single table.
            Output.Write("</Table>")
            Output.WriteLine(NetDoc.CurrentNetDoc.FooterHtml(UserLicence))
            RetVal = True
        Catch ex As System.Exception
            MsgBox(ex.Message)
            RetVal = False
        Finally
            If Output IsNot Nothing Then Output.Close()
            Output = Nothing
        End Try
        Return RetVal
    End Function

End Module
