Imports NORLAREL.Basic
Imports NORLAREL.Basic.Elo
Imports NORLAREL.Basic.PairingColor
Imports NORLAREL.Basic.Resultat
Imports NORLAREL.Papi
Imports Xunit

''' <summary>
''' Tournaments made by TournoiPapiClass.Create on the Access replacement: players entered, rounds
''' paired, results entered on the boards, standings and lists, as the tournament window does it.
''' </summary>
Public Class TournoiTests

    ' One folder a run, so that runs side by side do not share files.
    Private Shared ReadOnly Dossier As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath, "TournoiTests" & Process.GetCurrentProcess.Id)).FullName

    ''' <summary>
    ''' Builds a tournament file, saves its settings, then writes one player per rating straight to
    ''' the base, named JOUEURA, JOUEURB and onwards in the order given, so A always holds the
    ''' highest rating. Players are not loaded; callers load them, directly or through
    ''' ApparierRonde.
    ''' </summary>
    Private Shared Function NouveauTournoi(ByVal fichier As String, ByVal genre As TournoisTypesEnum, ByVal nbrRondes As Integer, ByVal elos() As Integer) As TournoiPapiClass
        Dim t As New TournoiPapiClass(IO.Path.Combine(Dossier, fichier))
        t.Create()
        t.Nom.SetFromString("Open test")
        t.TournoiType = genre
        t.EloType = ElosTypesEnum.N
        t.NbrRondes = nbrRondes
        t.SaveInfos()
        ' GetUpperBound(0) is the last index, so six ratings make players A through F.
        For i As Integer = 0 To elos.GetUpperBound(0)
            Dim jr As New JoueurPapiClass(t.GetDb, 0, ManifestationsTypesEnum.Tournoi)
            ' i + 2 gives each player a distinct reference.
            jr.RefNORLAREL = i + 2
            jr.Nom = "JOUEUR" & Chr(65 + i)
            jr.Prenom = "Test"
            jr.Elo.EloValeur = elos(i)
            jr.Elo.EloType = ElosTypesEnum.F
            jr.dbSave()
        Next
        t.LoadInfos()
        Return t
    End Function

    Private Shared Function Joueur(ByVal t As TournoiPapiClass, ByVal lettre As String) As JoueurPapiClass
        ' Returns Nothing when no player matches, so the players must be loaded first.
        Return t.Joueurs.Find(Function(j) j.Nom = "JOUEUR" & lettre)
    End Function

    ''' <summary>
    ''' Writes a result from White's side. Black is taken from White's pairing for that round, so
    ''' the round must already be paired and the players loaded.
    ''' </summary>
    Private Shared Sub EntrerResultat(ByVal t As TournoiPapiClass, ByVal rd As Integer, ByVal blanc As JoueurPapiClass, ByVal res As ResEnum)
        Dim b As New BoardPapiClass(t.GetDb)
        b.Ronde = rd
        b.JoueurBl.Id = blanc.Id
        b.JoueurNr.Id = blanc.Parties(rd).Adv.ToInt
        b.Result = Tools.ResultatsPapi(res)
        b.EcrireResultat()
    End Sub

    ''' <summary>
    ''' As the tournament window pairs a Swiss round: the round made active, players reloaded, then the
    ''' pairing written to the file and read back.
    ''' </summary>
    Private Shared Sub ApparierRonde(ByVal t As TournoiPapiClass, ByVal rd As Integer)
        t.RondeActive = rd
        ' The active round is saved to the file before pairing, and players are reloaded so the
        ' pairing sees the current scores.
        t.SaveRondeActive()
        t.LoadJoueurs()
        t.ApparierRondeSuisse(rd)
        ' Reloading afterwards refreshes each player's Parties with the new pairing.
        t.LoadJoueurs()
    End Sub

    Private Shared Function Lire(ByVal fichier As String, ByVal liste As Action) As String
        ' Deleting first ensures the text read is the list just written, not one from an earlier
        ' run. Only Win32Exception is swallowed; if no file was written, ReadAllText throws and
        ' the test fails.
        If IO.File.Exists(fichier) Then IO.File.Delete(fichier)
        ' The list is handed to the shell once written; there is none here.
        Try
            liste()
        Catch ex As ComponentModel.Win32Exception
        End Try
        Return IO.File.ReadAllText(fichier, Text.Encoding.Default)
    End Function

    <Fact>
    Public Sub SwissRoundsArePairedScoredAndListed()
        Dim t As TournoiPapiClass = NouveauTournoi("suisse.papi", TournoisTypesEnum.Suisse, 5, {2200, 2100, 2000, 1900, 1800, 1700})
        Pairings.SuisseClass.DefaultColorR1 = PairingsColorEnum.Blanc
        ApparierRonde(t, 1)
        ' Top half against bottom half, colours alternating from board 1.
        For Each paire As String In {"AD", "EB", "CF"}
            Dim blanc As JoueurPapiClass = Joueur(t, paire.Substring(0, 1))
            Assert.Equal(PairingsColorEnum.Blanc, blanc.Parties(1).Cl)
            Assert.Equal(Joueur(t, paire.Substring(1, 1)).Id, blanc.Parties(1).Adv.ToInt)
        Next
        For Each blanc As String In {"A", "E", "C"}
            EntrerResultat(t, 1, Joueur(t, blanc), ResEnum.PapiGain)
        Next

        ApparierRonde(t, 2)
        t.CalculerClassement(1)
        ' Equal on points and on the truncated Buchholz, the winners are split by performance.
        Dim html As String = Lire(t.GetBasePath & "Cl.html", Sub() t.ListeClassement(1))
        Dim ordre As New List(Of Integer)
        ' The expected order follows the winners' opponents: E beat B (2100), A beat D (1900) and
        ' C beat F (1700). The losers follow the same way: D lost to 2200, F to 2000 and B to
        ' 1800.
        For Each lettre As String In {"E", "A", "C", "D", "F", "B"}
            ordre.Add(html.IndexOf("JOUEUR" & lettre))
        Next
        ' IndexOf gives -1 for a missing name; since the positions must be ascending, the first
        ' being above zero means every name was found.
        Assert.True(ordre(0) > 0)
        Assert.Equal(ordre.OrderBy(Function(i) i), ordre)
        Assert.Contains("<b>1</b>", html)

        ' Round 2: no one meets the same opponent again, and only one winner floats to a loser.
        Dim croisees As Integer = 0
        For Each j As JoueurPapiClass In t.Joueurs
            Dim adv As JoueurPapiClass = j.Parties(2).AdvJr
            Assert.NotNull(adv)
            Assert.NotEqual(j.Parties(1).Adv.ToInt, adv.Id)
            ' The pairing is symmetric: each opponent points back at the player.
            Assert.Equal(j.Id, adv.Parties(2).Adv.ToInt)
            If j.Points <> adv.Points Then croisees += 1
        Next
        ' Each mixed-score pair is counted once from each side, so one such pair gives 2.
        Assert.Equal(2, croisees)
    End Sub

    <Fact>
    Public Sub OddPlayerOutGetsTheByeAndItsPoint()
        ' With five players, E, the lowest, sits out, and the other four pair top half against
        ' bottom half.
        Dim t As TournoiPapiClass = NouveauTournoi("exempt.papi", TournoisTypesEnum.Suisse, 5, {2200, 2100, 2000, 1900, 1800})
        Pairings.SuisseClass.DefaultColorR1 = PairingsColorEnum.Blanc
        ApparierRonde(t, 1)
        Dim e As JoueurPapiClass = Joueur(t, "E")
        Assert.Equal(JoueursPapiCollection.EXEMPT_ID, e.Parties(1).Adv.ToInt)
        Assert.Equal(PairingStateEnum.Exempt, e.Parties(1).State)
        Assert.Equal(Joueur(t, "C").Id, Joueur(t, "A").Parties(1).Adv.ToInt)
        Assert.Equal(Joueur(t, "B").Id, Joueur(t, "D").Parties(1).Adv.ToInt)
        ' Board 0 marks the bye, while the two games take boards 1 and 2.
        Assert.Equal({1, 2, 0}, {Joueur(t, "A").Parties(1).Board, Joueur(t, "D").Parties(1).Board, e.Parties(1).Board})

        t.RondeActive = 2
        t.LoadJoueurs()
        ' After moving to round 2 and reloading, the bye counts as a win (2), while A's game,
        ' still without a result, gives 0.
        Assert.Equal(2, Joueur(t, "E").Points)
        Assert.Equal(0, Joueur(t, "A").Points)
    End Sub

    <Fact>
    Public Sub StatisticsCountThePlayers()
        ' The average of 2150, 2050 and 1500 is 1900, and two of the three ratings fall between
        ' 2000 and 2200. None of the players sets a federation, so they all share one.
        Dim t As TournoiPapiClass = NouveauTournoi("stats.papi", TournoisTypesEnum.Suisse, 1, {2150, 2050, 1500})
        t.LoadJoueurs()
        Dim html As String = Lire(t.GetBasePath & "Stats.html", Sub() t.ListeStatistiques())
        Assert.Contains("1 fédérations représentées", html)
        Assert.Contains("Moyenne National : 1900", html)
        ' The pattern allows any non-digits between the label and its count of 2.
        Assert.Matches("Classement entre 2000 et 2200[^0-9]*2 ", html)
    End Sub

    ''' <summary>
    ''' The settings saved by their text or over the ranges of PrixEnum read back as saved.
    ''' </summary>
    <Fact>
    Public Sub SettingsReloadAsSaved()
        Dim t As TournoiPapiClass = NouveauTournoi("reglages.papi", TournoisTypesEnum.Suisse, 7, {2000})
        t.Protection = ProtectionsEnum.LigueRelatif
        t.FormatSaisie = FormatSaisieEnum.National
        t.Prix.PrixAttribution = PrixPartagesEnum.Hort
        t.Prix.PrixEloCumul = PrixCumulsEnum.Cumulable
        t.Prix(PrixEnum.Elo10).LimiteMini.Value = 1000
        t.Prix(PrixEnum.PetitPoussin)(1).Value = 30
        ' A surcharge date passed with no surcharged fee: the fee stays the base fee.
        t.Inscription.Defaut.GetFromString("20")
        ' Yesterday is written in the short date format, as the form would give it.
        t.Inscription.MajorationLe.GetFromString(Today.AddDays(-1).ToString("d"))
        t.SaveInfos()

        Dim r As New TournoiPapiClass(t.dbPath)
        r.LoadInfos()
        Assert.Equal(ProtectionsEnum.LigueRelatif, r.Protection)
        ' LigueRelatif groups players by the "Ligue" field.
        Assert.Equal("Ligue", r.GetoProtection.GroupeField)
        Assert.Equal(FormatSaisieEnum.National, r.FormatSaisie)
        Assert.Equal(PrixPartagesEnum.Hort, r.Prix.PrixAttribution)
        Assert.Equal(PrixCumulsEnum.Cumulable, r.Prix.PrixEloCumul)
        Assert.Equal(1000, r.Prix(PrixEnum.Elo10).LimiteMini.Value)
        Assert.Equal(30, r.Prix(PrixEnum.PetitPoussin)(1).Value)
        Assert.Equal(20, r.Inscription.ActuelDefaut.Value)
    End Sub

    <Fact>
    Public Sub FestivalRankingMethodReloadsAsSaved()
        Dim fichier As String = IO.Path.Combine(Dossier, "festival.fapi")
        ' The festival base gets an explicit file path, with empty strings for the remaining
        ' arguments.
        Dim f As New FestivalPapiClass(New NORLAREL.Framework.Data.dBClass(NORLAREL.Framework.Data.ProvidersEnum.Access, fichier, String.Empty, String.Empty, String.Empty))
        f.Create()
        f.ClassementIndividuel.Methode = ClassementsMethodesEnum.ALaPlace
        f.SaveInfos()
        Dim r As New FestivalPapiClass(New NORLAREL.Framework.Data.dBClass(NORLAREL.Framework.Data.ProvidersEnum.Access, fichier, String.Empty, String.Empty, String.Empty))
        r.LoadInfos()
        Assert.Equal(ClassementsMethodesEnum.ALaPlace, r.ClassementIndividuel.Methode)
    End Sub

    ''' <summary>
    ''' Three players tied on points share the first three prizes: evenly, Hort's way (half their
    ''' own place, half the even share) or by place.
    ''' </summary>
    <Fact>
    Public Sub TiedPlayersSharePrizesAsSet()
        Dim t As TournoiPapiClass = NouveauTournoi("prix.papi", TournoisTypesEnum.Suisse, 5, {2200, 2100, 2000, 1900, 1800, 1700})
        Pairings.SuisseClass.DefaultColorR1 = PairingsColorEnum.Blanc
        ApparierRonde(t, 1)
        For Each blanc As String In {"A", "E", "C"}
            EntrerResultat(t, 1, Joueur(t, blanc), ResEnum.PapiGain)
        Next
        t.RondeActive = 2
        t.LoadJoueurs()
        ' The ranking after round 1 is computed once; only the sharing method changes below, and
        ' Calculer reruns for each method.
        t.CalculerClassement(1)
        For place As Integer = 1 To 3
            ' The prizes are 300, 200 and 100 for places 1 to 3.
            t.Prix(PrixEnum.General)(place).Value = 400 - 100 * place
        Next

        Dim montants As New Dictionary(Of PrixPartagesEnum, Double())
        For Each partage As PrixPartagesEnum In {PrixPartagesEnum.Integral, PrixPartagesEnum.Hort, PrixPartagesEnum.Place}
            t.Prix.PrixAttribution = partage
            t.Prix.Calculer()
            Dim places As List(Of PrixUnitaireClass) = t.Prix(PrixEnum.General).Places
            Assert.Equal({"JOUEURE", "JOUEURA", "JOUEURC"}, {places(1).Joueur.Nom, places(2).Joueur.Nom, places(3).Joueur.Nom})
            montants(partage) = {places(1).MontantAttribue, places(2).MontantAttribue, places(3).MontantAttribue}
        Next
        ' Shared evenly, (300 + 200 + 100) / 3 gives 200 each. Hort's way gives E 150 + 100 = 250,
        ' A 100 + 100 = 200 and C 50 + 100 = 150. By place, each keeps his own prize.
        Assert.Equal({200.0, 200.0, 200.0}, montants(PrixPartagesEnum.Integral))
        Assert.Equal({250.0, 200.0, 150.0}, montants(PrixPartagesEnum.Hort))
        Assert.Equal({300.0, 200.0, 100.0}, montants(PrixPartagesEnum.Place))

        ' The last method applied, by place, is still in force, so the list names it and shows
        ' 300.
        Dim html As String = Lire(t.GetBasePath & "Prix.html", Sub() t.ListePrix(True))
        Assert.Contains("A la Place", html)
        Assert.Contains("300 &euro;", html)
    End Sub

    ''' <summary>
    ''' The rating report for the federation, one line a player.
    ''' </summary>
    <Fact>
    Public Sub FideReportListsEachGame()
        Dim t As TournoiPapiClass = NouveauTournoi("fide.papi", TournoisTypesEnum.Suisse, 3, {2200, 2100, 2000, 1900})
        Pairings.SuisseClass.DefaultColorR1 = PairingsColorEnum.Blanc
        ApparierRonde(t, 1)
        EntrerResultat(t, 1, Joueur(t, "A"), ResEnum.PapiGain)
        EntrerResultat(t, 1, Joueur(t, "D"), ResEnum.PapiNulle)
        t.RondeActive = 2
        t.LoadJoueurs()
        t.CalculerClassement(1)
        ' The active round is set back to 1 after ranking, before the report is exported.
        t.RondeActive = 1
        Dim fide As String = Lire(t.GetBasePath & ".fide", Sub() t.ExportEloFide())
        Dim lignes() As String = fide.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        ' One line holds 042 followed by today's date.
        Assert.Contains("042 " & Today.ToString("yyyy.MM.dd"), lignes)
        ' Rank, name, rating, points, then per round: the opponent's rank, colour and result.
        Dim a As String = Array.Find(lignes, Function(l) l.Contains("JOUEURA,Test"))
        Assert.StartsWith("001    1 ", a)
        Assert.Contains(" 2200 FRA ", a)
        ' After round 1, A leads alone, D and B follow on ½ with D ranked second, and C is last.
        ' That gives A an opponent rank of 4 and D one of 3.
        Assert.EndsWith(" 1.0    1     4 w 1", a)
        Assert.EndsWith(" 0.5    2     3 w =", Array.Find(lignes, Function(l) l.Contains("JOUEURD,Test")))
    End Sub

    ''' <summary>
    ''' The norm study of the player window: one opponent under the floor counts at the floor.
    ''' </summary>
    <Fact>
    Public Sub NormStudyRaisesTheWeakestOpponentToTheFloor()
        Dim t As TournoiPapiClass = NouveauTournoi("norme.papi", TournoisTypesEnum.Suisse, 3, {2200, 2100, 2000, 1900})
        Pairings.SuisseClass.DefaultColorR1 = PairingsColorEnum.Blanc
        ApparierRonde(t, 1)
        EntrerResultat(t, 1, Joueur(t, "A"), ResEnum.PapiGain)
        t.RondeActive = 2
        t.LoadJoueurs()

        ' The candidate file names below include c.Id.
        Dim c As New CandidatClass(Joueur(t, "A"), 1, NormesEnum.MI)
        ' AddressOf passes the method itself as the Action that Lire runs.
        Dim etude As String = Lire(t.GetBasePath & "Etude" & c.Id & ".html", AddressOf c.ListeNormeInfo)
        ' C (2000) counts at the IM floor, 2050; a won game then needs 1 point for the norm's 2450.
        Assert.Contains("Etude de Norme de Maître International", etude)
        Assert.Contains("<b>2050</b>", etude)
        ' One game has been played and 8 are missing, so the study counts towards nine games.
        Assert.Contains("Il manque 8 partie(s)", etude)
        Assert.Contains("Moyenne minimum 2230", etude)
        Dim certificat As String = Lire(t.GetBasePath & "Norme" & c.Id & ".html", AddressOf c.ListeNormeDocument)
        Assert.Contains("<td class=papi_r>2050</td>", certificat)
        Assert.Contains("Norm sought : IM", certificat)
        Assert.Contains("Score required : 1<", certificat)
    End Sub

    <Fact>
    Public Sub RoundRobinIsPairedScoredAndListed()
        Dim t As TournoiPapiClass = NouveauTournoi("berger.papi", TournoisTypesEnum.ToutesRondes, 3, {2000, 1900, 1800, 1700})
        t.PairingType = PairingsTypesEnum.Berger
        t.SaveInfos()
        ' As the tournament window does it: every round cleared, the arbiter's numbers, all rounds paired.
        t.DesapparierToutesLesRondes()
        t.LoadJoueurs()
        Dim nr As Integer = 0
        For Each j As JoueurPapiClass In t.Joueurs
            nr += 1
            j.Place = nr
        Next
        t.ApparierBerger()

        ' With the active round at 3, the pairings of all three rounds are loaded.
        t.RondeActive = 3
        t.LoadJoueurs()
        Dim a As JoueurPapiClass = Joueur(t, "A"), b As JoueurPapiClass = Joueur(t, "B"), c As JoueurPapiClass = Joueur(t, "C"), d As JoueurPapiClass = Joueur(t, "D")
        ' Berger tables for 4: 1-4 2-3, 4-3 1-2, 2-4 3-1.
        Assert.Equal({d.Id, c.Id, b.Id, a.Id}, {a.Parties(1).Adv.ToInt, b.Parties(1).Adv.ToInt, c.Parties(1).Adv.ToInt, d.Parties(1).Adv.ToInt})
        Assert.Equal(PairingsColorEnum.Blanc, d.Parties(2).Cl)
        Assert.Equal(c.Id, d.Parties(2).Adv.ToInt)
        Assert.Equal(PairingsColorEnum.Blanc, c.Parties(3).Cl)
        Assert.Equal(a.Id, c.Parties(3).Adv.ToInt)

        EntrerResultat(t, 1, a, ResEnum.PapiGain)
        EntrerResultat(t, 1, b, ResEnum.PapiDefaite)
        EntrerResultat(t, 2, a, ResEnum.PapiGain)
        ' The results give A 1 + 1 + ½ = 2½, C 1 + ½ + ½ = 2, B 0 + 0 + 1 = 1 and D 0 + ½ + 0 = ½.
        EntrerResultat(t, 2, d, ResEnum.PapiNulle)
        EntrerResultat(t, 3, b, ResEnum.PapiGain)
        EntrerResultat(t, 3, c, ResEnum.PapiNulle)
        ' The active round moves past the last one so that all three rounds' results are loaded
        ' before ranking through round 3.
        t.RondeActive = 4
        t.LoadJoueurs()
        t.CalculerClassement(3)
        Dim html As String = Lire(t.GetBasePath & "Berger.html", Sub() t.ListeGrilleBerger(3))
        Dim ordre As New List(Of Integer)
        For Each lettre As String In {"A", "C", "B", "D"}
            ordre.Add(html.IndexOf("JOUEUR" & lettre))
        Next
        Assert.True(ordre(0) > 0)
        Assert.Equal(ordre.OrderBy(Function(i) i), ordre)
        ' Points, then the truncated Buchholz: C met A, B and D, so 2½ + 1 = 3½.
        Assert.Equal({"2&frac12;", "3"}, {Joueur(t, "A").GetPtsHtml, Joueur(t, "A").GetDepHtml(0)})
        Assert.Equal({"2", "3&frac12;"}, {Joueur(t, "C").GetPtsHtml, Joueur(t, "C").GetDepHtml(0)})
        Assert.Contains("&frac12;", html)
    End Sub

End Class
