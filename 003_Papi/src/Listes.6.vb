' Builds printable HTML pages for a tournament: per-player record cards from the in-memory Joueurs
' array, and table name cards and label grids from the JOUEUR table. Each function opens a
' StreamWriter in append mode with the system default encoding. It writes the page head from
' NetDoc.CurrentNetDoc with a title, then nested tables, then the footer from
' FooterHtml(General.UserLicence). The database-driven functions read rows through an XRecordset
' sorted by the ORDER BY text that the TriClass returns. Every function shows any exception in a
' message box, returns False instead of throwing, and closes its writer in Finally.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Text

Partial Module Listes

#Region "Fiches Individuelles"

    ''' <summary>
    ''' Selects the card layout. Appariement shows the player's index, colours, floats and a running
    ''' score per round. National and International show opponent details, with the Elo column and
    ''' the footer average following national or FIDE rules.
    ''' </summary>
    Public Enum FormatFicheType
        Appariement
        National
        International
    End Enum

    ' Renvoie True si la fiche est créée sinon renvoie False
    Public Function FicheJoueur(ByVal FilePath As String, ByVal TournoiNom As String, ByVal Lieu As String, _
           ByVal DateDebut As Date, ByVal DateFin As Date, ByVal NbrRondes As Integer, ByVal ClassElo As String, _
           ByRef J As Joueurs, ByVal JrRef As Integer, ByVal FormatSortie As FormatFicheType) As Boolean

        ' Writes one card per non-empty entry of J.Jrs, or only the entry at index JrRef when
        ' JrRef is not 0, so index 0 is printed only in a full run. Returns True once the footer
        ' is written.
        Dim r, CodeE, nb_F77, i, nb_jr_avec_elo, nb_jr_FIDE As Integer
        Dim Adv As Integer
        Dim Etiquette As String
        Dim Fiche As StreamWriter
        ' SommeElo sums the clamped Elo of opponents flagged Fide = "F" only, for the
        ' International average. som_elo sums the raw Elo of every opponent met in results 1 to 3,
        ' for the National average.
        Dim SommeElo, som_elo As Single
        ' Half-points scored in those same counted games, kept as integers and halved only for
        ' display.
        Dim SommeG, SommeGFide As Integer
        Dim nbjoueurs As Integer
        Dim strlargeur As String

        Try
            nbjoueurs = 0
            ' One pixel width shared by every inner table, so the sections of a card line up.
            strlargeur = "400"
            ' Append mode: any existing content at FilePath is kept and the cards follow it,
            ' unlike the other functions, which delete the file first.
            Fiche = New StreamWriter(FilePath, True, System.Text.Encoding.Default)
            Fiche.WriteLine(NetDoc.CurrentNetDoc(TournoiNom & " - Fiches Individuelles"))

            For i = 0 To J.Jrs.GetUpperBound(0)

                If JrRef = 0 Or JrRef = i Then
                    If Not J.Jrs(i) Is Nothing Then
                        nbjoueurs = nbjoueurs + 1

                        Fiche.WriteLine("<div align='center'>")
                        Fiche.WriteLine("<p>&nbsp;</p>")
                        Fiche.WriteLine("<table border='1' cellpadding='0' cellspacing='0' bordercolor='#000000'>")
                        Fiche.WriteLine("<tr><td><table border='0' cellpadding='2' cellspacing='0' width='" & strlargeur & "'>")
                        Fiche.WriteLine(" <tr>")
                        ' In pairing layout the left badge is the array index i, while other
                        ' layouts leave it blank. The right badge always shows the player's Nr.
                        If FormatSortie = FormatFicheType.Appariement Then
                            Etiquette = CStr(i)
                        Else
                            Etiquette = "&nbsp;"
                        End If
                        Fiche.WriteLine("  <td align='center' valign='middle' width='50' class='papi_titre_big'>" & Etiquette & "</td>")
                        Fiche.WriteLine("  <td align='center' valign='middle' width='300' class='papi_liste_c'><b>" & TournoiNom & "</b><br>" & Format(DateDebut, "dd/MM/yyyy") & " - " & Format(DateFin, "dd/MM/yyyy") & " - " & Lieu & "</td>")
                        Fiche.WriteLine("  <td align='center' valign='middle' width='50' class='papi_titre_big'>" & J.Jrs(i).Nr & "</td>")
                        Fiche.WriteLine(" </tr>")
                        Fiche.WriteLine("</table></td></tr>")
                        Fiche.WriteLine("<tr><td><table border='0' cellpadding='2' cellspacing='0' width='" & strlargeur & "'>")
                        Fiche.WriteLine(" <tr class='papi_liste_c'>")
                        Fiche.WriteLine("  <td align='right' width='80'><b>Nom :&nbsp;</b></td>")
                        Fiche.WriteLine("  <td align= 'left' colspan='3'><b>" & J.Jrs(i).FideTitre & " " & J.Jrs(i).Nom & " " & J.Jrs(i).Prenom & "</b></td>")
                        Fiche.WriteLine(" </tr>")
                        Fiche.WriteLine(" <tr class='papi_liste_c'>")
                        Fiche.WriteLine("  <td align='right' width='80'><b>Fide ID :&nbsp;</b></td>")
                        Fiche.WriteLine("  <td align='left' width='160'>" & J.Jrs(i).FideCode & "</td>")
                        Fiche.WriteLine("  <td align='right' width='60'><b>Fédération :&nbsp;</b></td>")
                        Fiche.WriteLine("  <td align='left'>" & J.Jrs(i).Federation & "</td>")
                        Fiche.WriteLine(" </tr>")
                        Fiche.WriteLine(" <tr class='papi_liste_c'>")
                        ' The label comes from the current region and the value from NrNORLAREL.
                        ' The Elo label is the ClassElo text passed in, but the value printed is
                        ' always the Elo field.
                        Fiche.WriteLine("  <td align='right' width='80'><b>" & Region.CurrentRegion.IdName & " :&nbsp;</b></td>")
                        Fiche.WriteLine("  <td align='left' width='160'>" & J.Jrs(i).NrNORLAREL & "</td>")
                        Fiche.WriteLine("  <td align='right' width='60'><b>" & ClassElo & " :&nbsp;</b></td>")
                        Fiche.WriteLine("  <td align='left'>" & CStr(J.Jrs(i).Elo) & "</td>")
                        Fiche.WriteLine(" </tr>")
                        Fiche.WriteLine("</table></td></tr>")
                        Fiche.WriteLine("<tr><td><table border='1' cellpadding='2' cellspacing='0'  bordercolor='#000000' width='" & strlargeur & "'>")
                        ' Rondes

                        nb_jr_avec_elo = 0
                        ' Per-player accumulators, reset before each card. nb_F77 counts
                        ' half-points, so a score stays an integer until divided by 2.
                        SommeG = 0
                        som_elo = 0
                        nb_jr_FIDE = 0
                        SommeGFide = 0
                        SommeElo = 0
                        nb_F77 = 0
                        For r = 1 To NbrRondes
                            ' Adv is the opponent's index in J.Jrs. The value 1 marks a bye and is
                            ' printed as EXEMPT, values above 1 are real opponents, and lower
                            ' values leave the opponent cells blank.
                            Adv = J.Jrs(i).Rd(r).Adv
                            Fiche.WriteLine(" <tr class='papi_liste_c'>")
                            Fiche.WriteLine("  <td align='center' width='20'>" & CStr(r) & "</td>")
                            ' International and National layouts: opponent index, title, name,
                            ' federation and Elo columns.
                            If FormatSortie <> FormatFicheType.Appariement Then
                                ' Numéro inter.
                                If Adv > 1 Then Etiquette = CStr(Adv) Else Etiquette = "&nbsp;"
                                Fiche.WriteLine("  <td align='center' width='30'>" & Etiquette & "</td>")
                                ' Titre inter.
                                If Adv > 1 AndAlso J.Jrs(Adv).FideTitre <> vbNullString Then Etiquette = J.Jrs(Adv).FideTitre Else Etiquette = "&nbsp;"
                                Fiche.WriteLine("  <td align='center' width='20'>" & Etiquette & "</td>")
                                ' Nom
                                If Adv > 1 Then Etiquette = J.Jrs(Adv).Nom & " " & J.Jrs(Adv).Prenom Else Etiquette = "&nbsp;"
                                ' Si c'est un exempt, on met le mot exempt dans le bilan
                                If Adv = 1 Then Etiquette = "EXEMPT"
                                Fiche.WriteLine("  <td align='left' width='230'>" & Etiquette & "</td>")
                                ' Fédération
                                If Adv > 1 Then Etiquette = BasConvert.Null2Nbsp(J.Jrs(Adv).Federation) Else Etiquette = "&nbsp;"
                                Fiche.WriteLine("  <td align='center' width='40'>" & Etiquette & "</td>")
                                ' Elo
                                If Adv > 1 Then
                                    ' International hides the Elo of opponents whose Fide flag is
                                    ' neither "F" nor "A". National shows Perf instead of Elo for
                                    ' opponents flagged "E". Every other case shows Elo.
                                    If J.Jrs(Adv).Fide <> "F" And J.Jrs(Adv).Fide <> "A" And FormatSortie = FormatFicheType.International Then
                                        Etiquette = "&nbsp;"
                                    ElseIf J.Jrs(Adv).Fide = "E" And FormatSortie = FormatFicheType.National Then
                                        Etiquette = CStr(J.Jrs(Adv).Perf)
                                    Else
                                        Etiquette = CStr(J.Jrs(Adv).Elo)
                                    End If
                                End If
                                ' The Elo cell is also blanked for a bye and for any result code
                                ' above 3, the codes that the switch below keeps out of every Elo
                                ' total.
                                If Adv = 1 Then
                                    Etiquette = "&nbsp;"
                                ElseIf J.Jrs(i).Rd(r).Res > 3 Then
                                    Etiquette = "&nbsp;"
                                End If
                                Fiche.WriteLine("  <td align='right' width='40'>" & Etiquette & "</td>")
                            Else
                                ' Nom
                                If Adv > 1 Then Etiquette = J.Jrs(Adv).Nom & " " & J.Jrs(Adv).Prenom Else Etiquette = "&nbsp;"
                                ' Si c'est un exempt, on met le mot exempt dans le bilan
                                If Adv = 1 Then Etiquette = "EXEMPT"
                                ' Pairing layout: opponent name, then opponent index, colour and
                                ' float columns.
                                Fiche.WriteLine("  <td align='left' width='220'>" & Etiquette & "</td>")
                                If Adv > 1 Then Etiquette = CStr(Adv) Else Etiquette = "&nbsp;"
                                Fiche.WriteLine("  <td align='center' width='30'>" & Etiquette & "</td>")
                                ' Couleur
                                If J.Jrs(i).Rd(r).Cl = "B" Or J.Jrs(i).Rd(r).Cl = "N" Then
                                    Etiquette = J.Jrs(i).Rd(r).Cl
                                Else
                                    Etiquette = "&nbsp;"
                                End If
                                If Adv = 1 Then Etiquette = "&nbsp;"
                                Fiche.WriteLine("  <td align='center' width='30'>" & Etiquette & "</td>")

                                ' Flot.
                                Etiquette = "&nbsp;"
                                ' Flotteur holds one character per round: "B" at position r prints
                                ' a down arrow and "H" an up arrow. VB.Mid returns an empty string
                                ' past the end, so a short string leaves later rounds blank.
                                If VB.Mid(J.Jrs(i).Flotteur, r, 1) = "B" Then
                                    Etiquette = "&darr;"
                                End If
                                If VB.Mid(J.Jrs(i).Flotteur, r, 1) = "H" Then
                                    Etiquette = "&uarr;"
                                End If
                                Fiche.WriteLine("  <td align='center' width='30'>" & Etiquette & "</td>")
                                Etiquette = "0"
                            End If

                            ' TraitementADV
                            ' Si Adv est valide, on calcule l'Elo traitement
                            If Adv > 1 Then
                                ' Clamps the opponent's Elo into the player's Elo ±400 before it
                                ' enters the FIDE average. Example: a 2000 player against a 2500
                                ' opponent gives Max(2500, 1600) = 2500, then Min(2500, 2400) =
                                ' 2400. CodeE is not reset per round and is only recomputed when
                                ' Adv > 1.
                                CodeE = System.Math.Max(J.Jrs(Adv).Elo, J.Jrs(i).Elo - 400)
                                CodeE = System.Math.Min(CodeE, J.Jrs(i).Elo + 400)
                            End If

                            ' selon le résultat on remplit les variables
                            Select Case J.Jrs(i).Rd(r).Res
                                ' Codes 1, 2 and 3 print 0, ½ and 1 and add 0, 1 or 2 half-points.
                                ' They also count the opponent in the Elo totals, and in the FIDE
                                ' totals when the opponent's flag is "F". Codes 6 and 7 add 2 and
                                ' 1 half-points without touching any Elo total. Codes 4 and 5 add
                                ' nothing.
                                Case 1
                                    nb_jr_avec_elo = nb_jr_avec_elo + 1
                                    som_elo = som_elo + J.Jrs(Adv).Elo
                                    If J.Jrs(Adv).Fide = "F" Then
                                        nb_jr_FIDE = nb_jr_FIDE + 1
                                        SommeElo = SommeElo + CodeE
                                    End If
                                    Etiquette = "0"
                                Case 2
                                    nb_F77 = nb_F77 + 1
                                    nb_jr_avec_elo = nb_jr_avec_elo + 1
                                    som_elo = som_elo + J.Jrs(Adv).Elo
                                    SommeG = SommeG + 1
                                    If J.Jrs(Adv).Fide = "F" Then
                                        nb_jr_FIDE = nb_jr_FIDE + 1
                                        SommeElo = SommeElo + CodeE
                                        SommeGFide = SommeGFide + 1
                                    End If
                                    Etiquette = "&frac12;"
                                Case 3
                                    nb_F77 = nb_F77 + 2
                                    nb_jr_avec_elo = nb_jr_avec_elo + 1
                                    som_elo = som_elo + J.Jrs(Adv).Elo
                                    SommeG = SommeG + 2
                                    If J.Jrs(Adv).Fide = "F" Then
                                        nb_jr_FIDE = nb_jr_FIDE + 1
                                        SommeElo = SommeElo + CodeE
                                        SommeGFide = SommeGFide + 2
                                    End If
                                    Etiquette = "1"
                                ' Printed as "+": worth a full point in the score but left out of
                                ' both averages and both game counts.
                                Case 6
                                    nb_F77 = nb_F77 + 2
                                    Etiquette = "+"
                                Case 4, 5
                                    Etiquette = "-"
                                Case 7
                                    nb_F77 = nb_F77 + 1
                                    Etiquette = "="
                                Case Else
                                    Etiquette = "&nbsp;"
                            End Select
                            Fiche.WriteLine("  <td align='center' width='30'>" & Etiquette & "</td>")
                            ' The pairing layout adds the running score after each round. nb_F77 /
                            ' 2 is a Double, so odd counts print a half with the current culture's
                            ' decimal separator. Example: a win (3), a draw (2) and a code 6 give
                            ' 2 + 1 + 2 = 5 half-points, printed as 2.5.
                            If FormatSortie = FormatFicheType.Appariement Then Fiche.WriteLine("  <td align='right' width='40'>" & CStr(nb_F77 / 2) & "</td>")
                            Fiche.WriteLine("  </tr>")
                        Next r

                        Fiche.WriteLine("</table></td></tr>")
                        Fiche.WriteLine("<tr><td><table border='0' cellpadding='2' cellspacing='0' width='" & strlargeur & "'>")
                        Fiche.WriteLine(" <tr class='papi_liste_c'>")

                        ' Footer row: average label, average, counted-games fraction and final
                        ' score.
                        If FormatSortie <> FormatFicheType.Appariement Then
                            Etiquette = "Moyenne adverse :&nbsp;"
                        Else
                            Etiquette = "&nbsp;"
                        End If
                        Fiche.WriteLine("  <td align='right' width='210'><b>" & Etiquette & "</b></td>")
                        ' Averages use Math.Round, which rounds halves to even, so 1850.5 gives
                        ' 1850. With no qualifying opponent, or in pairing layout, the cell stays
                        ' blank, so a zero count is never divided by.
                        If FormatSortie = FormatFicheType.International And nb_jr_FIDE > 0 Then
                            ' moyenne des classements FIDE
                            Fiche.WriteLine("  <td align='left' width='60'>" & CStr(System.Math.Round(SommeElo / nb_jr_FIDE, 0)) & "</td>")
                        ElseIf FormatSortie = FormatFicheType.National And nb_jr_avec_elo > 0 Then
                            ' moyenne elo des adversaires
                            Fiche.WriteLine("  <td align='left' width='60'>" & CStr(System.Math.Round(som_elo / nb_jr_avec_elo, 0)) & "</td>")
                        Else
                            Fiche.WriteLine("  <td align='left' width='60'>&nbsp;</td>")
                        End If
                        ' Nbre de parties FIDE et elaborable
                        If FormatSortie = FormatFicheType.International Then Fiche.WriteLine("  <td>" & CStr(SommeGFide / 2) & " / " & CStr(nb_jr_FIDE) & "</td>")
                        ' The fraction reads points scored in counted games over the number of
                        ' those games. Example: a win and a draw against rated opponents give 3
                        ' half-points over 2 games, printed as 1.5 / 2.
                        If FormatSortie = FormatFicheType.National Then Fiche.WriteLine("  <td>" & CStr(SommeG / 2) & " / " & CStr(nb_jr_avec_elo) & "</td>")
                        ' score
                        Fiche.WriteLine("  <td align='center' width='30'>" & CStr(nb_F77 / 2) & "</td>")

                        Fiche.WriteLine(" </tr>")
                        Fiche.WriteLine("</table></td></tr>")
                        Fiche.WriteLine("</table>")

                        ' A page break follows every second card, giving two cards per printed
                        ' page. Odd-numbered cards get a spacer paragraph instead.
                        If (nbjoueurs Mod 2) = 0 Then
                            Fiche.WriteLine("<p style='page-break-after:always'></p>")
                        Else
                            Fiche.WriteLine("<p>&nbsp;</p>")
                        End If

                    End If
                End If
            Next i
            Fiche.WriteLine(NetDoc.CurrentNetDoc.FooterHtml(General.UserLicence))

            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Return False
        Finally
            ' Fiche is still Nothing when the constructor itself failed, hence the check before
            ' Close.
            If Fiche IsNot Nothing Then Fiche.Close()
            Fiche = Nothing
        End Try

    End Function

#End Region

#Region "Cavaliers"

    Public Function Cavaliers(ByVal FilePath As String, ByVal TournoiNom As String, _
      ByVal Tri As TriModule.TriClass, ByRef Db As DbConnect, ByVal ClassElo As String) As Boolean

        ' Writes one name card per JOUEUR row with Ref above 1, in the order given by Tri(0,
        ' ClassElo), replacing any existing file. Each card is a bordered table of three rows:
        ' title and name, federation with the value of the ClassElo column, and club. ClassElo
        ' therefore serves both as a sort argument and as a column name read with GetInt.
        Dim hauteur, largeur, fontsize As Integer
        Dim str As String
        Dim taille As String
        Dim CsvFile As StreamWriter
        Dim RsCavaliers As New XRecordset
        Dim i As Integer

        Try
            ' Both branches assign the same sizes, so every format gets 700-pixel cells and
            ' 40-pixel rows.
            Select Case General.CavaliersFormat
                Case "Portrait", "Portrait pliable"
                    largeur = 700
                    hauteur = 40
                    fontsize = 32
                    taille = 20
                Case Else
                    largeur = 700
                    hauteur = 40
                    fontsize = 32
                    taille = 20
            End Select

            ' Deleting first matters because the writer opens in append mode and would otherwise
            ' add to an older page.
            If File.Exists(FilePath) Then File.Delete(FilePath)

            CsvFile = New StreamWriter(FilePath, True, System.Text.Encoding.Default)
            CsvFile.WriteLine(NetDoc.CurrentNetDoc(TournoiNom & " - cavaliers"))

            i = 0
            ' Rows with Ref 0 or 1 are left out.
            RsCavaliers.OpenReadOnly("SELECT * FROM JOUEUR WHERE Ref > 1 ORDER BY " & Tri(0, ClassElo), Db)
            Do While Not RsCavaliers.EOF()
                i = i + 1

                CsvFile.WriteLine("<table border='" & General.BorderSize & "' cellpadding='2' cellspacing='0' bordercolor='#000000'>" & "<tr><td>")
                CsvFile.WriteLine("<table border='0'>")
                CsvFile.WriteLine(" <tr height='" & CStr(hauteur) & "' class='papi_titre_big'>")
                ' When the format ends in "pliable", each player takes two cards. Odd i writes an
                ' empty card and keeps the same record, and even i writes the filled card.
                ' Example: records A and B give blank, A, blank, B.
                If (i Mod 2) = 1 And VB.Right(General.CavaliersFormat, 7) = "pliable" Then
                    str = "&nbsp;"
                Else
                    str = RsCavaliers.GetStr("FideTitre") & " " & RsCavaliers.GetStr("Nom") & " " & RsCavaliers.GetStr("Prenom")
                End If
                CsvFile.WriteLine("  <td width='" & CStr(largeur) & "'>" & str & "</td>")
                CsvFile.WriteLine(" </tr>")
                CsvFile.WriteLine(" <tr height='" & CStr(hauteur) & "' class='papi_titre_big'>")
                If (i Mod 2) = 1 And VB.Right(General.CavaliersFormat, 7) = "pliable" Then
                    str = "&nbsp;"
                Else
                    str = CStr(RsCavaliers.GetStr("Federation") & " - " & RsCavaliers.GetInt(ClassElo))
                End If
                CsvFile.WriteLine("  <td width='" & CStr(largeur) & "'>" & str & "</td>")
                CsvFile.WriteLine(" </tr>")
                CsvFile.WriteLine(" <tr height='" & CStr(hauteur) & "' class='papi_titre'>")
                If (i Mod 2) = 1 And VB.Right(General.CavaliersFormat, 7) = "pliable" Then
                    str = "&nbsp;"
                Else
                    str = RsCavaliers.GetStr("Club")
                End If
                CsvFile.WriteLine("  <td width='" & CStr(largeur) & "'>" & str & "</td>")
                CsvFile.WriteLine(" </tr>")
                CsvFile.WriteLine("</table>")
                CsvFile.WriteLine("</td></tr></table>")

                ' A page break follows every sixth card: six players per page in flat formats,
                ' three in foldable ones.
                If (i Mod 6) = 0 Then
                    CsvFile.WriteLine("<p style='page-break-after:always'></p>")
                Else
                    CsvFile.WriteLine("<p></p>")
                End If
                ' The record advances only after the filled card of a foldable pair, or after
                ' every card otherwise. This is the only place the loop moves toward EOF.
                If (i Mod 2) = 0 Or VB.Right(General.CavaliersFormat, 7) <> "pliable" Then RsCavaliers.MoveNext()

            Loop
            CsvFile.WriteLine(NetDoc.CurrentNetDoc.FooterHtml(General.UserLicence))

            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        Finally
            If CsvFile IsNot Nothing Then CsvFile.Close()
            ' Closes the recordset even when the query or a read threw.
            RsCavaliers.CloseIfOpen()
            CsvFile = Nothing
        End Try

    End Function

#End Region

#Region "Etiquettes"

    ''' <summary>
    ''' Cavalier labels show title, name, Elo, federation and club. Courrier labels show name,
    ''' postal address and CP.
    ''' </summary>
    Public Enum EtiquettesType
        Cavalier
        Courrier
    End Enum

    Public Function Etiquettes(ByVal FilePath As String, ByVal TournoiNom As String, _
           ByVal Tri As TriModule.TriClass, ByVal Db As DbConnect, ByVal ClassElo As String, _
           ByVal EtiquettesFormat As EtiquettesType) As Boolean

        ' Lays out labels as an HTML grid of General.EtiketNbrCols columns, one JOUEUR row (Ref
        ' above 1, sorted by Tri) per cell. A page break follows every General.EtiketNbrLines
        ' rows. Settings outside 1 to 4 columns or 1 to 10 lines leave the width or height at 0.
        Dim i As Integer
        Dim hauteur, largeur As Integer
        Dim counter As Integer
        ' Cells use indexes 1 to 4, matching the largest column count handled below. Index 0 is
        ' not used.
        Dim str(4) As String
        Dim query As String
        Dim CSV As StreamWriter
        Dim RsEtiquettes As New XRecordset

        Try
            Select Case General.EtiketNbrCols
                Case 1
                    largeur = 600
                Case 2
                    largeur = 400
                Case 3
                    largeur = 250
                Case 4
                    largeur = 180
            End Select

            ' Row height shrinks as more lines share a page, while 1 to 4 lines all use 260.
            Select Case General.EtiketNbrLines
                Case 1, 2, 3, 4
                    hauteur = 260
                Case 5
                    hauteur = 208
                Case 6
                    hauteur = 173
                Case 7
                    hauteur = 140
                Case 8
                    hauteur = 130
                Case 9
                    hauteur = 115
                Case 10
                    hauteur = 104
            End Select

            ' As in Cavaliers, deletion is needed because the writer appends.
            If File.Exists(FilePath) Then File.Delete(FilePath)
            CSV = New StreamWriter(FilePath, True, System.Text.Encoding.Default)
            CSV.WriteLine(NetDoc.CurrentNetDoc(TournoiNom & " - Etiquettes"))
            CSV.WriteLine("<div align='center'>")
            CSV.WriteLine("<table border='0' cellpadding='2' cellspacing='0'>")
            ' ClassElo only affects the sort here. The Cavalier label always prints the Elo
            ' column.
            query = "SELECT * FROM JOUEUR WHERE Ref > 1 ORDER BY " & Tri(0, ClassElo)
            RsEtiquettes.OpenReadOnly(query, Db)

            counter = 0
            While Not RsEtiquettes.EOF()
                ' The reset is needed: when EOF comes mid-row, the cells after the last record
                ' would otherwise still hold the previous row's labels.
                For i = 1 To General.EtiketNbrCols
                    str(i) = "&nbsp;"
                Next
                For i = 1 To General.EtiketNbrCols
                    Select Case EtiquettesFormat
                        Case EtiquettesType.Courrier
                            str(i) = "<b>" & RsEtiquettes.GetStr("Prenom") & " " & RsEtiquettes.GetStr("Nom") & "</b>"
                            ' Multi-line addresses stored with CR LF become <br> breaks. An empty
                            ' Adresse or CP adds no blank line.
                            If Not RsEtiquettes.GetStr("Adresse") = "" Then str(i) = str(i) & "<br>" & Replace(RsEtiquettes.GetStr("Adresse"), Chr(13) & Chr(10), "<br>")
                            If Not RsEtiquettes.GetStr("CP") = "" Then str(i) = str(i) & "<br>" & RsEtiquettes.GetStr("CP")
                        Case EtiquettesType.Cavalier
                            str(i) = "<span class='papi_titre'>" & RsEtiquettes.GetStr("FideTitre") & " " & RsEtiquettes.GetStr("Nom") & " " & RsEtiquettes.GetStr("Prenom") & "<br>"
                            str(i) = str(i) & RsEtiquettes.GetStr("Elo") & " - " & RsEtiquettes.GetStr("Federation") & "</span><br>"
                            str(i) = str(i) & "<span class='papi_liste_c'>" & RsEtiquettes.GetStr("Club") & "</span>"
                    End Select
                    ' Each cell consumes one record. Reaching EOF stops filling the row, and the
                    ' remaining cells keep their &nbsp;.
                    RsEtiquettes.MoveNext()
                    If RsEtiquettes.EOF Then Exit For
                Next

                CSV.WriteLine(" <tr height='" & CStr(hauteur) & "' class='papi_liste_c'>")
                For i = 1 To General.EtiketNbrCols
                    CSV.WriteLine("  <td width='" & CStr(largeur) & "' valign='top'>" & str(i) & "</td>")
                Next
                CSV.WriteLine(" </tr>")
                counter = counter + 1
                ' A break follows every EtiketNbrLines rows. Example: with 8 lines and 3 columns,
                ' each printed page holds 24 labels.
                If (counter Mod General.EtiketNbrLines) = 0 Then
                    CSV.WriteLine(" <tr style='page-break-after:always'></tr>")
                End If
            End While
            CSV.WriteLine(NetDoc.CurrentNetDoc.FooterHtml(General.UserLicence))
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return (False)
        Finally
            ' CSV is Nothing if opening failed. The recordset is closed even after a failed query.
            If CSV IsNot Nothing Then CSV.Close()
            RsEtiquettes.CloseIfOpen()
            CSV = Nothing
            RsEtiquettes = Nothing
        End Try
    End Function

#End Region


End Module
