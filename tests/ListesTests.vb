Imports NORLAREL.Basic
Imports NORLAREL.Basic.Elo
Imports NORLAREL.Basic.Resultat
Imports NORLAREL.Papi
Imports Papi
Imports System.Reflection
Imports Xunit

''' <summary>
''' The lists and export files of the tournament window's menus, written through 004 as ZFormTournoi
''' calls them, on a tournament made by TournoiPapiClass.Create with one paired and scored round:
''' DURAND (2200) beats MARTIN (1800 FIDE), PETIT (2000) and LEROY (1600) draw.
''' </summary>
Public Class ListesTests

    Private Shared Function Tournoi(ByVal nom As String) As TournoiPapiClass
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath, "ListesTests")
        IO.Directory.CreateDirectory(dir)
        Dim path As String = IO.Path.Combine(dir, nom & ".papi")
        IO.File.Delete(path)
        Dim t As New TournoiPapiClass(path)
        t.Create()
        t.Nom.SetFromString("Open des listes")
        t.EloType = ElosTypesEnum.N
        t.NbrRondes = 5
        t.DateDebut = New Date(2024, 5, 5)
        t.DateFin = New Date(2024, 5, 5)
        t.SaveInfos()
        Dim durand As Integer = AddJoueur(t, 2, "DURAND", 2200)
        Dim martin As Integer = AddJoueur(t, 3, "MARTIN", 1800, ElosTypesEnum.F)
        Dim petit As Integer = AddJoueur(t, 4, "PETIT", 2000)
        Dim leroy As Integer = AddJoueur(t, 5, "LEROY", 1600)
        Jouer(t, durand, martin, ResEnum.PapiGain)
        Jouer(t, petit, leroy, ResEnum.PapiNulle)

        ' As the window opens it and computes its lists (ZFormTournoi.CalculerRondeListe).
        Dim opened As New TournoiPapiClass(path)
        opened.LoadInfos()
        opened.RondeActive = 1
        opened.LoadJoueurs()
        opened.Joueurs.CalculerPoints(1)
        opened.Joueurs.EcrireNumerosDappariements(1)
        opened.CalculerClassement(1)
        Return opened
    End Function

    Private Shared Function AddJoueur(ByVal t As TournoiPapiClass, ByVal ref As Integer, ByVal nom As String, ByVal elo As Integer, Optional ByVal eloType As ElosTypesEnum = ElosTypesEnum.N) As Integer
        Dim jr As New JoueurPapiClass(t.Joueurs.Db, 0, ManifestationsTypesEnum.Tournoi)
        jr.RefNORLAREL = ref
        jr.Nom = nom
        jr.Prenom = "Jean"
        jr.Elo.EloValeur = elo
        jr.Elo.EloType = eloType
        Return jr.DbInsert()
    End Function

    ' A board paired by hand and its result, as BoardApparierManuel and ValiderResultat write them.
    Private Shared Sub Jouer(ByVal t As TournoiPapiClass, ByVal blanc As Integer, ByVal noir As Integer, ByVal res As ResEnum)
        Dim b As New BoardPapiClass(t.GetDb)
        b.Ronde = 1
        b.JoueurBl.Id = blanc
        b.JoueurNr.Id = noir
        b.Apparier()
        b.Result = Tools.ResultatsPapi(res)
        b.EcrireResultat()
    End Sub

    ' The lists hand their file to the shell, which a test machine may lack: the file is the result.
    Private Shared Function Lister(ByVal t As TournoiPapiClass, ByVal fichier As String, ByVal liste As Action) As String
        IO.File.Delete(t.GetBasePath & fichier)
        Try
            liste()
        Catch ex As ComponentModel.Win32Exception
        End Try
        Return IO.File.ReadAllText(t.GetBasePath & fichier, Text.Encoding.Default)
    End Function

    ' Each text is found after the one before it.
    Private Shared Sub AssertOrdre(ByVal texte As String, ByVal ParamArray noms As String())
        Dim pos As Integer = -1
        For Each nom As String In noms
            pos = texte.IndexOf(nom, pos + 1)
            Assert.True(pos >= 0, nom & " à sa place")
        Next
    End Sub

    <Fact>
    Public Sub CrosstableAndStatisticsShowTheScoredRound()
        Dim t As TournoiPapiClass = Tournoi("grille")
        Dim ga As String = Lister(t, "Ga.html", Sub() t.ListeGrilleAmericaine(1))
        Assert.Contains("Open des listes<br />Grille américaine après la ronde 1", ga)
        ' Rows in standings order, the drawn pair between the winner and the loser; DURAND's row shows
        ' his win with White against number 4, MARTIN.
        AssertOrdre(ga, "<b>DURAND Jean</b>", "+&nbsp;&nbsp;4B", "<b>PETIT Jean</b>", "<b>MARTIN Jean</b>")
        AssertOrdre(ga, "+&nbsp;&nbsp;4B", "<b>LEROY Jean</b>", "<b>MARTIN Jean</b>")

        t.LoadJoueurs()
        Dim stats As String = Lister(t, "Stats.html", Sub() t.ListeStatistiques())
        Assert.Contains(": 1900</b>", stats)
    End Sub

    ' The window's control of that name.
    Private Shared Function Controle(ByVal fenetre As ZFormTournoi, ByVal nom As String) As Object
        Return GetType(ZFormTournoi).GetProperty(nom, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(fenetre)
    End Function

    ' The window's list of that name, filled from source as the window fills it, on valeur.
    Private Shared Sub Choisir(ByVal fenetre As ZFormTournoi, ByVal nom As String, ByVal source As Object, ByVal valeur As Object)
        Dim liste As Windows.Forms.ComboBox = CType(Controle(fenetre, nom), Windows.Forms.ComboBox)
        liste.ValueMember = "Index"
        liste.DataSource = source
        liste.SelectedValue = valeur
    End Sub

    ' The tournament window on t, "Tranche Elo" chosen in its grouping list.
    Private Shared Function FenetreParTranche(ByVal t As TournoiPapiClass) As ZFormTournoi
        Dim fenetre As New ZFormTournoi
        Choisir(fenetre, "ComboRupture", New RupturesPapiCollection, RupturesEnum.Tranche)
        fenetre.TournoiPapi = t
        Return fenetre
    End Function

    <Fact>
    Public Sub StandingsGroupedByRatingBandPutEachPlayerInHisBand()
        Dim t As TournoiPapiClass = Tournoi("tranches")
        ' The window's standings menu.
        Using fenetre As ZFormTournoi = FenetreParTranche(t)
            Dim cl As String = Lister(t, "Cl.html", Sub() fenetre.ListesClassement())
            JoueurPapiClass.Rupture = RupturesEnum.None
            AssertOrdre(cl, "entre 1400 et 1600", "LEROY Jean", "entre 1600 et 1800", "MARTIN Jean", "entre 1800 et 2000", "PETIT Jean", "entre 2000 et 2200", "DURAND Jean")
        End Using
    End Sub

    ''' <summary>
    ''' Divers > Calcul des Prix ranks without the lists' grouping: the prize goes to the leader,
    ''' DURAND, not to the head of the lowest band, LEROY.
    ''' </summary>
    <Fact>
    Public Sub PrizesGoToTheLeadersWhateverTheListsGrouping()
        Dim t As TournoiPapiClass = Tournoi("prix")
        t.Prix(PrixEnum.General)(1).Value = 100
        Using fenetre As ZFormTournoi = FenetreParTranche(t)
            Dim prix As String = Lister(t, "Prix.html", Sub() CType(Controle(fenetre, "MenuDiversCalculPrix"), Windows.Forms.MenuItem).PerformClick())
            Assert.Equal("DURAND", t.Prix(PrixEnum.General).Places(1).Joueur.Nom)
            AssertOrdre(prix, "DURAND", "100 ")
        End Using
    End Sub

    ''' <summary>
    ''' Listes > Fiches > Appariements with "Classement" in the window's sort list: the cards come
    ''' in the standings' order, DURAND, LEROY (his draw against 400 more), PETIT, MARTIN, each
    ''' with the number it was paired under.
    ''' </summary>
    <Fact>
    Public Sub CardsSortedByStandingsComeInTheStandingsOrder()
        Dim t As TournoiPapiClass = Tournoi("tri")
        Using fenetre As ZFormTournoi = FenetreParTranche(t)
            Choisir(fenetre, "ComboTri", New Presentation.Tri.TrisNORLAREL, Presentation.Tri.TrisEnum.Classement)
            Dim fiches As String = Lister(t, "Fiches.html", Sub() CType(Controle(fenetre, "MenuListesFichesAppariements"), Windows.Forms.MenuItem).PerformClick())
            AssertOrdre(fiches, "center>1</td>", "Jean DURAND", "center>4</td>", "Jean LEROY", "center>2</td>", "Jean PETIT", "center>3</td>", "Jean MARTIN")
        End Using
    End Sub

    <Fact>
    Public Sub PlayerCardsAndBestPerformancesCarryTheOpponents()
        Dim t As TournoiPapiClass = Tournoi("fiches")
        Dim fiches As String = Lister(t, "Fiches.html", Sub() t.ListesFiches(ManifestationPapiClass.FichesFormatEnum.Tournoi))
        ' DURAND's card, the first, names MARTIN as his round 1 opponent before the next cards.
        AssertOrdre(fiches, "Jean DURAND", "MARTIN Jean", "Jean PETIT")
        AssertOrdre(fiches, "MARTIN Jean", "Jean LEROY")

        ' The window's FIDE performances menu sorted by Classement: the standings' order, only games
        ' against FIDE-rated opponents.
        Dim fide As String
        Using fenetre As New ZFormTournoi With {.TournoiPapi = t}
            Choisir(fenetre, "ComboTri", New Presentation.Tri.TrisNORLAREL, Presentation.Tri.TrisEnum.Classement)
            fide = Lister(t, "Fide.html", Sub() CType(Controle(fenetre, "MenuListesPerfsFIDE"), Windows.Forms.MenuItem).PerformClick())
        End Using
        AssertOrdre(fide, "DURAND Jean", "LEROY Jean", "PETIT Jean", "MARTIN Jean")
        ' DURAND: 1 point from 1 game, average 1800; PETIT: no FIDE-rated game.
        AssertOrdre(fide, "DURAND Jean", "papi_r>1</td>", "papi_r>1</td>", "papi_r>1800</td>")
        AssertOrdre(fide, "PETIT Jean", "papi_r>0</td>", "papi_r>0</td>", "papi_r>&nbsp;</td>")

        t.LoadJoueurs()
        t.Joueurs.EcrireMeilleuresPerfs(1)
        Dim perfs As String = Lister(t, "Perfs.html", Sub() t.ListeMeilleuresPerf(1))
        ' LEROY's draw against 400 points more is the best performance.
        AssertOrdre(perfs, "Meilleures performances", "LEROY Jean", "PETIT Jean", "400", "DURAND Jean")
    End Sub

    <Fact>
    Public Sub RatingAndPgnExportsCarryTheResults()
        Dim t As TournoiPapiClass = Tournoi("export")
        ManifestationPapiClass.ShowFile = False
        t.ExportEloFide()
        Dim fide As String() = IO.File.ReadAllLines(t.GetBasePath & ".fide", Text.Encoding.Default)
        Assert.Contains(fide, Function(l) l.StartsWith("001") AndAlso l.Contains("DURAND") AndAlso l.Contains(" 1.0 "))
        Assert.Contains(fide, Function(l) l.StartsWith("001") AndAlso l.Contains("MARTIN") AndAlso l.Contains(" 0.0 "))
        ' Round 1 takes the start date.
        Assert.Contains(fide, Function(l) l.StartsWith("132") AndAlso l.EndsWith("  24/05/05"))

        t.ExportEloNORLAREL()
        Dim elo As String = IO.File.ReadAllText(t.GetBasePath & ".elo", Text.Encoding.Default)
        Assert.Contains("Nombre de joueurs : 4", elo)

        ' As the PGN menu: players reloaded, boards numbered.
        t.LoadJoueurs()
        t.ExportPgn(1)
        Dim pgn As String = IO.File.ReadAllText(t.GetBasePath & "01.pgn", Text.Encoding.Default)
        Assert.Contains("[Result ""1-0""]", pgn)
        Assert.Contains("[Result ""1/2-1/2""]", pgn)
        Assert.Contains("[Round ""1.1""]", pgn)
    End Sub

    <Fact>
    Public Sub TableNumbersLeaveTheCheckInList()
        Dim t As TournoiPapiClass = Tournoi("numeros")
        Lister(t, "Pointage.html", Sub() t.ListePointage())
        ' 2 * (4 / 4 + 20) numbers for four players.
        Dim numeros As String = Lister(t, "Numeros.html", Sub() t.ListesNumeros())
        Assert.Contains(">42</h1>", numeros)
        Assert.DoesNotContain(">43</h1>", numeros)
        Assert.Contains("Liste de Pointage", IO.File.ReadAllText(t.GetBasePath & "Pointage.html", Text.Encoding.Default))
    End Sub

End Class
