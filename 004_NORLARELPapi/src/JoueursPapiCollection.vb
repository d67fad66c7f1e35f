Imports NORLAREL.Basic
Imports NORLAREL.Framework
Imports NORLAREL.Framework.Data
Imports NORLAREL.Framework.Exceptions
Imports NORLAREL.Framework.Abstract
Imports NORLAREL.Basic.Presentation
Imports NORLAREL.Basic.Presentation.Tri
Imports NORLAREL.Basic.Resultat
Imports NORLAREL.Basic.PairingColor
Imports NORLAREL.Basic.Elo


''' <summary>
''' Holds the players of one event as a database-backed list. An index maps each player Id to its
''' list position. The EXEMPT player is kept outside that list. The class also drives pairing, board
''' numbering, tiebreaks, places and the copying of players between databases.
''' </summary>
Public Class JoueursPapiCollection
    Inherits CoreSqlCollection(Of Papi.JoueurPapiClass)
    Implements ICollectionSuisse, ICollectionBerger

    ''' <summary>
    ''' Id that GetJrById resolves to the Exempt object rather than to a list entry. The Tournoi
    ''' query skips rows with Ref up to this value, so the exempt row is never loaded as a real
    ''' player.
    ''' </summary>
    Public Const EXEMPT_ID As Integer = 1

    Private zProprietaire As ManifestationsTypesEnum
    Private zParent As ManifestationPapiClass

    ''' <summary>
    ''' VB runs field initializers after the MyBase.New call, so this uses zDb as it stands once the
    ''' base constructor returns. The constructor then finishes setting it up.
    ''' </summary>
    Private zExempt As New JoueurPapiClass(zDb, EXEMPT_ID, ManifestationsTypesEnum.Database)

    ''' <summary>
    ''' Builds the collection on db and sets up the shared EXEMPT player, marking both of its
    ''' ratings with type E. The 20 is passed straight to the base constructor.
    ''' </summary>
    Public Sub New(ByVal db As dBClass)
        MyBase.New(db, 20)
        zExempt.Parent = Me
        zExempt.Nom = "EXEMPT"
        zExempt.Elo.EloType = ElosTypesEnum.E
        zExempt.Rapide.EloType = ElosTypesEnum.E
    End Sub

    Public Property Parent() As ManifestationPapiClass
        Get
            Return Me.zParent
        End Get
        Set(ByVal value As ManifestationPapiClass)
            Me.zParent = value
        End Set
    End Property

    Public Property Proprietaire() As ManifestationsTypesEnum
        Get
            Return Me.zProprietaire
        End Get
        Set(ByVal value As ManifestationsTypesEnum)
            Me.zProprietaire = value
        End Set
    End Property

    Public Property Db() As NORLAREL.Framework.Data.dBClass Implements ICollectionSuisse.Db, ICollectionBerger.Db
        Get
            Return zDb
        End Get

        Set(ByVal value As dBClass)
            zDb = value
        End Set
    End Property
    Public ReadOnly Property Exempt() As JoueurPapiClass
        Get
            Return zExempt
        End Get
    End Property

    ''' <summary>
    ''' Maps player Id to list position. Add fills it and Indexer rebuilds it after every Sort. It
    ''' goes stale if items are added or reordered through the base class, because Add, Clear and
    ''' Sort here only shadow the base members.
    ''' </summary>
    Private zIdx As New Dictionary(Of Integer, Integer)
    ''' <summary>
    ''' Returns the list position of the player with Id nr. An unknown Id throws
    ''' KeyNotFoundException from the dictionary.
    ''' </summary>
    ReadOnly Property GetIdx(ByVal nr As Integer) As Integer
        Get
            Return zIdx(nr)
        End Get
    End Property

    ''' <summary>
    ''' Looks up a player by Id in constant time through zIdx. Id 1 short-circuits to Exempt, which
    ''' is not in the list or the index.
    ''' </summary>
    ReadOnly Property GetJrById(ByVal Id As Integer) As JoueurPapiClass
        Get
            If Id = EXEMPT_ID Then Return Exempt
            Id = Me.zIdx(Id)
            Return CType(MyBase.Item(Id), JoueurPapiClass)
        End Get
    End Property

    ''' <summary>
    ''' Linear scan that returns the first player with this reference, or Nothing if none matches.
    ''' </summary>
    ReadOnly Property GetJrByRefNORLAREL(ByVal refNORLAREL As Integer) As JoueurPapiClass
        Get
            For Each jr As JoueurPapiClass In Me
                If jr.RefNORLAREL = refNORLAREL Then Return jr
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Private implementation of ICollectionBerger.Fiche. It casts the same list item that the
    ''' public Suisse Fiche returns.
    ''' </summary>
    Private ReadOnly Property GetFiche(ByVal index As Integer) As IFicheBerger Implements ICollectionBerger.Fiche
        Get
            Return CType(MyBase.Item(index), IFicheBerger)
        End Get
    End Property
    Public ReadOnly Property Fiche(ByVal index As Integer) As IFicheSuisse Implements ICollectionSuisse.Fiche
        Get
            Return CType(MyBase.Item(index), IFicheSuisse)
        End Get
    End Property

    ''' <summary>
    ''' Clearing first also empties zIdx, so reloaded players get fresh positions instead of
    ''' clashing with old keys.
    ''' </summary>
    Public Overrides Sub LoadAll()
        Me.Clear()
        LoadBySQL(SQLSelect)
    End Sub

    ''' <summary>
    ''' Attaches the player to this collection's database, parent and owner type before storing it.
    ''' Its position is recorded as the current Count, which equals the index MyBase.Add will give
    ''' it. A duplicate Id throws ArgumentException from the dictionary before anything is added to
    ''' the list.
    ''' </summary>
    Public Shadows Sub Add(ByVal Joueur As JoueurPapiClass)
        Joueur.Db = zDb
        Joueur.Parent = Me
        Joueur.Proprietaire = Me.zProprietaire
        zIdx.Add(Joueur.Id, Me.Count)
        MyBase.Add(Joueur)
    End Sub

    ''' <summary>
    ''' Clears the list and the Id index together, so they never disagree.
    ''' </summary>
    Public Shadows Sub Clear()
        MyBase.Clear()
        zIdx.Clear()
    End Sub
    ''' <summary>
    ''' Builds one player from the current reader row with this collection's owner type. It is
    ''' stored through Add so that it is indexed.
    ''' </summary>
    Public Overrides Sub CreateChild(ByVal RD As DataReaderClass)
        Dim Jr As New JoueurPapiClass(zDb)
        Jr.Proprietaire = Me.zProprietaire
        Jr.LoadReader(RD)
        Me.Add(Jr)
    End Sub

    ''' <summary>
    ''' Loads a single player by id from the database and indexes it through Add.
    ''' </summary>
    Public Sub CreateChildById(ByVal id As Integer)
        Dim Jr As New JoueurPapiClass(zDb, id, zProprietaire)
        Jr.DbLoad()
        Me.Add(Jr)
    End Sub

    ''' <summary>
    ''' Builds the SELECT matching the owner type, because each kind of database has different
    ''' columns. Database reads the central JOUEUR table with its club name and league. Tournoi and
    ''' Festival read the event files, which have per-round columns. Any other owner yields an empty
    ''' string.
    ''' </summary>
    Public Overrides ReadOnly Property SQLSelect() As String
        Get
            Dim rc As String = "SELECT "
            Select Case zProprietaire
                Case ManifestationsTypesEnum.Database
                    ' The central table has no separate reference column, so Ref serves as both Id
                    ' and RefNORLAREL. EMail is returned empty to keep the column set uniform.
                    rc += " X.Ref AS Id, X.Ref AS RefNORLAREL, X.NrNORLAREL, X.Nom AS Nom, X.Prenom, X.Elo, X.Rapide, X.Federation, X.Sexe, X.NeLe, X.Cat, X.ClubRef AS ClubId, X.Fide, X.FideCode, X.FideTitre, X.AffType, X.Actif AS Actif, '' AS EMail, C.Nom AS ClubNom, C.Ligue AS ClubLigue FROM JOUEUR AS X LEFT JOIN CLUB AS C ON X.ClubRef=C.Ref"
                Case ManifestationsTypesEnum.Tournoi
                    ' Files older than 3.3 lack the Blitz, RapideFide and BlitzFide columns, so a
                    ' shorter column list is used for them.
                    If Me.zParent.VersionAnterieure(3, 3) Then
                        rc += " X.Ref AS Id, X.RefNORLAREL, X.NrNORLAREL, X.Nom, X.Prenom, X.Elo, X.Rapide, X.Federation, X.Sexe, X.NeLe, X.Cat, X.ClubRef AS ClubId, X.Fide, X.FideCode, X.FideTitre, X.AffType, '' AS Actif, X.Club AS ClubNom, X.Ligue AS ClubLigue, X.Commentaire, X.Fixe, X.InscriptionDu, X.InscriptionRegle, X.Adresse, X.CP, X.Tel, X.EMail, X.Pointe, X.Pts, X.PtA, X.Nr, X.Place, X.Flotteur"
                    Else
                        rc += " X.Ref AS Id, X.RefNORLAREL, X.NrNORLAREL, X.Nom, X.Prenom, X.Elo, X.Rapide, Blitz, X.Federation, X.Sexe, X.NeLe, X.Cat, X.ClubRef AS ClubId, X.Fide, RapideFide, BlitzFide, X.FideCode, X.FideTitre, X.AffType, '' AS Actif, X.Club AS ClubNom, X.Ligue AS ClubLigue, X.Commentaire, X.Fixe, X.InscriptionDu, X.InscriptionRegle, X.Adresse, X.CP, X.Tel, X.EMail, X.Pointe, X.Pts, X.PtA, X.Nr, X.Place, X.Flotteur"
                    End If
                    Dim iRd As Integer
                    ' Adds three columns for each of 24 rounds. For iRd = 7 this appends ",
                    ' Rd07Adv, Rd07Res, Rd07Cl".
                    For iRd = 1 To 24
                        rc += ", Rd" + iRd.ToString("00") + "Adv, Rd" + iRd.ToString("00") + "Res, Rd" + iRd.ToString("00") + "Cl"
                    Next
                    ' Rows with Ref up to the exempt Id are excluded, so the exempt player comes
                    ' only from the Exempt property.
                    rc += " FROM JOUEUR AS X WHERE Ref>" & Exempt.Id
                Case ManifestationsTypesEnum.Festival
                    If Me.zParent.VersionAnterieure(3, 3) Then
                        rc += " X.Ref AS Id, X.RefNORLAREL, X.NrNORLAREL, X.Nom, X.Prenom, X.Elo, X.Rapide, X.Federation, X.Sexe, X.NeLe, X.Cat, X.ClubRef AS ClubId, X.Fide, X.FideCode, X.FideTitre, X.AffType, '' AS Actif, X.Club AS ClubNom, X.Ligue AS ClubLigue, X.Commentaire, X.Fixe, X.InscriptionDu, X.InscriptionRegle, X.Adresse, X.CP, X.tel, X.EMail, X.Pointe, X.TournoiRef, X.TournoiDemande, T.Nom AS TournoiNom"
                    Else
                        rc += " X.Ref AS Id, X.RefNORLAREL, X.NrNORLAREL, X.Nom, X.Prenom, X.Elo, X.Rapide, Blitz, X.Federation, X.Sexe, X.NeLe, X.Cat, X.ClubRef AS ClubId, X.Fide, RapideFide, BlitzFide, X.FideCode, X.FideTitre, X.AffType, '' AS Actif, X.Club AS ClubNom, X.Ligue AS ClubLigue, X.Commentaire, X.Fixe, X.InscriptionDu, X.InscriptionRegle, X.Adresse, X.CP, X.tel, X.EMail, X.Pointe, X.TournoiRef, X.TournoiDemande, T.Nom AS TournoiNom"
                    End If
                    Dim jRd As Integer
                    ' Adds a points column and a place column for each of 24 tournaments, for
                    ' example ", Trn03Pts, Trn03Place".
                    For jRd = 1 To 24
                        rc += ", Trn" + jRd.ToString("00") + "Pts, Trn" + jRd.ToString("00") + "Place"
                    Next
                    rc += " FROM JOUEUR AS X LEFT JOIN TOURNOI AS T ON X.TournoiRef=T.Ref"
                Case Else
                    rc = String.Empty
            End Select
            Return rc
        End Get
    End Property
    ''' <summary>
    ''' Turns a search text into a WHERE clause and reloads at most 200 players ordered by name. The
    ''' form of JrNom picks the criterion, and JrPrenom is used only for a name search. Any failure
    ''' is rethrown as a plain Exception carrying only the message.
    ''' </summary>
    Public Sub LoadByFiltre(ByVal JrNom As String, ByVal JrPrenom As String)
        Try
            If JrNom.Length = 0 Then
                Throw New Exception("Il n'y a rien à chercher")
            End If
            Dim LastNomChar As String = JrNom.Substring(JrNom.Length - 1, 1)
            Dim LastPrenomChar As String = String.Empty
            If JrPrenom.Length >= 1 Then
                LastPrenomChar = JrPrenom.Substring(JrPrenom.Length - 1, 1)
            End If
            Dim CritAdd As String

            ' A fully numeric entry is a FIDE code, left-padded to 8 digits. For example, "12345"
            ' becomes "00012345".
            If IsNumeric(JrNom) Then
                If JrNom.Length > 8 Then Throw New Exception("Le Code FIDE comporte trop de caractères")
                CritAdd = "FideCode='" + JrNom.PadLeft(8, "0"c) + "'"
            ElseIf JrNom.Substring(0, 1) = "$" Then
                JrNom = JrNom.Replace("$", "")
                Dim ClubRef As Integer
                Integer.TryParse(JrNom, ClubRef)
                CritAdd = "ClubRef=" + ClubRef.ToString
            ElseIf LastNomChar >= "0" And LastNomChar <= "9" Then
                If JrNom.Length > 6 Then Throw New Exception("Le Code NORLAREL comporte trop de caractères")
                If JrNom.Length < 6 Then
                    JrNom = JrNom.Substring(0, 1) + JrNom.Substring(1, JrNom.Length - 1).PadLeft(5, "0"c)
                End If
                CritAdd = "X.NrNORLAREL='" + JrNom.Replace("'", "''") + "'"
            Else
                ' Quotes are doubled so the name stays inside the SQL literal. A trailing "*"
                ' switches to LIKE, with every "*" turned into "%", so "DUP*" becomes "Nom Like
                ' 'DUP%'".
                JrNom = JrNom.Replace("'", "''")
                If LastNomChar <> "*" Then
                    CritAdd = "X.Nom='" + JrNom + "'"
                Else
                    CritAdd = "X.Nom Like '" & JrNom.Replace("*", "%") & "'"
                End If
                If JrPrenom.Length > 0 Then
                    JrPrenom = JrPrenom.Replace("'", "''")
                    If LastPrenomChar <> "*" Then
                        CritAdd += " AND Prenom='" + JrPrenom + "'"
                    Else
                        CritAdd &= " AND Prenom Like '" & JrPrenom.Replace("*", "%") & "'"
                    End If
                End If
            End If
            If CritAdd.Length > 0 Then
                CritAdd = " WHERE " & CritAdd
            End If
            Me.Clear()
            ' TOP 200 is added by rewriting the SELECT keyword of the query built for the current
            ' owner type.
            LoadBySQL(SQLSelect.Replace("SELECT", "SELECT TOP 200") & CritAdd & " ORDER BY X.Nom, X.Prenom")
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Asks every player to write its pairings for rounds rdeDebut through rdeFin.
    ''' </summary>
    Public Sub dbSavePairings(ByVal rdeDebut As Integer, ByVal rdeFin As Integer)
        Dim Joueur As JoueurPapiClass
        For Each Joueur In Me
            Joueur.EcrireAppariements(rdeDebut, rdeFin)
        Next
    End Sub
    Public Sub dbSavePoints()
        Dim Joueur As JoueurPapiClass
        For Each Joueur In Me
            Joueur.dbSavePoints()
        Next
    End Sub

#Region "FIDE"
    Public Event ProgressEvent(ByVal pourcent As Integer)
    ''' <summary>
    ''' Updates each player from FIDE data and reports progress as a rounded percentage. For
    ''' example, 3 of 8 players gives 37.5, which CType rounds to 38. Count cannot be zero inside
    ''' the loop.
    ''' </summary>
    Public Sub FideUpdate()
        Dim Ctr As Integer
        Dim I As Integer
        For Each Joueur As JoueurPapiClass In Me
            Joueur.UpdateFromFide()
            Ctr += 1
            I = CType((Ctr * 100) / Me.Count, Integer)
            RaiseEvent ProgressEvent(I)
        Next
    End Sub
#End Region

#Region "NORLAREL"
    Public Delegate Sub UpdateJrEventEventHandler(ByVal Jr As JoueurPapiClass, ByVal JrDb As JoueurPapiClass)
    Public Event UpdateJrEvent As UpdateJrEventEventHandler
    ''' <summary>
    ''' Refreshes each player from the central database, matching on the reference, the NORLAREL
    ''' number and the FIDE Id. The connection is opened once for the whole loop and closed in
    ''' Finally, even when an exception escapes.
    ''' </summary>
    Public Sub DataUpdate(ByVal dbNORLAREL As dBClass)
        Dim Ctr As Integer
        Dim I As Integer
        ' A single lookup object is reused for every player, so its keys are reset and it is
        ' marked new before each lookup.
        Dim JrDb As New JoueurPapiClass(dbNORLAREL, 0, ManifestationsTypesEnum.Database)
        dbNORLAREL.Open()
        Try
        For Each Jr As JoueurPapiClass In Me
            JrDb.RefNORLAREL = Jr.RefNORLAREL
            JrDb.NrNORLAREL.Value = Jr.NrNORLAREL.Value
            JrDb.FideId.Value = Jr.FideId.Value
            JrDb.MarkNew()
            JrDb.LoadByReferenceUnique()
            ' A match whose full name differs from the local one is reported through
            ' UpdateJrEvent, but it is still applied below.
            If JrDb.IsNew = False And Jr.NomComplet <> JrDb.NomComplet Then
                RaiseEvent UpdateJrEvent(Jr, JrDb)
            End If
            If JrDb.IsNew = False Then
                ' Errors from UpdateFrom are swallowed, so one bad record does not stop the loop.
                ' Only players left dirty are written back.
                Try
                    Jr.UpdateFrom(JrDb)
                Catch ex As Exception
                End Try
                If Jr.IsDirty Then
                    Jr.dbUpdateMaJ()
                End If
            Else
                ' No match was found in the central database, so the player is reported to the
                ' listener with the unloaded lookup object.
                RaiseEvent UpdateJrEvent(Jr, JrDb)
            End If
            Ctr += 1
            I = CType((Ctr * 100) / Me.Count, Integer)
            RaiseEvent ProgressEvent(I)
        Next
        Finally
            dbNORLAREL.Close()
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Copie un joueur de la base générale à la base particulière du festival
    ''' </summary>
    Public Sub ImportFrom(ByVal joueursTournoi As JoueursPapiCollection, ByVal tournoiId As Integer)
        Dim Ctr As Integer
        Dim I As Integer
        ' Matches each incoming player by RefNORLAREL. A known player gets the tournament Id and
        ' is saved. An unknown one is inserted as a new Festival record, which is not added to
        ' this list.
        For Each JoueurCentral As JoueurPapiClass In joueursTournoi
            Dim Joueur As JoueurPapiClass = Me.GetJrByRefNORLAREL(JoueurCentral.RefNORLAREL)
            If Joueur IsNot Nothing Then
                Joueur.TournoiAttribue = tournoiId
                Joueur.UpdateFrom(JoueurCentral)
                Joueur.dbSave(False)
            Else
                Dim Nouveau As New JoueurPapiClass(zDb, 0, ManifestationsTypesEnum.Festival)
                Nouveau.TournoiAttribue = tournoiId
                Nouveau.UpdateFrom(JoueurCentral)
                Nouveau.DbInsert(False)
            End If
            Ctr += 1
            If joueursTournoi.Count > 0 Then
                I = CType((Ctr * 100) / joueursTournoi.Count, Integer)
            End If
            RaiseEvent ProgressEvent(I)
        Next
    End Sub

    ''' <summary>
    ''' Copie un joueur du festival vers la base particulière du tournoi
    ''' </summary>
    Public Sub ExportTo(ByVal joueursTournoi As JoueursPapiCollection, ByVal tournoiId As Integer)
        Dim Ctr As Integer
        Dim I As Integer

        ' One insert object on the target tournament's database is reused for every new player.
        Dim NewJr As New JoueurPapiClass(joueursTournoi.Parent.GetDb, 0, ManifestationsTypesEnum.Tournoi)
        For Each JoueurFestival As JoueurPapiClass In Me
            ' Only festival players assigned to tournamentId are copied. Progress still counts
            ' every player in the festival.
            If JoueurFestival.TournoiAttribue = tournoiId Then
                Dim JoueurTournoi As JoueurPapiClass = joueursTournoi.GetJrByRefNORLAREL(JoueurFestival.RefNORLAREL)
                If JoueurTournoi IsNot Nothing Then
                    JoueurTournoi.UpdateFrom(JoueurFestival)
                    JoueurTournoi.dbSave(False)
                Else
                    NewJr.UpdateFrom(JoueurFestival)
                    NewJr.DbInsert(False)
                End If
            End If
            Ctr += 1
            If Me.Count > 0 Then
                I = CType((Ctr * 100) / Me.Count, Integer)
            End If
            RaiseEvent ProgressEvent(I)
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds Id to position after a reorder. It uses indexer assignment, so keys that already
    ''' exist are overwritten instead of throwing.
    ''' </summary>
    Private Sub Indexer()
        Dim I As Integer
        For I = 0 To Me.Count - 1
            zIdx(MyBase.Item(I).Id) = I
        Next
    End Sub

    Public Sub CalculerPoints(ByVal rd As Integer)
        Dim Joueur As JoueurPapiClass
        For Each Joueur In Me
            Joueur.CalculerPoints(rd)
        Next
    End Sub

#Region "Departages"
    Private zLevelEstimation(144) As Integer

    ''' <summary>
    ''' Builds level estimates from the round's results, using the points awarded for a win and a
    ''' draw. Each player's estimate is then looked up by its PointsPourElo value.
    ''' </summary>
    Private Sub CalculerEstimations(ByVal rd As Integer)
        Dim estimator As New Pairings.LevelsCollection
        estimator.FillWithAll(rd, Me.Parent.Results.Item(ResEnum.PapiGain).PointsPourElo, Me.Parent.Results.Item(ResEnum.PapiNulle).PointsPourElo, Me)
        For Each jr As JoueurPapiClass In Me
            jr.SetEstimation(estimator(jr.PointsPourElo).EloEstimation)
        Next
    End Sub
    ''' <summary>
    ''' Round 0 is skipped. Estimates are set before the tiebreaks are computed, and places are
    ''' written last from the tiebreak order.
    ''' </summary>
    Public Sub EcrireDepartages(ByVal rd As Integer)
        If rd = 0 Then Exit Sub

        Me.CalculerEstimations(rd)

        Dim jr As JoueurPapiClass
        For Each jr In Me
            jr.CalculerDepartages(rd)
        Next
        Me.EcrirePlace()
    End Sub
    ''' <summary>
    ''' Sorts by tiebreaks and numbers the players 1..N in that order, so tied players still get
    ''' distinct places.
    ''' </summary>
    Public Sub EcrirePlace()
        Me.SortByDepartages()
        Dim Ctr As Integer
        For Each jr As JoueurPapiClass In Me
            Ctr = Ctr + 1
            jr.Place = Ctr
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Numbers players from 1 in pairing-criteria order. Anyone exempt in round Rd gets 10000, so
    ''' they fall outside the normal range.
    ''' </summary>
    Public Sub EcrireNumerosDappariements(ByVal Rd As Integer)
        Me.SortByNrAppariements()
        Dim Ctr As Integer
        For Each jr As JoueurPapiClass In Me
            If jr.Parties(Rd).State <> PairingStateEnum.Exempt Then
                Ctr += 1
                jr.NrApp = Ctr
            Else
                jr.NrApp = 10000
            End If
        Next
    End Sub

    ''' <summary>
    ''' Gives each game a board number for the round. A sort key is built on the white player's
    ''' side, the list is sorted by it, and boards are numbered from 1 in that order. The opponent
    ''' gets the same number.
    ''' </summary>
    Public Sub EcrireNumerosDechiquiers(ByVal ronde As Integer)
        If ronde = 0 Then Exit Sub
        Dim AxJr As JoueurPapiClass
        For Each Jr As JoueurPapiClass In Me
            AxJr = Jr.Parties(ronde).AdvJr
            ' Black players and unpaired players get Integer.MaxValue so they end up after every
            ' real game. Their board is reset to 0 after the sort.
            If Jr.Parties(ronde).Cl <> PairingsColorEnum.Blanc Or AxJr Is Nothing Then
                Jr.Parties(ronde).Board = Integer.MaxValue
            Else
                ' The key weighs higher score, then lower score, then the better pairing number.
                ' For example, 3 against 2.5 points with NrApp 4 and 7 gives 30000000 + 25000 +
                ' 9996 = 30034996. This is negated so that an ascending sort puts the strongest
                ' game first. A score above 214 would exceed the Integer range.
                Jr.Parties(ronde).Board = Math.Max(Jr.Points, AxJr.Points) * 10000000
                Jr.Parties(ronde).Board += Math.Min(Jr.Points, AxJr.Points) * 10000
                Jr.Parties(ronde).Board += Math.Max(10000 - Jr.NrApp, 10000 - AxJr.NrApp)
                Jr.Parties(ronde).Board *= -1
                ' A game against the exempt player sorts after every real game but before the
                ' MaxValue entries.
                If AxJr.EqualExempt Then
                    Jr.Parties(ronde).Board = Integer.MaxValue - 1
                End If
            End If
        Next
        Me.SortByBoards(ronde)
        Dim Ctr As Integer = 1
        For Each Jr As JoueurPapiClass In Me
            ' Both sentinel values are cleared to 0 before the real boards are assigned.
            If Jr.Parties(ronde).Board >= Integer.MaxValue - 1 Then
                Jr.Parties(ronde).Board = 0
            End If
            ' Exempt games get no number, so boards stay consecutive across the real games only.
            If Jr.Parties(ronde).Cl = PairingsColorEnum.Blanc And Jr.Parties(ronde).State <> PairingStateEnum.Exempt Then
                Jr.Parties(ronde).Board = Ctr
                AxJr = Jr.Parties(ronde).AdvJr
                AxJr.Parties(ronde).Board = Ctr
                Ctr += 1
            End If
        Next
    End Sub

#Region "Estimations pour NC"
    Public Sub EstimerNCSansIncompatibilite(ByVal rd As Integer)
        For Each jr As JoueurPapiClass In Me
            jr.EstimerNCSansIncompatibilite(rd)
        Next
    End Sub

    ''' <summary>
    ''' Returns True if any player reported True. The loop does not stop early, so every player is
    ''' still processed.
    ''' </summary>
    Public Function EstimerNCAvecIncompatibilite(ByVal rd As Integer) As Boolean
        Dim rc As Boolean
        For Each Jr As JoueurPapiClass In Me
            If Jr.EstimerNCAvecIncompatibilite(rd) Then rc = True
        Next
        Return rc
    End Function

    Public Sub EstimerTousJoueurs(ByVal rd As Integer)
        For Each jr As JoueurPapiClass In Me
            jr.EstimerTousJoueurs(rd)
        Next
    End Sub
#End Region

#Region "Perfs FIDE"
    ''' <summary>
    ''' Round 0 is skipped because there is no performance to compute yet.
    ''' </summary>
    Public Sub CalculerPerfsFide(ByVal rd As Integer)
        If rd = 0 Then Exit Sub

        For Each Jr As JoueurPapiClass In Me
            Jr.CalculerFidePerf(rd)
        Next
    End Sub
    ''' <summary>
    ''' Sets each player's performance for round rd, then leaves the list ordered by it.
    ''' </summary>
    Public Sub EcrireMeilleuresPerfs(ByVal rd As Integer)
        For Each Jr As JoueurPapiClass In Me
            Jr.Parties(rd).SetPerf()
        Next
        Me.SortByPerf()
    End Sub
#End Region

    ''' <summary>
    ''' The list is first sorted by place, because the Berger pairing object is sized to the player
    ''' count and works on the list in that order.
    ''' </summary>
    Public Sub ApparierBerger(Optional ByVal cycle As Integer = 1)
        Me.SortByPlace()
        Dim ap As New PairingBergerClass(Me.Count)
        ap.Apparier(Me, cycle)
    End Sub
    ''' <summary>
    ''' Every sort goes through this method so that zIdx is rebuilt. Without it, GetJrById would
    ''' return the wrong players after a reorder.
    ''' </summary>
    Public Shadows Sub Sort(ByVal comparer As System.Collections.Generic.IComparer(Of JoueurPapiClass))
        MyBase.Sort(comparer)
        Me.Indexer()
    End Sub
    ''' <summary>
    ''' Any value not listed here leaves the current order unchanged.
    ''' </summary>
    Public Sub SortByTri(ByVal tri As TrisEnum)
        Select Case tri
            Case TrisEnum.Nom
                Me.SortByNom()
            Case TrisEnum.Elo
                Me.SortByElo()
            Case TrisEnum.Ref
                Me.SortById()
            Case TrisEnum.Classement
                Me.SortByPlace()
            Case TrisEnum.Appariement
                Me.SortByNrAppariements()
            Case TrisEnum.Federation
                Me.SortByFederations()
            Case TrisEnum.Ligue
                Me.SortByLigues()
            Case TrisEnum.Club
                Me.SortByClubs()
        End Select
    End Sub

    Public Overloads Sub SortByNom()
        Me.Sort(JoueurPapiClass.CompareByNom)
    End Sub
    Public Overloads Sub SortByElo()
        Me.Sort(JoueurPapiClass.CompareByElo)
    End Sub
    Public Overloads Sub SortById()
        Me.Sort(JoueurPapiClass.CompareById)
    End Sub
    Public Shadows Sub SortByPlace()
        Me.Sort(JoueurPapiClass.CompareByPlace)
    End Sub
    Public Overloads Sub SortByFederations()
        Me.Sort(JoueurPapiClass.CompareByFederation)
    End Sub
    Public Overloads Sub SortByLigues()
        Me.Sort(JoueurPapiClass.CompareByLigue)
    End Sub
    Public Overloads Sub SortByClubs()
        Me.Sort(JoueurPapiClass.CompareByClub)
    End Sub

    Public Shadows Sub SortByNrAppariements()
        Me.Sort(JoueurPapiClass.CompareByCriteresAppariements)
    End Sub

    Public Shadows Sub SortByDepartages()
        Me.Sort(JoueurPapiClass.CompareByDepartage)
    End Sub

    Public Shadows Sub SortByBoards(ByVal rd As Integer)
        Me.Sort(JoueurPapiClass.CompareByBoard(rd))
    End Sub

    Public Shadows Sub SortByPerf()
        Me.Sort(JoueurPapiClass.CompareByPerf())
    End Sub

End Class
