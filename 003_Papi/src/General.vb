''' <summary>
''' Holds the application-wide constants, enumerations, setting defaults, database connection
''' objects and form references that the rest of the program shares. Main is the entry point. It
''' sets the grid licence and fills the lookup tables. It then works out the season and application
''' path, reads stored settings, checks the user key, hooks PairingInfo to Pairings.Info and shows
''' the main form modally. PairingInfo passes pairing progress to MyPairingForm through the shared
''' Pairings.MustWait flag, and blocks its caller until the flag is cleared elsewhere.
''' </summary>
Public Module General

    Public Enum ObjPapiType
        Base
        Tournoi
        Festival
    End Enum
    Public Enum PresentationType
        PresentationSeule
        RondeEnCours
        ToutLeTournoi
    End Enum


    Public Const APP_REG_PATH As String = "Software\NORLAREL.NET\Papi"
    Public PapiVersion As String
    Public AppPath As String

#Region " Constantes "
    Public Const RD_MAX As Integer = 24        ' Nombre de Rondes Max
    Public Const TRN_MAX As Integer = 24       ' Nombre de Tournois

    Public Const FTP_URL As String = "www.pairing-host.example"
    Public Const DEFAULT_DB_NAME As String = "Data.mdb"
    Public Const REF_MAXI As Integer = 10000000
#End Region

#Region " Desktop Registry Variables "

    ''' <summary>
    ''' Colours are kept as ARGB integers taken from system colours when the module initialises;
    ''' Color.FromArgb turns them back into colours.
    ''' </summary>
    Public GridBackgroundColor As Integer = Drawing.Color.FromKnownColor(Drawing.KnownColor.Control).ToArgb()
    Public GridBackColorFixed As Integer = Drawing.Color.FromKnownColor(Drawing.KnownColor.Control).ToArgb()
    Public GridForeColorFixed As Integer = Drawing.Color.FromKnownColor(Drawing.KnownColor.AppWorkspace).ToArgb()
    Public GridBackColor As Integer = Drawing.Color.FromKnownColor(Drawing.KnownColor.Control).ToArgb()
    Public GridForeColor As Integer = Drawing.Color.FromKnownColor(Drawing.KnownColor.WindowFrame).ToArgb()

    Public BorderSize As String = "0"

    Public CavaliersFormat As String = "Portrait"
    Public LignesGrisees As Boolean = True
    Public AvecPerf As Boolean = True
    Public EtiketNbrCols As Integer = 3
    Public EtiketNbrLines As Integer = 8
    Public SysSaison As String = "2000"
    Public FTPAutomatique As Boolean
    Public Avertissements As Boolean
    Public Progression As Boolean

    Public Navigator As String = "Internet Explorer"
    Public NbrUtilisations As Integer = 0
#End Region


    Public UserRef As String = ""
    Public UserName As String = ""
    Public UserKey As String = ""
    Public UserLicence As Boolean = False

    ' Date de la derniere mise à Jour du fichier

    Public DateLastUpdate As Date = #1/1/2000#

    Public FtpDbURL As String = FTP_URL
    Public FtpDbPath As String = ""
    Public FtpDbFile As String = "PapiData.zip"   ' Nom de fichier selon serveur
    Public FtpDbLogin As String = "dbuser"
    Public FtpDbPassword As String = "password"

    Public dbLocal As New DbConnect("ACCESS", DEFAULT_DB_NAME, "", "", "", "Software\NORLAREL.NET\Papi\dbLocal")
    Public dbNet As New DbConnect("SQL SERVER", "sql.pairing-host.example,1433", "dbuser", "password", "NORLAREL", "Software\NORLAREL.NET\Papi\dbNet")
    Public dbNORLAREL As New DbConnect

#Region " Formulaires "
    Public MyPrincipal As Principal
    Public MyJoueurEditer As JoueurEditer
    Public MyJoueurRecherche As JoueurRecherche
    Public MyClubRecherche As ClubRecherche
    Public MyOptions As Options

    Public MyTournoiCreer As TournoiCreer
    Public MyFestivalCreer As FestivalCreer

    Public MyJoueurModifier As JoueurModifier
    Public MyPairingForm As PairingForm

    Public MyLicence As Licence

    Public Tournois As New FormDictionary
    Public Festivals As New FormDictionary

    Public ActiveTournoi As Tournoi

#End Region

    Public JrSave As New DataObject


#Region " Energy Savers "

    Public Enum PairingColorType
        PairingColorBlanc
        PairingColorNoir
        PairingColorExempt
    End Enum

    Public Enum ResType
        None
        Defaite
        Nulle
        Gain
        DefaiteForfait
        DoubleForfait
        GainForfait
        Ajournee
    End Enum


    Public Enum TriSensType
        Croissant = 1
        Decroissant = -1
    End Enum

    Public Enum PointsType
        Normal
        TroisPoints
    End Enum

#End Region


#Region " Client Parameters "

    Public Enum NormeType
        None
        MI
        GM
        MF
        GF
    End Enum

    Public Enum RoundStateType
        PasCommence
        EnCours
        Apparie
        Termine
    End Enum

#End Region

#Region " Database Access "
    Public Enum NORLARELDatabaseType

        NORLARELDatabaseNone
        NORLARELDatabaseLocal
        NORLARELDatabaseNet

    End Enum

    Public NORLARELDatabase As NORLARELDatabaseType
#End Region

#Region " NORLAREL Coordinations "

    Public Enum AffColType
        Pts
        Nr
    End Enum

#End Region

    Public Sub Main()

        ' The key is assigned before the main form is constructed, so any grid it builds is
        ' created after the key is set.
        Xceed.Grid.Licenser.LicenseKey = "YOUR-XCEED-GRID-LICENSE-KEY"

        ' The lookup tables are filled once, before settings are read and before any form uses
        ' them. The NORLARELList initialisers would throw on a second run, because their keys
        ' would already be present.
        LanguesInitialize()
        RegionsInitialize()

        DepartagesInitialize()

        ShortKeysInitialize()

        InitializeCouleurs()
        InitializeNetStyles()
        InitializeNetDocs()

        ProtectionInitialize()

        NORLARELList.InitializeAffTypeList()
        NORLARELList.InitializeFederations()
        NORLARELList.InitializeLigues()

        TriModule.InitializeTris()
        TriModule.InitializeFiltres()
        TriModule.InitializeRuptures()

        SysSaison = CalculerSaison()

        AppPath = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)

        ' This test runs before RegMainRead, so it sees the default text Internet Explorer. That
        ' is not an existing file path, so it is normally replaced with the full iexplore.exe
        ' path.
        If Not System.IO.File.Exists(Navigator) Then Navigator = "C:\Program Files\Internet Explorer\iexplore.exe"

        RegMainRead()

        ' The licence flag is set only when the stored key is exactly 32 characters long and
        ' matches, ignoring case, the key the current region derives from UserName. And does not
        ' short-circuit, so GetUserKey runs even when the length test fails.
        If Len(UserKey) = 32 And UCase(UserKey) = UCase(Region.CurrentRegion.GetUserKey(UserName)) Then
            UserLicence = True
        End If

        MyPrincipal = New Principal()

        ' The callback is attached before the main form is shown, so pairing started from that
        ' form can report progress.
        Pairings.Info = AddressOf PairingInfo

        ' ShowDialog blocks until the main form closes, and Main then returns.
        MyPrincipal.ShowDialog()

    End Sub

    ''' <summary>
    ''' Four recent paths, all empty until Add is called; they are indexed 1 to 4.
    ''' </summary>
    Public LastFiles As New FileList(4)


    ' **********************************
    ' PairingInfo
    Public Sub PairingInfo(ByVal DebugInfo As Pairings.DebugInfoType, _
                           ByVal LevelPts As Integer, _
                           ByVal LevelType As Pairings.LvNiveauType, _
                           ByVal PairingEssaiEnCours As Boolean, _
                           ByVal Message As String, _
                           ByVal BreakLevel As Pairings.BreakPointType)

        ' Three filters in turn: tracing must be Visual, the configured breakpoint must not exceed
        ' this call's level, and with ToGroupe the points level must equal Pairings.BreakLevel.
        If Pairings.Trace <> Pairings.TraceType.Visual Then Exit Sub
        If Pairings.BreakPoint > BreakLevel Then Exit Sub
        If Pairings.BreakPoint = Pairings.BreakPointType.ToGroupe And _
             LevelPts <> Pairings.BreakLevel Then Exit Sub

        Pairings.MustWait = False

        ' Polls every 5 ms, with no limit, until the pairing form is assigned, so the thread that
        ' creates that form must not be the one calling here.
        While MyPairingForm Is Nothing
            System.Threading.Thread.Sleep(5)
        End While

        MyPairingForm.DebugInfo = DebugInfo
        MyPairingForm.CurrentLevelPts = LevelPts
        MyPairingForm.CurrentLevelType = LevelType

        MyPairingForm.PairingEssaiEnCours = PairingEssaiEnCours

        MyPairingForm.PairingMessage = Message

        ' The caller now spins every 5 ms until other code sets MustWait back to False, which
        ' releases it after each displayed step.
        Pairings.MustWait = True
        While Pairings.MustWait = True
            System.Threading.Thread.Sleep(5)
        End While

    End Sub
End Module
