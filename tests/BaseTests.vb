Imports NORLAREL.Basic
Imports NORLAREL.Basic.Elo
Imports NORLAREL.Basic.Federation
Imports NORLAREL.Basic.PairingColor
Imports NORLAREL.Basic.Resultat
Imports NORLAREL.Basic.Titre
Imports NORLAREL.Framework.Data
Imports NORLAREL.Objets.Club
Imports NORLAREL.Papi
Imports Xunit

''' <summary>
''' The player base (a copy of the Data.mdb that ships, filled as a federation base is), its player and
''' club searches, a found player registered into a tournament, the player card's recall and the norm
''' rules of its studies.
''' </summary>
Public Class BaseTests
    ' The player card and the club search start PapiClass: at its defaults, as OptionsTests expects it.
    Implements IClassFixture(Of PapiDemarre)

    Private Shared Function Base(ByVal fichier As String) As dBClass
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath, fichier)
        IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(BaseTests).Assembly.Location), "Data.mdb"), path, True)
        Dim db As New dBClass(ProvidersEnum.Access, path, String.Empty, String.Empty, String.Empty)
        Dim club As New DbCommandClass(db, "CLUB", "Ref")
        club("NrNORLAREL") = "C00101" : club("Nom") = "Echiquier Lyonnais" : club("Commune") = "Lyon" : club("Ligue") = "ARA"
        club.ExecuteInsert()
        For Each jr As String() In {New String() {"A00001", "DUPONT", "Jean", "Sen", "F", "m", "00600001"}, New String() {"B00003", "MARTIN", "Paul", "Cad", "N", "", ""}}
            Dim cmd As New DbCommandClass(db, "JOUEUR", "Ref")
            cmd("NrNORLAREL") = jr(0) : cmd("Nom") = jr(1) : cmd("Prenom") = jr(2) : cmd("Cat") = jr(3)
            cmd("Fide") = jr(4) : cmd("FideTitre") = jr(5) : cmd("FideCode") = jr(6)
            cmd("Sexe") = "M" : cmd("Federation") = "FRA" : cmd("AffType") = "A" : cmd("ClubRef") = 1
            cmd("Elo") = 2000 : cmd("Rapide") = 2000 : cmd("Blitz") = 2000 : cmd("RapideFide") = jr(4) : cmd("BlitzFide") = jr(4)
            cmd.ExecuteInsert()
        Next
        Return db
    End Function

    Private Shared Function Chercher(ByVal db As dBClass, ByVal nom As String) As String()
        Dim joueurs As New JoueursPapiCollection(db)
        joueurs.Proprietaire = ManifestationsTypesEnum.Database
        joueurs.LoadByFiltre(nom, String.Empty)
        Return joueurs.ConvertAll(Function(j) j.Nom.ToString).ToArray
    End Function

    ''' <summary>
    ''' The search of JoueurRecherche: a code ending in a digit is padded to the six characters of a
    ''' base code, a number is a FIDE code, and an empty or too long one is refused as the window
    ''' shows it. The club search finds a town whatever its case.
    ''' </summary>
    <Fact>
    Public Sub SearchesFindPlayersByCodeAndClubsByTown()
        Dim db As dBClass = Base("base-recherche.mdb")
        Assert.Equal({"MARTIN"}, Chercher(db, "b3"))
        Assert.Equal({"DUPONT"}, Chercher(db, "600001"))
        Assert.Equal("Il n'y a rien à chercher", Assert.ThrowsAny(Of Exception)(Sub() Chercher(db, String.Empty)).Message)
        Assert.Equal("Le Code NORLAREL comporte trop de caractères", Assert.ThrowsAny(Of Exception)(Sub() Chercher(db, "A1234567")).Message)

        Dim clubs As New ClubsBaseCollection(db)
        clubs.LoadPapiByCommune("LYON")
        Assert.Equal("Echiquier Lyonnais", clubs(0).Nom)
        Assert.Equal("ARA", clubs(0).Ligue)
    End Sub

    ''' <summary>
    ''' A club found in the club base and taken into the card of a player of the base, as the club
    ''' window and the card do, is his club once the card is saved and read again.
    ''' </summary>
    <Fact>
    Public Sub ClubTakenIntoACardOfTheBaseIsKept()
        Dim db As dBClass = Base("base-club.mdb")
        Dim club As New DbCommandClass(db, "CLUB", "Ref")
        club("NrNORLAREL") = "C00202" : club("Nom") = "Cercle de Caluire" : club("Commune") = "Caluire" : club("Ligue") = "ARA"
        club.ExecuteInsert()
        Dim clubs As New ClubsBaseCollection(db)
        clubs.LoadPapiByCommune("Caluire")

        Dim fiche As New JoueurPapiClass(db, 2, ManifestationsTypesEnum.Database)
        fiche.DbLoad()
        fiche.GetClub.Id = clubs(0).Id
        fiche.GetClub.Nom = clubs(0).Nom
        fiche.GetClub.Ligue = clubs(0).Ligue
        fiche.dbSave(False)

        Dim relu As New JoueurPapiClass(db, 2, ManifestationsTypesEnum.Database)
        relu.DbLoad()
        Assert.Equal("Cercle de Caluire", relu.GetClub.Nom)
    End Sub

    ''' <summary>
    ''' Once the card is closed (its default instance disposed), a double-click in the club window
    ''' finds no card to fill and raises no error.
    ''' </summary>
    <Fact>
    Public Sub ClubWindowWithNoCardOpenRaisesNoError()
        Dim forms As Object = GetType(Papi.ZFormClubRecherche).Assembly.GetType("Papi.My.MyProject").GetProperty("Forms", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
        CType(forms.GetType.GetProperty("ZFormJoueurModifier").GetValue(forms), Windows.Forms.Form).Dispose()
        Using f As New Papi.ZFormClubRecherche
            GetType(Papi.ZFormClubRecherche).GetMethod("XGrid_DblClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, New Object() {f, EventArgs.Empty})
        End Using
    End Sub

    ''' <summary>
    ''' Registration from the base: copied as JoueurRecherche does (the base's players by their refs),
    ''' pasted as the tournament window does (a new row of the tournament), then read back with his
    ''' base data, his category among them.
    ''' </summary>
    <Fact>
    Public Sub PlayerFoundInTheBaseIsRegisteredWithHisData()
        Dim db As dBClass = Base("base-inscription.mdb")
        Dim t As New TournoiPapiClass(IO.Path.Combine(IO.Path.GetTempPath, "base-inscription.papi"))
        t.Create()
        t.LoadInfos()

        Dim copie As New JoueursPapiCollection(Nothing)
        copie.Db = db
        copie.Proprietaire = ManifestationsTypesEnum.Database
        copie.CreateChildById(2)
        For Each jr As JoueurPapiClass In copie
            jr.ChangerProprietaire(t)
            jr.Id = jr.DbInsert(False)
        Next

        t.LoadJoueurs()
        Dim inscrit As JoueurPapiClass = t.Joueurs.Find(Function(j) j.Nom.ToString = "MARTIN")
        Assert.Equal(2, inscrit.RefNORLAREL)
        Assert.Equal("B00003", inscrit.NrNORLAREL.Value)
        Assert.Equal({"Echiquier Lyonnais", "ARA", "Cad"}, {inscrit.GetClub.Nom, inscrit.GetClub.Ligue, inscrit.GetoCat.Key})
    End Sub

    ''' <summary>
    ''' The recall of the player card: a forfeit round gets a double forfeit, then the round is
    ''' reinstated; a forfeit with joker points is refused until they are cancelled.
    ''' </summary>
    <Fact>
    Public Sub CardRecallReinstatesAForfeitButNotJokerPoints()
        Dim t As New TournoiPapiClass(IO.Path.Combine(IO.Path.GetTempPath, "base-retour.papi"))
        t.Create()
        For Each nom As String In {"ALPHA", "BRAVO"}
            Dim jr As New JoueurPapiClass(t.GetDb, 0, ManifestationsTypesEnum.Tournoi)
            jr.Nom = nom
            jr.RefNORLAREL = nom.Length + Asc(nom)
            jr.dbSave()
        Next
        t.LoadInfos()
        t.LoadJoueurs()
        For Each jr As JoueurPapiClass In t.Joueurs
            jr.EcrireForfait(2)
            Dim b As New BoardPapiClass(t.GetDb)
            b.Ronde = 2
            b.JoueurBl.Id = jr.Id
            b.JoueurNr.Id = 0
            b.Result = Tools.ResultatsPapi(If(jr.Nom.ToString = "ALPHA", ResEnum.PapiDoubleForfait, ResEnum.PapiGainForfait))
            b.EcrireResultat()
        Next
        t.LoadJoueurs()
        Dim alpha As JoueurPapiClass = t.Joueurs.Find(Function(j) j.Nom.ToString = "ALPHA")
        Dim bravo As JoueurPapiClass = t.Joueurs.Find(Function(j) j.Nom.ToString = "BRAVO")
        alpha.EcrireReintegration(2, 24)
        Assert.Equal("Il faut d'abord annuler les points Jokers de la ronde 2", Assert.ThrowsAny(Of Exception)(Sub() bravo.EcrireReintegration(2, 24)).Message)
        t.LoadJoueurs()
        Assert.Equal(PairingStateEnum.Ready, t.Joueurs.Find(Function(j) j.Nom.ToString = "ALPHA").Parties(2).State)
        Assert.Equal(PairingStateEnum.Forfait, t.Joueurs.Find(Function(j) j.Nom.ToString = "BRAVO").Parties(2).State)
    End Sub

    ' A tournament player's card as the tournament window opens it, checked as its save checks it
    ' (CheckIntegrity); the message box of a refusal is closed as it opens.
    Private Shared Function FicheAcceptee(ByVal t As TournoiPapiClass, ByVal elo As Integer, ByVal eloType As ElosTypesEnum, ByVal rapide As Integer, ByVal rapideType As ElosTypesEnum) As Boolean
        Dim jr As New JoueurPapiClass(t.GetDb, 0, ManifestationsTypesEnum.Tournoi)
        jr.Nom = "ALPHA"
        jr.RefNORLAREL = elo + rapide
        jr.Elo.EloValeur = elo : jr.Elo.EloType = eloType
        jr.Rapide.EloValeur = rapide : jr.Rapide.EloType = rapideType
        Using fiche As New Papi.ZFormJoueurModifier, minuteur As New Windows.Forms.Timer With {.Interval = 100}
            fiche.Joueur = New JoueurPapiClass(t.GetDb, jr.DbInsert(), ManifestationsTypesEnum.Tournoi)
            fiche.Show()
            AddHandler minuteur.Tick, Sub()
                                          For Each f As Windows.Forms.Form In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).ToArray
                                              If f IsNot fiche Then f.Close()
                                          Next
                                      End Sub
            minuteur.Start()
            Return CBool(GetType(Papi.ZFormJoueurModifier).GetMethod("CheckIntegrity", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(fiche, Nothing))
        End Using
    End Function

    ''' <summary>
    ''' The player card's checks of a rating against its type: an estimated rating ends in 9, and a
    ''' FIDE rapid rating is not under 1000.
    ''' </summary>
    <Fact>
    Public Sub CardRefusesRatingsThatDoNotFitTheirType()
        Dim t As New TournoiPapiClass(IO.Path.Combine(IO.Path.GetTempPath, "base-fiche.papi"))
        t.Create()
        Assert.True(FicheAcceptee(t, 1859, ElosTypesEnum.E, 1200, ElosTypesEnum.F))
        Assert.False(FicheAcceptee(t, 1850, ElosTypesEnum.E, 1200, ElosTypesEnum.F))
        Assert.False(FicheAcceptee(t, 1859, ElosTypesEnum.E, 900, ElosTypesEnum.F))
    End Sub

    ''' <summary>A title cleared on the player card (Delete empties its combo) is saved as no title.</summary>
    <Fact>
    Public Sub CardSavesAClearedTitleAsNone()
        Dim t As New TournoiPapiClass(IO.Path.Combine(IO.Path.GetTempPath, "base-titre.papi"))
        t.Create()
        Dim jr As New JoueurPapiClass(t.GetDb, 0, ManifestationsTypesEnum.Tournoi)
        jr.Nom = "ALPHA"
        jr.RefNORLAREL = 2
        jr.Titres = TitresEnum.m
        jr.Id = jr.DbInsert()
        Using fiche As New Papi.ZFormJoueurModifier
            fiche.Joueur = New JoueurPapiClass(t.GetDb, jr.Id, ManifestationsTypesEnum.Tournoi)
            fiche.Show()
            ' Delete pressed twice (Combo_KeySuppr): on the bound list the first press selects its first entry.
            Dim titre As Windows.Forms.ComboBox = CType(fiche.Controls.Find("ComboFideTitre", True)(0), Windows.Forms.ComboBox)
            titre.SelectedIndex = -1
            titre.SelectedIndex = -1
            GetType(Papi.ZFormJoueurModifier).GetMethod("Save", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(fiche, Nothing)
        End Using
        Dim relu As New JoueurPapiClass(t.GetDb, jr.Id, ManifestationsTypesEnum.Tournoi)
        relu.DbLoad()
        Assert.Equal(TitresEnum.None, relu.Titres)
    End Sub

    ''' <summary>
    ''' The norm rules on a nine-round round robin: the counts of rated, titled and foreign opponents
    ''' and federations, the titles that count for each norm, and the score each norm requires.
    ''' </summary>
    <Fact>
    Public Sub NormRulesCountOpponentsAndScoresOfNineRounds()
        Dim t As New TournoiPapiClass(IO.Path.Combine(IO.Path.GetTempPath, "base-norme.papi"))
        t.Create()
        t.TournoiType = TournoisTypesEnum.ToutesRondes
        t.PairingType = PairingsTypesEnum.Berger
        t.EloType = ElosTypesEnum.N
        t.NbrRondes = 9
        t.SaveInfos()
        Dim feds() As FederationsEnum = {FederationsEnum.FRA, FederationsEnum.GER, FederationsEnum.ESP, FederationsEnum.ITA, FederationsEnum.ENG, FederationsEnum.FRA, FederationsEnum.AUT, FederationsEnum.FRA, FederationsEnum.GER, FederationsEnum.FRA}
        Dim titres() As TitresEnum = {TitresEnum.None, TitresEnum.g, TitresEnum.g, TitresEnum.g, TitresEnum.m, TitresEnum.m, TitresEnum.gf, TitresEnum.f, TitresEnum.None, TitresEnum.None}
        For i As Integer = 0 To 9
            Dim jr As New JoueurPapiClass(t.GetDb, 0, ManifestationsTypesEnum.Tournoi)
            jr.Nom = "JOUEUR" & Chr(65 + i)
            jr.RefNORLAREL = i + 2
            jr.Elo.EloValeur = 2600 - 30 * i
            jr.Elo.EloType = If(i = 9, ElosTypesEnum.N, ElosTypesEnum.F)
            jr.Federation = feds(i)
            jr.Titres = titres(i)
            jr.dbSave()
        Next
        t.LoadInfos()
        t.DesapparierToutesLesRondes()
        t.LoadJoueurs()
        Dim nr As Integer = 0
        For Each j As JoueurPapiClass In t.Joueurs
            nr += 1
            j.Place = nr
        Next
        t.ApparierBerger()
        ' JOUEURA wins every game.
        For rd As Integer = 1 To 9
            t.RondeActive = rd
            t.LoadJoueurs()
            Dim a As JoueurPapiClass = t.Joueurs.Find(Function(j) j.Nom.ToString = "JOUEURA")
            Dim b As New BoardPapiClass(t.GetDb)
            b.Ronde = rd
            b.JoueurBl.Id = If(a.Parties(rd).Cl = PairingsColorEnum.Blanc, a.Id, a.Parties(rd).Adv.ToInt)
            b.JoueurNr.Id = If(a.Parties(rd).Cl = PairingsColorEnum.Blanc, a.Parties(rd).Adv.ToInt, a.Id)
            b.Result = Tools.ResultatsPapi(If(a.Parties(rd).Cl = PairingsColorEnum.Blanc, ResEnum.PapiGain, ResEnum.PapiDefaite))
            b.EcrireResultat()
        Next
        t.LoadJoueurs()
        Dim candidat As JoueurPapiClass = t.Joueurs.Find(Function(j) j.Nom.ToString = "JOUEURA")

        Dim gm As New CandidatClass(candidat, 9, NormesEnum.GM)
        ' Nine games, eight rated; opponents from GER, ESP, ITA, ENG, AUT and FRA (three of them).
        Assert.Equal({9, 8, 6, 3, 6}, {gm.NormeNbrGames, gm.NormeNbrFide, gm.NormeNbrFede, gm.NormeJoueursFedeHote, gm.NormeJoueursFedeAutre})
        Assert.Equal(18, gm.NormePts)
        Assert.Equal(7, gm.NormeNbrTitres)
        ' Only the three GMs count for the GM norm; the WGM counts too for the WGM norm.
        Assert.Equal("3 GM", PapiTools.Normes(NormesEnum.GM).TitresFortsInfo(gm))
        Assert.Equal("Condition remplie", PapiTools.Normes(NormesEnum.GM).CdtNbrTitresForts(gm))
        Dim wgm As New CandidatClass(candidat, 9, NormesEnum.GF)
        Assert.Equal("6 GM/IM/WGM", PapiTools.Normes(NormesEnum.GF).TitresFortsInfo(wgm))
        ' The unrated opponent counts at the floor of the norm (2200 for GM, 2000 for WGM); the score
        ' required is the first whose performance reaches 2600 (GM) or 2400 (WGM).
        Assert.Equal({21920, 13}, {gm.NormeSumElo, gm.NormePointsMini})
        Assert.Equal({21720, 9}, {wgm.NormeSumElo, wgm.NormePointsMini})
    End Sub

End Class
