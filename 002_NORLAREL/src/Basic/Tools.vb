Namespace Basic

    ''' <summary>
    ''' Each lookup collection is held as one shared instance, created when the class is first used
    ''' and reached by every caller through Tools. The fields are not ReadOnly, so assigning one
    ''' replaces it for all code.
    ''' </summary>
    Public Class Tools

        Public Shared Federations As New Federation.FederationsNORLAREL
        Public Shared ElosTypes As New Elo.ElosTypesNORLAREL
        Public Shared ElosPapiTypes As New Elo.ElosTypesPapi
        Public Shared ElosExportationsTypes As New Elo.ElosTypesExportation
        Public Shared Affiliations As New Affiliation.AffiliationsNORLAREL
        Public Shared Categories As New Categorie.CategoriesNORLAREL
        Public Shared CategoriesSexuees As New Categorie.CategoriesNORLARELSexuees
        Public Shared CategoriesPELRAVIA As New Categorie.CategoriesPELRAVIA
        Public Shared CategoriesPELRAVIAMars As New Categorie.CategoriesPELRAVIAMars
        Public Shared Sexes As New Sexe.SexesNORLAREL
        Public Shared Titres As New Titre.TitresNORLAREL
        Public Shared Tris As New Presentation.Tri.TrisNORLAREL
        Public Shared EtatsCivils As New EtatCivil.EtatsCivilsNORLAREL
        Public Shared Resultats As New Resultat.ResultatsNORLAREL
        Public Shared ResultatsPapi As New Resultat.ResultatsPapi
        ''' <summary>
        ''' The False passed to MoisCollection and the empty string passed to both LiguesNORLAREL
        ''' instances go straight to those classes' constructors.
        ''' </summary>
        Public Shared Mois As New Temps.MoisCollection(False)
        ''' <summary>
        ''' TournoisVisibilite and Ligues come from the same class and differ only in the first
        ''' argument, Tournois against SelectionLigue.
        ''' </summary>
        Public Shared TournoisVisibilite As New Ligue.LiguesNORLAREL(Ligue.LiguesTypeEnum.Tournois, True, "")
        Public Shared Ligues As New Ligue.LiguesNORLAREL(Ligue.LiguesTypeEnum.SelectionLigue, True, "")
        Public Shared PairingsColor As New PairingColor.PairingColorsNORLAREL

    End Class

End Namespace
