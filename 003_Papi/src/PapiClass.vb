Imports Microsoft.Win32
Imports NORLAREL.Framework
Imports NORLAREL.Framework.Data
Imports NORLAREL.Papi

''' <summary>
''' Program-wide state: version, settings kept in the registry, the player bases, the open
''' tournament and festival windows and the copy buffers. Everything is Shared and loaded the
''' first time the class is used.
''' </summary>
Public Class PapiClass

    Public Enum DatabasesEnum
        DatabaseNone
        DatabaseLocal
        DatabaseNet
    End Enum

    Private Const APP_REG_PATH As String = "Software\NORLAREL.NET\Papi"

    Public Shared PapiVersion As String
    Public Shared SysSaison As String = CalculerSaison()
    Public Shared AvecMessage As Boolean = True

    Public Shared ShortCuts As New ShortCutsPapi(APP_REG_PATH & "\Keys")
    Public Shared ZonesColor As New ZonesColorPapi(APP_REG_PATH & "\Colors")
    Public Shared Styles As New StylesPapi(APP_REG_PATH & "\MiseEnPage")
    Public Shared LastFiles As New ListeLast(4, APP_REG_PATH & "\LastFiles")

    ' Fenêtres ouvertes, par chemin du fichier
    Public Shared Tournois As New Dictionary(Of String, Form)
    Public Shared Festivals As New Dictionary(Of String, Form)
    Public Shared ActiveTournoi As ZFormTournoi

    ' Tampons du copier/coller
    Public Shared JoueursCopie As New JoueursPapiCollection(Nothing)
    Public Shared BoardsCopie As New BoardsPapiCollection(Nothing)

    ' Base locale (Data.mdb à côté du programme) et Net Base
    Public Shared LocalDb As New dBClass(ProvidersEnum.Access, IO.Path.Combine(Application.StartupPath, "Data.mdb"), "", "", "")
    Public Shared NetDb As New dBClass(ProvidersEnum.SqlServer) With {.Server = "sql.pairing-host.example,1433", .User = "dbuser", .Password = "password", .DefaultDataBase = "NORLAREL"}
    Public Shared CurrentDb As dBClass
    Public Shared NORLARELDatabase As DatabasesEnum = DatabasesEnum.DatabaseNone

    Shared Sub New()
        Dim version() As String = Split(Application.ProductVersion, ".")
        PapiVersion = version(0) & "." & version(1)
        ManifestationPapiClass.Styles = Styles
        Try
            ShortCuts.LoadFromReg()
            ZonesColor.LoadFromReg()
            Styles.LoadFromReg()
            LastFiles.LoadFromReg()
            LoadParametresFromReg()
            LocalDb.RegPath = APP_REG_PATH & "\dbLocal"
            LocalDb.LoadFromReg()
            NetDb.RegPath = APP_REG_PATH & "\dbNet"
            NetDb.LoadFromReg()
        Catch ex As Exception
            MessageBox.Show("Erreur dans l'accés à la base des registres" & vbNewLine & ex.Message)
        End Try
        CheckDb()
    End Sub

    ''' <summary>
    ''' Connects to the local base, or when it can't be opened and the user agrees, to the Net Base.
    ''' CurrentDb stays on the local base when neither opens.
    ''' </summary>
    Public Shared Sub CheckDb()
        NORLARELDatabase = DatabasesEnum.DatabaseNone
        CurrentDb = LocalDb
        Try
            LocalDb.Open()
            NORLARELDatabase = DatabasesEnum.DatabaseLocal
        Catch
            If MessageBox.Show("Papi n'est pas parvenu à se connecter à la base locale" & vbCrLf & "Essayer de se connecter à la Net Base ?", "", MessageBoxButtons.YesNo) <> DialogResult.Yes Then Return
            Try
                NetDb.Open()
                CurrentDb = NetDb
                NORLARELDatabase = DatabasesEnum.DatabaseNet
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End Try
    End Sub

#Region " Paramètres "

    Private Shared Function OpenKey() As RegistryKey
        Return Registry.CurrentUser.CreateSubKey(APP_REG_PATH & "\Parametres")
    End Function

    ' A missing value is first written from the current setting, then read back.
    Private Shared Function Lire(ByVal regKey As RegistryKey, ByVal name As String, ByVal valeur As Object) As String
        If regKey.GetValue(name) Is Nothing Then regKey.SetValue(name, valeur)
        Return CStr(regKey.GetValue(name))
    End Function

    Private Shared Sub LoadParametresFromReg()
        Dim regKey As RegistryKey = OpenKey()
        ManifestationPapiClass.LignesGrisees = CBool(Lire(regKey, "LignesGrisees", ManifestationPapiClass.LignesGrisees))
        ManifestationPapiClass.GrillesDynamiques = CBool(Lire(regKey, "GrillesDynamiques", ManifestationPapiClass.GrillesDynamiques))
        ManifestationPapiClass.AvecPerf = CBool(Lire(regKey, "AvecPerf", ManifestationPapiClass.AvecPerf))
        AvecMessage = CBool(Lire(regKey, "Avertissements", AvecMessage))
        ManifestationPapiClass.BorderSize = CInt(Lire(regKey, "BorderSize", ManifestationPapiClass.BorderSize))
        ManifestationPapiClass.EtiquettesNbrCols = CInt(Lire(regKey, "EtiketNbrCols", ManifestationPapiClass.EtiquettesNbrCols))
        ManifestationPapiClass.EtiquettesNbrLines = CInt(Lire(regKey, "EtiketNbrLines", ManifestationPapiClass.EtiquettesNbrLines))
        ManifestationPapiClass.CavalierFormat = CType(CInt(Lire(regKey, "CavaliersFormat", CInt(ManifestationPapiClass.CavalierFormat))), CavaliersFormatEnum)
        ManifestationPapiClass.Region = CType(CInt(Lire(regKey, "CurrentRegion", CInt(ManifestationPapiClass.Region))), RegionsEnum)
        ManifestationPapiClass.NetFormat = CType(CInt(Lire(regKey, "NetFormat", CInt(ManifestationPapiClass.NetFormat))), NetFormatsEnum)
        regKey.Close()
    End Sub

    Public Shared Sub SaveParametresToReg()
        Dim regKey As RegistryKey = OpenKey()
        regKey.SetValue("LignesGrisees", ManifestationPapiClass.LignesGrisees)
        regKey.SetValue("GrillesDynamiques", ManifestationPapiClass.GrillesDynamiques)
        regKey.SetValue("AvecPerf", ManifestationPapiClass.AvecPerf)
        regKey.SetValue("Avertissements", AvecMessage)
        regKey.SetValue("BorderSize", ManifestationPapiClass.BorderSize)
        regKey.SetValue("EtiketNbrCols", ManifestationPapiClass.EtiquettesNbrCols)
        regKey.SetValue("EtiketNbrLines", ManifestationPapiClass.EtiquettesNbrLines)
        regKey.SetValue("CavaliersFormat", CInt(ManifestationPapiClass.CavalierFormat))
        regKey.SetValue("CurrentRegion", CInt(ManifestationPapiClass.Region))
        regKey.SetValue("NetFormat", CInt(ManifestationPapiClass.NetFormat))
        regKey.Close()
    End Sub

#End Region

End Class
