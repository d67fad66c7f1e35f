Imports NORLAREL.Basic
Imports NORLAREL.Basic.Elo
Imports NORLAREL.Basic.Federation
Imports NORLAREL.Basic.Resultat
Imports NORLAREL.Basic.Titre
Imports Xunit

Public Class NorlarelTests

    <Fact>
    Public Sub ListsAreIndexedByEnumAndByKey()
        ' R sits at position 1 of ElosTypesPapi but has the value 4: the lookup goes by key.
        Assert.Equal("Rapide", Tools.ElosPapiTypes(ElosTypesEnum.R).Texte)
        ' Federations is indexed both by its three-letter string key and by FederationsEnum, and
        ' both lookups reach the same entries.
        Assert.Equal("France", Tools.Federations("FRA").Texte)
        Assert.Equal("Oman", Tools.Federations(FederationsEnum.OMA).Texte)
        Assert.Equal("Pakistan", Tools.Federations(FederationsEnum.PAK).Texte)
        ' Each entry's Index equals the enum value it was fetched with, so a lookup can be turned
        ' back into its enum.
        Assert.Equal(FederationsEnum.FRA, Tools.Federations(FederationsEnum.FRA).Index)
        ' The FideTitre column stores KeyNone: an empty or unknown key gives the first entry.
        Assert.Equal(TitresEnum.None, Tools.Titres(String.Empty).Index)
        Assert.Equal(TitresEnum.mf, Tools.Titres("mf").Index)
        ' The MoisCollection is built here with True, and its None entry is reachable with the
        ' text "Aucun".
        Dim mois As New Temps.MoisCollection(True)
        Assert.Equal("Aucun", mois(Temps.MoisEnum.None).Texte)
    End Sub

    <Fact>
    Public Sub TitlesRankAndExport()
        ' IsFort separates strong titles from weak ones, and Force orders titles so that g ranks
        ' above gf.
        Assert.True(Tools.Titres(TitresEnum.mf).IsFort)
        Assert.False(Tools.Titres(TitresEnum.f).IsFort)
        Assert.True(Tools.Titres(TitresEnum.g).Force > Tools.Titres(TitresEnum.gf).Force)
        ' FideKey can differ from the enum name: gf exports as "wg", and the female sex "F"
        ' exports in lower case.
        Assert.Equal("wg", Tools.Titres(TitresEnum.gf).FideKey)
        ' A player with no title yields "&nbsp;" in HTML rather than an empty string.
        Assert.Equal("&nbsp;", Tools.Titres(TitresEnum.None).ToHtml)
        Assert.Equal("f", Tools.Sexes("F").FideKey)
    End Sub

    ''' <summary>
    ''' Maps each stored database value to its entry through GetByPapiDbValue, then reads Points
    ''' through that entry's Index. For example, the normal table turns 3, 2, 1, 6, 9 into 2 + 1 + 0
    ''' + 2 + 2 = 7.
    ''' </summary>
    Private Shared Function Score(results As ResultatsPapi, ParamArray dbValues As Integer()) As Integer
        Dim pts As Integer = 0
        For Each v As Integer In dbValues
            pts += results(results.GetByPapiDbValue(v).Index).Points
        Next
        Return pts
    End Function

    <Fact>
    Public Sub ResultPointsNormalAndThreePoints()
        ' Stored values: 3 win, 2 draw, 1 loss, 6 forfeit win, 9 bye.
        Dim normal As New ResultatsPapi
        ' Points are kept at twice the game score: a win counts 2, a draw 1 and a loss 0, while a
        ' forfeit win and a bye each count as a win.
        Assert.Equal(2 + 1 + 0 + 2 + 2, Score(normal, 3, 2, 1, 6, 9))
        ' Reverse gives the opponent's side of a result, so a forfeit win on one board is a
        ' forfeit loss on the other.
        Assert.Equal(ResEnum.PapiDefaiteForfait, normal(ResEnum.PapiGainForfait).Reverse)
        ' PointsAjustes is kept apart from Points: a forfeit win scores 2 but adjusts to 1.
        Assert.Equal(1, normal(ResEnum.PapiGainForfait).PointsAjustes)
        ' A stored value that matches no result falls back to PapiNone.
        Assert.Equal(ResEnum.PapiNone, normal.GetByPapiDbValue(42).Index)

        ' Three-point scoring as a tournament rewrites its own table.
        Dim trois As New ResultatsPapi
        trois(ResEnum.PapiNone).PointsAjustes = 2
        trois(ResEnum.PapiNulle).Points = 2
        trois(ResEnum.PapiNulle).PointsAjustes = 2
        trois(ResEnum.PapiGain).Points = 6
        trois(ResEnum.PapiGain).PointsAjustes = 6
        trois(ResEnum.PapiDefaiteForfait).PointsAjustes = 2
        trois(ResEnum.PapiDoubleForfait).PointsAjustes = 2
        trois(ResEnum.PapiGainForfait).Points = 6
        trois(ResEnum.PapiGainForfait).PointsAjustes = 2
        trois(ResEnum.PapiExempt).Points = 2
        trois(ResEnum.PapiExempt).PointsAjustes = 2
        ' With three-point scoring the same five results now sum to 16: win 6, draw 2, loss 0,
        ' forfeit win 6 and bye 2.
        Assert.Equal(6 + 2 + 0 + 6 + 2, Score(trois, 3, 2, 1, 6, 9))
        ' PointsPourElo stays at 2 even though the win's Points were raised to 6, so rating
        ' figures ignore the tournament's scoring.
        Assert.Equal(2, trois(ResEnum.PapiGain).PointsPourElo)
        ' The shared table keeps normal scoring.
        Assert.Equal(2, Tools.ResultatsPapi(ResEnum.PapiGain).Points)
    End Sub

    <Fact>
    Public Sub MailToABadAddressReportsItsFailure()
        Dim envoi As New Net.EMailAdvancedClass
        envoi.SetMailSender("club@example.org", "Club")
        Dim joueur As New NORLAREL.Objets.Joueur.JoueurBaseClass
        joueur.Mail.URL = "pas une adresse"
        ' ThrowsAny accepts any exception type, including derived ones; the test only checks that
        ' sending to a malformed address raises an exception instead of passing silently.
        Assert.ThrowsAny(Of Exception)(Sub() envoi.SendMail(joueur, "Appariements", "Ronde 1"))
    End Sub

End Class
