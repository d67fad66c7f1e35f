Imports Papi
Imports System.Globalization

Namespace Global.Jalnotix
Public Module Region

#Region "Licence: Conditions Generales d'Utilisation"
    ''' <summary>
    ''' Licence text for the France, Italie and ACE regions, exposed through RegionClass.Licence;
    ''' clauses are joined with vbCrLf so each one starts on its own line when displayed.
    ''' </summary>
    Private Const LICENCE_FRA As String = "Vous devez lire avec attention les conditions d'utilisation avant d'utiliser ce logiciel." & vbCrLf & _
    "A moins que vous ayez un accord de licence spécifique, l'usage, la distribution et l'installation de cette copie de jalnoTix indique que vous acceptez les termes de cette licence." & vbCrLf & _
    "Si vous n'êtes pas d'accord avec un des termes de cette licence, n'installez pas, ne distribuez pas et n'utilisez pas cette copie de jalnoTix." & vbCrLf & _
    "Pour avoir le droit d'utiliser jalnoTix vous devez vous enregistrer auprés de jalnoTix Soft. " & vbCrLf & _
    "ACTUELLEMENT VOUS NE POSSEDEZ PAS DE LICENCE D'UTILISATION. Néanmoins vous pouvez utiliser Jalnotix pour faire des éssais mais pas pour gérer un tournoi réél." & vbCrLf & _
    "Vous pouvez demander deux types de licences: " & vbCrLf & _
    " - La licence Club est gratuite et permet d'utiliser JALNOTIX pour gérer des tournois dont le total des prix est inférieur à 500 euros et qui ne sont pas homologués par la FIDE" & vbCrLf & _
    " - La licence Organisateur qui permet d'utiliser JALNOTIX dans tous les tournois et qui coute 120 euros" & vbCrLf & _
    "Les conditions ci-dessous sont valables pour les 3 types de licences: Essai, Club et Organisateur" & vbCrLf & _
    "Cette copie de JALNOTIX peut soit être utilisée par une seule personne qui utilise le programme en propre sur un ou plusieurs ordinateurs, soit être installée sur un seul poste de travail qui peut être utilisé par plusieurs personnes, mais pas les deux. Il est possible d'utiliser JALNOTIX à partir d'un réseau pourvu que chaque poste client ait une licence individuelle. Par exemple si 8 postes de travails différents utilisent JALNOTIX sur un réseau, chaque poste client doit avoir sa propre licence que JALNOTIX soit utilisé simultanément ou pas." & vbCrLf & _
    "Ce logiciel et tous les fichiers qui l'accompagnent, données et code, sont distribués ""TEL QUEL"" sans garantie d'aucune sorte que ce soit pour des effêts directs ou indirects. Toute utilisation correcte nécessite qu'un programme soit testé en détail sur une machine avant d'être utilisé avec des données critiques. L'utilisateur assume totalement les risques liés à l'utilisation de JALNOTIX. Ce renoncement de garantie constitue une partie essentielle de l'accord." & vbCrLf & _
    "N'importe quelle responsabilité sera limitée exclusivement au remboursement du prix d'achat." & vbCrLf & _
    "En outre, en aucun cas jalnoTix Soft, ou n'importe quelle personne en relations avec le logiciel ne sauraient être responsables des dommages consécutifs à l'utilisation de JALNOTIX. De plus en aucun cas jalnoTix Soft n'autorise l'utilisation de Ce logiciel dans des applications ou un échec peut entrainer des dommages physiques ou entrainer la mort." & vbCrLf & _
    "Une telle utilisation serait faite sous votre entière responsabilité et vous vous engagez à ne pas tenir JALNOTIX pour responsable de telles utilisations illicites." & vbCrLf & _
    "Tous les droits qui ne sont pas expréssement décrits dans cet accord sont exclusivement pour et par jalnoTix Soft. En particulier, vous ne devez pas vendre, louer, traduire, décompiler, désassembler ou créer des logiciels dérivés de JALNOTIX." & vbCrLf & _
    "Copyright © 2000-2003 par jalnoTix Soft, Inc. Tous droits réservés."
    ''' <summary>
    ''' Licence text for SuisseFrancophone; it is empty, so that region's Licence returns an empty
    ''' string.
    ''' </summary>
    Private Const LICENCE_SUI As String = ""
#End Region
#Region "Régions"
    ''' <summary>
    ''' Values 0 to 5 are the indexes that RegionClass.New selects on and that RegionsInitialize
    ''' passes to Create. BelgiqueFrancophone (2) has no Case of its own, so it takes the Case Else
    ''' settings.
    ''' </summary>
    Public Enum RegionType
        France
        SuisseFrancophone
        BelgiqueFrancophone
        Angleterre
        ACE
        Italie
    End Enum
    ''' <summary>
    ''' Database format a region uses. None takes 0, so DbType.France is 1, and these numbers do not
    ''' line up with the RegionType values.
    ''' </summary>
    Public Enum DbType
        None
        France
        Suisse
        Belgique
        Allemagne
        Italie
        Espagne
        ACE
    End Enum
    ''' <summary>
    ''' Per-region settings chosen once in New from the index and exposed read-only. The encryption
    ''' key has no property and is used only by GetUserName and GetUserKey.
    ''' </summary>
    Public Class RegionClass
        Private _Index As Integer
        Private _Key As String
        'Parametres var
        Private _DbFormat As DbType
        Private _Langue As LangueClass
        Private _Licence As String
        Private _IdName As String
        Private _Culture As String
        Private _Money As String
        ''' <summary>
        ''' Each region gets its own array, because Clone copies the literal; Clone returns Object,
        ''' which is converted back to Byte() implicitly on assignment.
        ''' </summary>
        Private _EncryptionKey As Byte()
        Public ReadOnly Property Index() As Integer
            Get
                Return _Index
            End Get
        End Property
        Public ReadOnly Property Key() As String
            Get
                Return _Key
            End Get
        End Property
        Public ReadOnly Property DbFormat() As DbType
            Get
                Return _DbFormat
            End Get
        End Property
        Public ReadOnly Property Langue() As LangueClass
            Get
                Return _Langue
            End Get
        End Property
        Public ReadOnly Property Licence() As String
            Get
                Return _Licence
            End Get
        End Property
        Public ReadOnly Property IdName() As String
            Get
                Return _IdName
            End Get
        End Property
        Public ReadOnly Property Culture() As String
            Get
                Return _Culture
            End Get
        End Property
        Public ReadOnly Property Money() As String
            Get
                Return _Money
            End Get
        End Property
        ''' <summary>
        ''' index is compared against RegionType values, while key is only stored for the string
        ''' lookup in RegionCollection. The two are independent, so New(0, "Italia") would give
        ''' France settings under the key "Italia".
        ''' </summary>
        Public Sub New(ByVal index As Integer, ByVal key As String)
            _Index = index
            _Key = key
            Select Case index
                Case RegionType.France
                    _DbFormat = DbType.France
                    _Langue = LangueFr
                    _Licence = LICENCE_FRA
                    _IdName = "NrNORLAREL"
                    _Culture = "fr-FR"
                    _Money = "&euro;"
                    _EncryptionKey = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}.Clone
                Case RegionType.SuisseFrancophone
                    _DbFormat = DbType.Suisse
                    _Langue = LangueFr
                    _Licence = LICENCE_SUI
                    _IdName = "PELRAVIA"
                    _Culture = "fr-CH"
                    _Money = "FS"
                    _EncryptionKey = New Byte() {1, 1, 1, 1, 1, 1, 1, 1}.Clone
                Case RegionType.Angleterre
                    ' England keeps the France database format but switches to LangueEn and sets
                    ' an empty licence.
                    _DbFormat = DbType.France
                    _Langue = LangueEn
                    _Licence = ""
                    _IdName = "Id"
                    _Culture = "en-EN"
                    _Money = "&pound;"
                    _EncryptionKey = New Byte() {1, 1, 1, 1, 1, 1, 1, 1}.Clone
                Case RegionType.Italie
                    ' Italy gets its own DbType but French language, culture and currency, and the
                    ' French licence.
                    _DbFormat = DbType.Italie
                    _Langue = LangueFr
                    _Licence = LICENCE_FRA
                    _IdName = "NrNORLAREL"
                    _Culture = "fr-FR"
                    _Money = "&euro;"
                    _EncryptionKey = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}.Clone
                Case RegionType.ACE
                    _DbFormat = DbType.ACE
                    _Langue = LangueFr
                    _Licence = LICENCE_FRA
                    _IdName = "NrNORLAREL"
                    _Culture = "fr-FR"
                    _Money = "&euro;"
                    _EncryptionKey = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}.Clone
                ' Reached for BelgiqueFrancophone and for any index outside 0 to 5. _Licence is
                ' not assigned here, so Licence returns Nothing rather than an empty string.
                Case Else
                    _DbFormat = DbType.France
                    _Langue = LangueFr
                    _IdName = "Id"
                    _Culture = "fr-FR"
                    _Money = "&euro;"
                    _EncryptionKey = New Byte() {1, 1, 1, 1, 1, 1, 1, 1}.Clone
            End Select
        End Sub
        ''' <summary>
        ''' Builds a new Encryption from this region's key on each call and reverses GetUserKey. A
        ''' user key therefore decodes back to the name only under a region holding the same key
        ''' bytes.
        ''' </summary>
        Public Function GetUserName(ByVal uKey As String) As String
            Dim ed As New Encryption(Me._EncryptionKey, 16)
            Return ed.Decrypt(uKey)
        End Function
        ''' <summary>
        ''' Counterpart of GetUserName; both pass the same key and 16, so Encrypt and Decrypt are
        ''' set up alike.
        ''' </summary>
        Public Function GetUserKey(ByVal uName As String) As String
            Dim ed As New Encryption(Me._EncryptionKey, 16)
            Return ed.Encrypt(uName)
        End Function
    End Class
    ''' <summary>
    ''' Ordered list of RegionClass kept in CollectionBase's InnerList. Position matters because
    ''' both lookups below fall back to the item at position 0.
    ''' </summary>
    Public Class RegionCollection
        Inherits CollectionBase
        Public Sub New()

        End Sub
        'Variables
        Default Public Property Item(ByVal index As Integer) As RegionClass
            Get
                Return DirectCast(Me.InnerList.Item(index), RegionClass)
            End Get
            Set(ByVal value As RegionClass)
                Me.InnerList.Item(index) = value
            End Set
        End Property
        ''' <summary>
        ''' Linear search by Key that returns the first match. An unknown key returns item 0 rather
        ''' than Nothing, and an empty collection throws ArgumentOutOfRangeException from InnerList.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal key As String) As RegionClass
            Get
                For Each b As RegionClass In Me.InnerList
                    If b.Key = key Then Return b
                Next
                Return DirectCast(Me.InnerList.Item(0), RegionClass)
            End Get
        End Property
        ''' <summary>
        ''' Compares CultureInfo.CurrentCulture.Name exactly against each region's Culture, and the
        ''' first match wins. After RegionsInitialize, "fr-CH" returns Suisse Francophone. "fr-FR"
        ''' returns France at position 0, though Belgique, Cannes Echecs and Italia also carry
        ''' "fr-FR". "fr-BE" matches nothing and falls back to item 0.
        ''' </summary>
        Public ReadOnly Property GetFromCurrentCulture() As RegionClass
            Get
                Dim ci As CultureInfo = CultureInfo.CurrentCulture
                For Each b As RegionClass In Me.InnerList
                    If b.Culture = ci.Name Then Return b
                Next
                Return DirectCast(Me.InnerList.Item(0), RegionClass)
            End Get
        End Property
        'Methodes
        Public Sub Add(ByVal value As RegionClass)
            Me.InnerList.Add(value)
        End Sub
        Public Sub Insert(ByVal index As Integer, ByVal value As RegionClass)
            Me.InnerList.Insert(index, value)
        End Sub
        ''' <summary>
        ''' Inserts at position index, so index must be between 0 and Count or Insert throws.
        ''' Calling it with 0, 1, 2… in order keeps each region's list position equal to its Index.
        ''' </summary>
        Public Sub Create(ByVal index As Integer, ByVal key As String)
            Dim r As New RegionClass(index, key)
            Me.Insert(index, r)
        End Sub
    End Class
    ''' <summary>
    ''' These values become LangueClass.Index: Francais is 1 and Anglais is 3, since None takes 0.
    ''' </summary>
    Public Enum LangueType
        None
        Francais
        Allemand
        Anglais
        Espagnol
        Italien
    End Enum
    ''' <summary>
    ''' Holds the menu captions for one language. Regions hold references to the shared module
    ''' instances, so filling an instance's arrays once is seen by every region that uses it.
    ''' </summary>
    Public Class LangueClass
        Private _Index As Integer
        Private _Key As String
        'Variables
        Public ReadOnly Property Index() As Integer
            Get
                Return _Index
            End Get
        End Property
        Public ReadOnly Property Key() As String
            Get
                Return _Key
            End Get
        End Property
        ''' <summary>
        ''' VB array sizes give upper bounds: MainMenu has 3 entries (0 to 2) and MenuTournoi has 12
        ''' (0 to 11), matching the slots LanguesInitialize fills.
        ''' </summary>
        Public MainMenu(2) As String
        Public MenuTournoi(11) As String
        'Methodes
        Public Sub New(ByVal index As Integer, ByVal key As String)
            _Index = index
            _Key = key
        End Sub

    End Class
#End Region
#Region "Déclaration des Objets"
    ''' <summary>
    ''' Declared without As, so these are Object and are read late bound. They must stay above
    ''' CurrentRegion, because module fields initialise in declaration order and RegionClass.New
    ''' reads them.
    ''' </summary>
    Public LangueFr = New LangueClass(LangueType.Francais, "Francais")
    Public LangueEn = New LangueClass(LangueType.Anglais, "Anglais")
    ''' <summary>
    ''' Empty until RegionsInitialize runs; before that, both lookups throw, since they fall back to
    ''' item 0.
    ''' </summary>
    Public Regions As New RegionCollection
    ''' <summary>
    ''' Built on its own with France settings rather than taken from Regions, so it is a different
    ''' instance from Regions(0) until it is reassigned.
    ''' </summary>
    Public CurrentRegion As New RegionClass(0, "France")
    ''' <summary>
    ''' Must run once on an empty Regions. Indexes go in ascending order, so each Insert lands at
    ''' the end; a second run would insert a new set at positions 0 to 5 and push the first set to 6
    ''' to 11.
    ''' </summary>
    Sub RegionsInitialize()
        Regions.Create(0, "France")
        Regions.Create(1, "Suisse Francophone")
        Regions.Create(2, "Belgique Francophone")
        Regions.Create(3, "England")
        Regions.Create(4, "Cannes Echecs")
        Regions.Create(5, "Italia")
    End Sub
    ''' <summary>
    ''' Fills the captions for both languages; until it runs, every array slot holds Nothing. Each
    ''' position holds the matching caption in both languages.
    ''' </summary>
    Sub LanguesInitialize()
        'Menu principal
        'français
        LangueFr.MainMenu(0) = "Tournoi"
        LangueFr.MainMenu(1) = "Fenêtres"
        LangueFr.MainMenu(2) = "?"
        'Menu tournoi
        LangueFr.MenuTournoi(0) = "Nouveau Tournoi"
        LangueFr.MenuTournoi(1) = "Nouveau Festival"
        LangueFr.MenuTournoi(2) = "Ouvrir"
        LangueFr.MenuTournoi(3) = "-"
        LangueFr.MenuTournoi(4) = "Base des Joueurs"
        LangueFr.MenuTournoi(5) = "Base des Clubs"
        LangueFr.MenuTournoi(6) = "-"
        LangueFr.MenuTournoi(7) = "Options"
        LangueFr.MenuTournoi(8) = "Accès à la base"
        LangueFr.MenuTournoi(9) = "Télécharger la base"
        LangueFr.MenuTournoi(10) = "Créer une base"
        LangueFr.MenuTournoi(11) = "Quitter"
        'anglais
        LangueEn.MainMenu(0) = "Tournament"
        ' English captions use the same positions as the French ones above.
        LangueEn.MainMenu(1) = "Windows"
        LangueEn.MainMenu(2) = "?"
        'Menu tournoi
        LangueEn.MenuTournoi(0) = "New Tournament"
        LangueEn.MenuTournoi(1) = "New Festival"
        LangueEn.MenuTournoi(2) = "Open"
        LangueEn.MenuTournoi(3) = "-"
        LangueEn.MenuTournoi(4) = "Player database"
        LangueEn.MenuTournoi(5) = "Clubs database"
        LangueEn.MenuTournoi(6) = "-"
        LangueEn.MenuTournoi(7) = "Options"
        LangueEn.MenuTournoi(8) = "Accès à la base"
        LangueEn.MenuTournoi(9) = "Download database"
        LangueEn.MenuTournoi(10) = "Create database"
        LangueEn.MenuTournoi(11) = "Quit"
    End Sub
#End Region
End Module
End Namespace
