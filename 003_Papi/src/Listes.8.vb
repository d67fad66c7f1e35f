' Builds printable HTML tournament pages: prize receipts, a sheet that computes the
' registration-fee duty, an index page that links to the other pages, and large numbered table
' cards. Every function follows the same pattern. It opens FilePath for appending, writes the
' header that NetDoc.CurrentNetDoc returns for the page title, emits its HTML body, adds the
' footer from FooterHtml with the user licence, and returns True. Exceptions are caught and turned
' into False, and a Finally block closes the writer on every path. Because the file is appended
' to, calling twice on one path adds a second document after the first.
Imports System.IO
Imports System.Text
Imports PapiCalcul

Partial Module Listes
    ''' <summary>
    ''' Label kinds, stored as integers, with 0 meaning no label.
    ''' </summary>
    Public Enum EtiquettesType As Integer
        None = 0
        Courrier = 1
        Cavalier = 2
    End Enum

    ''' <summary>
    ''' None is -1 so that 0 stays a real format value rather than the "nothing chosen" marker.
    ''' </summary>
    Public Enum FormatFicheType
        None = -1
        National = 0
        International = 1
        Appariement = 2
    End Enum

#Region " Recu financier pour chaque prix "
    Public Function Recu(ByVal FilePath As String, ByVal TournoiNom As String, ByRef Px As Prix.PrixTournoi, ByVal DateDebut As Date, ByVal DateFin As Date) As Boolean
        Dim sw As StreamWriter = Nothing
        Dim NbrImpressions As Integer
        Dim ligne As Integer
        Dim nbr_lignes As Integer
        Dim montant As Double
        Dim montantStr As String
        Try
            Try
                ' If opening fails (missing folder, locked file), sw stays Nothing, so the Finally
                ' block skips Close.
                sw = New StreamWriter(FilePath, True, Encoding.Default)
                With sw
                    'affiche les informations propres au tournoi
                    .WriteLine(NetDoc.CurrentNetDoc(TournoiNom & " - Reçus Financiers"))

                    .WriteLine("<div align='center'>")
                    ' The fixed range 0 to 20 requires Px.Ps to hold at least 21 entries; a
                    ' shorter array throws inside the Catch and the function returns False.
                    For ligne = 0 To 20
                        ' The loop starts at 1, so slot 0 of each Place array is never printed; an
                        ' array whose upper bound is 0 produces no receipts for that line.
                        For nbr_lignes = 1 To Px.Ps(ligne).Place.GetUpperBound(0)
                            montant = CDbl(Px.Ps(ligne).Place(nbr_lignes).MontantAttribue)
                            ' Zero or negative amounts produce no receipt and do not advance the
                            ' page-break counter.
                            If montant > 0 Then
                                .WriteLine("<table border='" & General.BorderSize & "' cellpadding='2' cellspacing='0' bordercolor='#000000'>")
                                .WriteLine("<tr><td><table cellpadding='2' cellspacing='0' bordercolor='#FFFFFF' width='400'>")
                                .WriteLine("  <tr class='papi_liste_t'><td align='center'><b>" & TournoiNom & "</b></td></tr>")
                                .WriteLine("  <tr class='papi_liste_c'><td align='center'>" & Format$(DateDebut, "dd MMMM yyyy") & " - " & Format$(DateFin, "dd MMMM yyyy") & "</td></tr>")
                                .WriteLine("  <tr class='papi_liste_c'><td align='center'><b>Remise des Prix</b></td></tr>")
                                .WriteLine("  <tr class='papi_liste_c'><td>M. " & Px.Ps(ligne).Place(nbr_lignes).BeneficiaireInfo & "</td></tr>")
                                .WriteLine("  <tr class='papi_liste_c'><td>Reconnaît avoir reçu le prix</td></tr>")
                                ' Whole amounts use the pattern without decimals and fractional
                                ' ones keep up to two: 150 takes the first branch, 150.5 the
                                ' second.
                                If Int(montant) = montant Then
                                    montantStr = Format$(montant, "# ##0")
                                Else
                                    montantStr = Format$(montant, "# ##0.##")
                                End If
                                .WriteLine("  <tr class='papi_liste_c'><td>de : " & montantStr & " " & Region.CurrentRegion.Money & "</td></tr>")
                                .WriteLine("  <tr class='papi_liste_c'><td>en : espèce - chèque</td></tr>")
                                ' This is the date the page is generated, not a tournament date.
                                .WriteLine("  <tr class='papi_liste_c'><td>le : " & Format$(Now(), "dd MMMM yyyy") & "</td></tr>")
                                .WriteLine("  <tr height='80' class='papi_liste_c'><td>Signature:</td></tr>")
                                .WriteLine("</table></td></tr>")
                                .WriteLine("</table>")

                                'saut de page pour les impression
                                NbrImpressions += 1
                                ' Every third receipt is followed by a forced page break, so
                                ' receipts 3, 6, 9… end a printed page.
                                If NbrImpressions Mod 3 = 0 Then
                                    .WriteLine("<p style='page-break-after:always'></p>")
                                Else
                                    .WriteLine("<p></p>")
                                End If
                            End If
                        Next
                    Next

                    'Signature
                    .WriteLine(NetDoc.CurrentNetDoc.FooterHtml(General.UserLicence))
                    ' Returning inside the With and Try still runs the outer Finally, which closes
                    ' and flushes the writer before the caller sees True.
                    Return True
                End With
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.OkOnly)
                Return False
            End Try
        Finally
            If sw IsNot Nothing Then sw.Close()
            sw = Nothing
        End Try
    End Function
#End Region

#Region " Fiche des droits d'homologation "
    ''' <summary>
    ''' Writes the fee-duty sheet. It counts players per registration fee from the JOUEUR table,
    ''' lists count × fee per group, sums the totals, and shows 5% of that sum. Db must already be
    ''' connected for OpenReadOnly to succeed.
    ''' </summary>
    Public Function Homologation(ByVal FilePath As String, ByVal TournoiNom As String, ByRef Db As DbConnect) As Boolean
        Dim sw As StreamWriter = Nothing
        Dim montantUnitaire As String
        Dim montant As Single
        Dim req As String
        Dim rst As New XRecordset
        Try
            Try
                sw = New StreamWriter(FilePath, True, Encoding.Default)
                With sw
                    'affiche les informations propres au tournoi
                    .WriteLine(NetDoc.CurrentNetDoc(TournoiNom & " - Fiche de Calcul des Droits d'homologation"))
                    .WriteLine("<div align='center'>")
                    .WriteLine("<h1 class='papi_titre'>" & TournoiNom & "<br>Fiche de Calcul des droits d'" & "homologation</h1>")
                    .WriteLine("<table border='0' cellpadding='2' cellspacing='0' width='600'>")
                    .WriteLine("<tr class='papi_liste_c'><td align='center'><b>Pour des TOURNOIS Homologués " & "de plus de 60 minutes</b></td></tr>")
                    .WriteLine("<tr class='papi_liste_c'><td align='left'>Ce document, avec le chèque des " & "droits d'homologation à l'ordre de la NORLAREL, doit être expédié avec le rapport technique du tournoi à la</td></tr>")
                    .WriteLine("<tr class='papi_liste_c'><td align='center'><b>DIRECTION TECHNIQUE - BP 2022 - 34024 " & "MONTPELLIER CEDEX 1</b></td></tr>")
                    .WriteLine("<tr class='papi_liste_c'><td align='left'>Ces droits d'homologation s'élèvent à :</td></tr>")
                    .WriteLine("<tr class='papi_liste_c'><td align='left'>&nbsp;&nbsp;- tournois open régis par le système suisse: 5% du " & "montant total des inscriptions.</td></tr>")
                    .WriteLine("<tr class='papi_liste_c'><td align='left'>&nbsp;&nbsp;- tournois fermés, tournois à élimination directe " & "et matchs : au moins 5% du montant total des prix ou au " & "moins le double des droits d'homologation versés par la NORLAREL " & "à la FIDE</td></tr>")
                    .WriteLine("<tr class='papi_liste_c'><td align='left' valign='center' height='50'><b>NOM ET LIEU DU TOURNOI</b></td></tr>")
                    .WriteLine("<tr class='papi_liste_c'><td align='left' valign='center' height='50'><b>NOM ET ADRESSE DE L'" & "ORGANISATEUR</b></td></tr>")
                    .WriteLine("<tr class='papi_liste_c'><td align='left' valign='center' height='50'><b>TEL</b></td></tr>")
                    .WriteLine("<tr class='papi_liste_c'><td align='left' valign='center' height='50'><b>TOURNOI OPEN SUISSE : " & "Calcul du montant total des inscriptions</b></td></tr>")

                    .WriteLine("</table>")

                    .WriteLine("<table border='1' bordercolor='#000000' cellspacing='0' cellpadding='2' width='600'>")
                    .WriteLine(" <tr class='papi_liste_t'>")
                    .WriteLine("  <td align='left'>Catégorie</td>")
                    .WriteLine("  <td align='right'>Nombre</td>")
                    .WriteLine("  <td align='center'>&nbsp;</td>")
                    .WriteLine("  <td align='right'>Montant</td>")
                    .WriteLine("  <td align='center'>&nbsp;</td>")
                    .WriteLine("  <td align='right'>Total</td>")
                    .WriteLine(" </tr>")
                    montant = 0
                    ' Groups players by fee and counts them. Rows with Ref 0 or 1 are excluded
                    ' from every count.
                    req = "SELECT InscriptionRegle, Count(Ref) AS Nbr " & "From JOUEUR WHERE Ref > 1 GROUP BY InscriptionRegle"
                    rst.OpenReadOnly(req, Db)
                    While Not rst.EOF
                        .WriteLine(" <tr class='papi_liste_c'>")
                        .WriteLine("  <td align='left' width='200'><b>&nbsp;</b></td>")
                        ' The category cell stays blank; each row shows only the count and the
                        ' fee.
                        .WriteLine("  <td align='right'><b>" & CStr(rst.GetInt("Nbr")) & "</b></td>")
                        .WriteLine("  <td align='center'><b>X</b></td>")
                        .WriteLine("  <td align='right'><b>" & CStr(rst.GetInt("InscriptionRegle")) & "</b></td>")
                        .WriteLine("  <td align='center'><b>=</b></td>")
                        ' A group with a zero count or zero fee shows an empty cell, but it is
                        ' still added to the total below, contributing 0.
                        If rst.GetInt("Nbr") = 0 Or rst.GetInt("InscriptionRegle") = 0 Then
                            montantUnitaire = "&nbsp;"
                        Else
                            ' This pattern appends a literal euro sign, whereas the totals use the
                            ' currency from Region.CurrentRegion.Money.
                            montantUnitaire = Format$(rst.GetInt("InscriptionRegle") * rst.GetInt("Nbr"), "# €")
                        End If
                        .WriteLine("  <td align='right'><b>" & montantUnitaire & "</b></td>")
                        .WriteLine(" </tr>")
                        ' Example: 12 players at 20 and 3 at 10 give 240 + 30 = 270 in montant.
                        montant += rst.GetInt("InscriptionRegle") * rst.GetInt("Nbr")
                        rst.MoveNext()
                    End While
                    .WriteLine(" <tr class='papi_liste_c'>")
                    .WriteLine("  <td align='left' colspan='5'><b>Totaux</b></td>")
                    ' The "#" pattern prints no decimals, so the total is rounded to a whole
                    ' number.
                    .WriteLine("  <td align='right'><b>" & Format$(montant, "#") & " " & Region.CurrentRegion.Money & "</b></td>")
                    .WriteLine(" </tr>")
                    .WriteLine(" <tr class='papi_liste_c'>")
                    .WriteLine("  <td align='left' colspan='5'><b>&nbsp;</b></td>")
                    .WriteLine("  <td align='right'><b>X&nbsp;5%</b></td>")
                    .WriteLine(" </tr>")
                    .WriteLine(" <tr class='papi_liste_c'>")
                    .WriteLine("  <td align='left' colspan='5'><b>Droits d'homologation</b></td>")
                    ' Continuing the example, 270 × 0.05 = 13.5 is printed rounded to a whole
                    ' number.
                    .WriteLine("  <td align='right'><b>" & Format$(montant * 0.05, "#") & " " & Region.CurrentRegion.Money & "</b></td>")
                    .WriteLine(" </tr>")
                    .WriteLine("</table>")

                    .WriteLine("<table border='0' cellspacing='0' cellpadding='2' width='600'>")
                    .WriteLine(" <tr class='papi_liste_c'>")
                    .WriteLine("  <td height='50' valign='center'><b>Fait à ........................</b></td>")
                    .WriteLine("  <td height='50' valign='center'><b>Le ............................</b></td>")
                    .WriteLine(" </tr>")
                    .WriteLine(" <tr class='papi_liste_c'>")
                    .WriteLine("  <td height='50' valign='center'><b>Signature de l'organisateur</b></td>")
                    .WriteLine("  <td height='50' valign='center'><b>Signature de l'arbitre</b></td>")
                    .WriteLine(" </tr>")
                    .WriteLine("</table>")

                    'Signature
                    .WriteLine(NetDoc.CurrentNetDoc.FooterHtml(General.UserLicence))
                    Return True
                End With
            Catch ex As Exception
                ' Unlike the other functions here, a failure returns False without showing a
                ' message.
                Return False
            End Try
        Finally
            If sw IsNot Nothing Then sw.Close()
            ' The recordset is closed in the Finally block even when the query never opened,
            ' because CloseIfOpen is used rather than Close.
            rst.CloseIfOpen()
            rst = Nothing
            sw = Nothing
        End Try
    End Function
#End Region

#Region " Page de présentation "
    ''' <summary>
    ''' Writes an index page whose drop-down jumps to sibling pages named from this file's base name
    ''' plus a suffix. The result is a Boolean returned as Object.
    ''' </summary>
    Public Function Presentation(ByVal FilePath As String, ByVal TournoiNom As String, ByVal pairingGenre As PairingGenreType, ByVal NbrRondes As Integer, ByVal DateDebut As Date, ByVal DateFin As Date) As Object
        Dim sw As StreamWriter = Nothing
        Dim i As Integer
        Try
            Try
                sw = New StreamWriter(FilePath, True, Encoding.Default)
                With sw
                    .WriteLine(NetDoc.CurrentNetDoc(TournoiNom))

                    ' The header above was already written; from here on FilePath is reused as the
                    ' base name, without extension, that every link option is built from.
                    FilePath = Path.GetDirectoryName(FilePath) & "\" & Path.GetFileNameWithoutExtension(FilePath)
                    'liste de choix de pages
                    .WriteLine("<script language='JavaScript'>")
                    .WriteLine(" function ChangeUrl(formulaire)")
                    ' Option 0 is this page itself, so choosing it raises an alert instead of
                    ' navigating.
                    .WriteLine(" {if (formulaire.ListeUrl.selectedIndex != 0)")
                    .WriteLine("  {location.href = formulaire.ListeUrl.options[formulaire.ListeUrl.selectedIndex].value;}")
                    .WriteLine("  else")
                    .WriteLine("  {alert('Veuillez choisir une destination.');}")
                    .WriteLine(" }")
                    .WriteLine("</script>")

                    .WriteLine("<div align='center'>")
                    .WriteLine("<table>")
                    .WriteLine(" <tr class='papi_titre'>")
                    .WriteLine("  <td align='center'>")
                    .WriteLine("   " & TournoiNom & "<br>" & Format$(DateDebut, "dd MMMM yyyy") & " - " _
                                & Format$(DateFin, "dd MMMM yyyy"))
                    .WriteLine("  </td>")
                    .WriteLine(" </tr>")
                    .WriteLine(" <tr>")
                    .WriteLine("  <td align='center'>")
                    .WriteLine("   <form>")
                    .WriteLine("    <select size='1' name='ListeUrl' onchange='ChangeUrl(this.form)'>")
                    ' Links are relative file names with the NetDoc extension, so the sibling
                    ' pages must sit in the same folder as this page to resolve.
                    .WriteLine("     <option selected value='" & Path.GetFileName(FilePath) & "." & NetDoc.CurrentNetDoc.Extension & "'>" & TournoiNom & "</option>")

                    ' Swiss tournaments link to the participant list, the standings, the
                    ' crosstable, one page per round and the statistics. Every other pairing kind
                    ' links only to the pairing page and the Berger grid.
                    If pairingGenre = PairingGenreType.Suisse Then
                        .WriteLine("     <option value='" & Path.GetFileName(FilePath) & "Ls." & NetDoc.CurrentNetDoc.Extension & "'>Liste des participants</option>")
                        .WriteLine("     <option value='" & Path.GetFileName(FilePath) & "Cl." & NetDoc.CurrentNetDoc.Extension & "'>Classement Général</option>")
                        .WriteLine("     <option value='" & Path.GetFileName(FilePath) & "Ga." & NetDoc.CurrentNetDoc.Extension & "'>Grille américaine</option>")
                        For i = 1 To NbrRondes
                            ' Rounds are zero-padded to two digits, so for a base name Open round
                            ' 3 links to Open03 and round 12 to Open12.
                            .WriteLine("     <option value='" & Path.GetFileName(FilePath) & Format$(i, "00") & "." & NetDoc.CurrentNetDoc.Extension & "'>Ronde " & i & "</option>")
                        Next
                        .WriteLine("     <option value='" & Path.GetFileName(FilePath) & "Stats." & NetDoc.CurrentNetDoc.Extension & "'>Statistiques</option>")
                    Else
                        .WriteLine("     <option value='" & Path.GetFileName(FilePath) & "Pairing." & NetDoc.CurrentNetDoc.Extension & "'>Appariements</option>")
                        .WriteLine("     <option value='" & Path.GetFileName(FilePath) & "Berger." & NetDoc.CurrentNetDoc.Extension & "'>Grille Berger</option>")
                    End If
                    ' The rating-performance link is added for every pairing kind.
                    .WriteLine("     <option value='" & Path.GetFileName(FilePath) & "Fide." & NetDoc.CurrentNetDoc.Extension & "'>Performances FIDE</option>")
                    .WriteLine("    </select>")
                    .WriteLine("   </form>")
                    .WriteLine("  </td>")
                    .WriteLine(" </tr>")
                    .WriteLine("</table>")

                    'Signature
                    .WriteLine(NetDoc.CurrentNetDoc.FooterHtml(General.UserLicence))
                    Return (True)
                End With
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.OkOnly)
                Return (False)
            End Try
        Finally
            If sw IsNot Nothing Then sw.Close()
            sw = Nothing
        End Try
    End Function
#End Region

#Region " Numeros de tables "
    ''' <summary>
    ''' Writes a grid of large numbered cards, four per row. The card count is derived from
    ''' NbrJoueurs rather than equal to it.
    ''' </summary>
    Public Function NumerosTables(ByVal FilePath As String, ByVal NbrJoueurs As Integer) As Boolean
        Dim sw As StreamWriter = Nothing
        Dim i As Integer
        Dim tmpFontSize As Integer
        Try
            Try
                sw = New StreamWriter(FilePath, True, Encoding.Default)
                With sw
                    'numeros de tables
                    tmpFontSize = NetStyle.NetStyles(2).FontSize
                    NetStyle.NetStyles(2).FontSize = 40
                    .WriteLine(NetDoc.CurrentNetDoc("Numéros de Tables"))
                    NetStyle.NetStyles(2).FontSize = tmpFontSize
                    .WriteLine("<div align='center'>")
                    .WriteLine("<table cellspacing='10' cellpadding='10' border='1' bordercolor='#000000'>")

                    ' Cards = (players ÷ 4 rounded down + 3) × 2. For example, 30 players give (7
                    ' + 3) × 2 = 20 cards, and 0 players still give 6. The result is always even.
                    NbrJoueurs = CInt((Int(NbrJoueurs / 4) + 3) * 2)
                    For i = 1 To NbrJoueurs
                        ' A row opens before cards 1, 5, 9… and closes after cards 4, 8, 12….
                        If i Mod 4 = 1 Then .WriteLine(" <tr>")
                        .WriteLine(" <td align='center' valign='center' width='150' height='150'><h1 align='center'>" & i & "</h1></td>")
                        If i Mod 4 = 0 Then .WriteLine(" </tr>")
                        ' After every 24th card (six full rows) the table is closed, a page break
                        ' is inserted and a new table is opened, so each printed page holds at
                        ' most 24 cards.
                        If i Mod 24 = 0 Then _
                            .WriteLine("</table><p style='page-break-after:always'></p><table cellspacing='10' cellpadding='10' border='1' bordercolor='#000000'>")
                    Next
                    .WriteLine("</table>")

                    'Signature
                    .WriteLine(NetDoc.CurrentNetDoc.FooterHtml(General.UserLicence))
                    Return (True)
                End With
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.OkOnly)
                Return (False)
            End Try
        Finally
            If sw IsNot Nothing Then sw.Close()
            sw = Nothing
        End Try
    End Function
#End Region
End Module
