' Creates and compacts the tournament's Access file through DAO, keeps the tournament's settings
' as Variable/Value rows of the INFO table, and writes printable HTML lists of the players.
' LoadInfos reads every row into the zInfos cache, and LoadAllParametres then maps the cache onto
' fields through typed getters that fall back to defaults. SaveInfos replaces all rows in one
' transaction through SaveAllparametres. Each list method walks the player collection, wraps its
' table in the header from EnTetePage and the footer from PiedPage, writes a file named from the
' database path, and usually opens it. Shared fields hold display settings common to every
' instance.
Imports NORLAREL.Framework.Data
Imports NORLAREL.Framework.TexteTypes
Imports NORLAREL.Framework.NullTypes
Imports NORLAREL.Framework.Abstract
Imports NORLAREL.Basic
Imports NORLAREL.Basic.Elo
Imports NORLAREL.Basic.Resultat
Imports NORLAREL.Comon.Items
Imports NORLAREL.Basic.Federation
Imports NORLAREL.Basic.Categorie
Imports NORLAREL.Basic.Ligue
Imports NORLAREL.Basic.Pays
Imports NORLAREL.Basic.Sexe
Imports NORLAREL.Basic.PairingColor
Imports NORLAREL.Basic.Titre
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Partial Public Class ManifestationPapiClass
    Inherits CoreClass

#Region "Fields"

    ''' <summary>
    ''' Cache of the INFO table, mapping Variable to Value. LoadInfos fills it, and GetStringInfo,
    ''' GetNumericInfo and GetDateInfo read it; a key absent from the file is absent here as well.
    ''' </summary>
    Protected zInfos As Dictionary(Of String, String) = New Dictionary(Of String, String)

    Protected zDb As dBClass
    ''' <summary>
    ''' ListeParticipants, ListePointage and ListeStatistiques change a column or add a section when
    ''' this is Festival.
    ''' </summary>
    Protected zManifestationType As ManifestationsTypesEnum = ManifestationsTypesEnum.Database
    Protected zNom As StringExClass = New StringExClass()
    Protected zUser As StringExClass = New StringExClass()
    Protected zVersion As StringExClass = New StringExClass()

    Protected zDateDebut As Date = Now
    Protected zDateFin As Date = Now
    Protected zLieu As StringExClass = New StringExClass
    Protected zNbrRondes As Integer = 7
    Protected zRondeActive As Integer = 0

    Protected zArbitre As StringExClass = New StringExClass()
    Protected zCadence As StringExClass = New StringExClass()
    ''' <summary>
    ''' One slot per tie-break, read and written through Departage with numbers starting at 1; its
    ''' length matches NBR_DEPARTAGES.
    ''' </summary>
    Protected zDepartages() As DepartagesEnum = {DepartagesEnum.Bresilien, DepartagesEnum.Performance, DepartagesEnum.None}
    Protected zPairingType As PairingsTypesEnum = PairingsTypesEnum.Standard

    Protected zEloType As ElosTypesEnum = ElosTypesEnum.R

    Protected zResults As ResultatsPapi = New ResultatsPapi
    Protected zInscription As DroitInscriptionClass = New DroitInscriptionClass
    Protected zClassementParClub As TeamRuleClass = New TeamRuleClass(ClassementTypeEnum.ParClub)
    Protected zClassementParLigue As TeamRuleClass = New TeamRuleClass(ClassementTypeEnum.ParLigue)

    ''' <summary>
    ''' Two entries, read through EloBase.
    ''' </summary>
    Protected zEloBase() As Integer = {0, 0}
    ''' <summary>
    ''' Band limits in ascending order: a rating above each limit moves up one band, so these 11
    ''' limits give bands 0 to 11.
    ''' </summary>
    Private zTranchesEloLimite() As Integer = {0, 1000, 1200, 1400, 1600, 1800, 2000, 2200, 2400, 2600, 10000}
    ''' <summary>
    ''' Starts empty, so the average shows blank until CalculerStatistiques computes one.
    ''' </summary>
    Private zMoyenneElo As NullIntClass = New NullIntClass(String.Empty)

    ''' <summary>
    ''' Set only by CalculerIsFide.
    ''' </summary>
    Private zIsFide As Boolean = False
    Private zNbrFederations As Integer = 0
    Private zNbrJoueursNotFromHostFederation As Integer = 0
    Private zNbrTitresNotFromHostFederation As Integer = 0
    ''' <summary>
    ''' Host federation against which CalculerIsFide counts foreign players.
    ''' </summary>
    Private zFederation As FederationsEnum = FederationsEnum.FRA


#End Region


#Region "CreationDb"


    ''' <summary>
    ''' Creates an empty Access file at dbPath, replacing any existing file. Removable drives
    ''' are rejected. The drive is the root of the full path, so a relative path serves too.
    ''' </summary>
    Public Sub CreateDatabase()
        Dim AccessEngine As DAO.DBEngine = New DAO.DBEngine
        Dim NewDatabase As DAO.Database
        Dim di As IO.DriveInfo
        di = New DriveInfo(Path.GetPathRoot(Path.GetFullPath(dbPath)))
        If di.DriveType <> DriveType.Fixed Then
            Throw New Exception("Impossible de créer le Tournoi sur sun support Amovible")
        End If

        If System.IO.File.Exists(dbPath) = True Then
            System.IO.File.Delete(dbPath)
        End If
        NewDatabase = AccessEngine.CreateDatabase(dbPath, ";LANGID=0x0409;CP=1252;COUNTRY=0")
        NewDatabase.Close()
        NewDatabase = Nothing
        AccessEngine = Nothing
    End Sub
    ''' <summary>
    ''' Compacts the file through DAO into a temporary copy, copies that copy back over dbPath, and
    ''' returns a French message giving the size before and after in kilobytes, rounded by CInt; a
    ''' 1536000-byte file reports 1500 ko.
    ''' </summary>
    Public Function CompactDatabase() As String

        Dim AccessEngine As DAO.DBEngine = New DAO.DBEngine
        ' Closes the connection first so the file is not held open while DAO rewrites it.
        If zDb.State = ConnectionState.Open Then
            zDb.Close()
        End If
        Dim fix1 As System.IO.FileInfo = New System.IO.FileInfo(dbPath)
        Dim Taille1 As Integer = CInt(fix1.Length / 1024)
        Dim TempFile As String = System.IO.Path.GetTempPath & "PapiProv.mdb"

        ' Removes a temp file left by an earlier run, since DAO will not compact into an existing
        ' file.
        If System.IO.File.Exists(TempFile) Then
            System.IO.File.Delete(TempFile)
        End If

        AccessEngine.CompactDatabase(dbPath, TempFile)

        ' Overwrites the original with the compacted copy, then removes the temp file.
        System.IO.File.Copy(TempFile, dbPath, True)
        System.IO.File.Delete(TempFile)

        Dim fix2 As System.IO.FileInfo = New System.IO.FileInfo(dbPath)
        Dim Taille2 As Integer = CInt(fix2.Length / 1024)

        Return "la taille du fichier est passée de " & Taille1 & " ko à " & Taille2 & " ko"

    End Function

    ''' <summary>
    ''' Creates the INFO table of name/value pairs with a primary index on Variable, so each setting
    ''' name can occur only once. Errors are swallowed, so calling this on a file that already holds
    ''' the table leaves that table as it is. The connection is closed in every case.
    ''' </summary>
    Protected Sub CreateTbInfos()

        Dim comms As IDbCommand
        zDb.Open()
        comms = zDb.GetCommand("CREATE TABLE INFO ([Variable] VARCHAR(50), [Value] VARCHAR(50))")
        Try
            comms.ExecuteNonQuery()
            comms.CommandText = "CREATE INDEX Variable ON INFO (Variable) WITH PRIMARY"
            comms.ExecuteNonQuery()
        Catch er As Exception
        Finally
            comms.Dispose()
            zDb.Close()
        End Try
    End Sub

#End Region


#Region "SaveAndLoadInfo"

    ''' <summary>
    ''' Replaces the whole INFO table: the DELETE and every insert from SaveAllparametres run in one
    ''' transaction, so a failure rolls back to the previous rows and reaches the caller as a
    ''' generic exception. The connection is closed whatever happens.
    ''' </summary>
    Public Sub SaveInfos()
        Dim comms As IDbCommand
        Dim tr As IDbTransaction = Nothing
        Try

            zDb.Open()
            comms = zDb.CreateCommand("DELETE FROM INFO")
            ' The transaction starts before the DELETE runs, so a rollback restores the deleted
            ' rows too.
            tr = comms.Connection.BeginTransaction()
            comms.Transaction = tr
            comms.ExecuteNonQuery()

            Me.SaveAllparametres(comms)
            tr.Commit()

        Catch ex As Exception
            If tr IsNot Nothing Then
                ' A failing rollback is ignored so that the generic error below still reaches the
                ' caller.
                Try
                    tr.Rollback()
                Catch
                End Try
            End If
            Throw New Exception("Erreur dans l'écriture des paramètres")
        Finally
            If zDb.State = ConnectionState.Open Then
                zDb.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Inserts the key with its value only when INFO has no row for it; an existing row keeps its
    ''' value. The command is reused, so its parameter list is cleared before and after each use.
    ''' </summary>
    Protected Sub SaveOrCreateParametre(ByVal CMD As IDbCommand, ByVal key As String, ByVal value As String)
        CMD.CommandText = "SELECT Count(*) FROM INFO WHERE Variable=?"
        CMD.Parameters.Clear()
        AddTextParameter(CMD, "@Variable", key)
        Dim count As Integer = CInt(CMD.ExecuteScalar)
        CMD.Parameters.Clear()
        If count = 0 Then SaveParametre(CMD, key, value)
    End Sub
    ''' <summary>
    ''' Builds the parameter through the command so it suits the provider. With ? placeholders the
    ''' values bind in the order they are added, and the name is for reading only.
    ''' </summary>
    Private Shared Sub AddTextParameter(ByVal CMD As IDbCommand, ByVal name As String, ByVal value As String)
        Dim p As IDbDataParameter = CMD.CreateParameter()
        p.ParameterName = name
        p.Value = value
        CMD.Parameters.Add(p)
    End Sub
    ''' <summary>
    ''' Normalises the value before inserting it. Nothing and the text NULL become empty, and a
    ''' value wrapped in single quotes loses them with doubled quotes undone, so 'l''Open' is stored
    ''' as l'Open. It never checks for an existing row; SaveInfos deletes all rows first.
    ''' </summary>
    Protected Sub SaveParametre(ByVal CMD As IDbCommand, ByVal key As String, ByVal value As String)
        If value Is Nothing OrElse value = "NULL" Then
            value = String.Empty
        End If
        If value.Length >= 2 AndAlso value.StartsWith("'") AndAlso value.EndsWith("'") Then
            value = value.Substring(1, value.Length - 2).Replace("''", "'")
        End If
        CMD.CommandText = "INSERT INTO INFO VALUES(?, ?)"
        CMD.Parameters.Clear()
        AddTextParameter(CMD, "@Variable", key)
        AddTextParameter(CMD, "@Value", value)
        CMD.ExecuteNonQuery()
        CMD.Parameters.Clear()
    End Sub

    ''' <summary>
    ''' Writes each setting as one INFO row under a fixed key. LoadAllParametres reads the same keys
    ''' back, so a key renamed here must be renamed there too. Overridable, so derived classes can
    ''' write further keys through the same command and transaction.
    ''' </summary>
    Protected Overridable Sub SaveAllparametres(ByVal CMD As IDbCommand)
        ' Keeps the name within the 50-character Value column that CreateTbInfos creates; it
        ' shortens zNom itself, not only the stored copy.
        If zNom.ToString.Length > 49 Then
            zNom.SetFromString(zNom.ToString.Substring(0, 49))
        End If

        Me.SaveParametre(CMD, "Nom", zNom.ToDb)


        Me.SaveParametre(CMD, "UserRef", zUser.ToDb)

        Me.SaveParametre(CMD, "Version", zVersion.ToDb)
        Me.SaveParametre(CMD, "NbrRondes", zNbrRondes.ToString())

        ' Dates are written day first, the form GetDateInfo reads first.
        Me.SaveParametre(CMD, "DateDebut", zDateDebut.ToString("dd/MM/yyyy"))
        Me.SaveParametre(CMD, "DateFin", zDateFin.ToString("dd/MM/yyyy"))


        Me.SaveParametre(CMD, "Cadence", zCadence.ToDb)

        Me.SaveParametre(CMD, "Lieu", zLieu.ToDb)

        ' The rating type is stored by its text, and GetByTexte finds it again on load.
        Me.SaveParametre(CMD, "ClassElo", ElosPapiTypes(zEloType).Texte)

        Me.SaveParametre(CMD, "InscriptionDefaut", Me.zInscription.Defaut.ToDb)
        Me.SaveParametre(CMD, "InscriptionJeune", Me.zInscription.Jeune.ToDb)
        Me.SaveParametre(CMD, "InscriptionTitre", Me.zInscription.Titre.ToDb)
        Me.SaveParametre(CMD, "InscriptionDateMajoration", Me.zInscription.MajorationLe.ToDb)
        Me.SaveParametre(CMD, "InscriptionMajoreeDefaut", Me.zInscription.MajoreeDefaut.ToDb)
        Me.SaveParametre(CMD, "InscriptionMajoreeJeune", Me.zInscription.MajoreeJeune.ToDb)
        Me.SaveParametre(CMD, "InscriptionMajoreeTitre", Me.zInscription.MajoreeTitre.ToDb)

        ' Ranking methods are stored by key and looked up by that same key on load.
        Me.SaveParametre(CMD, "ClassementClubMethode", PapiTools.ClassementsMethodes(Me.zClassementParClub.Methode).Key)
        Me.SaveParametre(CMD, "ClassementClubPlaceMaxi", Me.zClassementParClub.PlaceMaxi.ToString)
        Me.SaveParametre(CMD, "ClassementClubNbrMini", Me.zClassementParClub.NbrJoueurs.ToString)

        Me.SaveParametre(CMD, "ClassementLigueMethode", PapiTools.ClassementsMethodes(Me.zClassementParLigue.Methode).Key)
        Me.SaveParametre(CMD, "ClassementLiguePlaceMaxi", Me.zClassementParLigue.PlaceMaxi.ToString)
        Me.SaveParametre(CMD, "ClassementLigueNbrMini", Me.zClassementParLigue.NbrJoueurs.ToString)

        ' These keys are always written empty.
        Me.SaveParametre(CMD, "FTPDirectory", String.Empty)
        Me.SaveParametre(CMD, "FTPFileName", String.Empty)
        Me.SaveParametre(CMD, "FTPLogin", String.Empty)
        Me.SaveParametre(CMD, "FTPPassword", String.Empty)
        Me.SaveParametre(CMD, "FTPURL", String.Empty)

    End Sub


    ''' <summary>
    ''' Reads every INFO row into zInfos, replacing any earlier content, then maps the cache onto
    ''' fields through LoadAllParametres before closing the reader and the connection.
    ''' Dictionary.Add would throw on a repeated Variable; the primary index from CreateTbInfos
    ''' keeps the names unique.
    ''' </summary>
    Public Sub LoadInfos()
        Dim DR As DataReaderClass
        Dim comms As IDbCommand

        zDb.Open()
        comms = zDb.CreateCommand("SELECT [Variable], [Value] FROM INFO")
        DR = New DataReaderClass(comms.ExecuteReader)
        Me.zInfos.Clear()

        While DR.Read

            Me.zInfos.Add(DR.GetString("Variable"), DR.GetString("Value"))
        End While

        Me.LoadAllParametres()
        DR.Dispose()
        zDb.Close()
    End Sub
    ''' <summary>
    ''' Missing keys give defaults rather than errors: empty text, 0 for numbers and Date.MinValue
    ''' for dates. A file lacking NbrRondes therefore loads with 0 rounds, not with the field's
    ''' initial 7.
    ''' </summary>
    Protected Overridable Sub LoadAllParametres()

        Me.zNom.SetFromString(Me.GetStringInfo("Nom"))

        Me.zUser.SetFromString(Me.GetStringInfo("UserRef"))
        Me.zVersion.SetFromString(Me.GetStringInfo("Version"))
        Me.zNbrRondes = Me.GetNumericInfo("NbrRondes")

        Me.zDateDebut = Me.GetDateInfo("DateDebut")
        Me.zDateFin = Me.GetDateInfo("DateFin")

        Me.zLieu.SetFromString(Me.GetStringInfo("Lieu"))
        Me.zCadence.SetFromString(Me.GetStringInfo("Cadence"))
        Me.zEloType = ElosPapiTypes.GetByTexte(Me.GetStringInfo("ClassElo")).Index

        Me.zInscription.Defaut.GetFromString(Me.GetStringInfo("InscriptionDefaut"))
        Me.zInscription.Jeune.GetFromString(Me.GetStringInfo("InscriptionJeune"))
        Me.zInscription.Titre.GetFromString(Me.GetStringInfo("InscriptionTitre"))
        Me.zInscription.MajoreeDefaut.GetFromString(Me.GetStringInfo("InscriptionMajoreeDefaut"))
        Me.zInscription.MajoreeJeune.GetFromString(Me.GetStringInfo("InscriptionMajoreeJeune"))
        Me.zInscription.MajoreeTitre.GetFromString(Me.GetStringInfo("InscriptionMajoreeTitre"))
        ' The date passes through text, so a missing date becomes the text of Date.MinValue.
        Me.zInscription.MajorationLe.GetFromString(Me.GetDateInfo("InscriptionDateMajoration").ToString)


        ' Unlike the rating type, the method is looked up by the key that SaveAllparametres wrote.
        Me.zClassementParClub.Methode = PapiTools.ClassementsMethodes(Me.GetStringInfo("ClassementClubMethode")).Index
        Me.zClassementParClub.NbrJoueurs = Me.GetNumericInfo("ClassementClubNbrMini")
        Me.zClassementParClub.PlaceMaxi = Me.GetNumericInfo("ClassementClubPlaceMaxi")

        Me.zClassementParLigue.Methode = PapiTools.ClassementsMethodes(Me.GetStringInfo("ClassementLigueMethode")).Index
        Me.zClassementParLigue.NbrJoueurs = Me.GetNumericInfo("ClassementLigueNbrMini")
        Me.zClassementParLigue.PlaceMaxi = Me.GetNumericInfo("ClassementLiguePlaceMaxi")

        Dim FTPDirectory As String = Me.GetStringInfo("FTPDirectory")
        Dim FTPFileName As String = Me.GetStringInfo("FTPFileName")
        Dim FTPLogin As String = Me.GetStringInfo("FTPLogin")
        Dim FTPPassword As String = Me.GetStringInfo("FTPPassword")
        Dim FTPURL As String = Me.GetStringInfo("FTPURL")

    End Sub

    ''' <summary>
    ''' Default property, so Me("Nom") reads the same as GetStringInfo("Nom"); absent keys give an
    ''' empty string.
    ''' </summary>
    Default Protected ReadOnly Property GetStringInfo(ByVal key As String) As String
        Get
            If Me.zInfos.ContainsKey(key) = False Then Return String.Empty
            Return Me.zInfos(key)
        End Get
    End Property

    ''' <summary>
    ''' Returns 0 for an absent or non-numeric value, so "7" gives 7 and "abc" gives 0.
    ''' </summary>
    Protected ReadOnly Property GetNumericInfo(ByVal Key As String) As Integer
        Get
            If Me.zInfos.ContainsKey(Key) = False Then Return 0
            If IsNumeric(Me.zInfos(Key)) = False Then Return 0
            Return CInt(Me.zInfos(Key))
        End Get
    End Property

    Protected ReadOnly Property GetDateInfo(ByVal Key As String) As Date
        Get
            ' Missing or unparsable values give Date.MinValue. The day-first form that
            ' SaveAllparametres writes is read whatever the culture; other text follows it.
            If Me.zInfos.ContainsKey(Key) = False Then Return Date.MinValue
            Dim d As Date
            If Date.TryParseExact(Me.zInfos(Key), "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then Return d
            If IsDate(Me.zInfos(Key)) Then Return CDate(Me.zInfos(Key))

            Return Date.MinValue
        End Get
    End Property


#End Region


#Region "Load"

    ''' <summary>
    ''' Distinct club names from the JOUEUR table, one per GROUP BY group; LoadLigues does the same
    ''' for leagues. Each call opens and closes the connection itself.
    ''' </summary>
    Public Function LoadClubs() As List(Of String)
        Dim comms As IDbCommand
        Dim DR As DataReaderClass

        zDb.Open()
        comms = zDb.CreateCommand("SELECT [Club] FROM JOUEUR GROUP BY [Club]")
        DR = New DataReaderClass(comms.ExecuteReader)
        Dim l As List(Of String) = New List(Of String)
        While DR.Read
            l.Add(DR.GetString("Club"))
        End While
        DR.Dispose()

        zDb.Close()
        Return l
    End Function
    Public Function LoadLigues() As List(Of String)

        Dim comms As IDbCommand
        Dim DR As DataReaderClass

        zDb.Open()
        comms = zDb.CreateCommand("SELECT [Ligue] FROM JOUEUR GROUP BY [Ligue]")

        DR = New DataReaderClass(comms.ExecuteReader)
        Dim l As List(Of String) = New List(Of String)
        While DR.Read
            l.Add(DR.GetString("Ligue"))
        End While
        DR.Dispose()

        zDb.Close()
        Return l
    End Function

#End Region


#Region "Parameters"

#Region "Base"
    ''' <summary>
    ''' Shared fields are common to all instances, so changing one affects the lists of every
    ''' tournament. LargeurPage is the table width written into the lists.
    ''' </summary>
    Public Shared LargeurPage As Integer = 750
    ''' <summary>
    ''' Passed to GetLineColor to choose row colours in the participant and check-in lists.
    ''' </summary>
    Public Shared LignesGrisees As Boolean = True
    ''' <summary>
    ''' Default border width for the cell classes in EnTetePage and for the outer border of the
    ''' cavalier cards.
    ''' </summary>
    Public Shared BorderSize As Integer = 0
    Public Shared AvecPerf As Boolean = False
#End Region
    Public Shared WithLignesGrisees As Boolean = True

    Public Shared GrillesDynamiques As Boolean = True

    ''' <summary>
    ''' Grid shape that ListeEtiquettes uses: labels per row and rows per page.
    ''' </summary>
    Public Shared EtiquettesNbrCols As Integer = 3
    Public Shared EtiquettesNbrLines As Integer = 8
    Public Shared CavalierFormat As CavaliersFormatEnum = CavaliersFormatEnum.Portrait
    Public Shared EtiquetteFormat As EtiquettesFormatEnum = EtiquettesFormatEnum.Etiquettes


    Public Enum FichesFormatEnum
        Tournoi
        Pairing
        Fide
    End Enum


    Public Shared Region As RegionsEnum = RegionsEnum.France
    Public Shared NetFormat As NetFormatsEnum = NetFormatsEnum.htm
    ' The fonts of the lists (EnTetePage); the program hands in those of its Options
    Public Shared Styles As New StylesPapi(String.Empty)
    Public Shared ShowFile As Boolean = True

    ''' <summary>
    ''' Folder of flag images, relative to the page; only the include form of ListeParticipants uses
    ''' it.
    ''' </summary>
    Public Shared FlagRelativePath As String = "flags"
    ''' <summary>
    ''' Looks up the region object for the shared Region setting on each read.
    ''' </summary>
    Public Shared ReadOnly Property GetoRegion As RegionClass
        Get
            Return PapiTools.Regions(Region)
        End Get
    End Property

#End Region


#Region "Listes"

    ''' <summary>
    ''' Writes the players that pass filter 0 as an HTML table, to the base path plus Ls.html, or
    ''' plus Ls.inc when fileInclude is set. The include form leaves out the page header and footer,
    ''' shows flag images instead of federation codes, and is not opened. withTitre adds the row
    ''' with the tournament's name. The writer is closed in Finally even when a row fails.
    ''' </summary>
    Public Sub ListeParticipants(Optional ByVal fileInclude As Boolean = False, Optional ByVal withTitre As Boolean = True)
        Dim sw As StreamWriter
        Dim fichier As String = Me.GetBasePath & "Ls.html"
        If fileInclude Then
            fichier = Me.GetBasePath & "Ls.inc"
        End If
        ' Written in the system's default code page, which matches the charset EnTetePage
        ' declares; an existing file is overwritten.
        sw = New StreamWriter(fichier, False, Encoding.Default)
        Dim colonneClub As String = "Club"
        ' For a Festival the last column is headed Tournoi instead of Club.
        If Me.ManifestationType = ManifestationsTypesEnum.Festival Then
            colonneClub = "Tournoi"
        End If
        Dim compteur As Integer
        Dim jr As JoueurPapiClass

        Try
            If Not fileInclude Then
                sw.WriteLine(Me.EnTetePage())
            End If
            sw.WriteLine("<div align=center>")
            sw.WriteLine("<table width=" & LargeurPage.ToString & " cellpadding=2 cellspacing=0 style=border-collapse:collapse;>")
            If withTitre Then
                sw.WriteLine(" <tr class=papi_titre>")
                sw.WriteLine("  <td colspan=8 align=center>" & Me.zNom.ToString & "<br />Liste des participants</td>")
                sw.WriteLine(" </tr>")
            End If
            compteur = 0
            For Each jr In Me.zJoueurs
                If jr.IsFiltre(0) Then
                    ' A header row is repeated at the start of each break group; the colour
                    ' counter restarts only when the group has a description.
                    If jr.IsDebutRupture Then
                        If jr.GetRuptureDescription <> String.Empty Then
                            compteur = 0
                            sw.WriteLine(" <tr class=papi_titre>")
                            sw.WriteLine("  <td colspan=8 align=center>" & jr.GetRuptureDescription & "</td>")
                            sw.WriteLine(" </tr>")
                        End If
                        sw.WriteLine(" <tr class=papi_liste_t>")
                        sw.WriteLine("  <td class=papi_r>Nr</td>")
                        sw.WriteLine("  <td class=papi_r>&nbsp;</td>")
                        sw.WriteLine("  <td class=papi_l>Nom</td>")
                        sw.WriteLine("  <td class=papi_c>" & ElosPapiTypes(zEloType).Texte & "</td>")
                        sw.WriteLine("  <td class=papi_c>Cat.</td>")
                        sw.WriteLine("  <td class=papi_c>Fede</td>")
                        sw.WriteLine("  <td class=papi_c>Ligue</td>")
                        sw.WriteLine("  <td class=papi_l>" & colonneClub & "</td>")
                        sw.WriteLine(" </tr>")
                    End If
                    ' compteur alternates the row colour through GetLineColor and counts the rows
                    ' within the group.
                    sw.WriteLine(" <tr class=papi_liste_" & jr.GetLineColor(LignesGrisees, compteur) & ">")
                    sw.WriteLine("  <td class=papi_r>" & jr.GetNr.ToString & "</td>")
                    sw.WriteLine("  <td class=papi_r>" & jr.GetoTitre.ToHtml & "</td>")
                    sw.WriteLine("  <td class=papi_l>" & jr.NomComplet & "</td>")
                    sw.WriteLine("  <td class=papi_r>" & jr.GetRating.Description & "</td>")
                    sw.WriteLine("  <td class=papi_c>" & jr.GetCatAndSexe & "</td>")
                    If fileInclude Then
                        ' Include pages reference FlagRelativePath/code.GIF, for example
                        ' flags/FRA.GIF, so the flag images must sit in that folder next to the
                        ' page.
                        sw.WriteLine("  <td class=papi_c><img border=0 src=" & FlagRelativePath & "/" & jr.GetoFederation.Key & ".GIF height=15px /></td>")
                    Else
                        sw.WriteLine("  <td class=papi_c>" & jr.GetoFederation.Key & "</td>")
                    End If
                    sw.WriteLine("  <td class=papi_c>" & jr.GetClub.Ligue & "</td>")
                    sw.WriteLine("  <td class=papi_l>" & jr.GetListeInfo(50) & "</td>")
                    sw.WriteLine(" </tr>")
                    compteur += 1
                End If
            Next
            sw.WriteLine("</table>")
            sw.WriteLine("</div>")
            If Not fileInclude Then
                sw.WriteLine(Me.PiedPage())
            End If
        Finally
            sw.Close()
        End Try
        If fileInclude Then Return
        ' Opens the page with the program the system associates with its type.
        Process.Start(fichier)
    End Sub

    ''' <summary>
    ''' Check-in list with the same filtering and groups as ListeParticipants, plus phone, check-in
    ''' mark, the amounts paid and due, and a closing total row. It is always written as a full page
    ''' to Pointage.html and then opened.
    ''' </summary>
    Public Sub ListePointage()
        Dim compteur As Integer
        Dim sw As StreamWriter
        Dim fichier As String = Me.GetBasePath & "Pointage.html"
        sw = New StreamWriter(fichier, False, Encoding.Default)
        Dim colonneInfo As String = "EMail"
        If Me.ManifestationType = ManifestationsTypesEnum.Festival Then
            colonneInfo = "Tournoi"
        End If
        sw.WriteLine(Me.EnTetePage())
        sw.WriteLine("<div align=center>")
        sw.WriteLine("<table width=" & LargeurPage.ToString & " cellpadding=2 cellspacing=0 style=border-collapse:collapse;>")
        sw.WriteLine(" <tr class=papi_titre>")
        sw.WriteLine("  <td colspan=11 align=center>" & Me.zNom.ToString & "<br />Liste de Pointage</td>")
        sw.WriteLine(" </tr>")
        compteur = 0
        Dim totalDu As Double = 0
        Dim totalRegle As Double = 0
        Dim jr As JoueurPapiClass

        For Each jr In Me.zJoueurs
            If jr.IsFiltre(0) Then
                If jr.IsDebutRupture Then
                    ' Here the counter restarts at every group start, whether or not the group has
                    ' a description.
                    compteur = 0
                    If jr.GetRuptureDescription <> String.Empty Then
                        sw.WriteLine(" <tr class=papi_titre>")
                        sw.WriteLine("  <td colspan=11 align=center>" & jr.GetRuptureDescription & "</td>")
                        sw.WriteLine(" </tr>")
                    End If
                    sw.WriteLine(" <tr class=papi_liste_t>")
                    sw.WriteLine("  <td class=papi_r>Nr</td>")
                    sw.WriteLine("  <td class=papi_r>&nbsp;</td>")
                    sw.WriteLine("  <td class=papi_l>Nom</td>")
                    sw.WriteLine("  <td class=papi_c>" & ElosPapiTypes(zEloType).Texte & "</td>")
                    sw.WriteLine("  <td class=papi_c>Cat.</td>")
                    sw.WriteLine("  <td class=papi_l>Téléphone</td>")
                    sw.WriteLine("  <td class=papi_c>Pt.</td>")
                    sw.WriteLine("  <td class=papi_r>Réglé</td>")
                    sw.WriteLine("  <td class=papi_r>Du</td>")
                    sw.WriteLine("  <td class=papi_l>Commentaires</td>")
                    sw.WriteLine("  <td class=papi_l>" & colonneInfo & "</td>")
                    sw.WriteLine(" </tr>")
                End If
                sw.WriteLine(" <tr class=papi_liste_" & jr.GetLineColor(LignesGrisees, compteur) & ">")
                sw.WriteLine("  <td class=papi_r>" & jr.Id.ToString & "</td>")
                sw.WriteLine("  <td class=papi_r>" & jr.NrNORLAREL.ToHtml & "</td>")
                sw.WriteLine("  <td class=papi_l>" & jr.NomComplet & "</td>")
                sw.WriteLine("  <td class=papi_r>" & jr.GetRating.Description & "</td>")
                sw.WriteLine("  <td class=papi_c>" & jr.GetCatAndSexe & "</td>")
                sw.WriteLine("  <td class=papi_c>" & jr.Tel.Numero & "</td>")
                sw.WriteLine("  <td class=papi_c>" & jr.GetPointeHtml & "</td>")
                sw.WriteLine("  <td class=papi_r>" & jr.InscriptionRegle.ToHtml & "</td>")
                sw.WriteLine("  <td class=papi_r>" & jr.InscriptionDu.ToHtml & "</td>")
                sw.WriteLine("  <td class=papi_l>" & jr.Commentaire & "</td>")
                sw.WriteLine("  <td class=papi_l>" & jr.GetPointageInfo & "</td>")
                sw.WriteLine(" </tr>")
                ' Only numeric amounts enter the totals; blank ones are skipped.
                If jr.InscriptionRegle.IsNumeric Then
                    totalRegle += jr.InscriptionRegle.Value
                End If
                If jr.InscriptionDu.IsNumeric Then
                    totalDu += jr.InscriptionDu.Value
                End If
                compteur += 1
            End If
        Next
        sw.WriteLine(" <tr class=papi_liste_t>")
        ' Column spans of 6 + 2 + 1 + 2 add up to the 11 header columns. The paid total sits under
        ' Pt. and Réglé, and the due total under Du. Totals print without decimals, so 125.6 shows
        ' as 126.
        sw.WriteLine("  <td colspan=6 class=papi_l>Total :</td>")
        sw.WriteLine("  <td colspan=2 class=papi_r>" & totalRegle.ToString("0") & "</td>")
        sw.WriteLine("  <td colspan=1 class=papi_r>" & totalDu.ToString("0") & "</td>")
        sw.WriteLine("  <td colspan=2>&nbsp;</td>")
        sw.WriteLine(" </tr>")
        sw.WriteLine("</table>")
        sw.WriteLine("</div>")
        sw.WriteLine(Me.PiedPage())
        sw.Close()
        Process.Start(fichier)
    End Sub

    ''' <summary>
    ''' Counts all players, without the filter, by federation, rating type, age category, sex,
    ''' rating band, league, club, title and tournament, then writes each collection as a section of
    ''' a three-column page. The band and the average come from TrancheElo and MoyenneElo as
    ''' CalculerTranchesElo and CalculerStatistiques last set them, so run those first for current
    ''' figures.
    ''' </summary>
    Public Sub ListeStatistiques(Optional ByVal fileInclude As Boolean = False, Optional ByVal withTitre As Boolean = True)
        Dim compteur As Integer
        Dim sw As StreamWriter
        Dim fichier As String
        Dim statsFederations As StatistiquesCollection = New StatistiquesCollection("Répartition par fédération", " fédérations représentées")
        Dim statsTitres As StatistiquesCollection = New StatistiquesCollection("Répartition par titres", String.Empty)
        Dim statsEloTypes As StatistiquesCollection = New StatistiquesCollection("Répartition par type de " & ElosTypes(zEloType).Texte, String.Empty)
        Dim statsCategories As StatistiquesCollection = New StatistiquesCollection("Répartition par catégorie d'âge", String.Empty)
        Dim statsSexes As StatistiquesCollection = New StatistiquesCollection("Répartition par sexes", String.Empty)
        Dim statsTranches As StatistiquesCollection = New StatistiquesCollection("Répartition par tranche " & ElosTypes(zEloType).Texte, String.Empty)
        Dim statsLigues As StatistiquesCollection = New StatistiquesCollection("Répartition par ligues", " ligues représentées")
        Dim statsClubs As StatistiquesCollection = New StatistiquesCollection("Répartition par clubs", " clubs représentés")
        Dim statsTournois As StatistiquesCollection = New StatistiquesCollection("Répartition par Tournoi", String.Empty)
        Dim jr As JoueurPapiClass

        For Each jr In Me.zJoueurs
            statsFederations.Add(jr.GetoFederation.Texte)
            statsEloTypes.Add(jr.GetRating.EloTypeDescription)
            statsCategories.Add(jr.GetoCat.Texte)
            statsSexes.Add(jr.GetoSexe.Texte)
            statsTranches.Add(Me.GetTrancheEloDescription(jr.TrancheElo))
            ' Empty league, club and tournament names and untitled players are left out of their
            ' sections.
            If jr.GetClub.Ligue <> String.Empty Then
                statsLigues.Add(jr.GetoLigue.Texte)
            End If
            If jr.GetClub.Nom <> String.Empty Then
                statsClubs.Add(jr.GetClub.Nom)
            End If
            If jr.Titres <> TitresEnum.None Then
                statsTitres.Add(jr.GetoTitre.Texte)
            End If
            If jr.GetTournoiNom <> String.Empty Then
                statsTournois.Add(jr.GetTournoiNom)
            End If
        Next

        ' Fixed at 3 for every section. TestSautDepage adds a page break before the federation,
        ' league and club sections once their entry count plus 3 exceeds 40, that is, from 38
        ' entries.
        compteur = 3
        fichier = Me.GetBasePath & "Stats.html"
        If fileInclude Then
            fichier = Me.GetBasePath & "Stats.inc"
        End If
        sw = New StreamWriter(fichier, False, Encoding.Default)
        If Not fileInclude Then
            sw.WriteLine(Me.EnTetePage())
        End If
        sw.WriteLine("<div align=center>")
        sw.WriteLine("<table width=" & LargeurPage.ToString & " cellpadding=2 cellspacing=0 style=border-collapse:collapse;>")
        If withTitre Then
            sw.WriteLine(" <tr class=papi_titre>")
            sw.WriteLine("  <td colspan=3 align=center>" & Me.zNom.ToString & "<br />Statistiques</td>")
            sw.WriteLine(" </tr>")
        End If
        sw.WriteLine(" <tr class=papi_liste_c>")
        sw.WriteLine("  <td align=center colspan=3><b>Moyenne " & ElosTypes(zEloType).Texte & " : " & Me.MoyenneElo.ToString & "</b></td>")
        sw.WriteLine(" </tr>")
        ' The tournament section appears only for a Festival.
        If Me.ManifestationType = ManifestationsTypesEnum.Festival Then
            statsTournois.SortByNom()
            sw.WriteLine(statsTournois(compteur))
        End If
        sw.WriteLine(statsTitres(compteur))
        statsEloTypes.SortByCompteur()
        sw.WriteLine(statsEloTypes(compteur))
        statsCategories.SortByCompteur()
        sw.WriteLine(statsCategories(compteur))
        statsSexes.SortByCompteur()
        sw.WriteLine(statsSexes(compteur))
        ' Bands are sorted by their text, not by count.
        statsTranches.SortByNom()
        sw.WriteLine(statsTranches(compteur))
        sw.WriteLine(Me.TestSautDepage(compteur, statsFederations.Count))
        statsFederations.SortByCompteur()
        sw.WriteLine(statsFederations(compteur))
        sw.WriteLine(Me.TestSautDepage(compteur, statsLigues.Count))
        statsLigues.SortByCompteur()
        sw.WriteLine(statsLigues(compteur))
        sw.WriteLine(Me.TestSautDepage(compteur, statsClubs.Count))
        statsClubs.SortByCompteur()
        sw.WriteLine(statsClubs(compteur))
        sw.WriteLine("</table>")
        sw.WriteLine("</div>")
        If Not fileInclude Then
            sw.WriteLine(Me.PiedPage())
        End If
        sw.Close()
        If fileInclude Then Return
        Process.Start(fichier)
    End Sub

#End Region

#Region "ListeCavaliers"

    ''' <summary>
    ''' Prints one card per player, showing name with title, federation with rating, and club, as
    ''' bordered tables separated by paragraphs, with a page break after every sixth card. Both
    ''' branches of the format choice set the same size, 700 by 40.
    ''' </summary>
    Public Sub ListeCavaliers()
        Dim compteur As Integer
        Dim sw As StreamWriter
        Dim fichier As String
        Dim hauteur As Integer
        Dim largeur As Integer

        Select Case CavalierFormat
            Case CavaliersFormatEnum.Portrait, CavaliersFormatEnum.PortraitPliable
                largeur = 700
                hauteur = 40
            Case Else
                largeur = 700
                hauteur = 40
        End Select

        fichier = Me.GetBasePath & "Cavaliers.html"
        sw = New StreamWriter(fichier, False, Encoding.Default)
        sw.WriteLine(Me.EnTetePage())
        sw.WriteLine("<div align=center>")
        compteur = 0
        Dim texte As String
        Dim jr As JoueurPapiClass

        For Each jr In Me.zJoueurs
            ' In PortraitPliable format the loop writes two cards per player: the first, at an odd
            ' count, is blank and the second is filled. The count therefore ends even, and six
            ' cards hold three players. Other formats leave the loop after one card.
            Do
                compteur += 1
                sw.WriteLine("<table border=" & BorderSize.ToString & " cellpadding=2 cellspacing=0 bordercolor=#000000><tr><td>")
                sw.WriteLine("<table border=0>")
                sw.WriteLine(" <tr height=" & hauteur.ToString & " class=papi_titre_big>")
                If compteur Mod 2 = 1 And CavalierFormat = CavaliersFormatEnum.PortraitPliable Then
                    texte = "&nbsp;"
                Else
                    texte = jr.NomTitre
                End If
                sw.WriteLine("  <td width=" & largeur.ToString & ">" & texte & "</td>")
                sw.WriteLine(" </tr>")
                sw.WriteLine(" <tr height=" & hauteur.ToString & " class=papi_titre_big>")
                If compteur Mod 2 = 1 And CavalierFormat = CavaliersFormatEnum.PortraitPliable Then
                    texte = "&nbsp;"
                Else
                    texte = jr.GetoFederation.Key & " -" & jr.Elo.Description
                End If
                sw.WriteLine("  <td width=" & largeur.ToString & ">" & texte & "</td>")
                sw.WriteLine(" </tr>")
                sw.WriteLine(" <tr height=" & hauteur.ToString & " class=papi_titre>")
                If compteur Mod 2 = 1 And CavalierFormat = CavaliersFormatEnum.PortraitPliable Then
                    texte = "&nbsp;"
                Else
                    texte = jr.GetClub.Nom
                End If
                sw.WriteLine("  <td width=" & largeur.ToString & ">" & texte & "</td>")
                sw.WriteLine(" </tr>")
                sw.WriteLine("</table>")
                ' Breaks the page after every sixth card, which in PortraitPliable is every third
                ' player.
                If compteur Mod 6 = 0 Then
                    sw.WriteLine("<p style='page-break-after:always'></p>")
                Else
                    sw.WriteLine("<p></p>")
                End If
            Loop Until compteur Mod 2 = 0 Or Not (CavalierFormat = CavaliersFormatEnum.PortraitPliable)
        Next
        sw.WriteLine("</div>")
        sw.WriteLine(Me.PiedPage())
        sw.Close()
        Process.Start(fichier)
    End Sub

#End Region

#Region "ListeEtiquettes"

    ''' <summary>
    ''' Lays players out as a grid of EtiquettesNbrCols labels per row, with the cell width chosen
    ''' from the column count and the row height from the row count; more than 4 columns or 10 rows
    ''' fall back to 180 and 104. The Etiquettes format prints name and address; any other format
    ''' prints name with title, rating, federation and club.
    ''' </summary>
    Public Sub ListeEtiquettes()
        Dim compteur As Integer
        Dim sw As StreamWriter
        Dim fichier As String
        Dim hauteur As Integer
        Dim largeur As Integer

        Select Case EtiquettesNbrCols
            Case 1
                largeur = 600
            Case 2
                largeur = 400
            Case 3
                largeur = 250
            Case 4
                largeur = 180
            Case Else
                largeur = 180
        End Select

        Select Case EtiquettesNbrLines
            Case 1, 2, 3, 4
                hauteur = 260
            Case 5
                hauteur = 208
            Case 6
                hauteur = 173
            Case 7
                hauteur = 140
            Case 8
                hauteur = 130
            Case 9
                hauteur = 115
            Case 10
                hauteur = 104
            Case Else
                hauteur = 104
        End Select

        fichier = Me.GetBasePath & "Etiquettes.html"
        sw = New StreamWriter(fichier, False, Encoding.Default)
        sw.WriteLine(Me.EnTetePage())
        sw.WriteLine("<div align=center>")
        sw.WriteLine("<table border=0 cellpadding=2 cellspacing=0>")
        compteur = 0
        Dim jr As JoueurPapiClass

        For Each jr In Me.zJoueurs
            ' A row opens at each multiple of the column count and closes at its last column.
            If compteur Mod EtiquettesNbrCols = 0 Then
                sw.WriteLine(" <tr height=" & hauteur.ToString & " class=papi_liste_c>")
            End If
            sw.WriteLine("  <td width=" & largeur.ToString & " valign=top>")
            Select Case EtiquetteFormat
                Case EtiquettesFormatEnum.Etiquettes
                    sw.WriteLine("   <b>" & jr.NomComplet & "</b><br />" & jr.Adresse.ToHtml)
                Case Else
                    sw.WriteLine("   <span class=papi_titre>" & jr.NomTitre & "<br />")
                    sw.WriteLine("   " & jr.Elo.Description & " - " & jr.GetoFederation.Key & "</span><br />")
                    sw.WriteLine("   <span class=papi_liste_c>" & jr.GetClub.Nom & "</span>")
            End Select
            sw.WriteLine("  </td>")
            If compteur Mod EtiquettesNbrCols = EtiquettesNbrCols - 1 Then
                sw.WriteLine(" </tr>")
                ' compteur \ EtiquettesNbrCols is the row index. A page-break row follows the last
                ' row of each page, so with 3 columns and 8 rows the break follows label 24, when
                ' compteur is 23 and the row index is 7.
                If (compteur \ EtiquettesNbrCols) Mod EtiquettesNbrLines = EtiquettesNbrLines - 1 Then
                    sw.WriteLine(" <tr style='page-break-after:always'></tr>")
                End If
            End If
            compteur += 1
        Next
        sw.WriteLine("</table>")
        sw.WriteLine("</div>")
        sw.WriteLine(Me.PiedPage())
        sw.Close()
        Process.Start(fichier)
    End Sub

#End Region

#Region "ClassementEquipe"

    ''' <summary>
    ''' Writes the team ranking in the collection's order and lists only teams with points. Places
    ''' count listed teams only, so if the second team has 0 points, the third is shown in place 2.
    ''' Under each team its players appear with the text the team rules give for them.
    ''' </summary>
    Public Sub ListeClassementEquipe(ByVal teams As TeamsPapiCollection)
        Dim sw As StreamWriter
        Dim fichier As String = Me.GetBasePath & "Equipe.html"
        sw = New StreamWriter(fichier, False, Encoding.Default)
        sw.WriteLine(Me.EnTetePage())
        sw.WriteLine("<div align=center>")
        sw.WriteLine("<table width=" & LargeurPage.ToString & " cellpadding=2 cellspacing=0 style=border-collapse:collapse;>")
        sw.WriteLine(" <tr><td colspan=4 align=center class=papi_titre>" & Me.zNom.ToString & "<br />Classement par Equipes</td></tr>")
        sw.WriteLine(" <tr class=papi_liste_t>")
        sw.WriteLine("  <td>Pl</td>")
        sw.WriteLine("  <td>Place</td>")
        sw.WriteLine("  <td>Pts</td>")
        sw.WriteLine("  <td>Nbr</td>")
        sw.WriteLine(" </tr>")
        Dim place As Integer = 0
        Dim team As TeamPapiClass
        Dim jr As JoueurPapiClass

        For Each team In teams
            ' Nothing entries and teams without points are skipped and take no place.
            If team IsNot Nothing AndAlso team.Pts > 0 Then
                place += 1
                sw.WriteLine(" <tr class=papi_liste_f>")
                sw.WriteLine("  <td>" & place.ToString & "</td>")
                sw.WriteLine("  <td>" & team.Nom & "</td>")
                sw.WriteLine("  <td>" & team.Pts & "</td>")
                sw.WriteLine("  <td>" & team.Joueurs.Count.ToString & "</td>")
                sw.WriteLine(" </tr>")
                For Each jr In team.Joueurs
                    sw.WriteLine(" <tr class=papi_liste_c>")
                    sw.WriteLine("  <td>&nbsp;</td>")
                    sw.WriteLine("  <td><i>" & jr.NomComplet & "</i></td>")
                    sw.WriteLine("  <td><i>" & teams.GetRules.GetJoueurInfo(jr) & "</i></td>")
                    sw.WriteLine("  <td>&nbsp;</td>")
                    sw.WriteLine(" </tr>")
                Next
            End If
        Next
        sw.WriteLine("</table>")
        sw.WriteLine("</div>")
        sw.WriteLine(Me.PiedPage())
        sw.Close()
        Process.Start(fichier)
    End Sub

#End Region

#Region "HTML"

    ''' <summary>
    ''' Builds the opening HTML up to the body tag, with the CSS classes that every list uses and
    ''' fonts from the shared Styles. The charset is that of Encoding.Default, the encoding the list
    ''' writers use, so the declared and actual encodings match.
    ''' </summary>
    Public Function EnTetePage(Optional ByVal border As Integer = -1) As String
        Dim sb As StringBuilder = New StringBuilder
        ' -1 stands for no argument and picks the shared BorderSize. The value sets the border
        ' width of the papi_l, papi_r and papi_c cells; the papi_border classes stay at 1px.
        If border = -1 Then
            border = BorderSize
        End If
        sb.Append("<html>")
        sb.Append(vbCrLf)
        sb.Append("<head>")
        sb.Append(vbCrLf)
        sb.Append("<meta http-equiv=Content-Type content=text/html; charset=" & Encoding.Default.BodyName & ">")
        sb.Append(vbCrLf)
        sb.Append("<title>" & Me.zNom.ToString & "</title>")
        sb.Append(vbCrLf)
        sb.Append("<style type=text/css>")
        sb.Append(vbCrLf)
        sb.Append(" .papi_liste_c {" & Styles(StylesEnum.BigFont).ToHtmlStyle & " color: #000000; background-color: #FFFFFF;}")
        sb.Append(vbCrLf)
        sb.Append(" .papi_liste_f {" & Styles(StylesEnum.BigFont).ToHtmlStyle & " color: #000000; background-color: #E0E0E0;}")
        sb.Append(vbCrLf)
        sb.Append(" .papi_small_c {" & Styles(StylesEnum.SmallFont).ToHtmlStyle & " color: #000000; background-color: #FFFFFF;}")
        sb.Append(vbCrLf)
        sb.Append(" .papi_small_f {" & Styles(StylesEnum.SmallFont).ToHtmlStyle & " color: #000000; background-color: #E0E0E0;}")
        sb.Append(vbCrLf)
        sb.Append(" .papi_small_t {" & Styles(StylesEnum.SmallFont).ToHtmlStyle & " font-weight: bold; color: #000000; background-color: #FFFFFF;}")
        sb.Append(vbCrLf)
        sb.Append(" .papi_liste_t {" & Styles(StylesEnum.BigFont).ToHtmlStyle & " font-weight: bold; color: #000000; background-color: #FFFFFF;}")
        sb.Append(vbCrLf)
        sb.Append(" .papi_titre {" & Styles(StylesEnum.Titre).ToHtmlStyle & " color: #000000; margin-bottom: 12px; border: thin none; background-color: #FFFFFF;}")
        sb.Append(vbCrLf)
        sb.Append(" .papi_titre_big {font-family: Arial, Helvetica, sans-serif; font-size: 24pt; font-weight: bold;}")
        sb.Append(vbCrLf)
        sb.Append(" .papi_titre_medium {font-family: Arial, Helvetica, sans-serif; font-size: 16pt; font-weight: bold;}")
        sb.Append(vbCrLf)
        sb.Append(" .papi_l {border-style: solid; border-color: black; border-width:" & border.ToString & "px; text-align:left;}")
        sb.Append(vbCrLf)
        sb.Append(" .papi_r {border-style: solid; border-color: black; border-width:" & border.ToString & "px; text-align:right;}")
        sb.Append(vbCrLf)
        sb.Append(" .papi_c {border-style: solid; border-color: black; border-width:" & border.ToString & "px; text-align:center;}")
        sb.Append(vbCrLf)
        sb.Append(" .papi_border_l {border-style: solid; border-color: black; border-width:1px; text-align:left;}")
        sb.Append(vbCrLf)
        sb.Append(" .papi_border_r {border-style: solid; border-color: black; border-width:1px; text-align:right;}")
        sb.Append(vbCrLf)
        sb.Append(" .papi_border_c {border-style: solid; border-color: black; border-width:1px; text-align:center;}")
        sb.Append(vbCrLf)
        ' The .data block of a papi_joueur_box stays hidden and appears beside the box on hover,
        ' raised above its neighbours by the z-index.
        sb.Append(" .papi_joueur_box {position: relative; z-index: 0;}")
        sb.Append(vbCrLf)
        sb.Append(".papi_joueur_box:hover {position: relative; z-index: 50;}")
        sb.Append(vbCrLf)
        sb.Append(".papi_joueur_box .data {display: none; border: black solid 1px;}")
        sb.Append(vbCrLf)
        sb.Append(".papi_joueur_box:hover .data {display: block; position: absolute; left: 60px; top: 12px; padding: 5px 5px 5px 5px; border: 1px solid grey; background-color: white; }")
        sb.Append(vbCrLf)
        sb.Append("</style>")
        sb.Append(vbCrLf)
        sb.Append("</head>")
        sb.Append(vbCrLf)
        sb.Append("<body topmargin=4 leftmargin=4>")
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Closes the body and html elements that EnTetePage opens.
    ''' </summary>
    Public Function PiedPage() As String
        Dim sb As StringBuilder = New StringBuilder
        sb.Append("</body>")
        sb.Append(vbCrLf)
        sb.Append("</html>")
        sb.Append(vbCrLf)
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Returns a spacer row, with a page break when Compteur plus the section's entry count nbr
    ''' exceeds 40: with Compteur 3, a section of 38 entries breaks and one of 37 does not.
    ''' </summary>
    Private Function TestSautDepage(ByVal Compteur As Integer, ByVal nbr As Integer) As String
        If Compteur + nbr > 40 Then
            Compteur = 0
            Return " <tr colspan=3 style=page-break-after:always><td>&nbsp;</td></tr>"
        End If
        Compteur += 1
        Return " <tr colspan=3><td>&nbsp;</td></tr>"
    End Function

#End Region

End Class
