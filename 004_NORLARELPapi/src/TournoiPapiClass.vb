' Manages one tournament stored in a database. It builds and upgrades the player (JOUEUR) and
' result (RES) tables, saves and loads tournament settings as name/value rows, and resets or
' copies round pairings with SQL on columns named RdNNCl, RdNNAdv and RdNNRes. It runs Swiss and
' Berger pairings and writes HTML lists, rating reports and PGN files from the in-memory players.
' Most database methods open zdb, run their commands and close it in a Finally, so each call
' stands alone. Player Ref 1 is the exempt row that Create inserts, and the round-level SQL treats
' it specially. Option Compare Text makes every string "=" and "<>" in this class ignore case,
' including the Genre test and the group-change test in CalculerProtection.
Option Compare Text

#Region " Options "

Option Strict On
Option Explicit On

#End Region


Imports NORLAREL.Basic
Imports NORLAREL.Basic.PairingColor
Imports NORLAREL.Framework

Public Class TournoiPapiClass
    Inherits ManifestationPapiClass

#Region " Constructeurs "

    ''' <summary>
    ''' Builds a new tournament file in a fixed order: the database, the info table, the players
    ''' table, the results table, then the exempt row. The exempt insert comes last because it
    ''' writes into JOUEUR, and any step that throws stops every step after it.
    ''' </summary>
    Public Sub Create()
        CreateDatabase()
        CreateTbInfos()
        CreateTbJoueurs()
        CreateTbResults()
        EcrireExempt()
    End Sub

    ''' <summary>
    ''' The CREATE TABLE text is built in two parts: the fixed player columns, then three columns
    ''' per round appended by the loop. Any failure, in the table or in any index, is rethrown as
    ''' one exception with a fixed message, so the provider's own message is not kept. The Finally
    ''' still disposes the command and closes zdb.
    ''' </summary>
    Private Sub CreateTbJoueurs()

        zdb.Open()

        Dim cmd As IDbCommand = zdb.GetCommand(String.Empty)

        Try

            ' The string is left without its closing parenthesis because the round columns are
            ' appended after it and the ")" is added once the loop ends. Flotteur is sized 24,
            ' matching the 24 rounds of columns added below.
            cmd.CommandText = "CREATE TABLE JOUEUR " _
            & "([Ref] INT IDENTITY(1,1), " _
            & "[RefNORLAREL] INT, " _
            & "[Nr] SMALLINT, " _
            & "[NrNORLAREL] CHAR(6), " _
            & "[Nom] VARCHAR(20), " _
            & "[Prenom] VARCHAR(20), " _
            & "[Sexe] VARCHAR(1), " _
            & "[NeLe] DATE, " _
            & "[Cat] VARCHAR(4), " _
            & "[Elo] SMALLINT, " _
            & "[Rapide] SMALLINT, " _
            & "[Blitz] SMALLINT, " _
            & "[Federation] VARCHAR(3), " _
            & "[ClubRef] INT, " _
            & "[Club] VARCHAR(80), " _
            & "[Ligue] VARCHAR(3), " _
            & "[Fide] VARCHAR(1), " _
            & "[RapideFide] VARCHAR(1), " _
            & "[BlitzFide] VARCHAR(1), " _
            & "[FideCode] VARCHAR(10), " _
            & "[FideTitre] VARCHAR(2), " _
            & "[AffType] VARCHAR(1), " _
            & "[Pointe] BIT, " _
            & "[InscriptionRegle] SMALLINT, " _
            & "[InscriptionDu] SMALLINT, " _
            & "[Adresse] VARCHAR(96), " _
            & "[CP] VARCHAR(36), " _
            & "[Tel] VARCHAR(10), " _
            & "[EMail] VARCHAR(50), " _
            & "[Commentaire] VARCHAR(255), " _
            & "[Pts] SMALLINT, " _
            & "[PtA] SMALLINT, " _
            & "[PtF] SMALLINT, " _
            & "[Dep1] REAL, " _
            & "[Dep2] REAL, " _
            & "[Dep3] REAL," _
            & "[Place] SMALLINT, " _
            & "[Perf] SMALLINT, " _
            & "[Board] SMALLINT, " _
            & "[Fixe] SMALLINT," _
            & "[Flotteur] VARCHAR(" & 24 & ")"

            ' For z = 7 the loop appends ",[Rd07Cl] VARCHAR(1), [Rd07Adv] SMALLINT, [Rd07Res]
            ' TINYINT". The "00" format keeps every name at two digits, so Desapparier,
            ' DupliquerRonde and UpdateTbJoueur can rebuild the same names from a round number.
            For z As Integer = 1 To 24
                cmd.CommandText = cmd.CommandText _
                & ",[Rd" & z.ToString("00") & "Cl] VARCHAR(1), " _
                & "[Rd" & z.ToString("00") & "Adv] SMALLINT, " _
                & "[Rd" & z.ToString("00") & "Res] TINYINT"
            Next

            cmd.CommandText = cmd.CommandText & ")"

            cmd.ExecuteNonQuery()

            ' The indexes run as separate statements after the table exists, so a failing index
            ' leaves the table in place and skips every index after it.
            cmd.CommandText = "CREATE INDEX Ref ON JOUEUR (Ref) WITH PRIMARY"
            cmd.ExecuteNonQuery()

            cmd.CommandText = "CREATE UNIQUE INDEX Nr ON JOUEUR (Nr)"
            cmd.ExecuteNonQuery()

            cmd.CommandText = "CREATE UNIQUE INDEX RefNORLAREL ON JOUEUR (RefNORLAREL)"
            cmd.ExecuteNonQuery()

            cmd.CommandText = "CREATE UNIQUE INDEX NrNORLAREL ON JOUEUR (NrNORLAREL)"
            cmd.ExecuteNonQuery()

            cmd.CommandText = "CREATE UNIQUE INDEX FideCode ON JOUEUR (FideCode)"
            cmd.ExecuteNonQuery()

            ' One unique index per round on the opponent column, named like the column itself
            ' (Rd01Adv to Rd24Adv). UpdateTbJoueur creates the same names for rounds 16 to 24.
            For z As Integer = 1 To 24
                cmd.CommandText = "CREATE UNIQUE INDEX " & "Rd" & z.ToString("00") & "Adv ON JOUEUR (Rd" & z.ToString("00") & "Adv)"
                cmd.ExecuteNonQuery()
            Next

            cmd.CommandText = "CREATE INDEX Nom ON JOUEUR (Nom, Prenom)"
            cmd.ExecuteNonQuery()

            cmd.CommandText = "CREATE INDEX Elo ON JOUEUR (Elo DESC)"
            cmd.ExecuteNonQuery()

            cmd.CommandText = "CREATE INDEX Rapide ON JOUEUR (Rapide DESC)"
            cmd.ExecuteNonQuery()

        Catch ex As Exception

            Throw New Exception("Erreur lors de la création de la table des Joueurs")

        Finally

            cmd.Dispose()
            zdb.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Fills RES with one row per entry of aSymboles and uses the array position as Ref, so the
    ''' rows are numbered 0 to 6; for example Ref 3 gets " 1-0 ". Each text is exactly five
    ''' characters to fit VARCHAR(5). A new symbol has to be appended at the end so that existing
    ''' Ref numbers keep their text.
    ''' </summary>
    Private Sub CreateTbResults()

        Dim aSymboles() As String = {"     ", " 0-1 ", " 1/2 ", " 1-0 ", " F-1 ", " F-F ", " 1-F "}

        zdb.Open()
        Dim cmd As IDbCommand = zdb.GetCommand(String.Empty)

        Try

            cmd.CommandText = "CREATE TABLE RES ([Ref] INT, [Str] VARCHAR(5))"
            cmd.ExecuteNonQuery()

            cmd.CommandText = "CREATE INDEX Ref ON RES (Ref) WITH PRIMARY"
            cmd.ExecuteNonQuery()

            For y As Integer = aSymboles.GetLowerBound(0) To aSymboles.GetUpperBound(0)
                ' The symbol text is placed directly inside quotes in the SQL, which works because
                ' none of the symbols contains a single quote.
                cmd.CommandText = "INSERT INTO RES ([Ref], [Str]) VALUES (" & y & ", '" & aSymboles(y) & "')"
                cmd.ExecuteNonQuery()
            Next

        Catch ex As Exception

            Throw New Exception("Erreur lors de la création de la table des Résultats")

        Finally

            cmd.Dispose()
            zdb.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Upgrades an existing JOUEUR table in place and records newVersion both in the INFO table and
    ''' in Version. Nearly every statement has its own Try with an empty Catch, so a step that
    ''' fails, for instance because the column or index already exists, is skipped and the upgrade
    ''' goes on. This lets the same method run on files that are at different stages of the schema.
    ''' </summary>
    Public Sub UpdateTbJoueur(ByVal newVersion As String)

        ' Single quotes are doubled because the version text is concatenated into the two UPDATE
        ' INFO statements. A Nothing argument becomes an empty string, so Replace is never called
        ' on Nothing.
        Dim safeVersion As String = If(newVersion, String.Empty).Replace("'", "''")

        zdb.Open()
        Dim cmd As IDbCommand = zdb.GetCommand(String.Empty)

        ' These five statements share one Try. If the first ALTER fails, for example because Blitz
        ' already exists, the other four are skipped, including the Blitz copy and the first
        ' version write. The version is written again further down in its own Try.
        Try

            cmd.CommandText = "ALTER TABLE JOUEUR ADD COLUMN [Blitz] SMALLINT"
            cmd.ExecuteNonQuery()

            cmd.CommandText = "ALTER TABLE JOUEUR ADD COLUMN [RapideFide] VARCHAR(1)"
            cmd.ExecuteNonQuery()

            cmd.CommandText = "ALTER TABLE JOUEUR ADD COLUMN [BlitzFide] VARCHAR(1)"
            cmd.ExecuteNonQuery()

            ' The new speed flags start at 'N', and Blitz takes each player's current Rapide
            ' value, so existing players get a Blitz rating during the upgrade.
            cmd.CommandText = "UPDATE JOUEUR SET [RapideFide]='N', [BlitzFide]='N', [Blitz]=[Rapide]"
            cmd.ExecuteNonQuery()

            cmd.CommandText = "UPDATE INFO SET [Value] = '" & safeVersion & "' WHERE [Variable] = 'Version'"
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        ' Each round from 16 to 24 adds its three columns inside its own Try, so a round that
        ' already has them does not stop the later rounds. Within one round, a failing Cl column
        ' skips that round's Adv and Res columns.
        For z As Integer = 16 To 24

            Try

                cmd.CommandText = "ALTER TABLE JOUEUR ADD COLUMN [" & "Rd" & z.ToString("00") & "Cl] VARCHAR(1)"
                cmd.ExecuteNonQuery()

                cmd.CommandText = "ALTER TABLE JOUEUR ADD COLUMN [" & "Rd" & z.ToString("00") & "Adv] SMALLINT"
                cmd.ExecuteNonQuery()

                cmd.CommandText = "ALTER TABLE JOUEUR ADD COLUMN [" & "Rd" & z.ToString("00") & "Res] TINYINT"
                cmd.ExecuteNonQuery()

            Catch ex As Exception

            End Try

        Next

        For z As Integer = 16 To 24
            cmd.CommandText = "CREATE UNIQUE INDEX " & "Rd" & z.ToString("00") & "Adv ON JOUEUR (Rd" & z.ToString("00") & "Adv)"
            Try
                cmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        Next

        ' Widens Flotteur to 24 characters, the same size CreateTbJoueurs gives it.
        cmd.CommandText = "ALTER TABLE JOUEUR ALTER COLUMN Flotteur VARCHAR(" & 24 & ")"

        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' Gives rounds 16 to 24 of every player the values Desapparier writes: Cl 'R', Adv Null
        ' and Res 0. Each round appends "..., [RdNNRes] = 0," so the text ends with a comma, which
        ' the Substring below removes; nine rounds make 27 assignments.
        cmd.CommandText = "UPDATE JOUEUR SET"
        For z As Integer = 16 To 24
            cmd.CommandText = cmd.CommandText _
            & " [" & "Rd" & z.ToString("00") & "Cl] = 'R', " _
            & "[" & "Rd" & z.ToString("00") & "Adv] = Null, " _
            & "[" & "Rd" & z.ToString("00") & "Res] = 0,"
        Next

        cmd.CommandText = cmd.CommandText.Substring(0, cmd.CommandText.Length - 1)

        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' A second pass limited to Ref 1, the exempt row, sets Cl 'N' and Res 4 for the new
        ' rounds. It has to run after the update on all rows, which would otherwise overwrite
        ' these values.
        cmd.CommandText = "UPDATE JOUEUR SET"
        For z As Integer = 16 To 24
            cmd.CommandText = cmd.CommandText _
            & " [" & "Rd" & z.ToString("00") & "Cl] = 'N', " _
            & "[" & "Rd" & z.ToString("00") & "Adv] = Null, " _
            & "[" & "Rd" & z.ToString("00") & "Res] = 4,"
        Next

        ' The same trailing comma is removed before the WHERE clause is appended.
        cmd.CommandText = cmd.CommandText.Substring(0, cmd.CommandText.Length - 1) _
        & " WHERE Ref=1"

        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        cmd.CommandText = "ALTER TABLE JOUEUR ADD COLUMN [EMail] VARCHAR(50)"
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        cmd.CommandText = "ALTER TABLE JOUEUR ADD COLUMN [PtF] SMALLINT"
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        cmd.CommandText = "ALTER TABLE JOUEUR ADD COLUMN [Fixe] SMALLINT"
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' Shortens every existing Cat value to its first three characters with the SQL left
        ' function.
        cmd.CommandText = "UPDATE JOUEUR SET [Cat] = left([Cat],3)"
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        cmd.CommandText = "UPDATE INFO SET [Value] = '" & safeVersion & "' WHERE [Variable] = 'Version'"
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' Version receives the original newVersion, not the quote-escaped copy used in the SQL.
        Version.SetFromString(newVersion)

        ' Close and Dispose are not in a Finally; they are reached because every database
        ' statement above catches its own errors.
        zdb.Close()
        cmd.Dispose()

    End Sub

    ''' <summary>
    ''' For a rapid (R) or blitz (B) tournament, copies each Fide-flagged player's Elo into the
    ''' Rapide or Blitz rating and marks that rating 'F'. Rows already marked 'F' for that speed are
    ''' not matched, so a second run changes nothing more. Rows whose speed flag is Null are not
    ''' matched either, because Null &lt;&gt; 'F' is not true in SQL. Any other EloType returns
    ''' before the connection is opened, and errors are rethrown with only their message.
    ''' </summary>
    Public Sub MaJRapideNationalParFidelent()

        Dim SqlRapide As String = String.Empty
        Select Case EloType
            Case Elo.ElosTypesEnum.R : SqlRapide = "UPDATE JOUEUR SET " _
            & "[Rapide]=[Elo]," _
            & "[RapideFide]='F' " _
            & "WHERE [Fide]='F' AND [RapideFide] <> 'F'"

            Case Elo.ElosTypesEnum.B : SqlRapide = "UPDATE JOUEUR SET " _
            & "[Blitz]=[Elo]," _
            & "[BlitzFide]='F' " _
            & "WHERE [Fide]='F' AND [BlitzFide] <> 'F'"

            Case Else
                Exit Sub
        End Select

        zdb.Open()
        Dim cmd As IDbCommand = zdb.GetCommand(String.Empty)
        cmd.CommandText = SqlRapide
        Try

            cmd.ExecuteNonQuery()

        Catch ex As Exception

            Throw New System.Exception(ex.Message)

        Finally

            cmd.Dispose()
            zdb.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Inserts a player built with the value 1 and named EXEMPT through JoueurPapiClass.DbInsert.
    ''' The round SQL in this class treats Ref 1 as this row: DupliquerRonde leaves it out and
    ''' UpdateTbJoueur gives it its own round values.
    ''' </summary>
    Public Sub EcrireExempt()

        Dim j As New JoueurPapiClass(zdb, 1, ManifestationsTypesEnum.Tournoi)
        j.Nom = "EXEMPT"
        j.DbInsert(False)

    End Sub

    ''' <summary>
    ''' Clears one round for every player with a single UPDATE that sets color 'R', no opponent and
    ''' result 0. Rows whose color for that round is 'F' keep their values, and so do rows whose
    ''' color is Null, because Null &lt;&gt; 'F' is not true in SQL. For rd = 5 the columns are
    ''' Rd05Cl, Rd05Adv and Rd05Res. rd has to be between 1 and 24; otherwise the columns do not
    ''' exist and the provider's message is rethrown.
    ''' </summary>
    Public Sub Desapparier(ByVal rd As Integer)

        Dim sql As String = "UPDATE JOUEUR SET "
        sql = sql & "Rd" & rd.ToString("00") & "Cl='R', "
        sql = sql & "Rd" & rd.ToString("00") & "Adv=NULL, "
        sql = sql & "Rd" & rd.ToString("00") & "Res=0 "
        sql = sql & "WHERE Rd" & rd.ToString("00") & "Cl<>'F'"

        zdb.Open()
        Dim cmd As IDbCommand = zdb.GetCommand(sql)
        Try

            cmd.ExecuteNonQuery()

        Catch ex As Exception

            Throw New System.Exception(ex.Message)

        Finally

            cmd.Dispose()
            zdb.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Clears all 24 rounds, however many rounds the tournament plays, with one UPDATE and one
    ''' open/close of zdb per round.
    ''' </summary>
    Public Sub DesapparierToutesLesRondes()
        Dim i As Integer
        For i = 1 To 24
            Desapparier(i)
        Next
    End Sub

    ''' <summary>
    ''' Copies the pairings of odd round Rd into round Rd + 1 with the colors swapped; for example,
    ''' Rd = 3 fills Rd04Cl and Rd04Adv from the Rd03 columns. Results are not copied. Both updates
    ''' share one open connection and run in the order shown.
    ''' </summary>
    Public Sub DupliquerRonde(ByVal Rd As Integer)

        If Rd Mod 2 = 0 Then
            Throw New Exception("Impossible de dupliquer une ronde paire")
        End If

        zdb.Open()
        Dim cmd As IDbCommand = zdb.GetCommand(String.Empty)

        Dim sql As String

        Try

            ' First pass: players who had black ('N') in round Rd get white ('B') against the same
            ' opponent in the next round.
            sql = "UPDATE JOUEUR SET "
            sql = sql & "Rd" & (Rd + 1).ToString("00") & "Cl='B'"
            sql = sql & ", Rd" & (Rd + 1).ToString("00") & "Adv=[Rd" & Rd.ToString("00") & "Adv]"

            sql = sql & " WHERE Rd" & Rd.ToString("00") & "Cl='N' AND Ref<>1" ' l'exempt (Ref 1) ne rejoue pas, comme plus bas

            cmd.CommandText = sql
            cmd.ExecuteNonQuery()

            'maintenant on duplique
            sql = "UPDATE JOUEUR SET "
            sql = sql & "Rd" & (Rd + 1).ToString("00") & "Cl='N'"
            sql = sql & ", Rd" & (Rd + 1).ToString("00") & "Adv=[Rd" & Rd.ToString("00") & "Adv]"

            ' The second pass selects rows by their color in round Rd, which the first pass did
            ' not change, so it reaches only the original white players and gives them black.
            ' Players whose opponent was Ref 1 are left out, so no game against the exempt is
            ' copied.
            sql = sql & " WHERE Rd" & Rd.ToString("00") & "Cl='B'" _
            & " AND Rd" & Rd.ToString("00") & "Adv<>1"

            cmd.CommandText = sql
            cmd.ExecuteNonQuery()

        Catch ex As Exception

            Throw New Exception(ex.Message)

        Finally

            cmd.Dispose()
            zdb.Close()

        End Try


    End Sub

#End Region

#Region " Enregistrement des paramètres "

    ''' <summary>
    ''' Writes this class's settings after the base class's settings, each as a name/value pair
    ''' through SaveParametre on the caller's command. Enumerated settings are stored as text keys
    ''' from PapiTools tables rather than as numbers, and LoadAllParametres looks them up by the
    ''' same keys, so names must stay the same in both methods. Club and league names have their
    ''' single quotes doubled before saving.
    ''' </summary>
    Protected Overrides Sub SaveAllparametres(ByVal CMD As IDbCommand)

        MyBase.SaveAllparametres(CMD)
        SaveParametre(CMD, "Homologation", Homologation.ToDb)
        SaveParametre(CMD, "Arbitre", zArbitre.ToDb)
        SaveParametre(CMD, "Genre", zTournoiType.ToString)
        SaveParametre(CMD, "Pairing", zPairingType.ToString)
        Dim s As String

        Dim cpt As Integer
        ' Tie-breaks are saved as Dep1, Dep2 and Dep3 from array positions 0 to 2, each as its
        ' GetOldPapiKey. LoadAllParametres reads back exactly these three keys.
        For cpt = zDepartages.GetLowerBound(0) To zDepartages.GetUpperBound(0)
            SaveParametre(CMD, "Dep" & (cpt + 1).ToString, PapiTools.Departages(zDepartages(cpt)).GetOldPapiKey)
        Next

        SaveParametre(CMD, "FormatSaisie", zFormatSaisie.ToString)
        SaveParametre(CMD, "Protection", zProtection.ToString)
        SaveParametre(CMD, "RondeActive", zRondeActive.ToString)
        SaveParametre(CMD, "EloBase1", zEloBase(0).ToString)
        SaveParametre(CMD, "EloBase2", zEloBase(1).ToString)
        SaveParametre(CMD, "PrixAttribution", PapiTools.PrixPartages(zPrix.PrixAttribution).Texte)
        SaveParametre(CMD, "PrixSpeciauxCumul", PapiTools.PrixCumuls(zPrix.PrixSpeciauxCumul).Texte)
        SaveParametre(CMD, "PrixEloCumul", PapiTools.PrixCumuls(zPrix.PrixEloCumul).Texte)
        SaveParametre(CMD, "PrixCatCumul", PapiTools.PrixCumuls(zPrix.PrixCatCumul).Texte)
        SaveParametre(CMD, "PrixClubChoisi", zPrix.PrixClubChoisi.Replace("'", "''"))
        SaveParametre(CMD, "PrixLigueChoisie", zPrix.PrixLigueChoisie.Replace("'", "''"))

        Dim sInclureInf As String
        If zPrix.PrixCatInclureInferieur Then
            sInclureInf = "OUI"
        Else
            sInclureInf = "NON"
        End If

        SaveParametre(CMD, "PrixCatInferieur", sInclureInf)

        ' Each prize category saves one entry per place, named by the category's field name
        ' followed by the place number. The loop walks the enum from General to PetitPoussin, so
        ' these categories have to stay contiguous in PrixEnum.
        For etPrix As PrixEnum = PrixEnum.General To PrixEnum.PetitPoussin
            For z As Integer = 1 To zPrix(etPrix).NbrPrix
                s = zPrix(etPrix).GetFieldName & (z).ToString

                SaveParametre(CMD, s, zPrix(etPrix)(z).ToDb)
            Next
        Next

        ' The Elo brackets Elo1 to Elo10 also store their lower and upper rating limits under
        ' their own mini and maxi names.
        For ettPrix As PrixEnum = PrixEnum.Elo1 To PrixEnum.Elo10
            s = zPrix(ettPrix).GetFieldMiniName
            SaveParametre(CMD, s, zPrix(ettPrix).LimiteMini.ToDb)
            s = zPrix(ettPrix).GetFieldMaxiName
            SaveParametre(CMD, s, zPrix(ettPrix).LimiteMaxi.ToDb)
        Next

        ' One date per round for all 24 rounds, under the keys DateRd1 to DateRd24 with no zero
        ' padding, unlike the RdNN column names.
        For z As Integer = 1 To 24
            SaveParametre(CMD, "DateRd" & z.ToString, zRondes(z).RdDate.ToString(""))
        Next

        Dim strsituation As String
        ' The 3-points setting is stored as the text OUI or NON.
        If zVictoire3Points Then
            strsituation = "OUI"
        Else
            strsituation = "NON"
        End If
        SaveParametre(CMD, "DecomptePoints", strsituation)
    End Sub

    ''' <summary>
    ''' Reads back the settings written by SaveAllparametres once the base class has loaded its own,
    ''' turning stored texts into enum values through PapiTools lookups. Any Genre other than
    ''' "Suisse" becomes a round robin. At the end, the points-counting setting rewrites point
    ''' values in Results.
    ''' </summary>
    Protected Overrides Sub LoadAllParametres()
        MyBase.LoadAllParametres()
        zHomologation.SetFromString(Me.GetStringInfo("Homologation"))
        zArbitre.SetFromString(Me.GetStringInfo("Arbitre"))
        If Me.GetStringInfo("Genre") = "Suisse" Then
            zTournoiType = TournoisTypesEnum.Suisse
        Else
            zTournoiType = TournoisTypesEnum.ToutesRondes
        End If
        zPairingType = PapiTools.PairingsPapi(Me.GetStringInfo("Pairing")).Index
        zFormatSaisie = PapiTools.SaisiePapi(Me.GetStringInfo("FormatSaisie")).Index
        zProtection = PapiTools.ProtectionsPairing(Me.GetStringInfo("Protection")).Index
        zEloBase(0) = GetNumericInfo("EloBase1")
        zEloBase(1) = GetNumericInfo("EloBase2")
        zHomologation.SetFromString(Me.GetStringInfo("Homologation"))
        ' A negative stored active round is reset to 0 through the RondeActive property.
        zRondeActive = GetNumericInfo("RondeActive")
        If zRondeActive < 0 Then
            RondeActive = 0
        End If
        Dim cpt As Integer
        Dim position As Integer
        Dim etPrix As PrixEnum
        Dim sKey As String
        Dim Ronde As RondePapiClass
        ' Reads exactly three tie-break keys, Dep1 to Dep3, matching the three slots written on
        ' save.
        For cpt = 0 To 2
            sKey = "Dep" & (cpt + 1).ToString
            zDepartages(cpt) = PapiTools.Departages.FindByOldPapiKey(Me.GetStringInfo(sKey)).Index
        Next

        zPrix.PrixAttribution = PapiTools.PrixPartages.FindByTexte(Me.GetStringInfo("PrixAttribution")).Index
        zPrix.PrixSpeciauxCumul = PapiTools.PrixCumuls.FindByTexte(Me.GetStringInfo("PrixSpeciauxCumul")).Index
        zPrix.PrixEloCumul = PapiTools.PrixCumuls.FindByTexte(Me.GetStringInfo("PrixEloCumul")).Index
        zPrix.PrixCatCumul = PapiTools.PrixCumuls.FindByTexte(Me.GetStringInfo("PrixCatCumul")).Index

        ' Under Option Compare Text this comparison already ignores case, so "oui" and "OUI" both
        ' give True. DecomptePoints is read again further down with the same result.
        If Me.GetStringInfo("PrixCatInferieur").ToUpper = "OUI" Then
            zPrix.PrixCatInclureInferieur = True
        Else
            zPrix.PrixCatInclureInferieur = False
        End If

        If Me.GetStringInfo("DecomptePoints").ToUpper = "OUI" Then
            zVictoire3Points = True
        Else
            zVictoire3Points = False
        End If

        zPrix.PrixClubChoisi = Me.GetStringInfo("PrixClubChoisi")
        zPrix.PrixLigueChoisie = Me.GetStringInfo("PrixLigueChoisie")

        For etPrix = PrixEnum.General To PrixEnum.PetitPoussin
            For position = 1 To zPrix(etPrix).NbrPrix
                sKey = zPrix(etPrix).GetFieldName & (position).ToString
                zPrix(etPrix)(position).GetFromString(Me.GetStringInfo(sKey))
            Next
        Next

        For etPrix = PrixEnum.Elo1 To PrixEnum.Elo10
            sKey = zPrix(etPrix).GetFieldMiniName
            zPrix(etPrix).LimiteMini.GetFromString(Me.GetStringInfo(sKey))

            sKey = zPrix(etPrix).GetFieldMaxiName
            zPrix(etPrix).LimiteMaxi.GetFromString(Me.GetStringInfo(sKey))
        Next

        ' Each round's date is looked up with that round's own number, so a round numbered 7 reads
        ' DateRd7.
        For Each Ronde In zRondes
            sKey = "DateRd" & (Ronde.GetNr).ToString
            Ronde.RdDate.GetFromString(Me.GetStringInfo(sKey))
        Next

        If Me.GetStringInfo("DecomptePoints") = "OUI" Then
            zVictoire3Points = True
        Else
            zVictoire3Points = False
        End If

        ' In 3-points mode a win is worth 6 points and a draw 2, keeping a 3-to-1 ratio between
        ' them. A forfeit win keeps 6 points but only 2 adjusted points, and the exempt gets 2.
        ' Nothing is reset when the flag is off, so the values then are whatever Results already
        ' held.
        If zVictoire3Points Then
            Results(Resultat.ResEnum.PapiNone).PointsAjustes = 2
            Results(Resultat.ResEnum.PapiNulle).Points = 2
            Results(Resultat.ResEnum.PapiNulle).PointsAjustes = 2
            Results(Resultat.ResEnum.PapiGain).Points = 6
            Results(Resultat.ResEnum.PapiGain).PointsAjustes = 6
            Results(Resultat.ResEnum.PapiDefaiteForfait).PointsAjustes = 2
            Results(Resultat.ResEnum.PapiDoubleForfait).PointsAjustes = 2
            Results(Resultat.ResEnum.PapiGainForfait).Points = 6
            Results(Resultat.ResEnum.PapiGainForfait).PointsAjustes = 2
            Results(Resultat.ResEnum.PapiExempt).Points = 2
            Results(Resultat.ResEnum.PapiExempt).PointsAjustes = 2
        End If

    End Sub

    ''' <summary>
    ''' Keeps the active round between 0 and 24 before writing it: a negative value or one above 24
    ''' becomes 0, so 25 is saved as 0, and the field itself is changed too. Any error is replaced
    ''' by a fixed message, and the connection is closed only if it is open.
    ''' </summary>
    Public Sub SaveRondeActive()
        Try

            If zRondeActive < 0 Then
                zRondeActive = 0
            End If

            If zRondeActive > 24 Then
                zRondeActive = 0
            End If

            Dim sSql As String = "UPDATE INFO SET [Value]='" & zRondeActive.ToString & "' WHERE [Variable]='RondeActive'"
            zdb.Open()
            Dim Cmd As IDbCommand = zdb.CreateCommand(sSql)
            Cmd.ExecuteNonQuery()

        Catch ex As Exception

            Throw New Exception("Erreur dans l'écriture des paramètres")

        Finally

            If zdb.State = ConnectionState.Open Then
                zdb.Close()
            End If

        End Try
    End Sub

    ''' <summary>
    ''' Writes the two acceleration thresholds into INFO: EloBase1 from zEloBase(0) and EloBase2
    ''' from zEloBase(1). The numbers go in unquoted, unlike the quoted value written by
    ''' SaveRondeActive. CalculerSeuilAcceleration calls it after setting both values.
    ''' </summary>
    Public Sub SaveEloBase()
        Try

            zdb.Open()
            Dim Cmd As IDbCommand

            Dim sSql As String
            sSql = "UPDATE INFO SET [Value]=" & zEloBase(0).ToString & " WHERE [Variable]='EloBase1'"
            Cmd = zdb.CreateCommand(sSql)
            Cmd.ExecuteNonQuery()

            sSql = "UPDATE INFO SET [Value]=" & zEloBase(1).ToString & " WHERE [Variable]='EloBase2'"
            Cmd = zdb.CreateCommand(sSql)
            Cmd.ExecuteNonQuery()

        Catch ex As Exception

            Throw New Exception("Erreur dans l'écriture des paramètres")

        Finally

            If zdb.State = ConnectionState.Open Then
                zdb.Close()
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Inserts each in-memory player in list order and checks the id that comes back. A player that
    ''' already had an id above 0 must get that same id, or the method throws and the players after
    ''' it are not inserted. A player whose id is 0 or less may receive any new id.
    ''' </summary>
    Public Sub InsertJoueurs()
        Dim j As JoueurPapiClass
        Dim newId As Integer
        For Each j In zJoueurs
            newId = j.DbInsert(False)
            If j.Id > 0 And j.Id <> newId Then
                Throw New Exception("Problème dans l'écriture des Joueurs")
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes the pairings of round rd, in zJoueurs order, into a file named after the round under
    ''' GetBasePath (round 3 gives "03Alpha.html") and opens it. Every paired player gets a row, so
    ''' each game appears twice, once from each side.
    ''' </summary>
    Public Sub ListeAppariementsAlpha(ByVal rd As Integer)

        Dim InfoPair As Integer

        Dim sFilePath As String = GetBasePath & rd.ToString("00") & "Alpha.html"
        Dim res As IO.StreamWriter = New IO.StreamWriter(sFilePath, False, System.Text.Encoding.Default)
        res.WriteLine(EnTetePage(-1))

        Dim j As JoueurPapiClass

        Dim width As String = Math.Abs(LargeurPage).ToString
        If LargeurPage < 0 Then width &= "%"
        res.WriteLine("<div align=center>")
        res.WriteLine("<table width=" & width & " cellpadding=2 cellspacing=0 style=border-collapse:collapse;>")
        res.WriteLine(" <tr class=papi_titre>")
        res.WriteLine("  <td colspan=12 align=center>" & zNom.ToString & "<br />" & "Appariements de la ronde " & rd.ToString & "</td>")
        res.WriteLine(" </tr>")

        ' InfoPair counts every player, paired or not, so the row shading follows list position
        ' rather than the number of printed rows.
        InfoPair = 0

        For Each j In zJoueurs
            Dim Adv As JoueurPapiClass = j.Parties(rd).AdvJr
            If j.Parties(rd).IsApparie Then
                res.WriteLine(" <tr class=papi_small_" & j.GetLineColor(LignesGrisees, InfoPair) & ">")
                res.WriteLine("  <td class=papi_r>" & j.GetoTitre.ToHtml & "</td>")
                res.WriteLine("  <td class=papi_l>" & j.NomComplet & "</td>")
                res.WriteLine("  <td class=papi_r>" & j.GetRating.Description & "</td>")
                res.WriteLine("  <td class=papi_c>" & j.GetoFederation.Key & "</td>")
                res.WriteLine("  <td class=papi_c>" & "[" & j.GetPtsHtml & "]" & "</td>")

                ' An exempt row adds five empty cells so that every row has 12 cells, matching the
                ' title's colspan: five for the player, two for the table and color text, and five
                ' for the opponent.
                If j.Parties(rd).State = PairingStateEnum.Exempt Then
                    res.WriteLine("  <td class=papi_l>" & "<b>" & "est" & "</b>" & "</td>")
                    res.WriteLine("  <td class=papi_l>" & "<b>" & "exempt" & "</b>" & "</td>")
                    For z As Integer = 1 To 5
                        res.WriteLine("  <td class=papi_l>" & "&nbsp;" & "</td>")
                    Next
                Else
                    res.WriteLine("  <td class=papi_l>" & "<b>" & "TABLE " & j.Parties(rd).GetBoardFixe & "</b>" & "</td>")
                    res.WriteLine("  <td class=papi_l>" & "<b>" & "avec les " & j.Parties(rd).GetoCl.ToLongHtml & "</b>" & "</td>")
                    res.WriteLine("  <td class=papi_r>" & Adv.GetoTitre.ToHtml & "</td>")
                    res.WriteLine("  <td class=papi_l>" & Adv.NomComplet & "</td>")
                    res.WriteLine("  <td class=papi_r>" & Adv.GetRating.Description & "</td>")
                    res.WriteLine("  <td class=papi_c>" & Adv.GetoFederation.Key & "</td>")
                    res.WriteLine("  <td class=papi_c>" & "[" & Adv.GetPtsHtml & "]" & "</td>")
                End If
                res.WriteLine(" </tr>")
            End If
            InfoPair = InfoPair + 1
        Next

        res.WriteLine("</table>")
        res.WriteLine("</div>")
        res.WriteLine(PiedPage())

        res.Close()

        ' Process.Start on the file path opens it with the program the system associates with
        ' .html files.
        Process.Start(sFilePath)

    End Sub

    ''' <summary>
    ''' Writes one row per board of round rd, taken from the white player's side so that each game
    ''' appears once; white players without an opponent are skipped. With fileInclude the output is
    ''' an .inc fragment with no page header or footer, and it is not opened. The writer is closed
    ''' in a Finally, so the file is released even if a row fails.
    ''' </summary>
    Public Sub ListeAppariementsParTables(ByVal rd As Integer, Optional ByVal avecInfo As Boolean = False, Optional ByVal fileInclude As Boolean = False, Optional ByVal withTitre As Boolean = True)

        Dim sFilePath As String = GetBasePath & rd.ToString("00") & ".html"
        If fileInclude Then
            sFilePath = GetBasePath & rd.ToString("00") & ".inc"
        End If

        Dim res As IO.StreamWriter = New IO.StreamWriter(sFilePath, False, System.Text.Encoding.Default)
        Try

            ' The extra point columns appear only for an accelerated round. The column count
            ' starts at 8 (board, points, white, rating, result, black, rating, points) and adds 2
            ' for hasPts and 2 for avecInfo, so with both it reaches 12, which is used as the
            ' title colspan.
            Dim hasPts As Boolean = Rondes(rd).IsAcceleree(zPairingType, zNbrRondes)
            Dim nbrCols As Integer
            nbrCols = 8
            If hasPts Then nbrCols = nbrCols + 2
            If avecInfo Then nbrCols = nbrCols + 2

            If Not fileInclude Then res.WriteLine(EnTetePage(-1))

            Dim width As String = Math.Abs(LargeurPage).ToString
            If LargeurPage < 0 Then width &= "%"

            res.WriteLine("<div align=center>")
            res.WriteLine("<table width=" & width & " cellpadding=2 cellspacing=0 style=border-collapse:collapse;>")

            If withTitre Then
                res.WriteLine(" <tr class=papi_titre>")
                Dim appResu As String = "Appariements"
                ' The title reads "Résultats" instead of "Appariements" once the round is
                ' finished.
                If (Rondes(rd).GetRoundState = RondeStateEnum.Termine) Then appResu = "Résultats"
                res.WriteLine("  <td colspan=" & nbrCols.ToString & " align=center>" & zNom.ToString & "<br />" & appResu & " de la ronde " & rd & "</td>")
            End If

            res.WriteLine(" </tr>")
            res.WriteLine(" <tr class=papi_liste_t>")
            res.WriteLine("  <td class=papi_r>Ech.</td>")
            res.WriteLine("  <td class=papi_c>Pts</td>")
            If hasPts Then
                res.WriteLine("  <td class=papi_c>" & "&nbsp;" & "</td>")
            End If
            res.WriteLine("  <td class=papi_l>Blancs</td>")
            res.WriteLine("  <td class=papi_r>" & "&nbsp;" & "</td>")
            If avecInfo Then res.WriteLine("  <td class=papi_c>" & "&nbsp;" & "</td>")
            res.WriteLine("  <td class=papi_c>Res.</td>")
            If avecInfo Then res.WriteLine("  <td class=papi_c>" & "&nbsp;" & "</td>")
            res.WriteLine("  <td class=papi_l>Noirs</td>")
            res.WriteLine("  <td class=papi_r>" & "&nbsp;" & "</td>")

            If hasPts Then
                res.WriteLine("  <td class=papi_c>" & "&nbsp;" & "</td>")
            End If
            res.WriteLine("  <td class=papi_c>Pts</td>")
            res.WriteLine(" </tr>")

            Dim InfoPair As Integer
            Dim j As JoueurPapiClass
            InfoPair = 0
            For Each j In zJoueurs
                Dim Adv As JoueurPapiClass = j.Parties(rd).AdvJr
                ' Only white players with an opponent produce a row, which prints each board once
                ' and keeps Adv from being read when it is Nothing.
                If j.Parties(rd).Cl = PairingsColorEnum.Blanc And (Not Adv Is Nothing) Then
                    res.WriteLine(" <tr class=papi_liste_" & j.GetLineColor(LignesGrisees, InfoPair) & ">")
                    res.WriteLine("  <td class=papi_r>" & j.Parties(rd).GetBoardFixe.ToString & "</td>")
                    res.WriteLine("  <td class=papi_c>" & j.GetPtfHtml & "</td>")
                    If hasPts Then
                        res.WriteLine("  <td class=papi_c>" & "[" & j.GetPtsHtml & "]" & "</td>")
                    End If
                    res.WriteLine("  <td class=papi_l>" & j.NomComplet & "</td>")
                    res.WriteLine("  <td class=papi_r>" & j.GetRating.Description & "</td>")

                    If avecInfo Then
                        res.WriteLine("  <td class=papi_c>" & "[" & j.Federation.ToString & "]" & "</td>")
                    End If

                    res.WriteLine("  <td class=papi_c>" & j.Parties(rd).GetRes.ToHtml & "</td>")

                    If avecInfo Then
                        res.WriteLine("  <td class=papi_c>" & "[" & Adv.Federation.ToString & "]" & "</td>")
                    End If

                    res.WriteLine("  <td class=papi_l>" & Adv.NomComplet & "</td>")
                    res.WriteLine("  <td class=papi_r>" & Adv.GetRating.Description & "</td>")

                    If hasPts Then
                        res.WriteLine("  <td class=papi_c>" & "[" & Adv.GetPtsHtml & "]" & "</td>")
                    End If

                    res.WriteLine("  <td class=papi_c>" & Adv.GetPtfHtml & "</td>")

                    res.WriteLine(" </tr>")
                End If
                InfoPair = InfoPair + 1
            Next

            res.WriteLine("</table>")
            res.WriteLine("</div>")

            If Not fileInclude Then res.WriteLine(PiedPage())

        Finally

            res.Close()

        End Try

        If fileInclude Then Exit Sub
        System.Diagnostics.Process.Start(sFilePath)
    End Sub

    ''' <summary>
    ''' Lists every round from 1 to zNbrRondes in one table, with a header row per round and one row
    ''' per game seen from the white side; exempt pairings are left out. With fileInclude it writes
    ''' "Pairing.inc" without header or footer and does not open it; otherwise it writes and opens
    ''' "Pairings.html".
    ''' </summary>
    Public Sub ListeAppariementsToutesRondes(Optional ByVal fileInclude As Boolean = False, Optional ByVal withTitre As Boolean = True)

        Dim sFilePath As String = GetBasePath & "Pairings.html"
        If fileInclude Then
            sFilePath = GetBasePath & "Pairing.inc"
        End If
        Dim res As IO.StreamWriter = New IO.StreamWriter(sFilePath, False, System.Text.Encoding.Default)

        If Not fileInclude Then res.WriteLine(EnTetePage(-1))

        Dim width As String = Math.Abs(LargeurPage).ToString
        If LargeurPage < 0 Then width &= "%"

        res.WriteLine("<div align=center>")
        res.WriteLine("<table width=" & width & " cellpadding=2 cellspacing=0 style=border-collapse:collapse;>")
        If withTitre Then
            res.WriteLine(" <tr class=papi_titre>")
            res.WriteLine("  <td colspan=3 align=center>" & zNom.ToString & "<br />" & "Appariements" & "</td>")
            res.WriteLine(" </tr>")
        End If

        Dim xRd As Integer

        For xRd = 1 To zNbrRondes
            res.WriteLine(" <tr height=20 class=papi_liste_t>")
            res.WriteLine("  <td colspan=3 align=center>" & "RONDE " & xRd.ToString & "</td>")
            res.WriteLine(" </tr>")
            For Each j As JoueurPapiClass In zJoueurs
                Dim Adv As JoueurPapiClass = j.Parties(xRd).AdvJr
                ' AndAlso skips the exempt test when the color is not white, and Adv is used only
                ' for white, non-exempt rows.
                If j.Parties(xRd).Cl = PairingsColorEnum.Blanc _
                AndAlso j.Parties(xRd).State <> PairingStateEnum.Exempt Then
                    res.WriteLine(" <tr height=20 class=papi_liste_c>")
                    res.WriteLine("  <td class=papi_c width=230>" & j.NomTitre & "</td>")
                    res.WriteLine("  <td class=papi_c width=40>" & j.Parties(xRd).GetRes.ToHtml & "</td>")
                    res.WriteLine("  <td class=papi_c width=230>" & Adv.NomTitre & "</td>")
                    res.WriteLine(" </tr>")
                End If
            Next
        Next

        res.WriteLine("</table>")
        res.WriteLine("</div>")

        If Not fileInclude Then res.WriteLine(PiedPage())

        res.Close()

        If fileInclude Then Exit Sub
        System.Diagnostics.Process.Start(sFilePath)
    End Sub

    ''' <summary>
    ''' Reports the internal state of the last Swiss pairing run, read from the shared
    ''' Pairings.SuisseClass, so its content matches round rd only when it follows the pairing of
    ''' that round. Levels are printed from highest to lowest. Each S1 entry shows its id, its info
    ''' text, its pairing number and its float marks, then its opponents and colors for rounds 1 to
    ''' rd - 1.
    ''' </summary>
    Public Sub ListePairingsInfo(ByVal rd As Integer)
        Dim i As Integer
        Dim Level As Integer
        Dim PositionHalf As String
        Dim j As Integer

        Dim sFilePath As String = GetBasePath & "Info.html"
        Dim res As IO.StreamWriter = New IO.StreamWriter(sFilePath, False, System.Text.Encoding.Default)

        Try

            res.WriteLine(EnTetePage(-1))
            res.WriteLine("<div align=center>")
            res.WriteLine("<p align=center class=papi_titre>" & Nom.ToString & "<br>" & "Informations sur les appariements de la Ronde " & rd.ToString & "</p>")

            For Level = Pairings.SuisseClass.LevelMax To Pairings.SuisseClass.LevelMin Step -1

                Dim sLevel As String = " joueur"
                If Pairings.SuisseClass.Lv(Level).P.S1.Count > 1 Then sLevel = sLevel & "s"
                ' Levels are half points, so level 7 is shown as "3.5 points". The word "joueur"
                ' takes an "s" only when the group has more than one player.
                res.WriteLine("<p class=papi_liste_t>Niveau " & Level & " - " & (Level / 2).ToString("0.0") & " points - " & Pairings.SuisseClass.Lv(Level).P.S1.Count & sLevel & " </p>")

                res.WriteLine("<table border='" & ManifestationPapiClass.BorderSize.ToString() & "' cellpadding='2' cellspacing='0' bordercolor='#000000'>")

                Dim LineColor As String
                i = 0 'S1
                For Each l As Pairings.FicheClass In Pairings.SuisseClass.Lv(Level).P.S1
                    i = i + 1
                    ' Odd rows get the "c" class only when LignesGrisees is on; otherwise every
                    ' row uses "f".
                    If i Mod 2 = 1 And LignesGrisees Then
                        LineColor = "c"
                    Else
                        LineColor = "f"
                    End If

                    res.WriteLine(" <tr class=papi_small_" & LineColor & ">")
                    res.WriteLine("  <td class=papi_r width=15><b>" & l.Id & "</b></td>")
                    res.WriteLine("  <td class=papi_l><b>" & l.Info & "</b></td>")
                    res.WriteLine("  <td class=papi_r width=20>" & l.NrApp & "</td>")

                    ' Two float marks are built, first from FlotteurB6 and then from FlotteurB5,
                    ' each a down arrow, an up arrow or a dot. For example, a down float in B6 and
                    ' none in B5 gives "&darr;.".
                    Select Case l.FlotteurB6
                        Case Pairings.FlotteurType.Down
                            PositionHalf = "&darr;"
                        Case Pairings.FlotteurType.Up
                            PositionHalf = "&uarr;"
                        Case Else
                            PositionHalf = "."

                    End Select

                    Select Case l.FlotteurB5
                        Case Pairings.FlotteurType.Down
                            PositionHalf = PositionHalf & "&darr;"
                        Case Pairings.FlotteurType.Up
                            PositionHalf = PositionHalf & "&uarr;"
                        Case Else
                            PositionHalf = PositionHalf & "."

                    End Select

                    res.WriteLine("  <td class=papi_c width=30>" & PositionHalf & "</td>")

                    ' One cell per earlier round holds the opponent number, or a dot when the
                    ' color that round was neither white nor black.
                    For j = 1 To rd - 1
                        PositionHalf = "  <td class=papi_r width=15>"
                        If l.GetPartie(j).Cl = PairingsColorEnum.Blanc Or l.GetPartie(j).Cl = PairingsColorEnum.Noir Then
                            PositionHalf = PositionHalf & l.GetPartie(j).Adv.ToString
                        Else
                            PositionHalf = PositionHalf & "."
                        End If
                        res.WriteLine(PositionHalf & "</td>")
                    Next

                    res.WriteLine("  <td class=papi_c width=20>" & "&nbsp;" & "</td>")

                    For j = 1 To rd - 1
                        PositionHalf = "  <td class=papi_c width=10>"
                        ' The color letter is the first character of the enum name. It is printed
                        ' only when a color was set and the result does not come after PapiGain in
                        ' ResEnum order; other rounds get a dot.
                        If (l.GetPartie(j).Cl = PairingsColorEnum.Blanc Or l.GetPartie(j).Cl = PairingsColorEnum.Noir) And l.GetPartie(j).Res <= Resultat.ResEnum.PapiGain Then
                            PositionHalf = PositionHalf & l.GetPartie(j).Cl.ToString.Substring(0, 1)
                        Else
                            PositionHalf = PositionHalf & "."
                        End If
                        res.WriteLine(PositionHalf & "</td>")
                    Next

                Next
                res.WriteLine(" </tr>")
                res.WriteLine("</table>")
            Next

            res.WriteLine("</div>")
            res.WriteLine(PiedPage())

        Finally

            res.Close()

        End Try

        System.Diagnostics.Process.Start(sFilePath)
    End Sub

    ''' <summary>
    ''' The header row is repeated at the start of every group (IsDebutRupture), preceded by a
    ''' title row when the group has a description. CHR shows NrNORLAREL instead of the title.
    ''' Flags appear as images only in the include file.
    ''' </summary>
    Public Sub ListeClassement(ByVal rd As Integer, Optional ByVal CHR As Boolean = False, Optional ByVal fileInclude As Boolean = False, Optional ByVal withTitre As Boolean = True)

        Dim i, j As Integer
        Dim NbrInfo As Integer

        Dim sFilePath As String = GetBasePath & "Cl.html"
        If fileInclude Then
            sFilePath = GetBasePath & "Cl.inc"
        End If

        Dim res As IO.StreamWriter = New IO.StreamWriter(sFilePath, False, System.Text.Encoding.Default)

        If Not fileInclude Then res.WriteLine(EnTetePage(-1))

        ' Nine fixed columns plus one per tie-break counted by GetNbrDepartages, plus one for
        ' performance; with 2 tie-breaks and AvecPerf this gives 12. Tie-breaks set to Manuel are
        ' counted here but get no column below.
        NbrInfo = 9 + GetNbrDepartages
        If AvecPerf Then NbrInfo = NbrInfo + 1

        Dim width As String = Math.Abs(LargeurPage).ToString
        If LargeurPage < 0 Then width &= "%"

        res.WriteLine("<div align=center>")
        res.WriteLine("<table width=" & width & " cellpadding=2 cellspacing=0 style=border-collapse:collapse;>")

        If withTitre Then
            res.WriteLine(" <tr class=papi_titre>")
            res.WriteLine("  <td colspan=" & NbrInfo.ToString & " align=center>" & zNom.ToString & "<br />" & "Classement après la ronde " & rd.ToString & "</td>")
            res.WriteLine(" </tr>")
        End If

        i = 0
        For Each joueur As JoueurPapiClass In zJoueurs

            If joueur.IsDebutRupture Then

                If joueur.GetRuptureDescription <> String.Empty Then
                    i = 0
                    res.WriteLine(" <tr class=papi_titre>")
                    res.WriteLine("  <td colspan=" & NbrInfo.ToString & " align=center>" & joueur.GetRuptureDescription & "</td>")
                    res.WriteLine(" </tr>")
                End If

                res.WriteLine(" <tr class=papi_liste_t>")
                res.WriteLine("  <td class=papi_r>" & "Pl" & "</td>")
                res.WriteLine("  <td class=papi_r>" & "&nbsp;" & "</td>")
                res.WriteLine("  <td class=papi_l>" & "Nom" & "</td>")
                res.WriteLine("  <td class=papi_c>" & NORLAREL.Basic.Tools.ElosPapiTypes(zEloType).Texte & "</td>")
                res.WriteLine("  <td class=papi_c>" & "Cat." & "</td>")
                res.WriteLine("  <td class=papi_c>" & "Fede" & "</td>")
                res.WriteLine("  <td class=papi_c>" & "Ligue" & "</td>")
                res.WriteLine("  <td class=papi_l>" & "Club" & "</td>")
                res.WriteLine("  <td class=papi_r>" & "Pts" & "</td>")

                ' The header and each player row both loop from 1 to GetNbrDepartages and skip
                ' Manuel, which keeps tie-break titles and values in the same columns.
                For j = 1 To GetNbrDepartages
                    If zDepartages(j - 1) <> DepartagesEnum.Manuel Then
                        res.WriteLine("  <td class=papi_r>" & PapiTools.Departages(zDepartages(j - 1)).Abreviation & "</td>")
                    End If
                Next

                If AvecPerf Then res.WriteLine("  <td class=papi_c>" & "&nbsp;" & "</td>")

                res.WriteLine(" </tr>")
            End If

            res.WriteLine(" <tr class=papi_liste_" & joueur.GetLineColor(LignesGrisees, -1) & ">")
            res.WriteLine("  <td class=papi_r>" & joueur.GetNr.ToString & "</td>")

            If Not CHR Then
                res.WriteLine("  <td class=papi_r>" & joueur.GetoTitre.ToHtml & "</td>")
            Else
                res.WriteLine("  <td class=papi_r>" & joueur.NrNORLAREL.ToHtml & "</td>")
            End If

            res.WriteLine("  <td class=papi_l><b>" & joueur.NomComplet & "</b></td>")
            res.WriteLine("  <td class=papi_r>" & joueur.GetRating.Description & "</td>")
            res.WriteLine("  <td class=papi_c>" & joueur.GetCatAndSexe & "</td>")

            ' Only include fragments show the federation as a flag image at
            ' FlagRelativePath/<key>.GIF; the standalone page shows the key as text.
            If fileInclude Then
                res.WriteLine("  <td class=papi_c>" & "<img border=0 src=" & ManifestationPapiClass.FlagRelativePath & "/" _
                & joueur.GetoFederation.Key & ".GIF height=15px />" & "</td>")
            Else
                res.WriteLine("  <td class=papi_c>" & joueur.GetoFederation.Key & "</td>")
            End If

            res.WriteLine("  <td class=papi_c>" & joueur.GetClub.Ligue & "</td>")
            res.WriteLine("  <td class=papi_l>" & joueur.GetClub.GetShortName(40) & "</td>")
            res.WriteLine("  <td class=papi_r><b>" & joueur.GetPtsHtml & "</b></td>")

            For j = 1 To GetNbrDepartages
                If zDepartages(j - 1) <> DepartagesEnum.Manuel Then
                    res.WriteLine("  <td class=papi_c>" & joueur.GetDepHtml(j - 1) & "</td>")
                End If
            Next

            ' The performance value comes from tie-break slot 3, the one after the three regular
            ' slots 0 to 2.
            If AvecPerf Then res.WriteLine("  <td class=papi_c>" & joueur.GetDepHtml(3) & "</td>")
            res.WriteLine(" </tr>")

            i = i + 1

        Next

        res.WriteLine("</table>")
        res.WriteLine("</div>")

        If Not fileInclude Then res.WriteLine(PiedPage())

        res.Close()

        If fileInclude Then Exit Sub
        System.Diagnostics.Process.Start(sFilePath)
    End Sub

    ''' <summary>
    ''' Works like the standings list but adds one column per round from 1 to rd, holding the
    ''' opponent cell of each game. The column count is 8 fixed columns plus the tie-breaks plus rd,
    ''' plus 1 for performance: for rd 5 with 3 tie-breaks and no performance it is 16. The counter
    ''' i restarts at each described group, so the shading restarts there too.
    ''' </summary>
    Public Sub ListeGrilleAmericaine(ByVal rd As Integer, Optional ByVal fileInclude As Boolean = False, Optional ByVal withTitre As Boolean = True)

        Dim i, j As Integer
        Dim NbrInfo As Integer

        Dim sFilePath As String = GetBasePath & "Ga.html"
        If fileInclude Then
            sFilePath = GetBasePath & "Ga.inc"
        End If

        Dim res As IO.StreamWriter = New IO.StreamWriter(sFilePath, False, System.Text.Encoding.Default)

        If Not fileInclude Then res.WriteLine(EnTetePage(-1))

        NbrInfo = 8 + GetNbrDepartages + rd
        If AvecPerf Then NbrInfo = NbrInfo + 1

        Dim width As String = Math.Abs(LargeurPage).ToString
        If LargeurPage < 0 Then width &= "%"
        res.WriteLine("<div align=center>")
        res.WriteLine("<table width=" & width & " cellpadding=2 cellspacing=0 style=border-collapse:collapse;>")
        If withTitre Then
            res.WriteLine(" <tr class=papi_titre>")
            res.WriteLine("  <td colspan=" & NbrInfo.ToString & " align=center>" & zNom.ToString & "<br />" & "Grille américaine après la ronde " & rd.ToString & "</td>")
            res.WriteLine(" </tr>")
        End If

        i = 0
        For Each joueur As JoueurPapiClass In zJoueurs

            If joueur.IsDebutRupture Then

                If joueur.GetRuptureDescription <> String.Empty Then
                    i = 0
                    res.WriteLine(" <tr class=papi_titre>")
                    res.WriteLine("  <td colspan=" & NbrInfo.ToString & " align=center>" & joueur.GetRuptureDescription & "</td>")
                    res.WriteLine(" </tr>")
                End If

                res.WriteLine(" <tr class=papi_small_t>")
                res.WriteLine("  <td class=papi_r>" & "Pl" & "</td>")
                res.WriteLine("  <td class=papi_r>" & "&nbsp;" & "</td>")
                res.WriteLine("  <td class=papi_l>" & "Nom" & "</td>")
                res.WriteLine("  <td class=papi_c>" & NORLAREL.Basic.Tools.ElosPapiTypes(zEloType).Texte & "</td>")
                res.WriteLine("  <td class=papi_c>" & "Cat." & "</td>")
                res.WriteLine("  <td class=papi_c>" & "Fede" & "</td>")
                res.WriteLine("  <td class=papi_c>" & "Ligue" & "</td>")

                For j = 1 To rd
                    res.WriteLine("  <td class=papi_r>" & "R " & j.ToString & "</td>")
                Next

                res.WriteLine("  <td class=papi_r>" & "Pts" & "</td>")

                For j = 1 To GetNbrDepartages
                    If zDepartages(j - 1) <> DepartagesEnum.Manuel Then
                        res.WriteLine("  <td class=papi_r>" & PapiTools.Departages(zDepartages(j - 1)).Abreviation & "</td>")
                    End If
                Next

                If AvecPerf Then res.WriteLine("  <td class=papi_c>" & "&nbsp;" & "</td>")
                res.WriteLine(" </tr>")
            End If

            res.WriteLine(" <tr class=papi_small_" & joueur.GetLineColor(LignesGrisees, i) & ">")
            res.WriteLine("  <td class=papi_r>" & joueur.GetNr.ToString & "</td>")
            res.WriteLine("  <td class=papi_r>" & joueur.GetoTitre.ToHtml & "</td>")
            ' With GrillesDynamiques, the name cell is replaced by the markup GetHoover returns
            ' for round rd, written as is with no cell added around it.
            If GrillesDynamiques Then
                res.WriteLine(joueur.GetHoover(rd))
            Else
                res.WriteLine("  <td class=papi_l>" & joueur.NomComplet & "</td>")
            End If
            res.WriteLine("  <td class=papi_r>" & joueur.GetRating.Description & "</td>")
            res.WriteLine("  <td class=papi_c>" & joueur.GetCatAndSexe & "</td>")

            If fileInclude Then
                res.WriteLine("  <td class=papi_c>" & "<img border=0 src=" & ManifestationPapiClass.FlagRelativePath & "/" _
                & joueur.GetoFederation.Key & ".GIF height=12px />" & "</td>")
            Else
                res.WriteLine("  <td class=papi_c>" & joueur.GetoFederation.Key & "</td>")
            End If

            res.WriteLine("  <td class=papi_c>" & joueur.GetClub.Ligue & "</td>")

            ' Opponent cells come from Parties(j).AdvHtml for each round up to rd, matching the "R
            ' 1" to "R rd" headers.
            For j = 1 To rd
                res.WriteLine("  <td class=papi_r>" & joueur.Parties(j).AdvHtml & "</td>")
            Next

            res.WriteLine("  <td class=papi_r><b>" & joueur.GetPtsHtml & "</b></td>")

            For j = 1 To GetNbrDepartages
                If zDepartages(j - 1) <> DepartagesEnum.Manuel Then
                    res.WriteLine("  <td class=papi_r>" & joueur.GetDepHtml(j - 1) & "</td>")
                End If
            Next

            If AvecPerf Then res.WriteLine("  <td class=papi_c>" & joueur.GetDepHtml(3) & "</td>")
            res.WriteLine(" </tr>")

            i = i + 1

        Next

        res.WriteLine("</table>")
        res.WriteLine("</div>")

        If Not fileInclude Then res.WriteLine(PiedPage())

        res.Close()

        If fileInclude Then Exit Sub
        ' Unlike most other lists, this page is opened only when ShowFile is set.
        If ManifestationPapiClass.ShowFile Then
            Process.Start(sFilePath)
        End If
    End Sub

    ''' <summary>
    ''' Writes a crosstable with one column per player. Cell g of a player's row shows his result
    ''' against the player at list position g - 1, and the cell turns black when the player's number
    ''' equals g, so the columns line up with player numbers only when zJoueurs is in number order.
    ''' Only the first two tie-breaks are shown, and round 0 prints blanks for points and
    ''' tie-breaks.
    ''' </summary>
    Public Sub ListeGrilleBerger(ByVal rd As Integer, Optional ByVal fileInclude As Boolean = False, Optional ByVal withTitre As Boolean = True)

        Dim sFilePath As String = GetBasePath & "Berger.html"
        If fileInclude Then
            sFilePath = GetBasePath & "Berger.inc"
        End If

        Dim res As IO.StreamWriter = New IO.StreamWriter(sFilePath, False, System.Text.Encoding.Default)

        ' EnTetePage gets 1 here, whereas most lists pass -1.
        If Not fileInclude Then res.WriteLine(EnTetePage(1))
        res.WriteLine("<div align=center>")
        If withTitre Then
            res.WriteLine("<p class=papi_titre>" & zNom.ToString & "<br />" & "Grille après la ronde " & rd.ToString & "</p>")
        End If

        res.WriteLine("<table cellspacing=0 cellpadding=2 style=border-collapse:collapse;>")

        res.WriteLine(" <tr height=20 class=papi_liste_c>")
        res.WriteLine("  <td class=papi_border_c width=20>" & "&nbsp;" & "</td>")
        res.WriteLine("  <td class=papi_border_l width=160>" & "Moyenne :" & "&nbsp;" & MoyenneElo.ToString & "</td>")
        res.WriteLine("  <td class=papi_border_c width=40>" & "Pays" & "</td>")
        res.WriteLine("  <td class=papi_border_c width=40>" & NORLAREL.Basic.Tools.ElosPapiTypes(zEloType).Texte & "</td>")

        Dim j As Integer
        For j = 1 To zJoueurs.Count
            res.WriteLine("  <td class=papi_border_c width=20>" & j.ToString & "</td>")
        Next

        res.WriteLine("  <td class=papi_border_r width=30>" & "Pts" & "</td>")

        ' The first tie-break column appears unless it is Manuel; the second also has to be set,
        ' that is, not None.
        If zDepartages(0) <> DepartagesEnum.Manuel Then
            res.WriteLine("  <td class=papi_border_r width=30>" & PapiTools.Departages(zDepartages(0)).Abreviation & "</td>")
        End If

        If zDepartages(1) <> DepartagesEnum.None And zDepartages(1) <> DepartagesEnum.Manuel Then
            res.WriteLine("  <td class=papi_border_r width=30>" & PapiTools.Departages(zDepartages(1)).Abreviation & "</td>")
        End If

        If AvecPerf Then res.WriteLine("  <td class=papi_border_c width=30>" & "NORLAREL" & "</td>")
        res.WriteLine(" </tr>")

        Dim pts As String
        For Each joueur As JoueurPapiClass In zJoueurs
            res.WriteLine(" <tr height=20 class=papi_liste_c>")
            res.WriteLine("  <td class=papi_border_r>" & joueur.GetNr.ToString & "</td>")
            res.WriteLine("  <td class=papi_border_l>" & joueur.NomTitre & "</td>")
            If fileInclude Then
                res.WriteLine("  <td class=papi_border_c>" & "<img border=0 src=" & ManifestationPapiClass.FlagRelativePath & "/" _
                & joueur.GetoFederation.Key & ".GIF height=12px />" & "</td>")
            Else
                res.WriteLine("  <td class=papi_border_c>" & joueur.GetoFederation.Key & "</td>")
            End If
            res.WriteLine("  <td class=papi_border_c>" & joueur.GetRating.Description & "</td>")
            For g As Integer = 1 To Joueurs.Count
                If joueur.GetNr = g Then
                    res.WriteLine("  <td class=papi_border_c bgcolor=#000000>" & "&nbsp;" & "</td>")
                Else
                    Dim advers As JoueurPapiClass = zJoueurs(g - 1)
                    res.WriteLine("  <td class=papi_border_c>" & joueur.GetAdvStrResult(advers, rd) & "</td>")
                End If
            Next

            ' For rd = 0, the points and tie-break cells hold a blank instead of a value.
            If rd = 0 Then pts = "&nbsp;" Else pts = joueur.GetPtsHtml
            res.WriteLine("  <td class=papi_border_r>" & pts & "</td>")

            If rd = 0 Then pts = "&nbsp;" Else pts = joueur.GetDepHtml(0)
            If zDepartages(0) <> DepartagesEnum.Manuel Then
                res.WriteLine("  <td class=papi_border_r>" & pts & "</td>")
            End If

            If zDepartages(1) <> DepartagesEnum.None Then
                If rd = 0 Then pts = "&nbsp;" Else pts = joueur.GetDepHtml(1)
                If zDepartages(1) <> DepartagesEnum.Manuel Then
                    res.WriteLine("  <td class=papi_border_r>" & pts & "</td>")
                End If
            End If

            If AvecPerf Then res.WriteLine("  <td class=papi_border_r>" & "&nbsp;" & "</td>")
            res.WriteLine(" </tr>")
        Next

        res.WriteLine("</table>")
        res.WriteLine("</div>")

        If Not fileInclude Then res.WriteLine(PiedPage())
        res.Close()

        If fileInclude Then Exit Sub
        System.Diagnostics.Process.Start(sFilePath)
    End Sub

    ''' <summary>
    ''' Writes each player's card through JoueurPapiClass.ListeFiche in the chosen format, two cards
    ''' per printed page. A page break follows every second card and a blank paragraph follows the
    ''' others; with 5 players, the breaks come after cards 2 and 4.
    ''' </summary>
    Public Sub ListesFiches(ByVal ficheFormat As ManifestationPapiClass.FichesFormatEnum)

        Dim xJoueur As Integer
        Dim sFilePath As String = GetBasePath & "Fiches.html"
        Dim res As IO.StreamWriter = New IO.StreamWriter(sFilePath, False, System.Text.Encoding.Default)

        res.WriteLine(EnTetePage(1))

        xJoueur = 0
        For Each joueur As JoueurPapiClass In zJoueurs
            xJoueur = xJoueur + 1
            joueur.ListeFiche(res, ficheFormat)
            If xJoueur Mod 2 = 0 Then
                res.WriteLine("<p style=page-break-after:always></p>")
            Else
                res.WriteLine("<p>" & "&nbsp;" & "</p>")
            End If
        Next

        res.WriteLine(PiedPage())

        res.Close()

        System.Diagnostics.Process.Start(sFilePath)

    End Sub

    ''' <summary>
    ''' Lists Fide performance data per player after round rd, with group headers like the
    ''' standings. The first column is the player's Id, not the ranking number. Points are
    ''' GetFidePts divided by 2, so 7 shows as 3.5, and the rating column is the Elo rating whatever
    ''' the tournament's speed. Include fragments show flags and are not opened.
    ''' </summary>
    Public Sub ListePerfsFide(ByVal rd As Integer, Optional ByVal fileInclude As Boolean = False)

        Dim i As Integer
        Dim sFilePath As String = GetBasePath & "Fide.html"
        If fileInclude Then
            sFilePath = GetBasePath & "Fide.inc"
        End If

        Dim res As IO.StreamWriter = New IO.StreamWriter(sFilePath, False, System.Text.Encoding.Default)

        If Not fileInclude Then res.WriteLine(EnTetePage(-1))

        res.WriteLine("<div align=center>")
        Dim width As String = Math.Abs(LargeurPage).ToString
        If LargeurPage < 0 Then width &= "%"
        res.WriteLine("<table width=" & width & " cellpadding=2 cellspacing=0 style=border-collapse:collapse;>")
        res.WriteLine(" <tr class=papi_titre>")
        res.WriteLine("  <td colspan=9 align=center>" & zNom.ToString & "<br />" & "Performances Fide après la ronde " & rd.ToString & "</td>")
        res.WriteLine(" </tr>")

        i = 0
        For Each joueur As JoueurPapiClass In zJoueurs

            If joueur.IsDebutRupture Then

                If joueur.GetRuptureDescription <> String.Empty Then
                    i = 0
                    res.WriteLine(" <tr class=papi_titre>")
                    res.WriteLine("  <td colspan=9 align=center>" & joueur.GetRuptureDescription & "</td>")
                    res.WriteLine(" </tr>")
                End If

                res.WriteLine(" <tr class=papi_liste_t>")
                res.WriteLine("  <td class=papi_r>" & "Nr." & "</td>")
                res.WriteLine("  <td class=papi_r>" & "&nbsp;" & "</td>")
                res.WriteLine("  <td class=papi_l>" & "Nom" & "</td>")
                res.WriteLine("  <td class=papi_r>" & "Elo" & "</td>")
                res.WriteLine("  <td class=papi_c>" & "Fede" & "</td>")
                res.WriteLine("  <td class=papi_r>" & "Pts" & "</td>")
                res.WriteLine("  <td class=papi_r>" & "Nbr" & "</td>")
                res.WriteLine("  <td class=papi_r>" & "Moyenne" & "</td>")
                res.WriteLine("  <td class=papi_r>" & "Gain/Perf" & "</td>")
                res.WriteLine(" </tr>")
            End If

            res.WriteLine(" <tr class=papi_liste_" & joueur.GetLineColor(LignesGrisees, i) & ">")
            res.WriteLine("  <td class=papi_r>" & joueur.Id.ToString & "</td>")
            res.WriteLine("  <td class=papi_r>" & joueur.GetoTitre.ToHtml & "</td>")
            res.WriteLine("  <td class=papi_l>" & joueur.NomComplet & "</td>")
            res.WriteLine("  <td class=papi_r>" & joueur.Elo.Description & "</td>")

            If fileInclude Then
                res.WriteLine("  <td class=papi_c>" & "<img border=0 src=" & ManifestationPapiClass.FlagRelativePath & "/" _
                & joueur.GetoFederation.Key & ".GIF height=15px />" & "</td>")
            Else
                res.WriteLine("  <td class=papi_c>" & joueur.GetoFederation.Key & "</td>")
            End If

            res.WriteLine("  <td class=papi_r>" & (joueur.GetFidePts / 2).ToString & "</td>")
            res.WriteLine("  <td class=papi_r>" & joueur.GetFideNbr.ToString & "</td>")
            res.WriteLine("  <td class=papi_r>" & joueur.GetFideMoyenne.ToHtml & "</td>")
            res.WriteLine("  <td class=papi_r>" & joueur.GetInfoPerfFide & "</td>")
            res.WriteLine(" </tr>")

            i = i + 1

        Next

        res.WriteLine("</table>")
        res.WriteLine("<p class=papi_liste_c>" & "<i>" & "ATTENTION: les Gains/Pertes sont calculées sur la base d'un coefficient 10 pour tous les joueurs" & "</i>" & "</p>")
        res.WriteLine("</div>")

        If Not fileInclude Then res.WriteLine(PiedPage())

        res.Close()

        If fileInclude Then Exit Sub
        System.Diagnostics.Process.Start(sFilePath)
    End Sub

    ''' <summary>
    ''' Lists every prize category that has prizes, in PrixEnum order. With attribue the table is
    ''' 700 wide instead of 420 and shows the winner, his federation and his club beside each
    ''' amount. Only places whose value for the chosen mode is above 0 are printed.
    ''' </summary>
    Public Sub ListePrix(ByVal attribue As Boolean)

        Dim Adversaire As String
        Dim sFilePath As String = GetBasePath & "Prix.html"
        Dim res As IO.StreamWriter = New IO.StreamWriter(sFilePath, False, System.Text.Encoding.Default)
        Dim PrixKey As String
        Dim xPage As Integer

        Dim width As Integer = 420
        If attribue Then width = 700

        res.WriteLine(EnTetePage(-1))
        res.WriteLine("<div align=center>")
        res.WriteLine("<table width=" & width & " cellpadding=2 cellspacing=0 style=border-collapse:collapse;>")
        res.WriteLine(" <tr class=papi_titre>")
        res.WriteLine("  <td align=center>" & zNom.ToString & "<br />" & "Liste des Prix" & "</td>")
        res.WriteLine(" </tr>")

        xPage = 0

        For xPrix As PrixEnum = PrixEnum.General To PrixEnum.PetitPoussin

            Dim LePrix As PrixSpecialPapiClass = zPrix(xPrix)

            If LePrix.HasPrix Then

                ' xPage roughly counts printed lines: 1 on reaching a category, 2 for its header
                ' and 1 per place. When the count passes 36 at the start of a category, it
                ' restarts at 1 and a page-break row is written, so a break is inserted only
                ' before a category.
                xPage += 1
                If xPage > 36 Then
                    xPage = 1
                    res.WriteLine(" <tr style=page-break-before:always><td></td></tr>")
                End If

                PrixKey = LePrix.Texte
                ' Category prizes from Junior to PetitPoussin add "et moins" when lower categories
                ' are included, and Elo brackets add their lower and upper limits. The general
                ' prize then shows its sharing mode, and the others show their cumulation mode.
                If xPrix >= PrixEnum.Junior And xPrix <= PrixEnum.PetitPoussin Then
                    If zPrix.PrixCatInclureInferieur Then PrixKey = PrixKey & " et moins"
                End If
                If xPrix >= PrixEnum.Elo1 And xPrix <= PrixEnum.Elo10 Then
                    PrixKey = PrixKey & " " & zPrix(xPrix).LimiteMini.ToString & " - " & zPrix(xPrix).LimiteMaxi.ToString
                End If
                PrixKey = PrixKey & "<br />"

                If xPrix = PrixEnum.General Then
                    PrixKey = PrixKey & PapiTools.PrixPartages(LePrix.Partage).Texte
                Else
                    PrixKey = PrixKey & "Prix " & PapiTools.PrixCumuls(LePrix.Cumulable).Texte
                End If

                res.WriteLine(" <tr class=papi_liste_t>")
                res.WriteLine("  <td align=center>" & PrixKey & "</td>")
                res.WriteLine(" </tr>")

                xPage += 2

                res.WriteLine(" <tr>")
                res.WriteLine("  <td>")
                res.WriteLine("   <table width=" & width.ToString & " border=0>")

                For Each unPrix As PrixUnitaireClass In LePrix.Places

                    If unPrix(attribue) > 0 Then
                        xPage += 1
                        res.WriteLine("    <tr class=papi_liste_c>")
                        res.WriteLine("     <td width=40 align=right>" & "<b>" & unPrix.GetNrHtml & "</td>")
                        If attribue Then
                            res.WriteLine("     <td width=200 align=left>" & "<b>" & unPrix.Joueur.NomTitre & "</td>")
                        End If
                        res.WriteLine("     <td width=100 align=right>" & unPrix.MontantToHtml(attribue) & " " & GetoRegion.Money & "</td>")
                        If attribue Then
                            Adversaire = unPrix.Joueur.Federation.ToString & " - " & unPrix.Joueur.GetClub.Nom
                        Else
                            Adversaire = "&nbsp;"
                        End If
                        res.WriteLine("     <td>" & Adversaire & "</td>")
                        res.WriteLine("    </tr>")
                    End If

                Next

                res.WriteLine("   </table></td></tr>")
            End If
        Next

        res.WriteLine("</div>")
        res.WriteLine(PiedPage())
        res.Close()
        System.Diagnostics.Process.Start(sFilePath)

    End Sub

    ''' <summary>
    ''' Writes a receipt for every prize place that has a player and an awarded amount above 0,
    ''' three receipts per printed page. It uses the same "Prix.html" path as ListePrix, so each of
    ''' the two methods replaces the file the other wrote. The receipt date is the current date.
    ''' </summary>
    Public Sub ListeRecus()

        Dim sFilePath As String = GetBasePath & "Prix.html"
        Dim res As IO.StreamWriter = New IO.StreamWriter(sFilePath, False, System.Text.Encoding.Default)

        res.WriteLine(EnTetePage(-1))
        res.WriteLine("<div align=center>")

        Dim nbrAttributions As Integer = 0
        For lePrix As PrixEnum = PrixEnum.General To PrixEnum.PetitPoussin

            For Each unPrix As PrixUnitaireClass In zPrix(lePrix).Places

                If Not unPrix.Joueur Is Nothing Then
                    If unPrix.MontantAttribue > 0 Then

                        res.WriteLine("<table border=0 bordercolor=#000000 cellpadding=2 cellspacing=0>")
                        res.WriteLine("<tr><td>" _
                        & "<table width=400 border=0 bordercolor=#FFFFFF cellpadding=2 cellspacing=0>")

                        res.WriteLine(" <tr class=papi_liste_t><td>" & "<b>" & zNom.ToString & "</b>" & "</td></tr>")
                        res.WriteLine(" <tr class=papi_liste_c><td>" & zDateDebut.ToString("dd MMMM yyyy") _
                        & " - " & zDateFin.ToString("dd MMMM yyyy") & "</td></tr>")
                        res.WriteLine(" <tr class=papi_liste_c><td>" & "<b>Remise des Prix</b>" & "</td></tr>")
                        res.WriteLine(" <tr class=papi_liste_c><td>" & "M. " & unPrix.Joueur.NomComplet & "</b>" & "</td></tr>")
                        res.WriteLine(" <tr class=papi_liste_c><td>" & "Reconnait avoir reçu le prix" & "</td></tr>")
                        res.WriteLine(" <tr class=papi_liste_c><td>" & "de : " & unPrix.MontantToHtml(True) & " " & GetoRegion.Money & "</b>" & "</td></tr>")
                        res.WriteLine(" <tr class=papi_liste_c><td>" & "en : espèce - chèque" & "</td></tr>")
                        res.WriteLine(" <tr class=papi_liste_c><td>" & "le : " & Now.ToString("dd MMMM yyyy") & "</td></tr>")
                        res.WriteLine(" <tr  height=80 class=papi_liste_c><td>" & "Signature : " & "</td></tr>")

                        res.WriteLine("</table>" & "</td></tr>")
                        res.WriteLine("</table>")

                        nbrAttributions = nbrAttributions + 1
                        ' A page break follows receipts 3, 6, 9 and so on; an empty paragraph
                        ' follows the others.
                        If nbrAttributions Mod 3 = 0 Then
                            res.WriteLine("<p style=page-break-after:always></p>")
                        Else
                            res.WriteLine("<p>" & "</p>")
                        End If

                    End If
                End If
            Next

        Next

        res.WriteLine("</div>")
        res.WriteLine(PiedPage())
        res.Close()
        Process.Start(sFilePath)

    End Sub

    ''' <summary>
    ''' Writes one row per player whose game in round rd was played, showing his rating, the result,
    ''' the opponent and PerfTemp, in zJoueurs order. AdvJr is read without a check, so every played
    ''' game needs an opponent object.
    ''' </summary>
    Public Sub ListeMeilleuresPerf(ByVal rd As Integer)

        Dim i As Integer
        Dim sFilePath As String = GetBasePath & "Perfs.html"
        Dim res As IO.StreamWriter = New IO.StreamWriter(sFilePath, False, System.Text.Encoding.Default)

        res.WriteLine(EnTetePage(-1))
        res.WriteLine("<div align=center>")

        res.WriteLine("<table border=" & ManifestationPapiClass.BorderSize.ToString & " cellpadding=2 cellspacing=0 bordercolor=#000000>")
        res.WriteLine(" <tr class=papi_titre><td colspan=8 align=center>" & zNom.ToString & "<br />" & "Meilleures performances" & "</td></tr>")

        i = 1
        For Each j As JoueurPapiClass In zJoueurs
            If j.Parties(rd).IsPlayed Then
                res.WriteLine(" <tr class=papi_liste_" & j.GetLineColor(LignesGrisees, i) & ">")
                res.WriteLine("  <td class=papi_r>" & j.GetNr.ToString & "</td>")
                res.WriteLine("  <td class=papi_l>" & j.NomComplet & "</td>")
                res.WriteLine("  <td class=papi_r>" & j.GetRating.EloValeur.ToString & "</td>")
                res.WriteLine("  <td class=papi_c>" & j.Parties(rd).GetRes.Display & "</td>")
                res.WriteLine("  <td class=papi_l>" & j.Parties(rd).AdvJr.NomComplet & "</td>")
                res.WriteLine("  <td class=papi_r>" & j.Parties(rd).AdvJr.GetRating.EloValeur.ToString & "</td>")
                res.WriteLine("  <td class=papi_l>" & "soit une perf de : " & "</td>")
                res.WriteLine("  <td class=papi_r>" & j.PerfTemp.ToString & "</td>")
                res.WriteLine("</tr>")
                i = i + 1
            End If
        Next

        res.WriteLine("</table>")
        res.WriteLine("</div>")
        res.WriteLine(PiedPage())
        res.Close()
        Process.Start(sFilePath)

    End Sub

#End Region

#Region " Export "

    ''' <summary>
    ''' Writes a text rating report: seven header lines, then one line per player from
    ''' GetLineEloNORLAREL. The extension depends on the speed: ".rapide" for R, ".blitz" for B,
    ''' otherwise ".elo". The Finally closes the writer and, with ShowFile, opens the file, so both
    ''' also happen after an error, before the exception continues.
    ''' </summary>
    Public Sub ExportEloNORLAREL()

        Dim sext As String = ".elo"
        If zEloType = Elo.ElosTypesEnum.R Then sext = ".rapide"
        If zEloType = Elo.ElosTypesEnum.B Then sext = ".blitz"
        Dim sFilePath As String = GetBasePath & sext
        Dim writer As New IO.StreamWriter(sFilePath, False, System.Text.Encoding.Default)

        Try

            writer.WriteLine("Tournament name : " & zNom.ToString)
            writer.WriteLine("Date : " & zDateDebut.ToString("dd/MM/yyyy"))
            writer.WriteLine("City and country : " & zLieu.ToString)
            writer.WriteLine("Nombre de rondes : " & zNbrRondes.ToString)
            writer.WriteLine("Nombre de joueurs : " & zJoueurs.Count.ToString)
            writer.WriteLine("Cadence : " & NORLAREL.Basic.Tools.ElosPapiTypes(zEloType).Texte)
            writer.WriteLine("Arbitre : " & zArbitre.ToString)
            For Each joueur As JoueurPapiClass In zJoueurs
                writer.WriteLine(joueur.GetLineEloNORLAREL())
            Next

        Catch ex As Exception

            Throw New Exception(ex.Message)

        Finally

            writer.Close()
            If ManifestationPapiClass.ShowFile Then
                Process.Start(sFilePath)
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Writes a Fide report made of numbered header lines, a 132 line of round dates, and one line
    ''' per player from GetLineEloFide with the active round and classementMaxi. Rounds 1 to
    ''' zRondeActive are dated; a round without a date is given zDateDebut, which also changes that
    ''' round's stored date in memory.
    ''' </summary>
    Public Sub ExportEloFide(Optional ByVal classementMaxi As Integer = 10000)

        Dim xRondes As Integer
        Dim sRondes As String
        Dim sFilePath As String = GetBasePath & ".fide"
        Dim writer As New IO.StreamWriter(sFilePath, False, System.Text.Encoding.Default)

        Try

            writer.WriteLine("012 " & zNom.ToString.Trim)
            writer.WriteLine("022 " & zLieu.ToString)
            writer.WriteLine("032 " & "FRA")
            writer.WriteLine("042 " & zDateDebut.ToString("yyyy.MM.dd"))
            writer.WriteLine("052 " & zDateFin.ToString("yyyy.MM.dd"))
            writer.WriteLine("062 " & zJoueurs.Count.ToString)
            writer.WriteLine("072 ")
            writer.WriteLine("082 ")
            writer.WriteLine("092 " & PapiTools.TournoisPapi(zTournoiType).Texte)
            writer.WriteLine("102 ")
            writer.WriteLine("112 ")
            writer.WriteLine("122 ")

            ' The 132 prefix is padded with spaces so the dates start at a fixed column. Each date
            ' follows two spaces in yy/MM/dd form, one per round up to the active round.
            sRondes = "132                                                                                      "
            For xRondes = 1 To zRondeActive
                If Not Rondes(xRondes).RdDate.IsDate Then Rondes(xRondes).RdDate.Value = zDateDebut
                sRondes = sRondes & "  " & Rondes(xRondes).RdDate.ToString("yy/MM/dd")
            Next
            writer.WriteLine(sRondes)

            For Each joueur As JoueurPapiClass In zJoueurs
                writer.WriteLine(joueur.GetLineEloFide(zRondeActive, classementMaxi))
            Next

        Catch ex As Exception

            Throw New Exception(ex.Message)

        Finally

            writer.Close()
            If ManifestationPapiClass.ShowFile Then
                Process.Start(sFilePath)
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Writes one PGN game header for each board of round rd, taken from the white side with an
    ''' opponent, into a file named after the round. The Round tag joins round and board, so round 4
    ''' board 12 gives "4.12". Double quotes are removed from club names because tag values are
    ''' quoted. Each game has no moves: its movetext is only the result, followed by a blank line.
    ''' </summary>
    Public Sub ExportPgn(ByVal rd As Integer, Optional ByVal dgtOwner As String = "")

        Dim sFilePath As String = GetBasePath & rd.ToString("00") & ".pgn"
        Dim write As New IO.StreamWriter(sFilePath, False, System.Text.Encoding.Default)

        Try

            For Each j As JoueurPapiClass In zJoueurs

                If j.Parties(rd).Cl = PairingsColorEnum.Blanc Then

                    Dim Adv As JoueurPapiClass = j.Parties(rd).AdvJr

                    If Not Adv Is Nothing Then
                        write.WriteLine("[Event " & Chr(34) & zNom.ToString & Chr(34) & "]")
                        write.WriteLine("[Site " & Chr(34) & zLieu.ToString & Chr(34) & "]")
                        write.WriteLine("[Date " & Chr(34) & zDateDebut.ToString("yyyy.MM.dd") & Chr(34) & "]")
                        write.WriteLine("[Round " & Chr(34) & rd.ToString & "." & j.Parties(rd).Board.ToString & Chr(34) & "]")
                        write.WriteLine("[White " & Chr(34) & j.NomPgn & Chr(34) & "]")
                        write.WriteLine("[Black " & Chr(34) & Adv.NomPgn & Chr(34) & "]")

                        write.WriteLine("[Result " & Chr(34) & j.Parties(rd).GetRes.DisplayPgn & Chr(34) & "]")
                        write.WriteLine("[WhiteClub " & Chr(34) & j.GetClub.Nom.Replace(Chr(34), "") & Chr(34) & "]")
                        write.WriteLine("[BlackClub " & Chr(34) & Adv.GetClub.Nom.Replace(Chr(34), "") & Chr(34) & "]")
                        write.WriteLine("[WhiteElo " & Chr(34) & j.Elo.EloValeur.ToString & Chr(34) & "]")
                        write.WriteLine("[BlackElo " & Chr(34) & Adv.Elo.EloValeur.ToString & Chr(34) & "]")
                        write.WriteLine("[Board " & Chr(34) & j.Parties(rd).Board.ToString & Chr(34) & "]")
                        write.WriteLine("[Input " & Chr(34) & "DGT" & Chr(34) & "]")
                        write.WriteLine("[Owner " & Chr(34) & dgtOwner & Chr(34) & "]" & vbCrLf)

                        write.WriteLine(j.Parties(rd).GetRes.DisplayPgn & vbCrLf)
                    End If
                End If
            Next

        Catch ex As Exception

            Throw New Exception(ex.Message)

        Finally

            write.Close()
            If ManifestationPapiClass.ShowFile Then
                Process.Start(sFilePath)
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Round 0 sends nothing; otherwise an SmsCollection is filled from the players for round rd
    ''' and then sent.
    ''' </summary>
    Public Sub SendSms(ByVal rd As Integer)

        If rd = 0 Then Exit Sub

        Dim sms As New SmsCollection

        sms.CreateFromJoueurs(zJoueurs, rd)
        sms.Send()

    End Sub

    ''' <summary>
    ''' Prints numbered squares, four per row and 24 per page, for 2 × (players / 4 rounded + 20)
    ''' numbers. With 50 players, 50 / 4 = 12.5, which CInt rounds to 12 under round-half-to-even,
    ''' giving 2 × 32 = 64 squares.
    ''' </summary>
    Public Sub ListesNumeros()

        Dim sFilePath As String = GetBasePath & "Numeros.html"
        Dim res As IO.StreamWriter = New IO.StreamWriter(sFilePath, False, System.Text.Encoding.Default)

        res.WriteLine(EnTetePage(-1))
        res.WriteLine("<div align=center>")

        res.WriteLine("<table cellpadding=10 cellspacing=10 border=1 bordercolor=#000000>")

        Dim nbrFFich As Integer = 2 * (CInt(zJoueurs.Count / 4) + 20)
        For z As Integer = 1 To nbrFFich

            If z Mod 4 = 1 Then
                res.WriteLine(" <tr>")
            End If

            res.WriteLine("  <td align=center valign=center width=150 height=150>" & "<h1 align=center>" & z.ToString & "</h1>" & "</td>")

            If z Mod 4 = 0 Then
                res.WriteLine(" </tr>")
            End If

            ' After every 24 numbers, that is six rows, the table is closed, a page break is
            ' written and a new table is opened.
            If z Mod 24 = 0 Then
                res.WriteLine("</table>" _
                & "<p style=page-break-after:always></p>" _
                & "<table cellspacing=0 cellpadding=0 border=1 bordercolor=#000000>")
            End If

        Next

        res.WriteLine("</table>")

        res.WriteLine("</div>")
        res.WriteLine(PiedPage())
        res.Close()
        Process.Start(sFilePath)

    End Sub

#End Region

#Region " Properties "

    ''' <summary>
    ''' zRondes holds the round objects the constructors create with 24, and zPrix holds the prize
    ''' categories. Until LoadAllParametres reads stored values, the defaults are Swiss, the
    ''' International entry format, no protection and normal points counting.
    ''' </summary>
    Private zRondes As RondesPapiCollection
    Private zPrix As PrixPapiClass
    Private zTournoiType As TournoisTypesEnum = TournoisTypesEnum.Suisse
    Private zFormatSaisie As FormatSaisieEnum = FormatSaisieEnum.International
    Private zProtection As ProtectionsEnum = ProtectionsEnum.Aucune
    Private zHomologation As New TexteTypes.StringExClass
    Private zVictoire3Points As Boolean = False

    ReadOnly Property Prix() As PrixPapiClass
        Get
            Return zPrix
        End Get
    End Property

    Property TournoiType() As TournoisTypesEnum
        Get
            Return zTournoiType
        End Get
        Set(ByVal Value As TournoisTypesEnum)
            zTournoiType = Value
        End Set
    End Property

    Property FormatSaisie() As FormatSaisieEnum
        Get
            Return zFormatSaisie
        End Get
        Set(ByVal Value As FormatSaisieEnum)
            zFormatSaisie = Value
        End Set
    End Property

    Property Protection() As ProtectionsEnum
        Get
            Return zProtection
        End Get
        Set(ByVal Value As ProtectionsEnum)
            zProtection = Value
        End Set
    End Property

    Property Homologation() As TexteTypes.StringExClass
        Get
            Return zHomologation
        End Get
        Set(ByVal Value As TexteTypes.StringExClass)
            zHomologation = Value
        End Set
    End Property

    Property Victoire3Points() As Boolean
        Get
            Return zVictoire3Points
        End Get
        Set(ByVal Value As Boolean)
            zVictoire3Points = Value
        End Set
    End Property

    ReadOnly Property Rondes() As RondesPapiCollection
        Get
            Return zRondes
        End Get
    End Property

    ''' <summary>
    ''' Indexes the round collection directly with zRondeActive, which LoadAllParametres and
    ''' SaveRondeActive keep at 0 or above.
    ''' </summary>
    ReadOnly Property GetRondeActive() As RondePapiClass
        Get
            Return zRondes(zRondeActive)
        End Get
    End Property

    ''' <summary>
    ''' Returns the first round numbered above 0 that is not finished, or the last round when
    ''' every round is finished.
    ''' </summary>
    ReadOnly Property GetLastRound() As Integer
        Get
            For Each Ronde As RondePapiClass In zRondes
                If Ronde.GetNr > 0 And Ronde.GetRoundState <> RondeStateEnum.Termine Then
                    Return Ronde.GetNr
                End If
            Next
            Return zRondes.Count - 1
        End Get
    End Property

    ''' <summary>
    ''' Returns the number just before the first unfinished round, never below 0: if round 5 is the
    ''' first unfinished one, it returns 4. Unlike GetLastRound, it does not skip a round numbered
    ''' 0. When every round is finished it returns Count - 1.
    ''' </summary>
    ReadOnly Property GetLastRoundTerminee() As Integer
        Get
            For Each Ronde As RondePapiClass In zRondes
                If Ronde.GetRoundState <> RondeStateEnum.Termine Then
                    Return Math.Max(Ronde.GetNr - 1, 0)
                End If
            Next
            Return zRondes.Count - 1
        End Get
    End Property

    ReadOnly Property GetoProtection() As ProtectionClass
        Get
            Return PapiTools.ProtectionsPairing(zProtection)
        End Get
    End Property

    ''' <summary>
    ''' Counts the leading tie-break slots that are not None and stops at the first None. With slots
    ''' (X, None, Y) it returns 1, so a tie-break placed after an empty slot is left out of every
    ''' list that uses this count.
    ''' </summary>
    ReadOnly Property GetNbrDepartages() As Integer
        Get
            For z As Integer = 0 To 2
                If zDepartages(z) = DepartagesEnum.None Then
                    Return z
                End If
            Next
            Return 3
        End Get
    End Property

#End Region

#Region " New "

    ''' <summary>
    ''' Both constructors set up the same state after the base: 24 rounds and a prize set, and they
    ''' mark the players and the event as a tournament. A change to one constructor needs the same
    ''' change in the other.
    ''' </summary>
    Public Sub New(ByVal db As Framework.Data.dBClass)
        MyBase.New(db)
        zRondes = New RondesPapiCollection(Me, 24)
        zJoueurs.Proprietaire = ManifestationsTypesEnum.Tournoi
        zPrix = New PrixPapiClass(Me)
        zManifestationType = ManifestationsTypesEnum.Tournoi
    End Sub

    ''' <summary>
    ''' Opens the tournament from a file path with the Access provider.
    ''' </summary>
    Public Sub New(ByVal path As String)
        MyBase.New(Framework.Data.ProvidersEnum.Access, path)
        zRondes = New RondesPapiCollection(Me, 24)
        zJoueurs.Proprietaire = ManifestationsTypesEnum.Tournoi
        zPrix = New PrixPapiClass(Me)
        zManifestationType = ManifestationsTypesEnum.Tournoi
    End Sub

#End Region

#Region " gestion des participants "

    ''' <summary>
    ''' Loads every player from the database, then derives data for the active round in this order:
    ''' Elo brackets, round statistics, points up to the previous round, pairing numbers, then board
    ''' numbers. With zRondeActive = 1, points are computed through round 0.
    ''' </summary>
    Public Sub LoadJoueurs()
        zJoueurs.LoadAll()
        CalculerTranchesElo()
        zRondes(zRondeActive).CalculerStatistiques()
        zJoueurs.CalculerPoints(zRondeActive - 1)
        zJoueurs.EcrireNumerosDappariements(zRondeActive)
        zJoueurs.EcrireNumerosDechiquiers(zRondeActive)
    End Sub

    ''' <summary>
    ''' Writes the tie-breaks for round rd, then computes performances, which are skipped for round
    ''' 0.
    ''' </summary>
    Public Sub CalculerClassement(ByVal rd As Integer)

        zJoueurs.EcrireDepartages(rd)
        CalculerPerfsNORLAREL(rd)

    End Sub

    ''' <summary>
    ''' Estimates ratings in three stages: once ignoring incompatibilities, then with them, repeated
    ''' while the estimate returns True but at most five times, then for all players. Nothing is
    ''' computed for round 0.
    ''' </summary>
    Private Sub CalculerPerfsNORLAREL(ByVal rd As Integer)

        Dim xFois As Integer = 0
        Dim estimationOk As Boolean = False

        If rd = 0 Then Exit Sub

        zJoueurs.EstimerNCSansIncompatibilite(rd)
        Do
            estimationOk = zJoueurs.EstimerNCAvecIncompatibilite(rd)
            xFois += 1
        Loop Until Not estimationOk Or xFois = 5
        zJoueurs.EstimerTousJoueurs(rd)

    End Sub

#End Region

#Region " gestion des tranches elo et des seuils d'acceleration "

    ''' <summary>
    ''' Sets the two acceleration thresholds and saves them. When either given limit is 0, both are
    ''' recomputed from the player list sorted by Elo, which reorders zJoueurs: Haley uses the
    ''' rating at the middle position for both, and SAD and Nicois use the ratings at one third and
    ''' two thirds. Any other pairing type keeps the given limits, including a 0.
    ''' </summary>
    Public Sub CalculerSeuilAcceleration(ByVal limiteBasse As Integer, ByVal limiteHaute As Integer)

        If limiteBasse = 0 Or limiteHaute = 0 Then

            Joueurs.SortByElo()

            Select Case PairingType

                Case PairingsTypesEnum.Haley, PairingsTypesEnum.HaleySoft
                    ' With 21 players, 21 / 2 = 10.5, and CInt gives 10 (halves round to even), so
                    ' the 10th player in the sorted list sets both thresholds. At least two
                    ' players are needed for i - 1 to be a valid index.
                    Dim i As Integer = CInt((zJoueurs.Count / 2))
                    limiteHaute = zJoueurs(i - 1).GetRating.EloValeur
                    limiteBasse = limiteHaute

                Case PairingsTypesEnum.SAD, PairingsTypesEnum.Nicois
                    ' With 30 players tier is 10, so the upper threshold is the rating at position
                    ' 10 and the lower one the rating at position 20.
                    Dim tier As Integer = CInt((zJoueurs.Count / 3))
                    limiteHaute = zJoueurs(tier - 1).GetRating.EloValeur
                    limiteBasse = zJoueurs((2 * tier) - 1).GetRating.EloValeur

            End Select

        End If

        zEloBase(0) = limiteHaute
        zEloBase(1) = limiteBasse

        SaveEloBase()

    End Sub

    Public Sub CalculerAllRoundState()

        For Each Ronde As RondePapiClass In zRondes
            Ronde.CalculerStatistiques()
        Next

    End Sub

#End Region

#Region " Calcul des droits "

    ''' <summary>
    ''' Adds up the registration fee of every player without a strong title, using the youth fee for
    ''' young categories and the default fee for the others, and returns that sum times Taux
    ''' percent. The two ByRef counters are reset first and return how many youth and adult players
    ''' paid. For example, 10 adults at 20 and 5 youths at 10 with Taux 50 give (200 + 50) × 50 /
    ''' 100 = 125.
    ''' </summary>
    Public Function CalculerDroitsHomologation(ByVal Taux As Integer, ByRef nbrPayantsAdultes As Integer, ByRef nbrPayantsJeunes As Integer) As Double

        Dim DroitTarn As Double = 0
        nbrPayantsAdultes = 0
        nbrPayantsJeunes = 0

        For Each j As JoueurPapiClass In zJoueurs
            If Not j.GetoTitre.IsFort Then
                If j.GetoCat.IsJeune Then
                    DroitTarn = DroitTarn + Inscription.Jeune.ToInt
                    nbrPayantsJeunes += 1
                Else
                    DroitTarn = DroitTarn + Inscription.Defaut.ToInt
                    nbrPayantsAdultes += 1
                End If
            End If
        Next

        Return DroitTarn * Taux / 100

    End Function

#End Region

#Region " Appariement de la ronde "

    ''' <summary>
    ''' Raised after a successful Swiss pairing, with the elapsed time and the number of attempts.
    ''' </summary>
    Public Event MessageEvent(ByVal message As String)

    ''' <summary>
    ''' Forwards to each player's own CalculerFlotteur for the round; ApparierRondeSuisse calls it
    ''' before pairing, as it does CalculerPrefCl below.
    ''' </summary>
    Public Sub CalculerFlotteur(ByVal round As Integer)

        For Each j As JoueurPapiClass In zJoueurs
            j.CalculerFlotteur(round)
        Next

    End Sub

    Public Sub CalculerPrefCl(ByVal round As Integer)

        For Each j As JoueurPapiClass In zJoueurs
            j.CalculerPrefCl(round)
        Next

    End Sub

    ''' <summary>
    ''' Gives numbers to small groups of players. The SQL returns the players whose group value, in
    ''' the field named by the current protection setting, is shared by at most a fifth of the
    ''' field; with 40 entrants that means groups of 8 or fewer. Rows come ordered by group, each
    ''' change of value starts the next number 1, 2, 3 and so on, and that number is stored in each
    ''' player's Protection. Nothing is done when the setting names no field.
    ''' </summary>
    Public Sub CalculerProtection()

        If GetoProtection.GroupeField = String.Empty Then Exit Sub

        Dim limite As Integer = CInt(zJoueurs.Count / 5)
        Dim curClub As String = String.Empty
        Dim nbrClub, refJoueur As Integer

        nbrClub = 0
        Dim sql As String = "SELECT Ref, " & GetoProtection.GroupeField & ", ClubRef " _
& "FROM JOUEUR WHERE (((JOUEUR." & GetoProtection.GroupeField & ") In " _
& "(SELECT [" & GetoProtection.GroupeField & "] FROM [JOUEUR] As Tmp GROUP BY [" & GetoProtection.GroupeField & "] " _
& "HAVING Count(*)<=" & limite & " ))) ORDER BY " & GetoProtection.GroupeField

        Dim reader As New Framework.Data.DataReaderClass(zdb, sql)

        Try

            Dim j As JoueurPapiClass
            While reader.Read
                refJoueur = reader.GetInt32("Ref")
                ' Under Option Compare Text this test ignores case, so "Lyon" and "LYON" count as
                ' the same group here.
                If reader.GetString(GetoProtection.GroupeField) <> curClub Then
                    nbrClub = nbrClub + 1
                    curClub = reader.GetString(GetoProtection.GroupeField)
                End If

                j = zJoueurs.GetJrById(refJoueur)
                j.Protection = nbrClub
            End While

        Catch

        Finally

            ' Errors while reading are caught and ignored, so players already read keep their
            ' numbers, and the reader is closed either way.
            reader.Close()
            reader.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Pairs the given round, only for Swiss tournaments. It needs at least as many players as
    ''' rounds. Before Initialiser receives zJoueurs, it refreshes points and tie-breaks up to the
    ''' previous round and the pairing numbers, then computes protection groups, floats and color
    ''' preferences. Pairing itself runs in the shared SuisseClass engine.
    ''' </summary>
    Public Sub ApparierRondeSuisse(ByVal round As Integer)

        If zTournoiType = TournoisTypesEnum.Suisse Then

            If zJoueurs.Count < zNbrRondes Then
                Throw New Exception("Il n'y a pas asez de joueurs pour le nombre de rondes !")
            End If

            zJoueurs.CalculerPoints(round - 1)
            zJoueurs.EcrireDepartages(round - 1)
            zJoueurs.EcrireNumerosDappariements(round)

            CalculerProtection()
            CalculerFlotteur(round)
            CalculerPrefCl(round)

            Dim res As Pairings.PairingResultType
            ' When the engine asks to simplify, the technique steps down from FIDE to Simplifie to
            ' Express, the round is unpaired and pairing is tried again. At Express the loop
            ' stops, and any result other than Ok ends in the exception below. The changed
            ' technique stays set on the shared SuisseClass after this call.
            Do
                Pairings.SuisseClass.Initialiser(round, NbrRondes, zJoueurs, True)
                Pairings.SuisseClass.Protect = GetoProtection
                res = Pairings.SuisseClass.Suisse(round, NbrRondes)
                If res = Pairings.PairingResultType.Simplifier Then
                    If Pairings.SuisseClass.PairingTechnique = Pairings.PairingTechniqueType.Express Then Exit Do
                    If Pairings.SuisseClass.PairingTechnique = Pairings.PairingTechniqueType.FIDE Then
                        Pairings.SuisseClass.PairingTechnique = Pairings.PairingTechniqueType.Simplifie
                    Else
                        Pairings.SuisseClass.PairingTechnique = Pairings.PairingTechniqueType.Express
                    End If

                    Desapparier(round)
                Else
                    Exit Do
                End If

            Loop

            If res <> Pairings.PairingResultType.Ok Then
                Throw New Exception("Appariements de la ronde imposible")
            End If

            RaiseEvent MessageEvent("Appariements effectués en " _
            & Pairings.SuisseClass.GetTime.ToString("0.000 s") _
            & System.Environment.NewLine _
            & Pairings.SuisseClass.NbrEssais & " essais ont été nécéssaires")

        End If

    End Sub

    ''' <summary>
    ''' Builds round-robin pairings one cycle at a time. An even player count is reduced by one to
    ''' give the rounds per cycle, so 10 players give 9, and more than 23 is refused. The
    ''' tournament's round count must be a whole multiple of it: 18 rounds with 10 players make 2
    ''' cycles.
    ''' </summary>
    Public Sub ApparierBerger()

        Dim xnbrj As Integer = zJoueurs.Count

        If xnbrj Mod 2 = 0 Then
            xnbrj = xnbrj - 1
        End If

        If xnbrj > 23 Then
            Throw New Exception("Il y a trop de joueurs pour faire des appariements Berger")
        End If

        Dim nbrRdB As Double = zNbrRondes / xnbrj
        If Math.Truncate(nbrRdB) <> nbrRdB Then
            Throw New Exception("Le nombre de rondes ne correspond pas au nombre de joueurs")
        End If

        Dim xRd, prem, der As Integer
        For xRd = 1 To CInt(nbrRdB)
            ' Cycle xRd is saved as rounds (xRd - 1) × n + 1 to xRd × n, so with n = 9 cycle 2
            ' covers rounds 10 to 18.
            zJoueurs.ApparierBerger(xRd)
            prem = (xRd - 1) * xnbrj + 1
            der = xRd * xnbrj
            zJoueurs.dbSavePairings(prem, der)
        Next

    End Sub

#End Region

End Class
