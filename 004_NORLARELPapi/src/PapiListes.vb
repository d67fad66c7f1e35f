Imports NORLAREL.Framework
Imports NORLAREL.Framework.Items

''' <summary>
''' A list of choices keyed by an enum, each with its display text. The first entry created is
''' what an unknown key or text falls back to.
''' </summary>
Public Class PapiListe(Of E)
    Inherits ListeRegistrable(Of ItemBaseClass(Of E), E)

    ''' <summary>
    ''' Entries keep their creation order, so the first Create call in each constructor sets the
    ''' fallback used by FindByTexte.
    ''' </summary>
    Public Sub Create(ByVal index As E, ByVal texte As String)
        Me.Add(New ItemBaseClass(Of E)(index, texte))
    End Sub

    ''' <summary>
    ''' For settings saved by their text.
    ''' </summary>
    Public Function FindByTexte(ByVal texte As String) As ItemBaseClass(Of E)
        ' This is a linear scan on exact text, and the first match wins if two entries share a
        ' text.
        For Each child As ItemBaseClass(Of E) In Me
            If child.Texte = texte Then Return child
        Next
        ' Any text not found, such as an old or misspelt saved value, falls back to the first
        ' entry rather than failing.
        Return Item(0)
    End Function
End Class

Public Class PairingsTypesPapi
    Inherits PapiListe(Of PairingsTypesEnum)

    Public Sub New()
        ' Standard is created first, so it is what an unknown pairing text falls back to.
        Create(PairingsTypesEnum.Standard, "Standard")
        Create(PairingsTypesEnum.Haley, "Haley")
        Create(PairingsTypesEnum.HaleySoft, "Haley Soft")
        Create(PairingsTypesEnum.SAD, "Accéléré Dégressif")
        Create(PairingsTypesEnum.Nicois, "Accéléré Niçois")
        Create(PairingsTypesEnum.Berger, "Berger")
    End Sub
End Class

Public Class FormatSaisiePapi
    Inherits PapiListe(Of FormatSaisieEnum)

    Public Sub New()
        ' International is the fallback for an unknown entry format.
        Create(FormatSaisieEnum.International, "International")
        Create(FormatSaisieEnum.National, "National")
    End Sub
End Class

''' <summary>
''' Tournaments save the text, so these texts are also the stored values.
''' </summary>
Public Class PrixPartagesPapi
    Inherits PapiListe(Of PrixPartagesEnum)

    Public Sub New()
        ' Because these texts are stored, renaming one would make older saves fall back to
        ' "Partagé" through FindByTexte.
        Create(PrixPartagesEnum.Integral, "Partagé")
        Create(PrixPartagesEnum.Hort, "Système Hort")
        Create(PrixPartagesEnum.Place, "A la Place")
    End Sub
End Class

Public Class PrixCumulsPapi
    Inherits PapiListe(Of PrixCumulsEnum)

    Public Sub New()
        ' NonCumulable comes first and is therefore the default.
        Create(PrixCumulsEnum.NonCumulable, "Non Cumulables")
        Create(PrixCumulsEnum.Cumulable, "Cumulables")
    End Sub
End Class

Public Class RupturesPapiCollection
    Inherits PapiListe(Of RupturesEnum)

    Public Sub New()
        ' "Sans rupture" is first, so an unknown saved rupture means no grouping entry is chosen
        ' beyond None.
        Create(RupturesEnum.None, "Sans rupture")
        Create(RupturesEnum.Cat, "Catégorie")
        Create(RupturesEnum.Tranche, "Tranche Elo")
        Create(RupturesEnum.Sexe, "Sexe")
        Create(RupturesEnum.TypeElo, "Type de Elo")
        Create(RupturesEnum.Club, "Club")
        Create(RupturesEnum.Ligue, "Ligue")
        Create(RupturesEnum.Fede, "Fédération")
        Create(RupturesEnum.Tournoi, "Tournoi")
    End Sub
End Class

Public Class FiltresPapiCollection
    Inherits PapiListe(Of FiltresEnum)

    Public Sub New()
        ' An unknown filter text falls back to showing all players.
        Create(FiltresEnum.None, "Tous les joueurs")
        Create(FiltresEnum.Actifs, "Joueurs Actifs")
        Create(FiltresEnum.Forfaits, "Joueurs Forfaits")
        Create(FiltresEnum.NonPointe, "Non Pointés")
        Create(FiltresEnum.SansCodeNORLAREL, "Sans Code NORLAREL")
        Create(FiltresEnum.SansLicence, "Non Licenciés")
        Create(FiltresEnum.SansRefBase, "Sans référence")
        Create(FiltresEnum.SansCodeFide, "Sans Code Fide")
    End Sub
End Class

''' <summary>
''' This list builds FestivalTypesClass items directly instead of using PapiListe, so it has no
''' FindByTexte fallback.
''' </summary>
Public Class FestivalsTypesPapi
    Inherits ListeRegistrable(Of FestivalTypesClass, FestivalTypesEnum)

    Public Sub New()
        Me.Add(New FestivalTypesClass(FestivalTypesEnum.Festival, "Festival"))
        Me.Add(New FestivalTypesClass(FestivalTypesEnum.GrandPrix, "Grand Prix"))
    End Sub
End Class

''' <summary>
''' Extension is that of the files written in the format.
''' </summary>
Public Class NetFormatClass
    Inherits ItemBaseClass(Of NetFormatsEnum)

    ''' <summary>
    ''' The extension is set once, in the constructor.
    ''' </summary>
    Private zExtension As String
    Public ReadOnly Property Extension() As String
        Get
            Return zExtension
        End Get
    End Property

    Public Sub New(ByVal index As NetFormatsEnum, ByVal texte As String, ByVal extension As String)
        MyBase.New(index, texte)
        zExtension = extension
    End Sub
End Class

Public Class NetFormatsPapi
    Inherits ListeRegistrable(Of NetFormatClass, NetFormatsEnum)

    Public Sub New()
        ' For htm the text and the extension differ, so files in this format get "html" while the
        ' format is shown as "htm". For inc the two are the same.
        Me.Add(New NetFormatClass(NetFormatsEnum.htm, "htm", "html"))
        Me.Add(New NetFormatClass(NetFormatsEnum.inc, "inc", "inc"))
    End Sub
End Class
