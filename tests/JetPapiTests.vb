Imports NORLAREL.Framework.Data
Imports NORLAREL.Papi
Imports Xunit

''' <summary>
''' Tournament files and the player base through 004, on the Access/Jet replacement of stubs/JetOleDb:
''' DAO makes and compacts the file, the Jet DDL of TournoiPapiClass makes its tables.
''' </summary>
Public Class JetPapiTests

    ' Each player carries his own base ref, as one taken from the player base does (a new one gets
    ' the second of his making, one at a time through the player card).
    Private Shared Sub AddJoueur(ByVal t As TournoiPapiClass, ByVal ref As Integer, ByVal nom As String, ByVal prenom As String)
        Dim jr As New JoueurPapiClass(t.Joueurs.Db, 0, ManifestationsTypesEnum.Tournoi)
        jr.RefNORLAREL = ref
        jr.Nom = nom
        jr.Prenom = prenom
        jr.dbSave()
    End Sub

    <Fact>
    Public Sub CreatedTournamentKeepsItsPlayersThroughCompaction()
        ' A path relative to the current folder, as one given on the command line.
        Dim cwd As String = Environment.CurrentDirectory
        Environment.CurrentDirectory = IO.Path.GetTempPath
        Dim path As String = "jet.papi"
        Dim t As New TournoiPapiClass(path)
        t.Create()
        AddJoueur(t, 2, "DUPONT", "Élodie")
        AddJoueur(t, 3, "MARTIN", "Paul")

        Dim exempt As New JoueurPapiClass(t.Joueurs.Db, JoueursPapiCollection.EXEMPT_ID, ManifestationsTypesEnum.Tournoi)
        exempt.DbLoad()
        Assert.Equal("EXEMPT", exempt.Nom)
        Dim r As New DataReaderClass(t.GetDb, "SELECT Count(*) AS N FROM RES")
        Assert.True(r.Read)
        Assert.Equal(7, r.GetInt("N"))
        r.Close()
        t.GetDb.Close()

        t.CompactDatabase()
        Dim opened As New TournoiPapiClass(path)
        opened.Joueurs.LoadAll()
        Assert.Equal({"DUPONT", "MARTIN"}, opened.Joueurs.ConvertAll(Function(j) j.Nom).ToArray)
        Environment.CurrentDirectory = cwd
    End Sub

    <Fact>
    Public Sub PlayerBaseSearchFindsNamesIgnoringCase()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath, "jet-base.mdb")
        IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(JetPapiTests).Assembly.Location), "Data.mdb"), path, True)
        Dim db As New dBClass(ProvidersEnum.Access, path, String.Empty, String.Empty, String.Empty)
        ' The rows of a federation base, with the codes in the form JoueurPapiClass writes them.
        Dim jr As New JoueurPapiClass(db, 0, ManifestationsTypesEnum.Database)
        For Each nom As String In {"LEFÈVRE", "LEFEBVRE", "MARTIN"}
            Dim cmd As New DbCommandClass(db, "JOUEUR", "Ref")
            cmd("Nom") = nom
            cmd("Prenom") = "Élodie"
            cmd("Federation") = jr.Federation.ToString
            cmd("Sexe") = jr.Sexe.ToString
            cmd("Cat") = jr.Cat.ToString
            cmd("Fide") = jr.Elo.EloType.ToString
            cmd("AffType") = jr.AffType.ToString
            cmd("FideTitre") = String.Empty
            cmd.ExecuteInsert()
        Next

        Dim base As New JoueursPapiCollection(db)
        base.Proprietaire = ManifestationsTypesEnum.Database
        base.LoadByFiltre("lefèvre", "élodie")
        ' Found ignoring case, and read back as the program writes names: upper case, no accents.
        Assert.Equal({"LEFEVRE"}, base.ConvertAll(Function(j) j.Nom).ToArray)
        base.LoadByFiltre("lef*", String.Empty)
        Assert.Equal(2, base.Count)
    End Sub

End Class
