Imports NORLAREL.Framework.Data
Imports NORLAREL.Papi
Imports Xunit

''' <summary>
''' The settings of a new tournament as ZFormTournoiCreer saves them (a tournament on an Access-provider
''' base, its file made by Create, then SaveInfos), read back as an opened tournament reads them.
''' </summary>
Public Class TournoiCreerTests

    <Fact>
    Public Sub NewTournamentSettingsAreSavedAndReloaded()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath, "creer.papi")
        ' The tournament is built on an Access-provider base with no path; dbPath is set before
        ' Create, and SaveInfos runs only after Create has made the file.
        Dim t As New TournoiPapiClass(New dBClass(ProvidersEnum.Access))
        t.Nom.SetFromString("Open d'été")
        t.Lieu.SetFromString("Paris")
        t.DateDebut = New Date(2024, 7, 12)
        t.DateFin = New Date(2024, 7, 20)
        t.NbrRondes = 9
        t.TournoiType = TournoisTypesEnum.ToutesRondes
        t.PairingType = PairingsTypesEnum.Haley
        t.Departage(1) = DepartagesEnum.Solkoff
        t.Departage(2) = DepartagesEnum.Cumulatif
        ' A third tie-break set to None comes back as None rather than being dropped.
        t.Departage(3) = DepartagesEnum.None
        t.Protection = ProtectionsEnum.ClubAbsolu
        ' Prix is indexed by category, then by place, and GetFromString parses the amount from
        ' text as the form's fields give it.
        t.Prix(PrixEnum.General)(1).GetFromString("500")
        t.Prix(PrixEnum.Veteran)(2).GetFromString("40")
        ' An amount too large for a whole number is left blank.
        t.Prix(PrixEnum.Veteran)(3).GetFromString("12345678901")
        ' LimiteMini is stored with the category and comes back as a number.
        t.Prix(PrixEnum.Elo2).LimiteMini.GetFromString("1200")
        ' The round date keeps its time of day, 14:00, through the save.
        t.Rondes(3).RdDate.Value = New Date(2024, 7, 14, 14, 0, 0)
        t.ClassementParClub.NbrJoueurs = 4
        t.Victoire3Points = True
        t.dbPath = path
        t.Create()
        t.SaveInfos()

        ' A separate instance opened by path, so every value asserted below comes from the file.
        Dim opened As New TournoiPapiClass(path)
        opened.LoadInfos()
        Assert.Equal("Open d'été", opened.Nom.ToString)
        Assert.Equal("Paris", opened.Lieu.ToString)
        Assert.Equal(New Date(2024, 7, 12), opened.DateDebut)
        Assert.Equal(New Date(2024, 7, 20), opened.DateFin)
        Assert.Equal(9, opened.NbrRondes)
        Assert.Equal(TournoisTypesEnum.ToutesRondes, opened.TournoiType)
        Assert.Equal(PairingsTypesEnum.Haley, opened.PairingType)
        Assert.Equal({DepartagesEnum.Solkoff, DepartagesEnum.Cumulatif, DepartagesEnum.None}, {opened.Departage(1), opened.Departage(2), opened.Departage(3)})
        Assert.Equal(ProtectionsEnum.ClubAbsolu, opened.Protection)
        Assert.Equal(500, opened.Prix(PrixEnum.General)(1).Value)
        Assert.Equal(40, opened.Prix(PrixEnum.Veteran)(2).Value)
        ' IsNumeric being False confirms that the oversized amount was saved as blank.
        Assert.False(opened.Prix(PrixEnum.Veteran)(3).IsNumeric)
        Assert.Equal(1200, opened.Prix(PrixEnum.Elo2).LimiteMini.Value)
        Assert.Equal(New Date(2024, 7, 14, 14, 0, 0), opened.Rondes(3).RdDate.Value)
        Assert.Equal(4, opened.ClassementParClub.NbrJoueurs)
        Assert.True(opened.Victoire3Points)
    End Sub

End Class
