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

    Private Shared Function NouveauTournoi(ByVal fichier As String, ByVal genre As TournoisTypesEnum, ByVal nbrRondes As Integer, ByVal elos() As Integer) As TournoiPapiClass
        Dim t As New TournoiPapiClass(IO.Path.Combine(IO.Path.GetTempPath, fichier))
        t.Create()
        t.Nom.SetFromString("Open test")
        t.TournoiType = genre
        t.EloType = ElosTypesEnum.N
        t.NbrRondes = nbrRondes
        t.SaveInfos()
        For i As Integer = 0 To elos.GetUpperBound(0)
            Dim jr As New JoueurPapiClass(t.GetDb, 0, ManifestationsTypesEnum.Tournoi)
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
        Return t.Joueurs.Find(Function(j) j.Nom = "JOUEUR" & lettre)
    End Function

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
        t.SaveRondeActive()
        t.LoadJoueurs()
        t.ApparierRondeSuisse(rd)
        t.LoadJoueurs()
    End Sub

    Private Shared Function Lire(ByVal fichier As String, ByVal liste As Action) As String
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
        For Each lettre As String In {"E", "A", "C", "D", "F", "B"}
            ordre.Add(html.IndexOf("JOUEUR" & lettre))
        Next
        Assert.True(ordre(0) > 0)
        Assert.Equal(ordre.OrderBy(Function(i) i), ordre)
        Assert.Contains("<b>1</b>", html)

        ' Round 2: no one meets the same opponent again, and only one winner floats to a loser.
        Dim croisees As Integer = 0
        For Each j As JoueurPapiClass In t.Joueurs
            Dim adv As JoueurPapiClass = j.Parties(2).AdvJr
            Assert.NotNull(adv)
            Assert.NotEqual(j.Parties(1).Adv.ToInt, adv.Id)
            Assert.Equal(j.Id, adv.Parties(2).Adv.ToInt)
            If j.Points <> adv.Points Then croisees += 1
        Next
        Assert.Equal(2, croisees)
    End Sub

    <Fact>
    Public Sub OddPlayerOutGetsTheByeAndItsPoint()
        Dim t As TournoiPapiClass = NouveauTournoi("exempt.papi", TournoisTypesEnum.Suisse, 5, {2200, 2100, 2000, 1900, 1800})
        Pairings.SuisseClass.DefaultColorR1 = PairingsColorEnum.Blanc
        ApparierRonde(t, 1)
        Dim e As JoueurPapiClass = Joueur(t, "E")
        Assert.Equal(JoueursPapiCollection.EXEMPT_ID, e.Parties(1).Adv.ToInt)
        Assert.Equal(PairingStateEnum.Exempt, e.Parties(1).State)
        Assert.Equal(Joueur(t, "C").Id, Joueur(t, "A").Parties(1).Adv.ToInt)
        Assert.Equal(Joueur(t, "B").Id, Joueur(t, "D").Parties(1).Adv.ToInt)

        t.RondeActive = 2
        t.LoadJoueurs()
        Assert.Equal(2, Joueur(t, "E").Points)
        Assert.Equal(0, Joueur(t, "A").Points)
    End Sub

    ''' <summary>
    ''' What the creation window sets is what a reopened tournament reads back.
    ''' </summary>
    <Fact>
    Public Sub SettingsReloadAsSaved()
        Dim t As TournoiPapiClass = NouveauTournoi("reglages.papi", TournoisTypesEnum.Suisse, 7, {2000})
        t.PairingType = PairingsTypesEnum.SAD
        t.Protection = ProtectionsEnum.LigueRelatif
        t.FormatSaisie = FormatSaisieEnum.National
        t.Departage(1) = DepartagesEnum.Solkoff
        t.Prix.PrixAttribution = PrixPartagesEnum.Hort
        t.Prix.PrixEloCumul = PrixCumulsEnum.Cumulable
        t.Prix(PrixEnum.Elo10).LimiteMini.Value = 1000
        t.Prix(PrixEnum.PetitPoussin)(1).Value = 30
        t.SaveInfos()

        Dim r As New TournoiPapiClass(t.dbPath)
        r.LoadInfos()
        Assert.Equal(PairingsTypesEnum.SAD, r.PairingType)
        Assert.Equal(ProtectionsEnum.LigueRelatif, r.Protection)
        Assert.Equal("Ligue", r.GetoProtection.GroupeField)
        Assert.Equal(FormatSaisieEnum.National, r.FormatSaisie)
        Assert.Equal(DepartagesEnum.Solkoff, r.Departage(1))
        Assert.Equal(PrixPartagesEnum.Hort, r.Prix.PrixAttribution)
        Assert.Equal(PrixCumulsEnum.Cumulable, r.Prix.PrixEloCumul)
        Assert.Equal(1000, r.Prix(PrixEnum.Elo10).LimiteMini.Value)
        Assert.Equal(30, r.Prix(PrixEnum.PetitPoussin)(1).Value)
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
        t.CalculerClassement(1)
        For place As Integer = 1 To 3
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
        Assert.Equal({200.0, 200.0, 200.0}, montants(PrixPartagesEnum.Integral))
        Assert.Equal({250.0, 200.0, 150.0}, montants(PrixPartagesEnum.Hort))
        Assert.Equal({300.0, 200.0, 100.0}, montants(PrixPartagesEnum.Place))

        Dim html As String = Lire(t.GetBasePath & "Prix.html", Sub() t.ListePrix(True))
        Assert.Contains("A la Place", html)
        Assert.Contains("300 &euro;", html)
    End Sub

    <Fact>
    Public Sub RoundRobinIsPairedScoredAndListed()
        Dim t As TournoiPapiClass = NouveauTournoi("berger.papi", TournoisTypesEnum.ToutesRondes, 3, {2000, 1900, 1800, 1700})
        t.PairingType = PairingsTypesEnum.Berger
        t.SaveInfos()
        t.DesapparierToutesLesRondes()
        t.LoadJoueurs()
        Dim nr As Integer = 0
        For Each j As JoueurPapiClass In t.Joueurs
            nr += 1
            j.Place = nr
        Next
        t.ApparierBerger()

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
        EntrerResultat(t, 2, d, ResEnum.PapiNulle)
        EntrerResultat(t, 3, b, ResEnum.PapiGain)
        EntrerResultat(t, 3, c, ResEnum.PapiNulle)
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
