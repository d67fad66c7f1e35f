Imports NORLAREL.Basic
Imports NORLAREL.Basic.Elo
Imports NORLAREL.Basic.PairingColor
Imports NORLAREL.Basic.Resultat
Imports NORLAREL.Framework.Data
Imports NORLAREL.Papi
Imports Papi
Imports System.Reflection
Imports Xunit

''' <summary>
''' A festival made as ZFormFestivalCreer makes it, holding two tournaments made by
''' TournoiPapiClass.Create: its players exported into them, a round played there, the results
''' imported back and the standings written, each step as the festival window runs it.
''' </summary>
Public Class FestivalTests
    ' The festival window's grids start PapiClass: at its defaults, as OptionsTests expects it.
    Implements IClassFixture(Of PapiDemarre)

    Private Shared ReadOnly Dossier As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath, "FestivalTests" & Process.GetCurrentProcess.Id)).FullName

    Private Shared Function NouveauTournoi(ByVal fichier As String, ByVal nbrRondes As Integer) As TournoiPapiClass
        Dim t As New TournoiPapiClass(IO.Path.Combine(Dossier, fichier))
        t.Create()
        t.Nom.SetFromString("Open " & fichier)
        t.NbrRondes = nbrRondes
        t.SaveInfos()
        Return t
    End Function

    ''' <summary>
    ''' The festival with tournament a.papi (3 rounds) by its full path and b.papi (1 round) by a
    ''' path relative to the festival's folder, and one player per name, assigned to the tournament
    ''' given.
    ''' </summary>
    Private Shared Function NouveauFestival(ByVal fichier As String, ByVal joueurs As String) As FestivalPapiClass
        Dim f As New FestivalPapiClass(New dBClass(ProvidersEnum.Access))
        f.Nom.SetFromString("Festival test")
        f.ClassementParClub.NbrJoueurs = 2
        f.dbPath = IO.Path.Combine(Dossier, fichier)
        f.Create()
        f.SaveInfos()
        NouveauTournoi(fichier & "a.papi", 3)
        NouveauTournoi(fichier & "b.papi", 1)
        f.Ajouter(New InfoTournoiClass(f.GetDb, IO.Path.Combine(Dossier, fichier & "a.papi")))
        f.Ajouter(New InfoTournoiClass(f.GetDb, fichier & "b.papi"))
        f.LoadTournois()
        ' "A2000Un1": name A, rapid rating 2000, club Un, tournament 1.
        For Each j As String In joueurs.Split(" "c)
            Dim jr As New JoueurPapiClass(f.GetDb, 0, ManifestationsTypesEnum.Festival)
            jr.RefNORLAREL = 100 + Asc(j(0))
            jr.Nom = "JOUEUR" & j.Substring(0, 1)
            jr.Prenom = "Test"
            jr.Rapide.EloValeur = CInt(j.Substring(1, 4))
            jr.Rapide.EloType = ElosTypesEnum.F
            jr.GetClub.Nom = "Club " & j.Substring(5, j.Length - 6)
            jr.TournoiAttribue = f.Tournois.GetById(CInt(j.Substring(j.Length - 1))).Id
            jr.dbSave()
        Next
        f.LoadJoueurs()
        Return f
    End Function

    Private Shared Function Tournoi(ByVal f As FestivalPapiClass, ByVal id As Integer) As TournoiPapiClass
        Dim t As New TournoiPapiClass(f.Tournois.GetById(id).GetFullPath(f.GetDirectory))
        t.LoadInfos()
        t.LoadJoueurs()
        Return t
    End Function

    ''' <summary>As TournoiExporter: the festival's players into each tournament.</summary>
    Private Shared Sub Exporter(ByVal f As FestivalPapiClass)
        f.LoadJoueurs()
        For Each info As InfoTournoiClass In f.Tournois
            f.Joueurs.ExportTo(Tournoi(f, info.Id).Joueurs, info.Id)
        Next
    End Sub

    ''' <summary>As TournoiImporter: each tournament ranked at its last round, its players read back.</summary>
    Private Shared Sub Importer(ByVal f As FestivalPapiClass)
        f.LoadJoueurs()
        For Each info As InfoTournoiClass In f.Tournois
            JoueurPapiClass.Rupture = RupturesEnum.None
            Dim t As TournoiPapiClass = Tournoi(f, info.Id)
            t.RondeActive = t.NbrRondes
            t.LoadJoueurs()
            t.Joueurs.CalculerPoints(t.RondeActive)
            t.CalculerClassement(t.RondeActive)
            f.Joueurs.ImportFrom(t.Joueurs, info.Id)
        Next
        f.LoadJoueurs()
    End Sub

    ''' <summary>Round 1 paired as the tournament window pairs it, white's result on each board.</summary>
    Private Shared Sub JouerRonde1(ByVal t As TournoiPapiClass, ByVal res As ResEnum)
        Pairings.SuisseClass.DefaultColorR1 = PairingsColorEnum.Blanc
        t.RondeActive = 1
        t.SaveRondeActive()
        t.LoadJoueurs()
        t.ApparierRondeSuisse(1)
        t.LoadJoueurs()
        For Each blanc As JoueurPapiClass In t.Joueurs
            If blanc.Parties(1).Cl = PairingsColorEnum.Blanc Then
                Dim b As New BoardPapiClass(t.GetDb)
                b.Ronde = 1
                b.JoueurBl.Id = blanc.Id
                b.JoueurNr.Id = blanc.Parties(1).Adv.ToInt
                b.Result = Tools.ResultatsPapi(res)
                b.EcrireResultat()
            End If
        Next
    End Sub

    Private Shared Function Liste(ByVal fichier As String, ByVal ecrire As Action) As String
        Try
            ecrire()
        Catch ex As ComponentModel.Win32Exception
        End Try
        Return IO.File.ReadAllText(fichier, Text.Encoding.Default)
    End Function

    Private Shared Sub EnOrdre(ByVal html As String, ByVal ParamArray noms() As String)
        For i As Integer = 1 To noms.GetUpperBound(0)
            Assert.True(html.IndexOf(noms(i - 1)) > 0 AndAlso html.IndexOf(noms(i - 1)) < html.IndexOf(noms(i)), noms(i - 1) & " before " & noms(i))
        Next
    End Sub

    <Fact>
    Public Sub PlayersGoToTheirTournamentsAndResultsComeBackToTheStandings()
        Dim f As FestivalPapiClass = NouveauFestival("fest.fapi", "A2000Un1 B1900Trois1 C1800Trois1 D1700Un1 E1600Deux2 F1500Deux2")
        Exporter(f)
        Dim a As TournoiPapiClass = Tournoi(f, 1)
        Dim b As TournoiPapiClass = Tournoi(f, 2)
        Assert.Equal({"JOUEURA", "JOUEURB", "JOUEURC", "JOUEURD"}, a.Joueurs.Select(Function(j) j.Nom).OrderBy(Function(n) n).ToArray)
        Assert.Equal({"JOUEURE", "JOUEURF"}, b.Joueurs.Select(Function(j) j.Nom).OrderBy(Function(n) n).ToArray)
        Assert.Equal(1600, b.Joueurs.Find(Function(j) j.Nom = "JOUEURE").Rapide.EloValeur)

        ' A beats C and D beats B; E and F draw.
        JouerRonde1(a, ResEnum.PapiGain)
        JouerRonde1(b, ResEnum.PapiNulle)
        Importer(f)

        JoueurPapiClass.Rupture = RupturesEnum.None
        f.CalculerPoints()
        f.Joueurs.SortByDepartages()
        f.Joueurs.EcrirePlace()
        Assert.Equal({2, 2, 1, 1, 0, 0}, f.Joueurs.Select(Function(j) j.Points).ToArray)
        Assert.True(f.Joueurs.All(Function(j) j.GetFestivalTournoisJoues = 1))
        Dim html As String = Liste(f.GetBasePath & "Cl.html", Sub() f.ListeClassement())
        EnOrdre(html, "JOUEURD", "JOUEURE", "JOUEURB")
        EnOrdre(html, "JOUEURA", "JOUEURF", "JOUEURC")
        Assert.Contains("&frac12;", html)

        ' Clubs of two: Un 1 + 1, Deux 1/2 + 1/2; Trois scores nothing and is left out.
        Dim equipes As New TeamsPapiCollection(f.ClassementParClub)
        equipes.GetFromJoueurs(f.Joueurs)
        equipes.CalculerClassement()
        equipes.SortByPoints()
        html = Liste(f.GetBasePath & "Equipe.html", Sub() f.ListeClassementEquipe(equipes))
        EnOrdre(html, "Club Un", "Club Deux")
        Assert.DoesNotContain("Club Trois", html)
        ' In the 6 first: Un's places 1 and 2 score most, Trois's 5 and 6 least.
        f.ClassementParClub.Methode = ClassementsMethodesEnum.xPremiers
        equipes = New TeamsPapiCollection(f.ClassementParClub)
        equipes.GetFromJoueurs(f.Joueurs)
        equipes.CalculerClassement()
        equipes.SortByPoints()
        Assert.Equal({"Club Un", "Club Deux", "Club Trois"}, equipes.Select(Function(e) e.Nom).ToArray)
    End Sub

    ''' <summary>
    ''' Each individual ranking method, as the Classement list computes it: in a A beats C and D beats B,
    ''' then A and D, moved to b in the grid, play there and D wins.
    ''' </summary>
    <Fact>
    Public Sub EachRankingMethodCountsEveryTournamentPlayed()
        Dim f As FestivalPapiClass = NouveauFestival("methodes.fapi", "A2000Un1 B1900Un1 C1800Un1 D1700Un1")
        Exporter(f)
        For Each jr As JoueurPapiClass In f.Joueurs.FindAll(Function(j) j.Nom = "JOUEURA" OrElse j.Nom = "JOUEURD")
            ' As Jr_LeaveEdit writes the Attribué cell.
            Call New JoueurPapiClass(f.GetDb, jr.Id, ManifestationsTypesEnum.Festival).UpdateField("TournoiRef", "System.Int32", "2")
        Next
        Exporter(f)
        JouerRonde1(Tournoi(f, 1), ResEnum.PapiGain)
        JouerRonde1(Tournoi(f, 2), ResEnum.PapiDefaite)
        Importer(f)

        JoueurPapiClass.Rupture = RupturesEnum.None
        Dim classements As New List(Of String)
        For Each methode As ClassementsMethodesEnum In {ClassementsMethodesEnum.SommeDesPoints, ClassementsMethodesEnum.MoyenneDesPoints, ClassementsMethodesEnum.ALaPlace, ClassementsMethodesEnum.xPremiers}
            f.ClassementIndividuel.Methode = methode
            f.LoadJoueurs()
            f.CalculerPoints()
            f.Joueurs.SortByDepartages()
            f.Joueurs.EcrirePlace()
            classements.Add(String.Join(" ", f.Joueurs.Select(Function(j) j.Nom.Substring(6) & j.Points & "/" & j.GetFestivalTournoisJoues)))
        Next
        ' Half points / tournaments played. D is first in both, A second in both, C third and B fourth
        ' in a: A la Place sums the places (shown negative), Dans les 6 Premiers gives 7 - place.
        Assert.Equal({"D4/2 A2/2 B0/1 C0/1", "D2/2 A1/2 B0/1 C0/1", "D-4/2 C-6/1 A-8/2 B-8/1", "D24/2 A20/2 C8/1 B6/1"}, classements.ToArray)
    End Sub

    ''' <summary>
    ''' Players are matched by their base reference: a second export updates the tournament's
    ''' players instead of adding them again, and a player entered in the tournament alone joins the
    ''' festival on import, assigned to that tournament.
    ''' </summary>
    <Fact>
    Public Sub ExportAndImportMatchPlayersByReference()
        Dim f As FestivalPapiClass = NouveauFestival("ref.fapi", "A2000Un1 B1900Un1")
        Exporter(f)
        Dim renomme As JoueurPapiClass = f.Joueurs.Find(Function(j) j.Nom = "JOUEURA")
        renomme.Nom = "JOUEURZ"
        renomme.dbSave()
        Exporter(f)
        Dim a As TournoiPapiClass = Tournoi(f, 1)
        Assert.Equal({"JOUEURB", "JOUEURZ"}, a.Joueurs.Select(Function(j) j.Nom).OrderBy(Function(n) n).ToArray)

        Dim seul As New JoueurPapiClass(a.GetDb, 0, ManifestationsTypesEnum.Tournoi)
        seul.RefNORLAREL = 500
        seul.Nom = "JOUEURX"
        seul.dbSave()
        Importer(f)
        Dim x As JoueurPapiClass = f.Joueurs.Find(Function(j) j.Nom = "JOUEURX")
        Assert.Equal(3, f.Joueurs.Count)
        Assert.Equal(1, x.TournoiAttribue)
    End Sub

    ''' <summary>
    ''' Importer in the festival window, both tournaments selected: X and three others, new to the
    ''' festival, play in both and come in once, X with both scores; I, entered in the festival
    ''' only, ranks last A la Place, last in the window's list sorted by Classement.
    ''' </summary>
    <Fact>
    Public Sub WindowImportsAPlayerOfTwoTournamentsOnce()
        Dim f As FestivalPapiClass = NouveauFestival("fenetre.fapi", "I1500Un1")
        For Each id As Integer In {1, 2}
            Dim t As TournoiPapiClass = Tournoi(f, id)
            For Each nom As String In {"W", "X", "Y", "Z"}
                Dim jr As New JoueurPapiClass(t.GetDb, 0, ManifestationsTypesEnum.Tournoi)
                jr.RefNORLAREL = 100 + Asc(nom)
                jr.Nom = "JOUEUR" & nom
                jr.Rapide.EloValeur = If(nom = "X", 1400, 1600)
                jr.dbSave()
            Next
            ' X, seeded last, is white on board 2: he wins in a and draws in b.
            JouerRonde1(t, If(id = 1, ResEnum.PapiGain, ResEnum.PapiNulle))
        Next
        Dim fenetre As New ZFormFestival
        Dim prive As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        GetType(ZFormFestival).GetMethod("ZFormFestival_Initialiser", prive).Invoke(fenetre, Nothing)
        fenetre.FestivalPapi = f
        GetType(ZFormFestival).GetMethod("Initialiser_Data", prive).Invoke(fenetre, Nothing)
        Dim grille As XGrid = CType(GetType(ZFormFestival).GetProperty("GridTrn", prive).GetValue(fenetre), XGrid)
        grille.Rows(0).Selected = True
        grille.Rows(1).Selected = True
        fenetre.TournoiImporter()

        f.CalculerPoints()
        Dim x As JoueurPapiClass = f.Joueurs.Single(Function(j) j.Nom = "JOUEURX")
        Assert.Equal({3, 2}, {x.Points, x.GetFestivalTournoisJoues})
        ' Listes > Participants with "Classement" in the window's sort list.
        f.ClassementIndividuel.Methode = ClassementsMethodesEnum.ALaPlace
        CType(GetType(ZFormFestival).GetProperty("ComboTri", prive).GetValue(fenetre), Windows.Forms.ComboBox).SelectedValue = Presentation.Tri.TrisEnum.Classement
        Dim html As String = Liste(f.GetBasePath & "Ls.html", Sub() CType(GetType(ZFormFestival).GetProperty("MenuListesParticipants", prive).GetValue(fenetre), Windows.Forms.MenuItem).PerformClick())
        Assert.Equal(html.LastIndexOf("JOUEUR"), html.IndexOf("JOUEURI"))
    End Sub

End Class
