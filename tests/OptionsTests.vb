Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports NORLAREL.Framework.Data
Imports NORLAREL.Papi
Imports Papi
Imports Xunit

''' <summary>
''' PapiClass as the program starts it: its settings at their defaults (the user's own are put aside
''' under the program's registry key and put back afterwards) and the player base a copy of Data.mdb.
''' </summary>
Public Class PapiDemarre
    Implements IDisposable

    ''' <summary>
    ''' Root key under HKEY_CURRENT_USER where the program keeps its settings. OptionsTests uses it
    ''' through xUnit's class fixture, so one PapiDemarre is built before that class's tests and
    ''' disposed after them.
    ''' </summary>
    Public Const Cle As String = "Software\NORLAREL.NET\Papi"
    ''' <summary>
    ''' Each entry holds {key path, value name, value, value kind}. The entries are captured before
    ''' the tree is deleted and written back by Dispose.
    ''' </summary>
    Private ReadOnly Sauvegarde As New List(Of Object())

    ''' <summary>
    ''' The existing settings must be read before the delete, or nothing would be left to restore.
    ''' DeleteSubKeyTree with False does not throw when the key is absent, as on a first run.
    ''' </summary>
    Public Sub New()
        Lire(Cle)
        Registry.CurrentUser.DeleteSubKeyTree(Cle, False)
        Dim base As String = IO.Path.Combine(IO.Path.GetTempPath, "options-data.mdb")
        ' Data.mdb beside the test assembly is copied to the temp folder, overwriting any earlier
        ' copy, so the tests never write to the shipped file.
        IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(PapiDemarre).Assembly.Location), "Data.mdb"), base, True)
        ' The program's local database server value points at the copy, and the next line checks
        ' that the program then picks its local database.
        Registry.CurrentUser.CreateSubKey(Cle & "\dbLocal").SetValue("Server", base)
        Assert.Equal(PapiClass.DatabasesEnum.DatabaseLocal, PapiClass.NORLARELDatabase)
    End Sub

    ''' <summary>
    ''' Walks the key depth first and records every value with its kind. A missing key records
    ''' nothing, and a subkey holding no values at any depth leaves no entry, so Dispose will not
    ''' recreate it.
    ''' </summary>
    Private Sub Lire(ByVal chemin As String)
        Dim k As RegistryKey = Registry.CurrentUser.OpenSubKey(chemin)
        If k Is Nothing Then Return
        For Each nom As String In k.GetValueNames
            Sauvegarde.Add(New Object() {chemin, nom, k.GetValue(nom), k.GetValueKind(nom)})
        Next
        For Each sousCle As String In k.GetSubKeyNames
            Lire(chemin & "\" & sousCle)
        Next
    End Sub

    ''' <summary>
    ''' First removes everything the tests wrote, then replays the saved values. CreateSubKey
    ''' creates any parent keys on the way, and passing the saved kind keeps types such as DWORD.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Registry.CurrentUser.DeleteSubKeyTree(Cle, False)
        For Each v As Object() In Sauvegarde
            Registry.CurrentUser.CreateSubKey(CStr(v(0))).SetValue(CStr(v(1)), v(2), CType(v(3), RegistryValueKind))
        Next
    End Sub

End Class

''' <summary>
''' The Options dialog's settings, saved by OK and read back as the next start reads them, and the
''' rules by which the main window refuses to open a file.
''' </summary>
Public Class OptionsTests
    Implements IClassFixture(Of PapiDemarre)

    <Fact>
    Public Sub OptionsOkSavesWhatTheNextStartReads()
        ' A name-card format whose name is not its text, kept through the dialog's load and save.
        ManifestationPapiClass.CavalierFormat = CavaliersFormatEnum.PortraitPliable
        ' Holds the opposite of the current warning setting, which the dialog is about to save, so
        ' the saved value can be told apart from the default.
        Dim avertir As Boolean = Not PapiClass.AvecMessage
        Using f As New ZFormOptions
            f.Show()
            ' A key pressed on a shortcut's button, a colour and a font chosen, a page option ticked.
            GetType(ZFormOptions).GetMethod("CmdKb_KeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {f.BaseJoueur, New KeyEventArgs(Keys.F9)})
            f.GridBackColor.BackColor = Color.Yellow
            f.BigFontName.Text = "Courier New"
            f.BigFontSize.Text = "11"
            f.Avertissements.Checked = Not PapiClass.AvecMessage
            ' Clicking OK is what saves the settings; the Using block then disposes the form.
            f.CmdOk.PerformClick()
        End Using
        Assert.Equal("[F9]", PapiClass.ShortCuts(ShortsCutsEnum.BaseJoueur).Texte)
        ' A new tournament's page header picks up the chosen big font in its CSS.
        Assert.Contains("font-family:Courier New; font-size:11pt;", New TournoiPapiClass(New dBClass(ProvidersEnum.Access)).EnTetePage())

        ' Fresh collections read the same subkeys as the next start would, which shows the values
        ' reached the registry and not only memory.
        Dim raccourcis As New ShortCutsPapi(PapiDemarre.Cle & "\Keys")
        raccourcis.LoadFromReg()
        Assert.Equal(Keys.F9, raccourcis(ShortsCutsEnum.BaseJoueur).KeyCode)
        ' GetMenuTexte replaces the bracketed key in an existing caption, so "[F3]" becomes
        ' "[F9]".
        Assert.Equal("Base des Joueurs [F9]", raccourcis(ShortsCutsEnum.BaseJoueur).GetMenuTexte("Base des Joueurs [F3]"))
        Dim couleurs As New ZonesColorPapi(PapiDemarre.Cle & "\Colors")
        couleurs.LoadFromReg()
        ' Colours are compared by ToArgb because Color equality also compares the colour's name,
        ' which a colour read back from the registry need not carry.
        Assert.Equal(Color.Yellow.ToArgb, couleurs(ZonesColorEnum.GridBackColor).Cl.ToArgb)
        Dim styles As New StylesPapi(PapiDemarre.Cle & "\MiseEnPage")
        styles.LoadFromReg()
        Assert.Equal("Courier New", styles(StylesEnum.BigFont).FontName)
        Assert.Equal(11, styles(StylesEnum.BigFont).FontSize)
        Dim parametres As RegistryKey = Registry.CurrentUser.OpenSubKey(PapiDemarre.Cle & "\Parametres")
        ' The name-card format is stored as its integer value.
        Assert.Equal(CInt(CavaliersFormatEnum.PortraitPliable), CInt(parametres.GetValue("CavaliersFormat")))
        Assert.Equal(avertir, CBool(parametres.GetValue("Avertissements")))
        ' The shared static format is set back so that later tests see the default.
        ManifestationPapiClass.CavalierFormat = CavaliersFormatEnum.Portrait
    End Sub

    <Fact>
    Public Sub ListsAlternateGreyRowsOnlyWithTheOption()
        Using f As New ZFormOptions
            f.Show()
            ' Unchecking the option in the dialog and clicking OK is what sets
            ' ManifestationPapiClass.LignesGrisees to False.
            f.LignesGrisees.Checked = False
            f.CmdOk.PerformClick()
        End Using
        Try
            Dim t As New TournoiPapiClass(IO.Path.Combine(IO.Path.GetTempPath, "options-grisees.papi"))
            t.Create()
            For Each nom As String In {"ALPHA", "BRAVO"}
                Dim jr As New JoueurPapiClass(t.GetDb, 0, ManifestationsTypesEnum.Tournoi)
                jr.Nom = nom
                ' Asc reads the first letter, giving distinct references: 65 for ALPHA and 66 for
                ' BRAVO.
                jr.RefNORLAREL = Asc(nom)
                jr.dbSave()
            Next
            ' The settings and the players must both be loaded before a list can be written.
            t.LoadInfos()
            t.LoadJoueurs()
            Try
                t.ListeClassement(1)
            Catch ex As System.ComponentModel.Win32Exception
                ' The list is handed to the shell once written; there is none here.
            End Try
            ' The list is written next to the tournament file in the system's default code page,
            ' and is read back the same way.
            Dim html As String = IO.File.ReadAllText(t.GetBasePath & "Cl.html", System.Text.Encoding.Default)
            Assert.Contains("class=papi_liste_c>", html)
            ' With the option off, every row carries papi_liste_c and no row uses the alternate
            ' class.
            Assert.DoesNotContain("class=papi_liste_f>", html)
        Finally
            ' Finally puts the shared static back to True whatever the outcome.
            ManifestationPapiClass.LignesGrisees = True
        End Try
    End Sub

    <Fact>
    Public Sub RecentFilesAreTheLastFourOpenedMostRecentFirst()
        ' Six saves of five distinct files are written to the registry after each save, so the
        ' list read back reflects the last write.
        For Each fichier As String In {"/t/a.papi", "/t/b.papi", "/t/c.fapi", "/t/d.papi", "/t/b.papi", "/t/e.papi"}
            PapiClass.LastFiles.Save(fichier)
            PapiClass.LastFiles.SaveToReg()
        Next
        Dim relus As New NORLAREL.Framework.ListeLast(4, PapiDemarre.Cle & "\LastFiles")
        relus.LoadFromReg()
        ' The saves a, b, c, d, b, e leave e, b, d, c: re-saving b moves it to the front without
        ' duplicating it, and a, the oldest, falls past the limit of four.
        Assert.Equal({"/t/e.papi", "/t/b.papi", "/t/d.papi", "/t/c.fapi"}, relus.ConvertAll(Function(i) i.Texte).ToArray)
    End Sub

    ''' <summary>
    ''' CheckFile is not public and is invoked through reflection, which wraps its exception in a
    ''' TargetInvocationException; the inner message is the refusal. An empty string means the file
    ''' was accepted.
    ''' </summary>
    Private Shared Function Refus(ByVal fenetre As ZFormPapi, ByVal fichier As String) As String
        Try
            GetType(ZFormPapi).GetMethod("CheckFile", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(fenetre, New Object() {fichier})
            Return String.Empty
        Catch ex As TargetInvocationException
            Return ex.InnerException.Message
        End Try
    End Function

    <Fact>
    Public Sub CheckFileRefusesWhatCannotBeOpened()
        Dim dossier As String = IO.Path.Combine(IO.Path.GetTempPath, "checkfile")
        IO.Directory.CreateDirectory(dossier)
        Dim tournoi As String = IO.Path.Combine(dossier, "open.papi")
        Dim festival As String = IO.Path.Combine(dossier, "fest.fapi")
        Dim protege As String = IO.Path.Combine(dossier, "protege.papi")
        Dim texte As String = IO.Path.Combine(dossier, "liste.txt")
        For Each f As String In {tournoi, festival, protege, texte}
            ' The attributes are reset first, because WriteAllText fails on a file left read-only
            ' by an earlier run.
            If IO.File.Exists(f) Then IO.File.SetAttributes(f, IO.FileAttributes.Normal)
            IO.File.WriteAllText(f, String.Empty)
        Next
        IO.File.SetAttributes(protege, IO.FileAttributes.ReadOnly)
        Dim fenetre As New ZFormPapi
        Dim ouverte As New Form

        ' Empty files are accepted, so these outcomes depend on the extension and on the file's
        ' state, not on its contents.
        Assert.Equal(String.Empty, Refus(fenetre, tournoi))
        Assert.Equal(String.Empty, Refus(fenetre, festival))
        Assert.Equal("Le fichier n'existe plus...", Refus(fenetre, IO.Path.Combine(dossier, "absent.papi")))
        Assert.Equal("Le fichier Papi est protégé en écriture...", Refus(fenetre, protege))
        ' An existing file with an extension other than .papi or .fapi is refused as an unknown
        ' format.
        Assert.Equal("Format de Fichier inconnu", Refus(fenetre, texte))
        ' Registering the paths in the shared Tournois and Festivals collections is what makes
        ' CheckFile treat them as open; the Form is only the value registered for them.
        PapiClass.Tournois.Add(tournoi, ouverte)
        PapiClass.Festivals.Add(festival, ouverte)
        Try
            ' The same file by another path, as the command line may give it.
            Assert.Equal("Impossible d'ouvrir deux fois le même tournoi", Refus(fenetre, IO.Path.Combine(dossier, "..", "checkfile", "open.papi")))
            Assert.Equal("Impossible d'ouvrir plusieurs festivals", Refus(fenetre, IO.Path.Combine(dossier, "..", "checkfile", "fest.fapi")))
        Finally
            ' The registrations are removed and the read-only flag cleared so that later tests and
            ' runs start clean.
            PapiClass.Tournois.Remove(tournoi)
            PapiClass.Festivals.Remove(festival)
            IO.File.SetAttributes(protege, IO.FileAttributes.Normal)
        End Try
    End Sub

End Class
