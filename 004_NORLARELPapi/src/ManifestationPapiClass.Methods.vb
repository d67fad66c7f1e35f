' Computes figures for a tournament from its player collection: each player's rating band, the
' average rating, and whether the field meets the foreign-player, title and federation counts set
' by the constants in the Properties part. Both constructors give the player collection the same
' dBClass this object uses, and set its Parent back to this object, so the two share one
' connection. The results are kept in fields that the read-only properties and the statistics list
' read.
Imports NORLAREL.Framework.Data
Imports NORLAREL.Framework.TexteTypes
Imports NORLAREL.Framework.NullTypes
Imports NORLAREL.Framework.Abstract
Imports NORLAREL.Basic.Elo
Imports NORLAREL.Comon.Items
Imports NORLAREL.Basic.Federation
Imports NORLAREL.Basic.Categorie
Imports NORLAREL.Basic.Ligue
Imports NORLAREL.Basic.Pays
Imports NORLAREL.Basic.Sexe
Imports NORLAREL.Basic.PairingColor
Imports NORLAREL.Basic.Titre

Partial Public Class ManifestationPapiClass
    Inherits CoreClass

#Region "New"

    ''' <summary>
    ''' Uses the caller's connection object; the player collection receives the same one and a
    ''' back-reference through Parent.
    ''' </summary>
    Public Sub New(ByVal db As dBClass)
        Me.zDb = db
        Me.zJoueurs = New JoueursPapiCollection(Me.zDb)
        Me.zJoueurs.Parent = Me

    End Sub

    ''' <summary>
    ''' Builds a new connection for the given provider, with dbPath as its server, and computes its
    ''' connection string before the player collection is created with it.
    ''' </summary>
    Public Sub New(ByVal provider As ProvidersEnum, ByVal dbPath As String)
        Me.zDb = New dBClass(provider)
        zDb.Server = dbPath
        zDb.CalculerConnectionString()

        Me.zJoueurs = New JoueursPapiCollection(Me.zDb)
        Me.zJoueurs.Parent = Me

    End Sub

#End Region


    ''' <summary>
    ''' Raises each player's TrancheElo once for each limit in zTranchesEloLimite that the rating
    ''' strictly exceeds, so a 1500 rating passes 0, 1000, 1200 and 1400 and gains 4; players of
    ''' rating type S are set to 0. GetTrancheEloDescription turns the band back into text.
    ''' </summary>
    Protected Sub CalculerTranchesElo()
        Dim jr As JoueurPapiClass
        Dim t As Integer

        For Each jr In Me.zJoueurs
            If jr.GetRating.EloType = ElosTypesEnum.S Then
                jr.TrancheElo = 0
            Else
                For t = Me.zTranchesEloLimite.GetLowerBound(0) To Me.zTranchesEloLimite.GetUpperBound(0)
                    If jr.GetRating.EloValeur > Me.zTranchesEloLimite(t) Then jr.TrancheElo += 1

                Next

            End If
        Next
    End Sub


    ''' <summary>
    ''' Sums every player's rating, S type included, and divides by the player count; CInt rounds
    ''' half to even, so 1500 and 1601 give 3101 / 2 = 1550.5 and an average of 1550. With no
    ''' players the average is reset from an empty string, and no division happens.
    ''' </summary>
    Public Sub CalculerStatistiques()
        ' Moyenne Elo
        Dim jr As JoueurPapiClass
        Dim i As Integer = 0

        If Me.Joueurs.Count = 0 Then
            Me.zMoyenneElo.GetFromString(String.Empty)
            Exit Sub
        End If

        For Each jr In zJoueurs
            i = i + jr.GetRating.EloValeur
        Next

        Me.zMoyenneElo.Value = CInt(i / Me.Joueurs.Count)

    End Sub

    ''' <summary>
    ''' True when the stored version comes before major.minor, compared part by part (3.10 and
    ''' 10.0 come after 3.3), or when the file holds none: such a file is converted.
    ''' </summary>
    Public Function VersionAnterieure(ByVal major As Integer, ByVal minor As Integer) As Boolean
        Dim v As System.Version = Nothing
        Return Not System.Version.TryParse(zVersion.ToString, v) OrElse v < New System.Version(major, minor)
    End Function

    ''' <summary>
    ''' For each round from 1 to ronde, counts the players not in forfeit whose federation differs
    ''' from the host one, those among them whose title IsFort, and their distinct federations, then
    ''' keeps the smallest of each count over all rounds. The starting value of 1000 lets the first
    ''' round set the minimum. IsFide then requires at least 20 such players, 10 titled ones and 3
    ''' federations. With ronde below 1 the loop does not run and IsFide stays False.
    ''' </summary>
    Public Sub CalculerIsFide(ByVal ronde As Integer)

        Dim compteurFederation As Dictionary(Of FederationsEnum, Integer) = New Dictionary(Of FederationsEnum, Integer)
        Dim nbrJoueursHorsFedeHote As Integer
        Dim nbrTitresHorsFedeHote As Integer

        Me.zNbrJoueursNotFromHostFederation = 1000
        Me.zNbrTitresNotFromHostFederation = 1000
        Me.zNbrFederations = 1000
        Dim jr As JoueurPapiClass
        Dim r As Integer

        For r = 1 To ronde
            nbrJoueursHorsFedeHote = 0
            nbrTitresHorsFedeHote = 0
            compteurFederation.Clear()

            For Each jr In zJoueurs
                If jr.Parties(r).State <> PairingStateEnum.Forfait Then
                    If jr.Federation <> Me.zFederation Then

                        nbrJoueursHorsFedeHote += 1
                        If jr.GetoTitre.IsFort Then nbrTitresHorsFedeHote += 1
                        ' The dictionary serves only as a set of federations; its values stay 0.
                        If compteurFederation.ContainsKey(jr.Federation) = False Then compteurFederation.Add(jr.Federation, 0)

                    End If
                End If

            Next

            If nbrJoueursHorsFedeHote < Me.zNbrJoueursNotFromHostFederation Then

                Me.zNbrJoueursNotFromHostFederation = nbrJoueursHorsFedeHote

            End If
            If nbrTitresHorsFedeHote < Me.zNbrTitresNotFromHostFederation Then
                Me.zNbrTitresNotFromHostFederation = nbrTitresHorsFedeHote
            End If
            If compteurFederation.Count < zNbrFederations Then zNbrFederations = compteurFederation.Count

        Next
        Me.zIsFide = False
        If ronde >= 1 AndAlso Me.zNbrJoueursNotFromHostFederation >= NORME_AUTRE_FEDE _
            AndAlso Me.zNbrTitresNotFromHostFederation >= NORME_NBR_TITRE _
            AndAlso Me.zNbrFederations >= NBR_DEPARTAGES Then Me.zIsFide = True


    End Sub

End Class
