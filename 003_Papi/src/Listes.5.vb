' Builds an HTML report that checks one player's title-norm clauses and writes it to a file.
' NormeInfo writes a header through NetDoc.CurrentNetDoc, then a table with one row per clause.
' Each row holds the clause's value, a verdict on the games played so far and the condition the
' next round's game must meet. Each next-round verdict recomputes the ratio with one more game,
' first assuming the new opponent adds nothing and then assuming it counts. A disclaimer row and
' the NetDoc footer close the page, and any exception is shown in a message box and returned as
' False.
Option Strict Off
Option Explicit On 
Imports Xceed.Grid.Printing
Imports VB = Microsoft.VisualBasic

Partial Module Listes

    ''' <summary>
    ''' JrNorm supplies the counts, points and rating sum for games already played. IsFide waives
    ''' the FIDE-rated, foreign-federation and federation-count clauses, but not the
    ''' titled-opponent, title or performance clauses. The file at FilePath is always rebuilt from
    ''' scratch.
    ''' </summary>
    Function NormeInfo(ByVal FilePath As String, ByVal NormeLevel As NormeType, ByRef JrNorm As NormInfo, ByVal TournoiNom As String, ByVal Federation As String, ByVal IsFide As Boolean) As Boolean

        Dim streamWriter As System.IO.StreamWriter
        Dim NormeStr As String
        Dim Scale As Integer
        Dim EloNorme As Integer
        Dim TempPerf As Integer

        Try

            ' Scale is the minimum percentage of opponents from federations other than FRA: 40
            ' when the federation passed in is FRA, 33 otherwise.
            If Federation = "FRA" Then
                Scale = 40
            Else
                Scale = 33
            End If


            Select Case NormeLevel
                Case NormeType.GM
                    NormeStr = "Grand-Maître"
                Case NormeType.MI
                    NormeStr = "Maître International"
                Case NormeType.GF
                    NormeStr = "Grand-Maître Féminin"
                Case NormeType.MF
                    NormeStr = "Maître International Féminin"
            End Select

            ' Deleting first means the append-mode writer below always starts an empty file.
            If (System.IO.File.Exists(FilePath)) Then
                System.IO.File.Delete(FilePath)
            End If

            ' Encoding.Default writes the accented French labels in the system's default code
            ' page.
            streamWriter = New System.IO.StreamWriter(FilePath, True, System.Text.Encoding.Default)

            streamWriter.WriteLine(NetDoc.CurrentNetDoc(TournoiNom & " - Etude de Norme de " & NormeStr & " pour " & JrNorm.Nom & " " & JrNorm.Prenom))

            streamWriter.WriteLine("<table border='" & General.BorderSize & "' cellpadding='2' cellspacing='0' bordercolor='#000000'>")


            streamWriter.WriteLine(" <tr><td colspan='4' align='center' class=papi_titre_big>" & TournoiNom & "<br>Etude de Norme de " & NormeStr & " pour " & JrNorm.Nom & " " & JrNorm.Prenom & "</td></tr>")

            streamWriter.WriteLine("  <tr class=papi_liste_c>")
            streamWriter.WriteLine("  <td><b>Clause</b></td>")
            streamWriter.WriteLine("  <td align='center'><b>Valeur</b></td>")
            streamWriter.WriteLine("  <td><b>Analyse Ronde en cours</b></td>")
            streamWriter.WriteLine("  <td><b>Condition Ronde suivante</b></td>")

            streamWriter.WriteLine(" </tr>")

            streamWriter.WriteLine(" <tr class=papi_liste_c>")
            streamWriter.WriteLine("  <td>Nombre de parties jouées :</td>")
            streamWriter.WriteLine("  <td align='center'>" & JrNorm.NbrParties & "</td>")
            ' Current column: at least 9 games played.
            If JrNorm.NbrParties >= 9 Then
                NormeStr = "Ok : supérieur à 8"
            Else
                NormeStr = "Problème : Inférieur à 9"
            End If
            streamWriter.WriteLine("  <td>" & NormeStr & "</td>")
            ' Next-round column: 8 games so far reach 9 after one more, so the bar is one lower;
            ' the verdict texts are the same as in the current column.
            If JrNorm.NbrParties >= 8 Then
                NormeStr = "Ok : supérieur à 8"
            Else
                NormeStr = "Problème : Inférieur à 9"
            End If
            streamWriter.WriteLine("  <td>" & NormeStr & "</td>")
            streamWriter.WriteLine(" </tr>")

            streamWriter.WriteLine(" <tr class=papi_liste_c>")
            streamWriter.WriteLine("  <td>Nombre d'adversaires classés Fide :</td>")
            streamWriter.WriteLine("  <td align='center'>" & JrNorm.NbrFide & "</td>")

            NormeStr = "Ok (Tournoi dispensé de la clause)"
            If Not (IsFide) Then
                ' Int truncates the percentage, so 7 of 9 gives 77 and passes the 77 bar. With no
                ' games played, the ratio is taken as 0.
                TempPerf = IIf(JrNorm.NbrParties = 0, 0, Int(JrNorm.NbrFide / JrNorm.NbrParties * 100))
                If TempPerf >= 77 Then
                    NormeStr = "Ok : supérieur à 78%"
                Else
                    NormeStr = "Problème : Inférieur à 78 %"
                End If
            End If
            streamWriter.WriteLine("  <td>" & NormeStr & "</td>")
            ' When IsFide is True this block is skipped, so the next-round cell repeats the
            ' exemption text set above.
            If Not (IsFide) Then
                ' First test: the next opponent is not FIDE-rated. For example, 7 rated out of 8
                ' games gives 7/9, which truncates to 77 and shows Ok.
                TempPerf = Int((JrNorm.NbrFide / (JrNorm.NbrParties + 1)) * 100)
                If TempPerf >= 77 Then
                    NormeStr = "Ok"
                Else
                    ' Second test: the next opponent is FIDE-rated. With 6 of 8, 6/9 gives 66 but
                    ' 7/9 gives 77, so the cell shows "Doit être FIDE".
                    TempPerf = Int((JrNorm.NbrFide + 1) / (JrNorm.NbrParties + 1) * 100)
                    If TempPerf >= 77 Then
                        NormeStr = "Doit être FIDE"
                    Else
                        NormeStr = "Problème : Inférieur à 78 %"
                    End If
                End If
            End If
            streamWriter.WriteLine("  <td>" & NormeStr & "</td>")
            streamWriter.WriteLine(" </tr>")

            streamWriter.WriteLine(" <tr class=papi_liste_c>")
            streamWriter.WriteLine("  <td>Fédérations autres que FRA :</td>")
            streamWriter.WriteLine("  <td align='center'>" & JrNorm.AutresFede & "</td>")
            NormeStr = "Ok : Tournoi dispensé de la clause"
            If Not (IsFide) Then
                ' Without Int, Option Strict Off converts the Double to Integer by rounding to the
                ' nearest value. So 1 of 3 games gives 33.33, which becomes 33 and meets the
                ' non-FRA scale of 33.
                TempPerf = IIf(JrNorm.NbrParties = 0, 0, JrNorm.AutresFede / JrNorm.NbrParties * 100)

                If TempPerf >= Scale Then
                    NormeStr = "Ok : supérieur/égal " & Scale & " %"
                Else
                    NormeStr = "Problème : inférieur à " & Scale & " %"
                End If
            End If
            streamWriter.WriteLine("  <td>" & NormeStr & "</td>")
            If Not (IsFide) Then
                ' As with the FIDE clause, the next opponent is first assumed to be from FRA, then
                ' from another federation. The +1 denominator cannot be zero when the game count
                ' is not negative.
                TempPerf = JrNorm.AutresFede / (JrNorm.NbrParties + 1) * 100
                If TempPerf >= Scale Then
                    NormeStr = "Ok"
                Else
                    TempPerf = (JrNorm.AutresFede + 1) / (JrNorm.NbrParties + 1) * 100
                    If TempPerf >= Scale Then
                        NormeStr = "Ne doit pas être FRA"
                    Else
                        NormeStr = "Problème : Inférieur à " & Scale & " %"
                    End If
                End If
            End If
            streamWriter.WriteLine("  <td>" & NormeStr & "</td>")
            streamWriter.WriteLine(" </tr>")

            streamWriter.WriteLine(" <tr class=papi_liste_c>")
            streamWriter.WriteLine("  <td>Nombre de Fédérations différentes :</td>")
            streamWriter.WriteLine("  <td align='center'>" & JrNorm.NbrFede & "</td>")
            NormeStr = "Ok : Tournoi dispensé de la clause"
            If Not (IsFide) Then
                ' At least 3 distinct federations are needed.
                If JrNorm.NbrFede >= 3 Then
                    NormeStr = "Ok : supérieur à 2"
                Else
                    NormeStr = "Problème : Inférieur à 3"
                End If
            End If
            streamWriter.WriteLine("  <td>" & NormeStr & "</td>")
            ' With exactly 2 federations, an opponent from a third federation would satisfy the
            ' clause.
            If Not (IsFide) Then
                If JrNorm.NbrFede >= 3 Then
                    NormeStr = "Ok"
                ElseIf JrNorm.NbrFede >= 2 Then
                    NormeStr = "Doit être d'une nouvelle Fédération"
                Else
                    NormeStr = "Problème : Inférieur à 3"
                End If
            End If
            streamWriter.WriteLine("  <td>" & NormeStr & "</td>")
            streamWriter.WriteLine(" </tr>")

            streamWriter.WriteLine(" <tr class=papi_liste_c>")
            streamWriter.WriteLine("  <td>Nombre d'adversaires titrés :</td>")
            streamWriter.WriteLine("  <td align='center'>" & JrNorm.NbrTitres & "</td>")
            ' This division runs even when IsFide is True. With NbrParties at zero the ratio is
            ' taken as 0, so the clause shows as a problem.
            TempPerf = IIf(JrNorm.NbrParties = 0, 0, JrNorm.NbrTitres / JrNorm.NbrParties * 100)
            If TempPerf >= 50 Then
                NormeStr = "Ok : supérieur/égal 50%"
            Else
                NormeStr = "Problème : Inférieur à 50 %"
            End If
            streamWriter.WriteLine("  <td>" & NormeStr & "</td>")
            ' Same two-step test at the 50% bar. For example, 3 titled of 8 games gives 33 and
            ' then 44, which is a problem. With 4 titled, 4/9 rounds to 44, but 5/9 rounds to 56,
            ' giving "Doit être Titré".
            TempPerf = (JrNorm.NbrTitres / (JrNorm.NbrParties + 1)) * 100
            If TempPerf >= 50 Then
                NormeStr = "Ok"
            Else
                TempPerf = (JrNorm.NbrTitres + 1) / (JrNorm.NbrParties + 1) * 100
                If TempPerf >= 50 Then
                    NormeStr = "Doit être Titré"
                Else
                    NormeStr = "Problème : Inférieur à 50 %"
                End If
            End If
            streamWriter.WriteLine("  <td>" & NormeStr & "</td>")
            streamWriter.WriteLine(" </tr>")

            streamWriter.WriteLine(" <tr class=papi_liste_c>")
            streamWriter.WriteLine("  <td>Titrés pour la Norme demandée :</td>")
            If (NormeLevel = NormeType.GF) Or (NormeLevel = NormeType.MF) Then
                ' Because & binds looser than +, the three counts are added before being joined to
                ' the text. For women's norms, GM, GF and MI are counted together as "g".
                NormeStr = JrNorm.NbrGM + JrNorm.NbrGF + JrNorm.NbrMI & " g et " & JrNorm.NbrMF & " m"
            Else
                NormeStr = JrNorm.NbrGM & " gm et " & JrNorm.NbrMI & " mi"
            End If

            streamWriter.WriteLine("  <td align='center'>" & NormeStr & "</td>")
            ' The default verdict applies when no Select branch matches. Required counts: GM needs
            ' 3 GM; MI needs 3 GM+MI or 2 GM; GF needs 3 of GM, MI and GF; MF needs 3 of all four
            ' titles.
            NormeStr = "Problème: il manque des titrés"
            Select Case NormeLevel
                Case NormeType.GM
                    If JrNorm.NbrGM >= 3 Then
                        NormeStr = "Ok : 3 gm"
                    End If
                Case NormeType.MI
                    If JrNorm.NbrMI + JrNorm.NbrGM >= 3 Or JrNorm.NbrGM >= 2 Then
                        NormeStr = "Ok 3 mi ou 2 gm"
                    End If
                Case NormeType.GF
                    If JrNorm.NbrMI + JrNorm.NbrGM + JrNorm.NbrGF >= 3 Then
                        NormeStr = "Ok 3 gm"
                    End If
                Case NormeType.MF
                    If JrNorm.NbrMI + JrNorm.NbrGM + JrNorm.NbrGF + JrNorm.NbrMF >= 3 Then
                        NormeStr = "Ok 3 mi ou 2 gm"
                    End If
            End Select
            streamWriter.WriteLine("  <td>" & NormeStr & "</td>")
            ' No reset is done before this Select, so the next-round cell shows the current
            ' verdict unless a case below matches. For MI, the checks are separate Ifs on exact
            ' counts, and their conditions cannot overlap.
            Select Case NormeLevel
                Case NormeType.GM
                    If JrNorm.NbrGM = 2 Then
                        NormeStr = "Doit être un gm"
                    End If
                Case NormeType.MI
                    If JrNorm.NbrMI = 1 And JrNorm.NbrGM = 1 Then
                        NormeStr = "Doit être un mi"
                    End If
                    If JrNorm.NbrMI = 2 And JrNorm.NbrGM = 0 Then
                        NormeStr = "Doit être un mi"
                    End If
                    If JrNorm.NbrMI = 0 And JrNorm.NbrGM = 1 Then
                        NormeStr = "Doit être un gm"
                    End If

                Case NormeType.GF
                    If JrNorm.NbrMI + JrNorm.NbrGM + JrNorm.NbrGF = 2 Then
                        NormeStr = "Doit être un gf"
                    End If
                Case NormeType.MF
                    If JrNorm.NbrMI + JrNorm.NbrGM + JrNorm.NbrGF + JrNorm.NbrMF = 2 Then
                        NormeStr = "Doit être un mf"
                    End If
            End Select

            streamWriter.WriteLine("  <td>" & NormeStr & "</td>")
            streamWriter.WriteLine(" </tr>")

            streamWriter.WriteLine(" <tr class=papi_liste_c>")
            streamWriter.WriteLine("  <td>Performance Elo :</td>")
            streamWriter.WriteLine("  <td align='center'>" & JrNorm.Perf & "</td>")
            TempPerf = IIf(JrNorm.NbrParties = 0, 0, JrNorm.NbrTitres / JrNorm.NbrParties * 100)
            ' Target performances: GM 2600, MI 2450, GF 2400, MF 2250. The test is strict, so the
            ' reported minimum is EloNorme+1.
            Select Case NormeLevel
                Case NormeType.GM
                    EloNorme = 2600
                Case NormeType.MI
                    EloNorme = 2450
                Case NormeType.GF
                    EloNorme = 2400
                Case NormeType.MF
                    EloNorme = 2250
            End Select
            If JrNorm.Perf > EloNorme Then
                NormeStr = "Ok : supérieur à " & EloNorme
            Else
                NormeStr = "Problème : inférieur à " & EloNorme + 1
            End If
            streamWriter.WriteLine("  <td>" & NormeStr & "</td>")
            streamWriter.WriteLine("  <td><b>Elo Adversaire Minimum :</b></td>")
            ' One pass per result of the next game. The first pass (Defaite) fills the fourth cell
            ' of the performance row. Later passes open their own rows behind a three-column
            ' spacer. The layout relies on Defaite being the only value not above 0.
            For res As General.ResType = General.ResType.Defaite To General.ResType.Gain
                ' Score percentage after one more game with result res, scaled by 50 and rounded
                ' to an integer by the conversion into TempPerf.
                TempPerf = (JrNorm.Pts + CInt(res) - 1) / (JrNorm.NbrParties + 1) * 50
                ' Needed average opponent rating: EloNorme+1 minus the value PerfElo.CalculerBonus
                ' returns for that score.
                TempPerf = EloNorme - PerfElo.CalculerBonus(TempPerf) + 1
                ' Needed average times the new game count, minus the existing sum, gives the
                ' rating the extra opponent must have. For example, if the bonus is 200 for MI,
                ' the average is 2251. With 8 games and SumElo 18000, that gives 2251*9-18000 =
                ' 2259.
                TempPerf = TempPerf * (JrNorm.NbrParties + 1) - JrNorm.SumElo
                If res = General.ResType.Gain Then
                    NormeStr = "gain"
                End If
                If res = General.ResType.Nulle Then
                    NormeStr = "nulle"
                End If
                If res = General.ResType.Defaite Then
                    NormeStr = "jouer"
                End If
                NormeStr = NormeStr & " contre un "
                If res > 0 Then
                    streamWriter.WriteLine(" <tr class=papi_liste_c>")
                    streamWriter.WriteLine("  <td colspan='3'>&nbsp;</td>")
                End If
                streamWriter.WriteLine("  <td>" & NormeStr & TempPerf & "</td>")
                streamWriter.WriteLine(" </tr>")
            Next res
            streamWriter.WriteLine("<tr class=papi_liste_c><td colspan=4 align=center><i>ATTENTION : ces données ne sont qu'indicatives et l'arbitre est responsable de la vérification exacte de la norme avec les conditions de la FIDE en vigueur</i></td></tr>")

            streamWriter.WriteLine("</table>")

            streamWriter.WriteLine(NetDoc.CurrentNetDoc.FooterHtml(General.UserLicence))

            Return True

        Catch e As Exception
            ' Any failure, such as a locked file, is shown to the user, and False tells the caller
            ' no report was produced.
            MsgBox(e.Message)
            Return False
        Finally
            ' The writer stays Nothing if the failure happened before it was created, hence the
            ' check. Closing here flushes whatever was written even when an exception occurred.
            If Not (streamWriter Is Nothing) Then
                streamWriter.Close()
            End If
            streamWriter = Nothing
        End Try

    End Function

End Module
