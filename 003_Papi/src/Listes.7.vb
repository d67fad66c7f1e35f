' Writes three HTML reports for a tournament: the best performances of a round, a statistics
' report of player counts, and a prize list. Each public function deletes any file already at
' FilePath, opens a StreamWriter, and writes a header from NetDoc.CurrentNetDoc. It then writes a
' centred table and the footer, and returns True; on an exception it shows a message box and
' returns False. The statistics report runs all its aggregate queries first, then prints rows
' through EcrireStat and EcrireLigneStat. Those two share a line counter passed by reference, so
' page breaks can be placed.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports System.IO

Partial Module Listes

#Region "Meilleures Performances"
    ''' <summary>
    ''' Lists each win in round Round by a player over an opponent with a higher value in the
    ''' ClassElo column, biggest rating gap first. ClassElo is spliced straight into the SQL as a
    ''' column name, so it must name a numeric column of JOUEUR.
    ''' </summary>
    Public Function MeilleuresPerf(ByVal FilePath As String, ByVal TournoiNom As String, ByVal Round As Integer, ByRef Db As DbConnect, ByVal ClassElo As String) As Boolean
        Dim Request As String
        Dim F As StreamWriter
        Dim BgColor As String

        Dim Rst As New XRecordset
        Try
            ' The file is deleted first and then opened for appending, so the report starts from
            ' an empty file.
            If IO.File.Exists(FilePath) Then IO.File.Delete(FilePath)
            F = New StreamWriter(FilePath, True, System.Text.Encoding.Default)

            F.WriteLine(NetDoc.CurrentNetDoc(TournoiNom & " - " & "Meilleures performances de la ronde" & " " & Round))
            F.WriteLine("<div align='center'>")
            F.WriteLine("<table border='" & General.BorderSize & "' cellpadding='2' cellspacing='0' bordercolor='#000000'>")
            F.WriteLine(" <tr class='" & "papi_titre" & "'><td colspan='8' align='center'>" & TournoiNom & "<br>" & "Meilleures performances de la ronde" & " " & Round & "</td></tr>")

            ' Per-round columns are named from a prefix plus the round in two digits. For example,
            ' Round 3 gives Rd03, so the query reads Rd03Res, Rd03Adv and Rd03Cl.
            Dim BlOuNoirGagnantDansCetteRonde As String = "Rd" & Format(Round, "00")
            ' JOUEUR is joined to itself: BLANC is the listed player and NOIR is the opponent
            ' found through the round's Adv column. A row is kept when the player's colour that
            ' round is B or N, Ref is above 1, the player's rating is below the opponent's, the
            ' result is 3 (printed as "bat"), and neither side has Fide 'E'. Sorting on NOIR minus
            ' BLANC puts a 1600 beating a 2000 (gap 400) ahead of an 1800 beating a 2000 (gap
            ' 200).
            Request = "SELECT BLANC.Nom AS NomBl, BLANC.Prenom AS PrenomBl, BLANC." & ClassElo & " AS EloBl, BLANC." & BlOuNoirGagnantDansCetteRonde & "Res, NOIR.Nom as NomNr, NOIR.Prenom AS PrenomNr, NOIR." & ClassElo & " AS EloNr FROM JOUEUR AS BLANC INNER JOIN JOUEUR AS NOIR ON BLANC." & BlOuNoirGagnantDansCetteRonde & "Adv=NOIR.Ref WHERE ((BLANC." & BlOuNoirGagnantDansCetteRonde & "Cl='B') OR (BLANC." & BlOuNoirGagnantDansCetteRonde & "Cl='N')) AND (BLANC.Ref > 1) AND (BLANC." & ClassElo & "<NOIR." & ClassElo & ") AND (BLANC." & BlOuNoirGagnantDansCetteRonde & "Res=3) AND (BLANC.Fide<>'E') AND (NOIR.Fide<>'E') ORDER BY NOIR." & ClassElo & " - BLANC." & ClassElo & " DESC"

            Rst.OpenReadOnly(Request, Db)

            Dim Compteur As Integer = 0

            Do While Not Rst.EOF
                Compteur = Compteur + 1

                ' Odd-numbered rows get papi_liste_f only when General.LignesGrisees is set;
                ' otherwise every row uses papi_liste_c. With shading on, rows 1 and 3 are shaded
                ' and row 2 is plain.
                If (Compteur Mod 2) = 1 And General.LignesGrisees Then
                    BgColor = "papi_liste_f"
                Else
                    BgColor = "papi_liste_c"
                End If
                F.WriteLine(" <tr class='" & BgColor & "'>")
                ' The rank shown is the running counter, so it follows the gap order set by the
                ' ORDER BY.
                F.WriteLine("  <td>" & Compteur & "</td>")
                F.WriteLine("  <td>" & Rst.GetStr("NomBl") & " " & Rst.GetStr("PrenomBl") & "</td>")
                F.WriteLine("  <td>" & Rst.GetInt("EloBl") & "</td>")
                F.WriteLine("  <td>bat</td>")
                F.WriteLine("  <td>" & Rst.GetStr("NomNr") & " " & Rst.GetStr("PrenomNr") & "</td>")
                F.WriteLine("  <td>" & Rst.GetInt("EloNr") & "</td>")
                F.WriteLine(" </tr>")

                Rst.MoveNext()
            Loop

            F.WriteLine("</table>")
            F.WriteLine(NetDoc.CurrentNetDoc.FooterHtml(UserLicence))
            Return True
        Catch e As Exception
            MsgBox(e.Message)
            Return False
        Finally
            ' F is still Nothing if the StreamWriter could not be created, hence the check. The
            ' recordset is closed whether or not the query ran.
            If F IsNot Nothing Then F.Close()
            Rst.CloseIfOpen()
            F = Nothing
            Rst = Nothing
        End Try
    End Function
#End Region

#Region "rapport de statistiques"
    ''' <summary>
    ''' Gathers every count with four aggregate queries before any output, then writes the sections
    ''' in a fixed order. The grouped sections (tournament, country, league, club) are written by
    ''' EcrireStat, which may start a new printed page.
    ''' </summary>
    Public Function Statistiques(ByVal FilePath As String, ByVal Db As ADODB.Connection, ByVal ClassElo As String, ByVal TournoiNom As String, ByVal CalculType As ObjPapiType) As Boolean
        Dim F As StreamWriter
        Dim Rst As New XRecordset
        Dim Request As String
        Dim Ligne As Integer
        Dim Nbr2400 As Integer
        Dim Nbr2200 As Integer
        Dim Nbr2000 As Integer
        Dim Nbr1800 As Integer
        Dim Nbr1600 As Integer
        Dim Nbr1400 As Integer
        Dim Nbr1200 As Integer
        Dim Nbr1000 As Integer
        Dim NbrGm As Integer
        Dim NbrMI As Integer
        Dim NbrMF As Integer
        Dim NbrF As Integer
        Dim NbrN As Integer
        Dim NbrE As Integer
        Dim NbrVet As Integer
        Dim NbrSen As Integer
        Dim NbrJun As Integer
        Dim NbrCad As Integer
        Dim NbrMin As Integer
        Dim NbrBen As Integer
        Dim NbrPup As Integer
        Dim NbrMasculin As Integer
        Dim NbrFeminin As Integer
        Dim MoyenneElo As Integer
        Dim NbrJoueurs As Integer
        Dim TousClassement As Integer
        Dim TotAges As Integer
        Dim NbrPou As Integer
        Dim NbrPpo As Integer

        Ligne = 0
        Try
            ' Only this query filters on Ref > 1, so the player count and the average leave out
            ' rows with Ref 1 or less; the other aggregates here count every JOUEUR row.
            Rst.OpenReadOnly("SELECT Count(Ref) AS Nbr, Avg(" & ClassElo & ") AS MoyenneElo From JOUEUR WHERE Ref > 1", Db)
            NbrJoueurs = Rst.GetInt("Nbr")
            MoyenneElo = Rst.GetInt("MoyenneElo")
            Rst.Close()
            Dim TbSort(NbrJoueurs) As Integer
            Dim NomSort(NbrJoueurs) As String


            ' Affichage par type de titre
            ' ***************************
            ' affiche GM MI MF
            Request = "SELECT Sum(-(FideTitre='g' OR FideTitre='gf')) AS NbrGM, Sum(-(FideTitre='m' OR FideTitre='mf')) AS NbrMI, Sum(-(FideTitre='f' OR FideTitre='ff')) AS NbrMF FROM JOUEUR"
            ' Sum(-(condition)) counts matching rows: in Access SQL a true comparison is -1, so
            ' negating and summing gives the count. For example, three matching rows sum to 3. The
            ' codes g/gf, m/mf and f/ff are each counted together.
            Rst.Open(Request, Db)
            NbrGm = Rst.GetInt("NbrGm")
            NbrMI = Rst.GetInt("NbrMI")
            NbrMF = Rst.GetInt("NbrMF")
            Rst.Close()

            ' affiche les différents types de ELO
            ' ***********************************
            Request = "SELECT Sum(-(Fide='F')) AS NbrF, Sum(-(Fide='A')) AS NbrA, Sum(-(Fide='N')) AS NbrN, Sum(-(Fide='E')) AS NbrE FROM JOUEUR"
            Rst.OpenReadOnly(Request, Db)
            ' Players with Fide 'F' and Fide 'A' are added together as FIDE ratings.
            NbrF = Rst.GetInt("NbrF") + Rst.GetInt("NbrA") ' Elo FIDE
            NbrN = Rst.GetInt("NbrN") ' Elo National
            NbrE = Rst.GetInt("NbrE") ' Elo Estimé
            Rst.Close()

            ' affiche les différentes catégories par age
            ' ******************************************
            Request = "SELECT Sum(-(left(Cat,3)='Vet')) AS NbrVet, Sum(-(left(Cat,3)='Sen')) AS NbrSen, Sum(-(left(Cat,3)='Jun')) AS NbrJun, Sum(-(left(Cat,3)='Cad')) AS NbrCad, Sum(-(left(Cat,3)='Min')) AS NbrMin, Sum(-(left(Cat,3)='Ben')) AS NbrBen, Sum(-(left(Cat,3)='Pup')) AS NbrPup, Sum(-(left(Cat,3)='Pou')) AS NbrPou, Sum(-(left(Cat,3)='Ppo')) AS NbrPpo, Sum(-(Sexe='M')) AS NbrMasculin, Sum(-(Sexe='F')) AS NbrFeminin FROM JOUEUR"
            Rst.OpenReadOnly(Request, Db)
            NbrVet = Rst.GetInt("NbrVet")
            NbrSen = Rst.GetInt("NbrSen")
            NbrJun = Rst.GetInt("NbrJun")
            NbrCad = Rst.GetInt("NbrCad")
            NbrMin = Rst.GetInt("NbrMin")
            NbrBen = Rst.GetInt("NbrBen")
            NbrPup = Rst.GetInt("NbrPup")
            NbrPou = Rst.GetInt("NbrPou")
            NbrPpo = Rst.GetInt("NbrPpo")
            NbrMasculin = Rst.GetInt("NbrMasculin")
            NbrFeminin = Rst.GetInt("NbrFeminin")
            ' TotAges sums only the nine listed categories. A player whose Cat starts with any
            ' other prefix is left out of the age section's total.
            TotAges = NbrVet + NbrSen + NbrJun + NbrCad + NbrMin + NbrBen + NbrPup + NbrPou + NbrPpo
            Rst.Close()

            ' affiche par elo
            ' ***************
            Request = "SELECT Sum(-(" & ClassElo & ">=2400)) AS Nbr2400, Sum(-(" & ClassElo & ">=2200 and " & ClassElo & " < 2400)) AS Nbr2200, Sum(-(" & ClassElo & ">=2000 and " & ClassElo & " < 2200)) AS Nbr2000, Sum(-(" & ClassElo & ">=1800 and " & ClassElo & " < 2000)) AS Nbr1800, Sum(-(" & ClassElo & ">=1600 and " & ClassElo & " < 1800)) AS Nbr1600, Sum(-(" & ClassElo & ">=1400 and  " & ClassElo & "< 1600)) AS Nbr1400, Sum(-(" & ClassElo & ">=1200 and " & ClassElo & " < 1400)) AS Nbr1200, Sum(-(" & ClassElo & " < 1200)) AS Nbr1000 FROM JOUEUR"
            Rst.OpenReadOnly(Request, Db)
            ' The bands are half-open: 2200 counts in Nbr2200, not Nbr2000. Nbr1000 holds every
            ' rating below 1200, including ratings under 1000. A NULL rating fails every
            ' comparison and is counted in no band.
            Nbr2400 = Rst.GetInt("Nbr2400")
            Nbr2200 = Rst.GetInt("Nbr2200")
            Nbr2000 = Rst.GetInt("Nbr2000")
            Nbr1800 = Rst.GetInt("Nbr1800")
            Nbr1600 = Rst.GetInt("Nbr1600")
            Nbr1400 = Rst.GetInt("Nbr1400")
            Nbr1200 = Rst.GetInt("Nbr1200")
            Nbr1000 = Rst.GetInt("Nbr1000")
            TousClassement = Nbr2400 + Nbr2200 + Nbr2000 + Nbr1800 + Nbr1600 + Nbr1400 + Nbr1200 + Nbr1000
            Rst.Close()

            If IO.File.Exists(FilePath) Then IO.File.Delete(FilePath)
            F = New StreamWriter(FilePath, True, System.Text.Encoding.Default)
            F.WriteLine(NetDoc.CurrentNetDoc(TournoiNom & " - " & "Statistiques"))
            F.Write("<div align='center'>")
            F.WriteLine("<table border='" & General.BorderSize & "' cellpadding='2' cellspacing='0' bordercolor='#000000'>")
            ' Ligne counts printed lines so that EcrireStat can place page breaks. EcrireLigneStat
            ' receives it by reference and advances it for each row it writes.
            Ligne = Ligne + 2
            F.WriteLine(" <tr class='papi_titre' valign='middle'>")
            F.WriteLine("  <td align= 'center' colspan='3'>" & TournoiNom & " - " & "Statistiques" & "</td>")
            F.WriteLine(" </tr>")
            F.WriteLine(" <tr class='papi_liste_t'>")
            F.WriteLine("  <td align='center' colspan='3'>Répartition des titrés</td>")
            F.WriteLine(" </tr>")

            ' Each bar is scaled against the section total passed as the fourth argument. For
            ' example, 1 GM, 2 IM and 3 FM give a total of 6, and the GM bar is round(400*1/6) =
            ' 67 pixels wide.
            EcrireLigneStat(F, "Grands-Maîtres", NbrGm, NbrGm + NbrMI + NbrMF, Ligne)
            EcrireLigneStat(F, "Maîtres", NbrMI, NbrGm + NbrMI + NbrMF, Ligne)
            EcrireLigneStat(F, "Maîtres FIDE", NbrMF, NbrGm + NbrMI + NbrMF, Ligne)
            Ligne = Ligne + 1
            F.WriteLine(" <tr>")
            F.WriteLine("  <td colspan='3'>&nbsp;</td>")
            F.WriteLine(" </tr>")
            ' The rating-type section and the average are written only when ClassElo is exactly
            ' "Elo".
            If ClassElo = "Elo" Then
                Ligne = Ligne + 1
                F.WriteLine(" <tr class='papi_liste_t'>")
                F.WriteLine("  <td align='center' colspan='3'>Répartition des types de elo</td>")
                F.WriteLine(" </tr>")
                F.WriteLine(" <tr class='papi_liste_c'>")
                F.WriteLine("  <td align='center' colspan='3'><b>Moyenne : " & MoyenneElo & "</b></td>")
                F.WriteLine(" </tr>")
                EcrireLigneStat(F, "Elo FIDE", NbrF, NbrF + NbrN + NbrE, Ligne)
                EcrireLigneStat(F, "Elo Nationaux", NbrN, NbrF + NbrN + NbrE, Ligne)
                EcrireLigneStat(F, "Elo Estimés", NbrE, NbrF + NbrN + NbrE, Ligne)
                Ligne = Ligne + 1
                F.WriteLine(" <tr>")
                F.WriteLine("  <td colspan='3'>&nbsp;</td>")
                F.WriteLine(" </tr>")
            End If
            Ligne = Ligne + 1
            F.WriteLine(" <tr class='papi_liste_t'>")
            F.WriteLine("  <td align='center' colspan='3'>Répartition par tranche d'âge</td>")
            F.WriteLine(" </tr>")
            EcrireLigneStat(F, "Vétérans", NbrVet, TotAges, Ligne)
            EcrireLigneStat(F, "Seniors", NbrSen, TotAges, Ligne)
            EcrireLigneStat(F, "Juniors", NbrJun, TotAges, Ligne)
            EcrireLigneStat(F, "Cadets", NbrCad, TotAges, Ligne)
            EcrireLigneStat(F, "Minimes", NbrMin, TotAges, Ligne)
            EcrireLigneStat(F, "Benjamins", NbrBen, TotAges, Ligne)
            EcrireLigneStat(F, "Pupilles", NbrPup, TotAges, Ligne)
            EcrireLigneStat(F, "Poussins", NbrPou, TotAges, Ligne)
            EcrireLigneStat(F, "Petits-Poussins", NbrPpo, TotAges, Ligne)
            Ligne = Ligne + 1
            F.WriteLine(" <tr>")
            F.WriteLine("  <td colspan='3'>&nbsp;</td>")
            F.WriteLine(" </tr>")
            ' Sexe
            Ligne = Ligne + 1
            F.WriteLine(" <tr class='papi_liste_t'>")
            F.WriteLine("  <td align='center' colspan='3'>Répartition par sexe</td>")
            F.WriteLine(" </tr>")
            EcrireLigneStat(F, "Masculins", NbrMasculin, NbrMasculin + NbrFeminin, Ligne)
            EcrireLigneStat(F, "Féminines", NbrFeminin, NbrMasculin + NbrFeminin, Ligne)
            Ligne = Ligne + 1
            F.WriteLine(" <tr>")
            F.WriteLine("  <td colspan='3'>&nbsp;</td></tr>")
            ' catégories clment
            Ligne = Ligne + 1
            F.WriteLine(" <tr class='papi_liste_t'>")
            F.WriteLine("  <td align='center' colspan='3'>Répartition par Tranche de " & ClassElo & "</td>")
            F.WriteLine(" </tr>")
            EcrireLigneStat(F, "2400 et Plus", Nbr2400, TousClassement, Ligne)
            EcrireLigneStat(F, "2200 - 2400", Nbr2200, TousClassement, Ligne)
            EcrireLigneStat(F, "2000 - 2200", Nbr2000, TousClassement, Ligne)
            EcrireLigneStat(F, "1800 - 2000", Nbr1800, TousClassement, Ligne)
            EcrireLigneStat(F, "1600 - 1800", Nbr1600, TousClassement, Ligne)
            EcrireLigneStat(F, "1400 - 1600", Nbr1400, TousClassement, Ligne)
            EcrireLigneStat(F, "1200 - 1400", Nbr1200, TousClassement, Ligne)
            EcrireLigneStat(F, "1000 - 1200", Nbr1000, TousClassement, Ligne)

            ' Only Festival-type events get a per-tournament section. Players are grouped by
            ' TournoiRef, and each group is named with First(TOURNOI.Nom).
            If CalculType = ObjPapiType.Festival Then
                Request = "SELECT First(TOURNOI.Nom) AS Nom , Count(JOUEUR.Ref) AS Nbr From JOUEUR INNER JOIN TOURNOI ON JOUEUR.TournoiRef = TOURNOI.Ref GROUP BY JOUEUR.TournoiRef"
                EcrireStat(F, Request, "Répartition par Tournoi", Db, Ligne)
            End If

            ' HAVING len(Trim(...)) > 1 drops groups whose value is blank or a single character.
            ' The remaining groups are listed largest first, and the same rule applies to leagues
            ' and clubs below.
            Request = "SELECT Federation As Nom, Count(Ref) AS Nbr From JOUEUR GROUP BY Federation HAVING len(Trim(Federation)) > 1 ORDER BY Count(Ref) DESC"
            EcrireStat(F, Request, "Répartition par Pays", Db, Ligne)

            Request = "SELECT Ligue As Nom, Count(Ref) AS Nbr From JOUEUR GROUP BY Ligue HAVING len(trim(Ligue)) > 1 ORDER BY Count(Ref) DESC"
            EcrireStat(F, Request, "Répartition par Ligue", Db, Ligne)

            Request = "SELECT Club As Nom, Count(Ref) AS Nbr From JOUEUR GROUP BY Club HAVING len(Trim(Club)) > 1 ORDER BY Count(Ref) DESC"
            EcrireStat(F, Request, "Répartition par Clubs", Db, Ligne)

            F.WriteLine("</table>")

            F.WriteLine(NetDoc.CurrentNetDoc.FooterHtml(UserLicence))

            Return True
        Catch
            MsgBox("Erreur inattendue...", MsgBoxStyle.Exclamation)
            Return False
        Finally
            If F IsNot Nothing Then F.Close()
            Rst.CloseIfOpen()
            F = Nothing
            Rst = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Reads a Nom/Nbr result into 1-based arrays, adding up the counts as it goes. It then writes
    ''' a spacer row, a title row and one bar row per entry, each scaled to that sum. An empty
    ''' result writes nothing and leaves Compteur unchanged.
    ''' </summary>
    Private Sub EcrireStat(ByRef F As StreamWriter, ByVal SQL As String, ByVal Titre As String, ByRef Db As DbConnect, ByRef Compteur As Integer)
        Dim Rst As New XRecordset
        Dim Nbr() As Integer
        Dim Nom() As String
        Dim I, J, NbrTot As Integer

        I = 0
        NbrTot = 0
        Rst.OpenReadOnly(SQL, Db)
        If Not Rst.EOF Then
            Do Until Rst.EOF
                I = I + 1
                ' ReDim Preserve grows both arrays by one for each row and keeps the earlier
                ' entries. Index 0 stays unused, so the write loop runs from 1 to I.
                ReDim Preserve Nbr(I)
                ReDim Preserve Nom(I)
                Nbr(I) = Rst.GetInt("Nbr")
                NbrTot = NbrTot + Rst.GetInt("Nbr")
                Nom(I) = Rst.GetStr("Nom")
                Rst.MoveNext()
            Loop
            ' If the spacer plus all entries would take the running count past 40, the spacer row
            ' gets page-break-after and the counter restarts at 1. For example, Compteur 35 with 8
            ' entries gives 43 and breaks, while 30 with 8 entries does not.
            If (Compteur + I) > 40 Then
                Compteur = 1
                F.WriteLine(" <tr style='page-break-after:always'>")
            Else
                Compteur = Compteur + 1
                F.WriteLine(" <tr>")
            End If

            F.WriteLine("  <td colspan='3'>&nbsp;</td>")
            F.WriteLine(" </tr>")
            ' This increment counts the title row; each entry row is counted inside
            ' EcrireLigneStat.
            Compteur = Compteur + 1
            F.WriteLine(" <tr class='" & "papi_liste_t" & "'>")
            F.WriteLine(" <td align='center' colspan='3'>" & Titre & "</td>")
            F.WriteLine(" </tr>")
            For J = 1 To I
                EcrireLigneStat(F, Nom(J), Nbr(J), NbrTot, Compteur)
            Next J
        End If
        Rst.Close()
        Rst = Nothing
    End Sub

    ''' <summary>
    ''' Writes one row with the label, the count, and a bar 400 pixels wide at 100 percent. For
    ''' example, Nbr 5 of NbrTotal 20 gives a width of 100. A count of zero writes no row and leaves
    ''' CptStats unchanged.
    ''' </summary>
    Private Sub EcrireLigneStat(ByRef F As StreamWriter, ByVal Etiquette As String, ByVal Nbr As Long, ByVal NbrTotal As Long, ByRef CptStats As Integer)
        Try
            If Nbr = 0 Then
                Exit Sub
            End If
            ' CptStats is passed by reference, so this increment reaches the caller's line
            ' counter.
            CptStats = CptStats + 1
            F.WriteLine(" <tr>")
            F.WriteLine("  <td class='" & "papi_liste_c" & "'>" & Etiquette & " : </td>")
            F.WriteLine("  <td class='" & "papi_liste_c" & "'>" & CStr(Nbr) & "</td>")
            ' Dividing with / gives a Double, which Math.Round turns into a whole pixel width.
            F.WriteLine("  <td><table width='" & CStr(Math.Round(400 * Nbr / NbrTotal)) & "'><tr class='" & "papi_liste_f" & "'><td>&nbsp;</td></tr></table></td>")
            F.WriteLine(" </tr>")
        Catch
            Exit Sub
        End Try
    End Sub
#End Region

#Region "Liste des prix"
    ''' <summary>
    ''' For each prize section at index 0 to 22 that has places, writes a title row and a nested
    ''' table of the places with a positive amount. Attribue selects awarded amounts, shown next to
    ''' the beneficiary, instead of planned amounts.
    ''' </summary>
    Public Function Prix(ByVal FilePath As String, ByVal TournoiNom As String, ByRef Px As Prix.PrixTournoi, ByVal Attribue As Boolean) As Boolean
        Dim F As StreamWriter
        Dim I, J As Integer
        Dim Ligne As Integer
        Dim Montant As Single
        Dim StrMontant As String

        Try
            If IO.File.Exists(FilePath) Then IO.File.Delete(FilePath)
            F = New StreamWriter(FilePath, True, System.Text.Encoding.Default)
            F.WriteLine(NetDoc.CurrentNetDoc(TournoiNom & " - " & "Liste des Prix"))
            F.WriteLine("<div align='center'>")
            F.WriteLine("<table width='420' border='" & General.BorderSize & "' cellpadding='2' cellspacing='0' bordercolor='#000000'>")
            F.WriteLine(" <tr class='papi_titre'>")
            F.WriteLine("  <td align='center'>" & TournoiNom & "<br>" & "Liste des Prix" & "</td>")
            F.WriteLine(" </tr>")
            Ligne = 0
            For I = 0 To 22
                ' Place is used from index 1. An upper bound of 0 means only slot 0 exists, so the
                ' section is skipped.
                If UBound(Px.Ps(I).Place) > 0 Then
                    Ligne = Ligne + 1
                    ' Page breaks are only placed before a section title, once the count of
                    ' printed lines passes 36. The counter then restarts at 1.
                    If Ligne > 36 Then
                        Ligne = 1
                        F.WriteLine(" <tr style='page-break-before:always'><td></td></tr>")
                    End If
                    F.WriteLine(" <tr class='papi_liste_t'>")
                    F.WriteLine("  <td align='center'>" & Px.Ps(I).Appelation & "</td>")
                    F.WriteLine(" </tr>")
                    Ligne = Ligne + 1
                    F.WriteLine(" <tr>")
                    F.WriteLine("  <td>")
                    F.WriteLine("   <table width='420' border='0'>")
                    For J = 1 To Px.Ps(I).Place.GetUpperBound(0)
                        If Attribue Then
                            Montant = Px.Ps(I).Place(J).MontantAttribue
                        Else
                            Montant = Px.Ps(I).Place(J).MontantPrevu
                        End If
                        ' Places with a zero or negative amount are left out, but the loop still
                        ' visits every place.
                        If Montant > 0 Then
                            Ligne = Ligne + 1
                            F.WriteLine("    <tr class='papi_liste_c'>")
                            F.WriteLine("     <td width='120' align='right'><b>" & BasConvert.Ordinal(J) & " Prix :&nbsp;</b></td>")
                            If Attribue Then
                                F.WriteLine("     <td width='200' align='left'>" & Px.Ps(I).Place(J).BeneficiaireInfo & "</td>")
                            End If
                            ' Int drops the fraction, so equality means the amount is whole. For
                            ' example, 100 equals Int(100) and uses the pattern without decimals,
                            ' while 100.5 allows up to two decimals.
                            If Int(Montant) = Montant Then
                                StrMontant = Format(Montant, "# ###")
                            Else
                                StrMontant = Format(Montant, "# ##0.##")
                            End If
                            ' The amount is followed by the currency text from
                            ' Region.CurrentRegion.Money.
                            F.WriteLine("     <td width='100'align='right'>" & StrMontant & " " & Region.CurrentRegion.Money & "</td>")
                            F.WriteLine("    </tr>")
                        End If
                    Next J
                    F.WriteLine("   </table></td></tr>")
                End If
            Next I
            F.WriteLine("</table>")
            F.WriteLine(NetDoc.CurrentNetDoc.FooterHtml(UserLicence))
            Return True
        Catch
            MsgBox("Erreur inattendue...", MsgBoxStyle.Exclamation)
            Return False
        Finally
            ' F is still Nothing if opening the file failed, so only a writer that was created is
            ' closed.
            If F IsNot Nothing Then F.Close()
            F = Nothing
        End Try
    End Function
#End Region

End Module
