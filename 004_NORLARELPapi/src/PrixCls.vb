' Distributes a tournament's prize money among players. PrixPapiClass holds one
' PrixSpecialPapiClass per PrixEnum value, each with numbered places holding a planned amount, the
' player placed there and the amount attributed. Calculer clears every exclusion list, then runs
' AttribuerPrix on the general prize and each special prize in enum order, starting over whenever
' one reports MustRetryAll. AttribuerPrix fills places from Tournoi.Joueurs in list order and
' splits amounts among players tied on points. For non-cumulable prizes it checks earlier prizes,
' excluding the player from whichever pays less.
Imports NORLAREL.Framework
Imports NORLAREL.Framework.Abstract
Imports NORLAREL.Framework.Items
Imports NORLAREL.Framework.NullTypes
Imports NORLAREL.Basic.Federation
Imports NORLAREL.Basic.Sexe
Imports NORLAREL.Basic.Elo
Imports NORLAREL.Basic.Categorie

Public Class PrixPapiClass
    Inherits CoreClass

    ''' <summary>
    ''' Each prize gets one more place object than this count; place 0 is never filled, so places 1
    ''' to 20 hold the general ranking.
    ''' </summary>
    Public Const NBR_PRIX_GENERAL As Integer = 20
    Public Const NBR_PRIX_SPECIAUX As Integer = 3
    Public Const NBR_PRIX_CATEGORIE As Integer = 11


#Region " Members "

    Private zParent As TournoiPapiClass

    ' Attribution
    Private zPrixAttribution As PrixPartagesEnum = PrixPartagesEnum.Place

    ' Cumuls entre tous les Prix spéciaux
    Private zPrixSpeciauxCumul As PrixCumulsEnum = PrixCumulsEnum.NonCumulable
    Private zPrixEloCumul As PrixCumulsEnum = PrixCumulsEnum.NonCumulable
    Private zPrixCatCumul As PrixCumulsEnum = PrixCumulsEnum.NonCumulable

    Private zPrixCatInclureInferieur As Boolean = True    ' les joueurs d'une catégorie supérieure reçoivent
    ' un prix dans la catégorie inférieure


    ' Prix spéciaux
    Private zPrixSpeciaux As PrixSpecialPapiCollection = New PrixSpecialPapiCollection

    ' Prix total
    Private zPrixTotal As Integer

#End Region

#Region " Properties "

    ''' <summary>
    ''' Default indexer, so Me(PrixEnum.Club) here and zParent(p) in PrixSpecialPapiClass reach a
    ''' special prize directly by its enum value.
    ''' </summary>
    Default Public ReadOnly Property PrixSpecial(ByVal prixType As PrixEnum) As PrixSpecialPapiClass
        Get
            Return zPrixSpeciaux(prixType)
        End Get
    End Property

    Public ReadOnly Property Parent() As TournoiPapiClass
        Get
            Return zParent
        End Get
    End Property

    Public Property PrixAttribution() As PrixPartagesEnum
        Get
            Return zPrixAttribution
        End Get
        Set(ByVal Value As PrixPartagesEnum)
            zPrixAttribution = Value
            ' Only the general prize follows this setting; every other prize keeps its own
            ' Partage, which starts as Place.
            zPrixSpeciaux(PrixEnum.General).Partage = zPrixAttribution
        End Set
    End Property

    Public Property PrixSpeciauxCumul() As PrixCumulsEnum
        Get
            Return zPrixSpeciauxCumul
        End Get
        Set(ByVal Value As PrixCumulsEnum)
            zPrixSpeciauxCumul = Value
            ' These ranges rely on PrixEnum declaring Feminin to Club, Elo1 to EloNC and Veteran
            ' to PetitPoussin as contiguous runs; the getters return the last value set here even
            ' if a prize's Cumulable was changed directly.
            For i As PrixEnum = PrixEnum.Feminin To PrixEnum.Club
                zPrixSpeciaux(i).Cumulable = zPrixSpeciauxCumul
            Next i
        End Set
    End Property

    Public Property PrixEloCumul() As PrixCumulsEnum
        Get
            Return zPrixEloCumul
        End Get
        Set(ByVal Value As PrixCumulsEnum)
            zPrixEloCumul = Value
            For i As PrixEnum = PrixEnum.Elo1 To PrixEnum.EloNC
                zPrixSpeciaux(i).Cumulable = zPrixEloCumul
            Next i
        End Set
    End Property

    Public Property PrixCatCumul() As PrixCumulsEnum
        Get
            Return zPrixCatCumul
        End Get
        Set(ByVal Value As PrixCumulsEnum)
            zPrixCatCumul = Value
            For i As PrixEnum = PrixEnum.Veteran To PrixEnum.PetitPoussin
                zPrixSpeciaux(i).Cumulable = zPrixCatCumul
            Next i
        End Set
    End Property

    Public Property PrixCatInclureInferieur() As Boolean
        Get
            Return zPrixCatInclureInferieur
        End Get
        Set(ByVal Value As Boolean)
            zPrixCatInclureInferieur = Value
        End Set
    End Property

    Public Property PrixClubChoisi() As String
        Get
            ' The chosen club and league live on the Club and Ligue prizes themselves, where
            ' IsEligible compares them with the player's club name and league.
            Return Me(PrixEnum.Club).StrValue
        End Get
        Set(ByVal Value As String)
            Me(PrixEnum.Club).StrValue = Value
        End Set
    End Property

    Public Property PrixLigueChoisie() As String
        Get
            Return Me(PrixEnum.Ligue).StrValue
        End Get
        Set(ByVal Value As String)
            Me(PrixEnum.Ligue).StrValue = Value
        End Set
    End Property

    Public Property PrixTotal() As Integer
        Get
            Return zPrixTotal
        End Get
        Set(ByVal Value As Integer)
            zPrixTotal = Value
        End Set
    End Property

#End Region

#Region " Constructors "

    Public Sub New(ByVal parent As TournoiPapiClass)
        zParent = parent

        zPrixSpeciaux.Create(PrixEnum.General, "Classement Général", _
         NBR_PRIX_GENERAL, Me)
        zPrixSpeciaux.Create(PrixEnum.Feminin, "Prix Féminin", _
            NBR_PRIX_SPECIAUX, Me)
        zPrixSpeciaux.Create(PrixEnum.Francais, "Prix Français", _
           NBR_PRIX_SPECIAUX, Me)
        zPrixSpeciaux.Create(PrixEnum.Ligue, "Prix par Ligue", _
           NBR_PRIX_SPECIAUX, Me)
        zPrixSpeciaux.Create(PrixEnum.Club, "Prix par Club", _
           NBR_PRIX_SPECIAUX, Me)
        ' All ten rating-band prizes share one label; they differ only by their LimiteMini and
        ' LimiteMaxi.
        For i As PrixEnum = PrixEnum.Elo1 To PrixEnum.Elo10
            zPrixSpeciaux.Create(i, "Prix de la catégorie", _
               NBR_PRIX_SPECIAUX, Me)
        Next
        zPrixSpeciaux.Create(PrixEnum.EloNC, "Prix non classé", _
           NBR_PRIX_SPECIAUX, Me)
        zPrixSpeciaux.Create(PrixEnum.Veteran, "Prix Vétéran", _
           NBR_PRIX_SPECIAUX, Me)
        zPrixSpeciaux.Create(PrixEnum.Junior, "Prix Junior", _
            NBR_PRIX_SPECIAUX, Me)
        zPrixSpeciaux.Create(PrixEnum.Cadet, "Prix Cadet", _
            NBR_PRIX_SPECIAUX, Me)
        zPrixSpeciaux.Create(PrixEnum.Minime, "Prix Minime", _
           NBR_PRIX_SPECIAUX, Me)
        zPrixSpeciaux.Create(PrixEnum.Benjamin, "Prix Benjamin", _
           NBR_PRIX_SPECIAUX, Me)
        zPrixSpeciaux.Create(PrixEnum.Pupille, "Prix Pupille", _
           NBR_PRIX_SPECIAUX, Me)
        zPrixSpeciaux.Create(PrixEnum.Poussin, "Prix Poussin", _
            NBR_PRIX_SPECIAUX, Me)
        zPrixSpeciaux.Create(PrixEnum.PetitPoussin, "Prix Petit-Poussin", _
            NBR_PRIX_SPECIAUX, Me)

    End Sub

#End Region

#Region " Methods "

    Public Sub Calculer()

        Dim s As PrixSpecialPapiClass.PrixStateEnum

        ' on efface les joueurs exclus par tous les prix spéciaux
        For i As PrixEnum = PrixEnum.General To PrixEnum.PetitPoussin
            ' Exclusions are cleared only here, so those added during the retries below stay in
            ' force until the whole calculation ends.
            zPrixSpeciaux(i).ClearJoueursAExclure()
        Next

        ' on calcule tous les prix spéciaux et on recommence à chaque fois qu'il y a un prix
        ' cumulé
        s = PrixSpecialPapiClass.PrixStateEnum.MustRetryAll
        ' The general prize always returns Ok, because JoueurHasPrize finds no earlier prize to
        ' compare with. A MustRetryAll from a later prize restarts from General, and the loop ends
        ' once the last prize returns Ok.
        While s = PrixSpecialPapiClass.PrixStateEnum.MustRetryAll
            s = zPrixSpeciaux(PrixEnum.General).AttribuerPrix()
            For i As PrixEnum = PrixEnum.Feminin To PrixEnum.PetitPoussin
                s = zPrixSpeciaux(i).AttribuerPrix()
                If s = PrixSpecialPapiClass.PrixStateEnum.MustRetryAll Then Exit For
            Next
        End While

    End Sub

#End Region

End Class


Public Class PrixSpecialPapiClass
    Inherits ItemBaseClass(Of PrixEnum)

#Region " Members "

    Private zParent As PrixPapiClass

    Private zNbrPrix As Integer = 0
    ''' <summary>
    ''' Holds nbrPrix + 1 entries so that the list index equals the place number; entry 0 stays
    ''' empty.
    ''' </summary>
    Private zPlaces As List(Of PrixUnitaireClass) = New List(Of PrixUnitaireClass)

    ' Partage ex-aequo
    Private zCumulable As PrixCumulsEnum
    Private zPartage As PrixPartagesEnum = PrixPartagesEnum.Place

    Private zLimiteMini As NullIntClass = New NullIntClass
    Private zLimiteMaxi As NullIntClass = New NullIntClass
    Private zStrValue As String = String.Empty

    ''' <summary>
    ''' Ids of players barred from this prize, added by JoueurHasPrize of this prize or of a later
    ''' one, and emptied only through ClearJoueursAExclure.
    ''' </summary>
    Private zJoueursAExclure As List(Of Integer) = New List(Of Integer)

#End Region

#Region " Properties "

    Public ReadOnly Property NbrPrix() As Integer
        Get
            Return zNbrPrix
        End Get
    End Property

    Public ReadOnly Property Places() As List(Of PrixUnitaireClass)
        Get
            Return zPlaces
        End Get
    End Property

    ''' <summary>
    ''' place is the place number, which is also the list index because entry 0 exists.
    ''' </summary>
    Default Public Property MontantPrevu(ByVal place As Integer) As NullIntClass
        Get
            Return zPlaces(place).MontantPrevu
        End Get
        Set(ByVal Value As NullIntClass)
            zPlaces(place).MontantPrevu = Value
        End Set
    End Property

    Public Property LimiteMaxi() As NullIntClass
        Get
            Return zLimiteMaxi
        End Get
        Set(ByVal Value As NullIntClass)
            zLimiteMaxi = Value
        End Set
    End Property

    Public Property LimiteMini() As NullIntClass
        Get
            Return zLimiteMini
        End Get
        Set(ByVal Value As NullIntClass)
            zLimiteMini = Value
        End Set
    End Property

    Public Property StrValue() As String
        Get
            Return zStrValue
        End Get
        Set(ByVal Value As String)
            zStrValue = Value
        End Set
    End Property

    Public ReadOnly Property GetControlName(ByVal place As Integer) As String
        Get
            ' Example: place 3 appends "03" after the index text, so every place of every prize
            ' gets a distinct control name.
            Return "TextPrix" & zIndex.ToString & place.ToString("00")
        End Get
    End Property

    Public ReadOnly Property GetControlMiniName() As String
        Get
            Return "TextPrix" & zIndex.ToString & "Mini"
        End Get
    End Property

    Public ReadOnly Property GetControlMaxiName() As String
        Get
            Return "TextPrix" & zIndex.ToString & "Maxi"
        End Get
    End Property

    Public ReadOnly Property GetFieldName() As String
        Get
            ' When Index formats as its enum name, General yields just "Prix" and EloNC yields
            ' "PrixNC"; the Mini and Maxi names below skip these replacements.
            Dim s As String = "Prix" & Index.ToString
            s = s.Replace("General", String.Empty)
            s = s.Replace("EloNC", "NC")
            Return s
        End Get
    End Property

    Public ReadOnly Property GetFieldMiniName() As String
        Get
            Return "Prix" & Index.ToString & "Mini"
        End Get
    End Property

    Public ReadOnly Property GetFieldMaxiName() As String
        Get
            Return "Prix" & Index.ToString & "Maxi"
        End Get
    End Property

    Public ReadOnly Property HasPrix() As Boolean
        Get
            For Each pl As PrixUnitaireClass In zPlaces
                ' True as soon as any place, place 0 included, has a numeric planned amount.
                If pl.MontantPrevu.IsNumeric Then Return True
            Next
            Return False
        End Get
    End Property

    Public Property Cumulable() As PrixCumulsEnum
        Get
            Return zCumulable
        End Get
        Set(ByVal Value As PrixCumulsEnum)
            zCumulable = Value
        End Set
    End Property

    Public Property Partage() As PrixPartagesEnum
        Get
            Return zPartage
        End Get
        Set(ByVal Value As PrixPartagesEnum)
            zPartage = Value
        End Set
    End Property

    Private ReadOnly Property Tournoi() As TournoiPapiClass
        Get
            Return zParent.Parent()
        End Get
    End Property

#End Region

#Region " Constructors "

    Public Sub New(ByVal index As PrixEnum, ByVal texte As String, ByVal nbrPrix As Integer, ByVal parent As PrixPapiClass)
        MyBase.New(index, texte)

        zParent = parent
        zNbrPrix = nbrPrix
        zJoueursAExclure = New List(Of Integer)

        ' 0 To nbrPrix creates nbrPrix + 1 places, numbered 0 to nbrPrix.
        For i As Integer = 0 To nbrPrix
            Dim p As PrixUnitaireClass = New PrixUnitaireClass(i)
            zPlaces.Add(p)
        Next

    End Sub

#End Region

#Region " Methods "

    Public Sub ClearJoueursAExclure()
        zJoueursAExclure.Clear()
    End Sub

    Public Enum PrixStateEnum
        Ok
        MustRetryPrix
        MustRetryAll
    End Enum

    Public Function AttribuerPrix() As PrixStateEnum
        ' MustRetryPrix means this prize excluded one of its own players, so it is rebuilt from
        ' scratch; MustRetryAll is passed up to Calculer, and Ok ends the loop.
        Dim s As PrixStateEnum = PrixStateEnum.MustRetryPrix
        While s = PrixStateEnum.MustRetryPrix
            Reset()
            FillPlaces()
            s = CalculerMontantAttribue()
            If s = PrixStateEnum.MustRetryAll Then Return s
        End While
        Return s
    End Function

    Private Sub Reset()
        For Each p As PrixUnitaireClass In zPlaces
            ' Clears the placed player and attributed amount but keeps planned amounts and the
            ' exclusion list, so a rebuild skips excluded players.
            p.Joueur = Nothing
            p.MontantAttribue = 0
        Next
    End Sub

    Private Sub FillPlaces()

        ' j is a 1-based cursor into Tournoi.Joueurs that only moves forward, so each player fills
        ' at most one place and places follow the list's order.
        Dim j As Integer = 1

        For i As Integer = 1 To zPlaces.Count - 1
            ' When players run out, the remaining places stay Nothing and are skipped when amounts
            ' are computed.
            If j > Tournoi.Joueurs.Count Then Exit Sub
            While Not IsEligible(Tournoi.Joueurs(j - 1))
                j = j + 1
                If j > Tournoi.Joueurs.Count Then Exit Sub
            End While
            zPlaces(i).Joueur = Tournoi.Joueurs(j - 1)
            j = j + 1
        Next
    End Sub

    Private Function IsEligible(ByVal joueur As JoueurPapiClass) As Boolean

        ' Exclusion is checked before any prize rule, so an excluded player is rejected whatever
        ' the kind of prize.
        If zJoueursAExclure.Contains(joueur.Id) Then Return False

        Select Case zIndex
            Case PrixEnum.General : Return True
            Case PrixEnum.Francais
                If joueur.Federation = FederationsEnum.FRA Then Return True Else : Return False
            Case PrixEnum.Feminin
                If joueur.Sexe = SexesEnum.F Then Return True Else : Return False
            Case PrixEnum.Club
                If joueur.GetClub.Nom = zStrValue Then Return True Else : Return False
            Case PrixEnum.Ligue
                If joueur.GetClub.Ligue = zStrValue Then Return True Else : Return False
            ' Players with rating type E never qualify for a band; others qualify when the rating
            ' lies between LimiteMini and LimiteMaxi, both ends inclusive, so a 1600 to 1799 band
            ' takes both 1600 and 1799.
            Case PrixEnum.Elo1 To PrixEnum.Elo10
                If joueur.GetRating.EloType = ElosTypesEnum.E Then Return False
                If joueur.GetRating.EloValeur <= LimiteMaxi.ToInt And joueur.GetRating.EloValeur >= LimiteMini.ToInt Then
                    Return True
                Else : Return False
                End If
            Case PrixEnum.EloNC
                ' EloNC takes exactly the players that the band prizes reject for rating type E.
                If joueur.GetRating.EloType = ElosTypesEnum.E Then Return True Else : Return False
            Case PrixEnum.Veteran
                If joueur.Cat = CategoriesEnum.Vet Then Return True Else : Return False
            Case PrixEnum.Junior
                If joueur.Cat = CategoriesEnum.Jun Then Return True
                ' With PrixCatInclureInferieur set, each prize also accepts the categories listed
                ' after its own: a Pup player can win Junior, Cadet, Minime, Benjamin or Pupille,
                ' while Veteran and PetitPoussin accept only their own category.
                If Tournoi.Prix.PrixCatInclureInferieur AndAlso _
                ( _
                joueur.Cat = CategoriesEnum.Cad _
                Or joueur.Cat = CategoriesEnum.Min _
                Or joueur.Cat = CategoriesEnum.Ben _
                Or joueur.Cat = CategoriesEnum.Pup _
                Or joueur.Cat = CategoriesEnum.Pou _
                Or joueur.Cat = CategoriesEnum.Ppo) Then Return True
                Return False

            Case PrixEnum.Cadet
                If joueur.Cat = CategoriesEnum.Cad Then Return True
                If Tournoi.Prix.PrixCatInclureInferieur AndAlso _
                ( _
                joueur.Cat = CategoriesEnum.Min _
                Or joueur.Cat = CategoriesEnum.Ben _
                Or joueur.Cat = CategoriesEnum.Pup _
                Or joueur.Cat = CategoriesEnum.Pou _
                Or joueur.Cat = CategoriesEnum.Ppo) Then Return True
                Return False
            Case PrixEnum.Minime
                If joueur.Cat = CategoriesEnum.Min Then Return True
                If Tournoi.Prix.PrixCatInclureInferieur AndAlso _
                ( _
                joueur.Cat = CategoriesEnum.Ben _
                Or joueur.Cat = CategoriesEnum.Pup _
                Or joueur.Cat = CategoriesEnum.Pou _
                Or joueur.Cat = CategoriesEnum.Ppo) Then Return True
                Return False
            Case PrixEnum.Benjamin
                If joueur.Cat = CategoriesEnum.Ben Then Return True
                If Tournoi.Prix.PrixCatInclureInferieur AndAlso _
                ( _
                joueur.Cat = CategoriesEnum.Pup _
                Or joueur.Cat = CategoriesEnum.Pou _
                Or joueur.Cat = CategoriesEnum.Ppo) Then Return True
                Return False
            Case PrixEnum.Pupille
                If joueur.Cat = CategoriesEnum.Pup Then Return True
                If Tournoi.Prix.PrixCatInclureInferieur AndAlso _
                ( _
                joueur.Cat = CategoriesEnum.Pou _
                Or joueur.Cat = CategoriesEnum.Ppo) Then Return True
                Return False
            Case PrixEnum.Poussin
                If joueur.Cat = CategoriesEnum.Pou Then Return True
                If Tournoi.Prix.PrixCatInclureInferieur AndAlso _
                (joueur.Cat = CategoriesEnum.Ppo) Then Return True
                Return False
            Case PrixEnum.PetitPoussin
                If joueur.Cat = CategoriesEnum.Ppo Then Return True Else : Return False
            Case Else
                Return False
        End Select

    End Function

    Private Function CalculerMontantAttribue() As PrixStateEnum

        ' Both dictionaries are keyed by the points of placed players: montantTotal sums the
        ' numeric planned amounts of places at that score and total counts those places, so tied
        ' players form one group.
        Dim montantTotal As New Dictionary(Of Integer, Integer)
        Dim total As New Dictionary(Of Integer, Integer)

        Dim pl As PrixUnitaireClass

        Dim moyenne As Double = 0


        For Each pl In zPlaces
            If pl.Joueur IsNot Nothing Then
                If Not montantTotal.ContainsKey(pl.Joueur.Points) Then
                    montantTotal.Add(pl.Joueur.Points, 0)
                    total.Add(pl.Joueur.Points, 0)
                End If
                ' A place without a numeric planned amount still counts in total, so planned 100
                ' and an empty place tied on points average 50.
                If pl.MontantPrevu.IsNumeric Then
                    montantTotal(pl.Joueur.Points) = montantTotal(pl.Joueur.Points) + pl.MontantPrevu.Value
                End If
                total(pl.Joueur.Points) = total(pl.Joueur.Points) + 1
            End If
        Next

        For Each pl In zPlaces
            If pl.Joueur IsNot Nothing Then

                ' total is at least 1 here, since every placed player's score was counted in the
                ' first pass.
                moyenne = montantTotal(pl.Joueur.Points) / total(pl.Joueur.Points)

                ' on transforme le montant s'il y a partage
                Select Case zPartage

                    ' Example with places 2 and 3 tied, planned 100 and 60 (average 80): Place
                    ' gives 100 and 60, Integral gives 80 each, and Hort gives (80 + 100) / 2 = 90
                    ' and (80 + 60) / 2 = 70.
                    Case PrixPartagesEnum.Place
                        pl.MontantAttribue = pl.MontantPrevu.ToInt

                    Case PrixPartagesEnum.Integral
                        pl.MontantAttribue = moyenne

                    Case PrixPartagesEnum.Hort
                        pl.MontantAttribue = (moyenne + pl.MontantPrevu.ToInt) / 2

                End Select

                ' le montant est-il cumulable avec un autre prix spécial ?
                If pl.MontantAttribue > 0 Then
                    Dim s As PrixStateEnum = JoueurHasPrize(pl.Joueur, pl.MontantAttribue)
                    If s <> PrixStateEnum.Ok Then Return s
                End If
            End If
        Next

        Return PrixStateEnum.Ok

    End Function

    ' le joueur rentre-t-il dans ce prix de façon cumulable ou dans les prix normaux ?
    Private Function JoueurHasPrize(ByVal joueur As JoueurPapiClass, ByVal montant As Double) As PrixStateEnum

        ' si ce prix spécial est cumulable on sort tout de suite
        If zCumulable = PrixCumulsEnum.Cumulable Then Return PrixStateEnum.Ok

        ' on parcourt tous les prix spéciaux jusqua sa place actuelle

        For p As PrixEnum = PrixEnum.General To zIndex

            ' on ne vérifie que pour les prix différents que celui-ci
            If p <> zIndex Then

                ' Only prizes before this one in enum order are scanned, and only this prize's own
                ' Cumulable setting is consulted, not that of the earlier prize.
                For Each pl As PrixUnitaireClass In zParent(p).Places
                    If Not pl.Joueur Is Nothing Then
                        ' si le joueur a déjà un prix qui est egalement cumulable et qui est 
                        ' plus gros que celui-ci alors on l'exclut de ce prix spécial
                        If pl.Joueur.Id = joueur.Id And pl.MontantAttribue > 0 Then
                            ' The larger amount wins. If the earlier prize paid less, the player
                            ' is excluded there and Calculer restarts so that prize is refilled
                            ' without them; if it paid as much or more, the player leaves this
                            ' prize only. Example: 50 in General and 80 in a non-cumulable Feminin
                            ' prize moves the player out of General.
                            If pl.MontantAttribue < montant Then
                                ' zJoueursAExclure is private but reachable here because
                                ' zParent(p) is an instance of this same class.
                                zParent(p).zJoueursAExclure.Add(joueur.Id)
                                Return PrixStateEnum.MustRetryAll
                            Else
                                ' sinon on en fait perdre la possibilité à ce prix spécial
                                zJoueursAExclure.Add(joueur.Id)
                                Return PrixStateEnum.MustRetryPrix
                            End If
                        End If
                    End If
                Next

            End If
        Next

        ' No earlier prize pays this player anything, so the amount stands.
        Return PrixStateEnum.Ok

    End Function

#End Region

End Class


Public Class PrixSpecialPapiCollection
    Inherits ListeBase(Of PrixSpecialPapiClass, PrixEnum)

    Public Sub Create(ByVal index As PrixEnum, ByVal texte As String, ByVal nbrPrix As Integer, ByVal parent As PrixPapiClass)
        ' Each prize receives a back-reference to its PrixPapiClass owner, through which it
        ' reaches the tournament and the other prizes.
        Dim p As PrixSpecialPapiClass = New PrixSpecialPapiClass(index, texte, nbrPrix, parent)
        Add(p)
    End Sub

End Class


Public Class PrixUnitaireClass

#Region " Members "

    Private zNr As Integer
    Private zMontantPrevu As New NullIntClass
    ''' <summary>
    ''' Double because Integral and Hort sharing can produce fractions, for example 100 split among
    ''' three tied players.
    ''' </summary>
    Private zMontantAttribue As Double
    Private zJoueur As JoueurPapiClass

#End Region

#Region " Properties "

    Public Property MontantPrevu() As NullIntClass
        Get
            Return zMontantPrevu
        End Get
        Set(ByVal Value As NullIntClass)
            zMontantPrevu = Value
        End Set
    End Property

    Public Property MontantAttribue() As Double
        Get
            Return zMontantAttribue
        End Get
        Set(ByVal Value As Double)
            zMontantAttribue = Value
        End Set
    End Property

    Default Public ReadOnly Property MontantaAfficher(ByVal attribue As Boolean) As Double
        Get
            If attribue Then Return zMontantAttribue Else : Return zMontantPrevu.Value
        End Get
    End Property

    Public ReadOnly Property MontantToHtml(ByVal attribue As Boolean) As String
        Get
            Dim montant As Double = MontantaAfficher(attribue)
            ' Whole amounts print without decimals; others keep up to two, so 100 shared by three
            ' shows 33.33.
            If Math.Floor(montant) = montant Then Return montant.ToString("# ###") Else : Return montant.ToString("# ##0.##")
        End Get
    End Property

    Public Property Joueur() As JoueurPapiClass
        Get
            Return zJoueur
        End Get
        Set(ByVal Value As JoueurPapiClass)
            zJoueur = Value
        End Set
    End Property

    Public ReadOnly Property GetNrHtml() As String
        Get
            ' Place 1 gets the ordinal suffix "er" and every other number "ème", giving
            ' 1<sup>er</sup>, 2<sup>ème</sup>.
            If zNr = 1 Then Return zNr.ToString() & "<sup>er</sup>" Else : Return zNr.ToString() & "<sup>ème</sup>"
        End Get
    End Property

#End Region

#Region " Constructors "

    Public Sub New(ByVal nr As Integer)
        zNr = nr
    End Sub

#End Region

End Class
