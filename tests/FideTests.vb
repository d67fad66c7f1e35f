Imports NORLAREL.Basic.Elo
Imports NORLAREL.Papi
Imports Xunit

''' <summary>
''' The ratings update from the FIDE site, run against the stand-in of stubs/FideServer that the test
''' starts on port 80 (the port GetHTTP uses); the site's host name maps to this machine in /etc/hosts.
''' </summary>
Public Class FideTests

    <Fact>
    Public Sub FideUpdateSavesTheCardRatingsAndKeepsAnUnknownPlayers()
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath, "FideTests")
        IO.Directory.CreateDirectory(dir)
        FideServer.Server.DataFile = IO.Path.Combine(dir, "fide.csv")
        IO.File.WriteAllText(FideServer.Server.DataFile, "20600001;Durand, Paul;GM;2541;2488;0" & vbCrLf)
        Dim listener As Net.Sockets.TcpListener = FideServer.Server.Start(80)
        Dim th As New Threading.Thread(Sub() FideServer.Server.Serve(listener))
        th.IsBackground = True
        th.Start()
        Try
            Dim path As String = IO.Path.Combine(dir, "fide.papi")
            Dim t As New TournoiPapiClass(path)
            t.Create()
            ' Made and opened as the program does: with its version (3.3 has the rapid and blitz
            ' rating types), its settings read before its players.
            t.Version.SetFromString("3.3")
            t.SaveInfos()
            AddJoueur(t, 2, "DURAND", "20600001", 2400)
            AddJoueur(t, 3, "INCONNU", "20699999", 1500)

            Dim opened As New TournoiPapiClass(path)
            opened.LoadInfos()
            opened.Joueurs.LoadAll()
            opened.Joueurs.FideUpdate()

            Dim saved As New TournoiPapiClass(path)
            saved.LoadInfos()
            saved.Joueurs.LoadAll()
            Dim durand As JoueurPapiClass = saved.Joueurs.Find(Function(j) j.Nom = "DURAND")
            Assert.Equal(2541, durand.Elo.EloValeur)
            Assert.Equal(ElosTypesEnum.F, durand.Elo.EloType)
            Assert.Equal(2488, durand.Rapide.EloValeur)
            Assert.Equal(ElosTypesEnum.F, durand.Rapide.EloType)
            Dim inconnu As JoueurPapiClass = saved.Joueurs.Find(Function(j) j.Nom = "INCONNU")
            Assert.Equal(1500, inconnu.Elo.EloValeur)
            Assert.Equal(ElosTypesEnum.N, inconnu.Elo.EloType)
        Finally
            listener.Stop()
        End Try
    End Sub

    Private Sub AddJoueur(ByVal t As TournoiPapiClass, ByVal ref As Integer, ByVal nom As String, ByVal fideId As String, ByVal elo As Integer)
        Dim jr As New JoueurPapiClass(t.Joueurs.Db, 0, ManifestationsTypesEnum.Tournoi)
        jr.RefNORLAREL = ref
        jr.Nom = nom
        jr.FideId.Value = fideId
        jr.Elo.EloValeur = elo
        ' A national rating: the card's FIDE rating replaces it, with its type.
        jr.Elo.EloType = ElosTypesEnum.N
        jr.dbSave()
    End Sub

End Class
