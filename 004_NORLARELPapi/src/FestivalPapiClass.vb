' Manages a festival: a set of tournaments that share one database of players. Parameters are
' loaded and saved by key and feed zClassementIndividuel, which CalculerPoints passes to every
' player. Create builds the database, then the INFO, JOUEUR and TOURNOI tables, and the Update
' methods add columns to older tables. Ajouter registers a tournament file by reading its name
' from that file's own INFO table. LoadJoueurs and LoadTournois must fill the collections before
' SupprimerTournoi, ListeClassement or CalculerPoints can work on them. Option Compare Text makes
' string "=" comparisons in this file case-insensitive.
Option Compare Text
Option Explicit On
Option Strict On

Public Class FestivalPapiClass
    Inherits ManifestationPapiClass

    ''' <summary>
    ''' Sets how many Trn pairs of points and place columns CreateTbJoueurs adds. With 24, that is
    ''' Trn01Pts through Trn24Place, 48 columns. Changing the value does not alter a table that
    ''' already exists.
    ''' </summary>
    Public Shared TOURNOI_MAX As Integer = 24

#Region " TOURNOIS "

    Private zTournois As InfoTournoisCollection
    Public Property Tournois() As InfoTournoisCollection
        Get
            Return zTournois
        End Get
        Set(ByVal value As InfoTournoisCollection)
            zTournois = value
        End Set
    End Property

    ''' <summary>
    ''' Stays Festival until LoadAllParametres reads "Genre".
    ''' </summary>
    Private zFestivalType As FestivalTypesEnum = FestivalTypesEnum.Festival
    Public Property FestivalType() As FestivalTypesEnum
        Get
            Return zFestivalType
        End Get
        Set(ByVal value As FestivalTypesEnum)
            zFestivalType = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Runs the base load first, then reads this class's own keys.
    ''' </summary>
    Protected Overrides Sub LoadAllParametres()
        Call MyBase.LoadAllParametres()

        '----------------------
        ' Classement Social
        If Me("Genre") = "Festival" Then
            zFestivalType = FestivalTypesEnum.Festival
        Else
            zFestivalType = FestivalTypesEnum.GrandPrix
        End If

        ' The method is stored by its key, as the club and league methods are.
        Me.zClassementIndividuel.Methode = PapiTools.ClassementsMethodes(Me("ClassementIndividuelMethode")).Index
        Me.zClassementIndividuel.PlaceMaxi = Me.GetNumericInfo("ClassementIndividuelPlaceMaxi")
        Me.zClassementIndividuel.NbrTournois = Me.GetNumericInfo("ClassementIndividuelNbrTournois")
    End Sub

    ''' <summary>
    ''' Mirrors LoadAllParametres. "Genre" is written as the enum name, so Festival round-trips as
    ''' "Festival", and GrandPrix is written as "GrandPrix", which loads back as GrandPrix.
    ''' </summary>
    Protected Overrides Sub SaveAllparametres(ByVal CMD As IDbCommand)
        Call MyBase.SaveAllparametres(CMD)

        '----------------------
        ' Classement Social
        SaveParametre(CMD, "Genre", CType(zFestivalType, System.Enum).ToString())

        SaveParametre(CMD, "ClassementIndividuelMethode", PapiTools.ClassementsMethodes(zClassementIndividuel.Methode).Key)
        Call Me.SaveParametre(CMD, "ClassementIndividuelPlaceMaxi", zClassementIndividuel.PlaceMaxi.ToString())
        Call Me.SaveParametre(CMD, "ClassementIndividuelNbrTournois", zClassementIndividuel.NbrTournois.ToString())

        ' The three bonus parameters are always written as "0", whatever the rule holds.
        Call SaveParametre(CMD, "ClassementIndividuelBonus1", "0")
        Call SaveParametre(CMD, "ClassementIndividuelBonus2", "0")
        Call SaveParametre(CMD, "ClassementIndividuelBonus3", "0")
    End Sub

    ''' <summary>
    ''' Marks both the player collection owner and the manifestation type as Festival. The
    ''' tournament collection is built on the same database object.
    ''' </summary>
    Public Sub New(ByVal db As NORLAREL.Framework.Data.dBClass)
        MyBase.New(db)
        zJoueurs.Proprietaire = ManifestationsTypesEnum.Festival

        zTournois = New InfoTournoisCollection(zDb)

        zManifestationType = ManifestationsTypesEnum.Festival
    End Sub
    ''' <summary>
    ''' The database must exist before any table is created in it. The INFO table comes first among
    ''' the tables.
    ''' </summary>
    Public Sub Create()
        Call Me.CreateDatabase()
        Call Me.CreateTbInfos()
        Call Me.CreateTbJoueurs()
        Call Me.CreateTbTournois()
    End Sub
    Public Sub CreateTbJoueurs()
        zDb.Open()
        Dim CMD As IDbCommand = zDb.GetCommand(String.Empty)

        Try
            '----------------------------
            ' CREATION DE LA TABLE JOUEUR
            CMD.CommandText = "CREATE TABLE JOUEUR ([Ref] INT IDENTITY(1,1), [RefNORLAREL] INT, [Nr] SMALLINT, [NrNORLAREL] CHAR(6), [Nom] VARCHAR(20), [Prenom] VARCHAR(20), [Sexe] VARCHAR(1), [NeLe] DATE, [Cat] VARCHAR(4), [Elo] SMALLINT, [Rapide] SMALLINT, [Blitz] SMALLINT, [Federation] VARCHAR(3), [ClubRef] INT, [Club] VARCHAR(80), [Ligue] VARCHAR(3), [Fide] VARCHAR(1), [RapideFide] VARCHAR(1), [BlitzFide] VARCHAR(1), [FideCode] VARCHAR(10), [FideTitre] VARCHAR(2), [AffType] VARCHAR(1), [Pointe] BIT, [InscriptionRegle] SMALLINT, [InscriptionDu] SMALLINT, [InscriptionDate] DATE, [Adresse] VARCHAR(96), [CP] VARCHAR(36), [Tel] VARCHAR(10), [EMail] VARCHAR(50), [Commentaire] VARCHAR(255), [Pts] SMALLINT, [PtA] SMALLINT, [Place] SMALLINT,[Perf] SMALLINT, [Fixe] SMALLINT, [TournoiRef] INT, [TournoiDemande] INT"
            For i As Integer = 1 To TOURNOI_MAX
                CMD.CommandText &= ", [Trn" & i.ToString("00") & "Pts] SMALLINT, [Trn" & i.ToString("00") & "Place] SMALLINT"
            Next
            CMD.CommandText &= ")"
            CMD.ExecuteNonQuery()
            ' Ref, the identity column, becomes the primary key through this index.
            CMD.CommandText = "CREATE INDEX Ref ON JOUEUR (Ref) WITH PRIMARY" : CMD.ExecuteNonQuery()
            ' Nr, RefNORLAREL, NrNORLAREL and FideCode are unique indexes, so inserting a duplicate
            ' value in any of them fails.
            CMD.CommandText = "CREATE UNIQUE INDEX Nr ON JOUEUR (Nr)" : CMD.ExecuteNonQuery()
            CMD.CommandText = "CREATE UNIQUE INDEX RefNORLAREL ON JOUEUR (RefNORLAREL)" : CMD.ExecuteNonQuery()
            CMD.CommandText = "CREATE UNIQUE INDEX NrNORLAREL ON JOUEUR (NrNORLAREL)" : CMD.ExecuteNonQuery()
            CMD.CommandText = "CREATE UNIQUE INDEX FideCode ON JOUEUR (FideCode)" : CMD.ExecuteNonQuery()

            CMD.CommandText = "CREATE INDEX Nom ON JOUEUR (Nom, Prenom)" : CMD.ExecuteNonQuery()
            CMD.CommandText = "CREATE INDEX Elo ON JOUEUR (Elo DESC)" : CMD.ExecuteNonQuery()
            CMD.CommandText = "CREATE INDEX Rapide ON JOUEUR (Rapide DESC)" : CMD.ExecuteNonQuery()
        Catch ex As Exception
            Throw New Exception("Erreur lors de la création de la table des Joueurs")
        Finally
            ' Runs whether or not creation succeeded, so the command is released and the
            ' connection closed in every case.
            CMD.Dispose()
            zDb.Close()
        End Try
    End Sub
    Public Sub CreateTbTournois()
        zDb.Open()
        Dim CMD As IDbCommand = zDb.GetCommand(String.Empty)

        Try
            '----------------------------
            ' CREATION DE LA TABLE TOURNOI
            CMD.CommandText = "CREATE TABLE TOURNOI ([Ref] INT IDENTITY(1,1), [Nom] VARCHAR(50), [Path] VARCHAR(255), [Abreviation] VARCHAR(8))"
            CMD.ExecuteNonQuery()
            CMD.CommandText = "CREATE INDEX Ref ON TOURNOI (Ref) WITH PRIMARY"
            CMD.ExecuteNonQuery()

        Catch ex As Exception
            Throw New Exception("Erreur lors de la création de la table des Tournois")
        Finally
            CMD.Dispose()
            zDb.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Each ALTER fails if its column already exists. This applies only to a JOUEUR table that
    ''' lacks FIXE, EMail and PtF. The first failure stops the remaining steps, so neither the
    ''' stored version nor the in-memory Version changes.
    ''' </summary>
    Public Sub UpdateTbJoueur(ByVal newVersion As String)
        zDb.Open()
        Dim CMD As IDbCommand = zDb.GetCommand(String.Empty)
        Try
            '----------------------------
            ' UPDATE DE LA TABLE JOUEUR
            CMD.CommandText = "ALTER TABLE JOUEUR ADD COLUMN [FIXE] SMALLINT" : CMD.ExecuteNonQuery()
            CMD.CommandText = "ALTER TABLE JOUEUR ADD COLUMN [EMail] VARCHAR(50)" : CMD.ExecuteNonQuery()
            CMD.CommandText = "ALTER TABLE JOUEUR ADD COLUMN [PtF] SMALLINT" : CMD.ExecuteNonQuery()
            ' Cuts every category to its first 3 characters.
            CMD.CommandText = "UPDATE JOUEUR SET [Cat] = left([Cat],3)" : CMD.ExecuteNonQuery()

            ' Single quotes in the version are doubled to keep the SQL literal intact.
            CMD.CommandText = "UPDATE INFO SET [Value] = '" & Replace(newVersion, "'", "''") & "' WHERE [Variable] = 'Version'" : CMD.ExecuteNonQuery()

            ' The in-memory version changes only after every statement has succeeded.
            Call Me.Version.SetFromString(newVersion)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        Finally
            zDb.Close()
            CMD.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Adds the Abreviation column, then fills it for every existing row from the file name in
    ''' Path.
    ''' </summary>
    Public Sub UpdateTbTournoi()
        zDb.Open()
        Dim CMD As IDbCommand = zDb.GetCommand(String.Empty)
        ' The reader keeps CMD busy, so each update goes through a command of its own.
        Dim CMDMaj As IDbCommand = zDb.GetCommand(String.Empty)
        Try
            '----------------------------
            ' UPDATE DE LA TABLE TOURNOI
            CMD.CommandText = "ALTER TABLE TOURNOI ADD COLUMN [Abreviation] VARCHAR(8)"
            CMD.ExecuteNonQuery()

            CMD.CommandText = "SELECT Ref, Path FROM TOURNOI"
            Dim dR As New NORLAREL.Framework.Data.DataReaderClass(CMD.ExecuteReader)
            Dim tournoiRef As Integer
            Dim tournoiPath As String
            While dR.Read()
                tournoiRef = dR.GetInt32("Ref")
                tournoiPath = dR.GetString("path")

                ' Keeps the last 8 characters of the file name. For example, "Tournoi_Blitz.papi"
                ' gives "Tournoi_Blitz", 13 characters, and Substring(5, 8) gives "oi_Blitz". The
                ' InfoTournoiClass constructor instead keeps the first 8.
                tournoiPath = System.IO.Path.GetFileNameWithoutExtension(tournoiPath)
                If tournoiPath.Length > 8 Then
                    tournoiPath = tournoiPath.Substring(tournoiPath.Length - 8, 8)
                End If

                CMDMaj.CommandText = "UPDATE TOURNOI SET Abreviation='" & tournoiPath.Replace("'", "''") & "' WHERE Ref=" & tournoiRef.ToString()
                CMDMaj.ExecuteNonQuery()
            End While

        Catch ex As Exception
            Throw New Exception(ex.Message)
        Finally
            zDb.Close()
            CMD.Dispose()
            CMDMaj.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The individual ranking rule is filled by LoadAllParametres, written by SaveAllparametres and
    ''' handed to every player in CalculerPoints.
    ''' </summary>
    Private zClassementIndividuel As New TeamRuleClass(ClassementTypeEnum.Individuel)
    Public ReadOnly Property ClassementIndividuel() As TeamRuleClass
        Get
            Return zClassementIndividuel
        End Get
    End Property

#Region " Gestion des Tournois "


    ''' <summary>
    ''' Refuses to delete a tournament that any loaded player is assigned to or has requested. The
    ''' check runs on the in-memory players, so LoadJoueurs must have filled zJoueurs first.
    ''' </summary>
    Public Sub SupprimerTournoi(ByVal tournoiId As Integer)
        Try
            For Each Joueur As JoueurPapiClass In zJoueurs
                If Joueur.TournoiAttribue = tournoiId Or Joueur.TournoiDemande = tournoiId Then
                    Throw New System.Exception("Impossible de supprimer un Tournoi qui a des joueurs")
                End If
            Next

            zDb.Open()
            Dim CMD As New NORLAREL.Framework.Data.DbCommandClass(zDb)
            CMD.ExecuteSQL("DELETE FROM TOURNOI WHERE Ref=" & tournoiId.ToString)
        Catch ex As Exception
            Throw New System.Exception(ex.Message)
        Finally
            ' The connection is closed only if it was opened. The refusal can be thrown before
            ' Open is reached.
            If zDb.State <> ConnectionState.Closed Then zDb.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Resolves a relative path against the folder of the festival database, opens that tournament
    ''' file and reads its name from the file's INFO table. It then inserts a TOURNOI row that keeps
    ''' the path as given, so a relative path stays relative.
    ''' </summary>
    Public Sub Ajouter(ByVal tournoi As InfoTournoiClass)
        Dim CMD As NORLAREL.Framework.Data.DbCommandClass
        Dim path As String = tournoi.Path
        If Not System.IO.Path.IsPathRooted(tournoi.Path) Then
            path = System.IO.Path.GetDirectoryName(zDb.Server) & "\" & tournoi.Path
        End If
        Dim db As New NORLAREL.Framework.Data.dBClass(Framework.Data.ProvidersEnum.Access, path, String.Empty, String.Empty, String.Empty, 5)
        Dim dR As New NORLAREL.Framework.Data.DataReaderClass(db, "SELECT [Value] FROM INFO WHERE Variable='Nom'")
        Try
            ' A tournament file without a "Nom" row in INFO is rejected.
            If Not dR.Read() Then Throw New System.Exception("Problème lors de l'accès au tournoi")

            tournoi.Nom = dR.GetString("Value")

            Dim sql As String

            sql = "INSERT INTO TOURNOI ("
            sql &= "Path, "
            sql &= "Nom, "
            sql &= "Abreviation) "
            sql &= "VALUES ("

            sql &= "'" & tournoi.Path.Replace("'", "''") & "', "
            sql &= "'" & tournoi.Nom.Replace("'", "''") & "', "
            ' Abreviation must be set before the call; its Replace is called directly.
            sql &= "'" & tournoi.Abreviation.Replace("'", "''") & "')"

            CMD = New NORLAREL.Framework.Data.DbCommandClass(zDb)
            ' Opens the festival connection only if it is not already open.
            If zDb.State <> ConnectionState.Open Then zDb.Open()
            CMD.ExecuteSQL(sql)
        Catch ex As Exception
            Throw New System.Exception(ex.Message)
        Finally
            ' Closes the reader and the tournament database, then the festival connection if it is
            ' open, on success and on failure alike.
            dR.Close() : dR = Nothing
            CMD = Nothing
            db.Close()
            db = Nothing
            If zDb.State <> ConnectionState.Closed Then zDb.Close()
        End Try
    End Sub

#End Region

#Region " Liste "

    ''' <summary>
    ''' Overwrites Cl.html in the base path using the system's default encoding, with players in the
    ''' order of zJoueurs. It then opens the page with the program associated with the file.
    ''' </summary>
    Public Sub ListeClassement()
        Dim myPage As String = Me.GetBasePath() & "Cl.html"
        Dim sW As New System.IO.StreamWriter(myPage, False, System.Text.Encoding.Default)

        Call sW.WriteLine(EnTetePage())
        Call sW.WriteLine("<div align=center>")
        Call sW.WriteLine("<table width=" & ManifestationPapiClass.LargeurPage.ToString() & " cellpadding=2 cellspacing=0 style=border-collapse:collapse;>")

        '-----------------
        ' Nom de la Page
        Call sW.WriteLine(" <tr class=papi_titre>")
        Call sW.WriteLine("  <td colspan=10 align=center>" & Me.Nom.ToString & "<br />Classement Général</td>")
        Call sW.WriteLine(" </tr>")

        Dim i As Integer = 0
        For Each Joueur As JoueurPapiClass In zJoueurs
            ' At each break, a title row is written only when the break has a description. A
            ' column header row is written at every break.
            If Joueur.IsDebutRupture Then
                If Joueur.GetRuptureDescription <> String.Empty Then   '--- Reinitialisation des Lignes Grisees
                    ' The row counter restarts at each titled break.
                    i = 0
                    Call sW.WriteLine(" <tr class=papi_titre>")
                    Call sW.WriteLine("  <td colspan=10 align=center>" & Joueur.GetRuptureDescription & "</td>")
                    Call sW.WriteLine(" </tr>")
                End If

                Call sW.WriteLine(" <tr class=papi_liste_t>")
                Call sW.WriteLine("  <td class=papi_r>Pl</td>")
                Call sW.WriteLine("  <td class=papi_r>&nbsp;</td>")
                Call sW.WriteLine("  <td class=papi_l>Nom</td>")
                Call sW.WriteLine("  <td class=papi_r>" & NORLAREL.Basic.Tools.ElosTypes(zEloType).Texte & "</td>")
                Call sW.WriteLine("  <td class=papi_c>Cat.</td>")
                Call sW.WriteLine("  <td class=papi_c>Fede</td>")
                Call sW.WriteLine("  <td class=papi_c>Ligue</td>")
                Call sW.WriteLine("  <td class=papi_l>Club</td>")
                Call sW.WriteLine("  <td class=papi_r>Pts</td>")
                Call sW.WriteLine("  <td class=papi_c>Nbr</td>")
                Call sW.WriteLine(" </tr>")
            End If

            Call sW.WriteLine(" <tr class=papi_liste_" & Joueur.GetLineColor(ManifestationPapiClass.LignesGrisees) & ">")
            Call sW.WriteLine("  <td class=papi_r>" & Joueur.GetNr.ToString() & "</td>")
            Call sW.WriteLine("  <td class=papi_r>" & Joueur.GetoTitre.ToHtml & "</td>")
            Call sW.WriteLine("  <td class=papi_l><b>" & Joueur.NomComplet & "</b></td>")
            Call sW.WriteLine("  <td class=papi_r>" & Joueur.GetRating.Description & "</td>")
            Call sW.WriteLine("  <td class=papi_c>" & Joueur.GetCatAndSexe() & "</td>")
            Call sW.WriteLine("  <td class=papi_c>" & Joueur.GetoFederation.Key & "</td>")
            Call sW.WriteLine("  <td class=papi_c>" & Joueur.GetClub.Ligue & "</td>")
            Call sW.WriteLine("  <td class=papi_l>" & Joueur.GetClub.GetShortName(40) & "</td>")
            Call sW.WriteLine("  <td class=papi_r><b>" & Joueur.GetPtsHtml() & "</b></td>")
            Call sW.WriteLine("  <td class=papi_c>" & Joueur.GetFestivalTournoisJoues.ToString() & "</td>")

            If ManifestationPapiClass.AvecPerf Then
                ' When AvecPerf is set, the performance is added as an extra cell, rounded with no
                ' decimals.
                Call sW.WriteLine("  <td class=papi_c>" & Joueur.NORLARELPerf.ToString("0") & "</td>")
            End If
            Call sW.WriteLine(" </tr>")

            i += 1
        Next

        Call sW.WriteLine("</table>")
        Call sW.WriteLine("</div>")
        Call sW.WriteLine(PiedPage())
        sW.Close()
        Process.Start(myPage)
    End Sub
#End Region


#Region " JOUEURS "

    ''' <summary>
    ''' Clears the collection first so players are not loaded twice. Elo bands are computed after
    ''' the load, so they cover every player.
    ''' </summary>
    Public Sub LoadJoueurs()
        zJoueurs.Clear()
        zJoueurs.LoadAll()
        CalculerTranchesElo()
    End Sub

#End Region

#Region " TOURNOIS "

    ''' <summary>
    ''' Clears the collection before loading, so rows are not duplicated.
    ''' </summary>
    Public Sub LoadTournois()
        zTournois.Clear()
        zTournois.LoadAll()
    End Sub

#End Region

#Region " CALCUL DES POINTS "

    ''' <summary>
    ''' Every player is scored with the same rule, so LoadJoueurs and the parameter load must both
    ''' have run first.
    ''' </summary>
    Public Sub CalculerPoints()
        For Each Joueur As JoueurPapiClass In zJoueurs
            Call Joueur.CalculerPointsFestival(zClassementIndividuel)
        Next
    End Sub

#End Region

End Class
