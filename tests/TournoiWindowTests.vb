Imports NORLAREL.Basic
Imports NORLAREL.Basic.Elo
Imports NORLAREL.Basic.PairingColor
Imports NORLAREL.Basic.Resultat
Imports NORLAREL.Papi
Imports Papi
Imports System.Reflection
Imports Xunit

''' <summary>
''' The tournament window's jobs through the calls ZFormTournoi makes to 004: a round paired as
''' Apparier does it, results and a half-point bye as ValiderResultat and ValiderBye write them,
''' the standings as ListesClassement computes them, a round duplicated as its menu does.
''' </summary>
Public Class TournoiWindowTests

    Private Shared ReadOnly Dossier As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath, "TournoiWindowTests" & Process.GetCurrentProcess.Id)).FullName

    Private Shared Function NouveauTournoi(ByVal fichier As String, ByVal nbr As Integer) As TournoiPapiClass
        Dim t As New TournoiPapiClass(IO.Path.Combine(Dossier, fichier))
        t.Create()
        t.Nom.SetFromString("Open fenêtre")
        t.TournoiType = TournoisTypesEnum.Suisse
        t.NbrRondes = 5
        t.SaveInfos()
        For i As Integer = 0 To nbr - 1
            Dim jr As New JoueurPapiClass(t.GetDb, 0, ManifestationsTypesEnum.Tournoi)
            jr.RefNORLAREL = i + 2
            jr.Nom = "JOUEUR" & Chr(65 + i)
            jr.Rapide.EloValeur = 2209 - 100 * i
            ' Estimated ratings, as the player card gives by default: the standings then estimate them.
            jr.Rapide.EloType = ElosTypesEnum.E
            jr.dbSave()
        Next
        t.LoadInfos()
        Return t
    End Function

    Private Shared Function Joueur(ByVal t As TournoiPapiClass, ByVal lettre As String) As JoueurPapiClass
        Return t.Joueurs.Find(Function(j) j.Nom = "JOUEUR" & lettre)
    End Function

    ' ZFormTournoi.Apparier for a Swiss round, the first-round colour answered "yes".
    Private Shared Sub Apparier(ByVal t As TournoiPapiClass, ByVal rd As Integer)
        t.RondeActive = rd
        t.Desapparier(rd)
        t.CalculerSeuilAcceleration(0, 0)
        t.LoadJoueurs()
        Pairings.SuisseClass.DefaultColorR1 = PairingsColorEnum.Blanc
        t.ApparierRondeSuisse(rd)
        t.LoadJoueurs()
    End Sub

    ' ZFormTournoi.ValiderResultat: the board of the white player, black 0 for a joker point.
    Private Shared Sub Resultat(ByVal t As TournoiPapiClass, ByVal blanc As JoueurPapiClass, ByVal res As ResEnum)
        Dim b As New BoardPapiClass(t.GetDb)
        b.Ronde = t.RondeActive
        b.JoueurBl.Id = blanc.Id
        b.JoueurNr.Id = If(blanc.Parties(t.RondeActive).IsApparie, blanc.Parties(t.RondeActive).Adv.ToInt, 0)
        b.Result = Tools.ResultatsPapi(res)
        b.EcrireResultat()
    End Sub

    <Fact>
    Public Sub RoundPairedScoredAndRankedAsTheWindowDoes()
        Dim t As TournoiPapiClass = NouveauTournoi("fenetre.papi", 6)
        t.RondeActive = 1
        t.LoadJoueurs()
        ' ValiderBye: the player is forfeit for the round, then scores a joker draw.
        Joueur(t, "F").EcrireForfait(1)
        Resultat(t, Joueur(t, "F"), ResEnum.PapiNulle)

        Apparier(t, 1)
        Assert.False(Joueur(t, "F").Parties(1).IsApparie)
        Assert.Equal(JoueursPapiCollection.EXEMPT_ID, Joueur(t, "E").Parties(1).Adv.ToInt)
        Dim a As JoueurPapiClass = Joueur(t, "A")
        Dim b As JoueurPapiClass = Joueur(t, "B")
        Assert.Equal({PairingsColorEnum.Blanc, PairingsColorEnum.Noir}, {a.Parties(1).Cl, b.Parties(1).Cl})
        Resultat(t, a, ResEnum.PapiGain)
        ' F-1 on the other board: black wins by forfeit.
        Dim blanc As JoueurPapiClass = If(b.Parties(1).Cl = PairingsColorEnum.Blanc, b, t.Joueurs.GetJrById(b.Parties(1).Adv.ToInt))
        Resultat(t, blanc, ResEnum.PapiDefaiteForfait)

        ' ListesClassement, the round being paired.
        t.Joueurs.LoadAll()
        t.GetRondeActive.CalculerStatistiques()
        t.Joueurs.CalculerPoints(1)
        t.Joueurs.EcrireNumerosDappariements(1)
        t.CalculerClassement(1)
        Dim f As JoueurPapiClass = Joueur(t, "F")
        Assert.False(f.Parties(1).IsPlayed)
        Assert.Equal({2, 0, 2, 1}, {Joueur(t, "A").Points, Joueur(t, "C").Points, Joueur(t, "E").Points, f.Points})

        Dim fichier As String = t.GetBasePath & "Cl.html"
        Try
            t.ListeClassement(1, False, False, True)
        Catch ex As ComponentModel.Win32Exception
            ' The list is handed to the shell once written; there is none here.
        End Try
        Dim html As String = IO.File.ReadAllText(fichier, Text.Encoding.Default)
        Assert.True(html.IndexOf("JOUEURA") < html.IndexOf("JOUEURF"))
        Assert.True(html.IndexOf("JOUEURF") < html.IndexOf("JOUEURC"))
    End Sub

    <Fact>
    Public Sub DuplicatedRoundSwapsColoursAndLeavesTheByeOut()
        Dim t As TournoiPapiClass = NouveauTournoi("double.papi", 5)
        Apparier(t, 1)
        t.DupliquerRonde(1)
        t.RondeActive = 2
        t.LoadJoueurs()
        Dim a As JoueurPapiClass = Joueur(t, "A")
        Assert.Equal(a.Parties(1).Adv.ToInt, a.Parties(2).Adv.ToInt)
        Assert.NotEqual(a.Parties(1).Cl, a.Parties(2).Cl)
        Assert.False(Joueur(t, "E").Parties(2).IsApparie)
        t.GetDb.Open()
        Dim cmd As IDbCommand = t.GetDb.GetCommand("SELECT Rd02Cl FROM JOUEUR WHERE Ref=" & JoueursPapiCollection.EXEMPT_ID)
        Assert.Equal("R", CStr(cmd.ExecuteScalar()))

        ' The player left out is paired by hand against a player given back by unpairing his board.
        Dim adv As JoueurPapiClass = t.Joueurs.GetJrById(a.Parties(2).Adv.ToInt)
        Dim planche As New BoardPapiClass(t.GetDb)
        planche.Ronde = 2
        planche.JoueurBl.Id = If(a.Parties(2).Cl = PairingsColorEnum.Blanc, a.Id, adv.Id)
        planche.JoueurNr.Id = If(a.Parties(2).Cl = PairingsColorEnum.Blanc, adv.Id, a.Id)
        planche.Desapparier()
        planche = New BoardPapiClass(t.GetDb)
        planche.Ronde = 2
        planche.JoueurBl.Id = Joueur(t, "E").Id
        planche.JoueurNr.Id = a.Id
        planche.Apparier()
        t.LoadJoueurs()
        Assert.Equal(a.Id, Joueur(t, "E").Parties(2).Adv.ToInt)
    End Sub

    <Fact>
    Public Sub EditingTheSettingsKeepsTheActiveRoundAndItsPoints()
        Dim t As TournoiPapiClass = NouveauTournoi("editer.papi", 6)
        Apparier(t, 1)
        Resultat(t, Joueur(t, "A"), ResEnum.PapiGain)
        ' Tournoi > Editer: the settings form reads the window's live tournament.
        Dim fenetre As New ZFormTournoi
        fenetre.TournoiPapi = t
        Using f As New ZFormTournoiCreer
            GetType(ZFormTournoiCreer).GetField("Trn", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, fenetre)
            GetType(ZFormTournoiCreer).GetMethod("TournoiCreer_Load", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {f, EventArgs.Empty})
        End Using
        Assert.Equal(1, t.RondeActive)
        t.Joueurs.LoadAll()
        t.Joueurs.CalculerPoints(t.RondeActive)
        Assert.Equal(2, Joueur(t, "A").Points)
        Dim rouvert As New TournoiPapiClass(t.dbPath)
        rouvert.LoadInfos()
        Assert.Equal(1, rouvert.RondeActive)
    End Sub

End Class
