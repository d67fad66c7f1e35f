' Keeps the program's user settings in the current user's registry hive, under one subkey per
' group: shortcut keys, colors, page layout, web server, usage, and recently opened files.
' RegMainRead works through each group. For any value that is missing it first writes the
' in-memory default, then reads the stored value back, so stored values win and a first run seeds
' the registry. RegMainSave writes most of the same values back without reading them.
' RegWriteLastFiles rewrites only the recent-file list. RegFindDefaultNavigator supplies the
' default browser path that RegMainRead uses for the Navigator setting.
Imports Microsoft.Win32.Registry

Module Registre
''' <summary>
''' Returns True once every group has been loaded. On any exception it shows the error text in a
''' message box and returns False, and whatever settings were read before the failure stay applied.
''' </summary>
Function RegMainRead() As Boolean
    ' This must run before the MiseEnPage group is read, because the detected path is only the
    ' default that a stored Navigator value overrides.
    General.Navigator = RegFindDefaultNavigator()

    Dim RegKey As Microsoft.Win32.RegistryKey

    Try
        ' The key is opened writable because missing values are written back as defaults in the
        ' same pass.
        RegKey = CurrentUser.OpenSubKey("Software\MILEZA\Papi\Keys", True)

        If RegKey Is Nothing Then
            ' The handle returned by CreateSubKey is closed at once, and the key is then reopened
            ' writable through the same path as the normal case.
            CurrentUser.CreateSubKey("Software\MILEZA\Papi\Keys").Close()
            RegKey = CurrentUser.OpenSubKey("Software\MILEZA\Papi\Keys", True)
        End If

        For Each k As Keyboard.ShortKeyClass In Keyboard.ShortKeys
            ' Shortcut codes are stored as integers. Reading the value back on the next line keeps
            ' the registry as the single source once the default is seeded.
            If RegKey.GetValue(k.Key) Is Nothing Then RegKey.SetValue(k.Key, CInt(k.KeyCode))
            k.KeyCode = RegKey.GetValue(k.Key)
        Next

        RegKey.Close()

        RegKey = CurrentUser.OpenSubKey("Software\MILEZA\Papi\Colors", True)

        If RegKey Is Nothing Then
            CurrentUser.CreateSubKey("Software\MILEZA\Papi\Colors").Close()
            RegKey = CurrentUser.OpenSubKey("Software\MILEZA\Papi\Colors", True)
        End If

        For Each Cl As Couleur.CouleurClass In Couleur.Couleurs
            ' A color is stored as its 32-bit ARGB integer. For example, opaque red gives -65536,
            ' and FromArgb turns that back into the same color.
            If RegKey.GetValue(Cl.Key) Is Nothing Then RegKey.SetValue(Cl.Key, Cl.Cl.ToArgb)
            Cl.Cl = Drawing.Color.FromArgb(RegKey.GetValue(Cl.Key))
        Next

        RegKey.Close()

        RegKey = CurrentUser.OpenSubKey("Software\MILEZA\Papi\MiseEnPage", True)

        If RegKey Is Nothing Then
            CurrentUser.CreateSubKey("Software\MILEZA\Papi\MiseEnPage").Close()
            RegKey = CurrentUser.OpenSubKey("Software\MILEZA\Papi\MiseEnPage", True)
        End If

        For Each Style As NetStyle.NetStyleClass In NetStyle.NetStyles
            ' Each style round-trips through its own text form: ToString when writing and
            ' FromString when reading.
            If RegKey.GetValue(Style.Key) Is Nothing Then RegKey.SetValue(Style.Key, Style.ToString)
            Style.FromString(RegKey.GetValue(Style.Key))
        Next


        ' Navigator, BorderSize, the two flags, the label grid and CavaliersFormat all share the
        ' MiseEnPage subkey with the styles.
        If RegKey.GetValue("Navigator") Is Nothing Then RegKey.SetValue("Navigator", General.Navigator)
        General.Navigator = RegKey.GetValue("Navigator")

        If RegKey.GetValue("BorderSize") Is Nothing Then RegKey.SetValue("BorderSize", General.BorderSize)
        General.BorderSize = RegKey.GetValue("BorderSize")

        If RegKey.GetValue("LignesGrisees") Is Nothing Then RegKey.SetValue("LignesGrisees", General.LignesGrisees)
        ' Flags are kept as text, and only a stored value equal to "True" turns the flag on. Any
        ' other text reads as False.
        If RegKey.GetValue("LignesGrisees") = "True" Then General.LignesGrisees = True Else General.LignesGrisees = False

        If RegKey.GetValue("AvecPerf") Is Nothing Then RegKey.SetValue("AvecPerf", "True")
        If RegKey.GetValue("AvecPerf") = "True" Then General.AvecPerf = True Else General.AvecPerf = False


        ' Label counts are written as strings and converted back to numbers by VB's implicit
        ' conversion on assignment.
        If RegKey.GetValue("EtiketNbrCols") Is Nothing Then RegKey.SetValue("EtiketNbrCols", CStr(General.EtiketNbrCols))
        General.EtiketNbrCols = RegKey.GetValue("EtiketNbrCols")

        If RegKey.GetValue("EtiketNbrLines") Is Nothing Then RegKey.SetValue("EtiketNbrLines", CStr(General.EtiketNbrLines))
        General.EtiketNbrLines = RegKey.GetValue("EtiketNbrLines")

        If RegKey.GetValue("CavaliersFormat") Is Nothing Then RegKey.SetValue("CavaliersFormat", General.CavaliersFormat)
        General.CavaliersFormat = RegKey.GetValue("CavaliersFormat")


        If RegKey.GetValue("CurrentNetDoc") Is Nothing Then RegKey.SetValue("CurrentNetDoc", NetDoc.CurrentNetDoc.Key)
        ' The stored key selects the current document from the NetDocs collection by key.
        NetDoc.CurrentNetDoc = NetDoc.NetDocs.Item(RegKey.GetValue("CurrentNetDoc"))

        RegKey.Close()

        RegKey = CurrentUser.OpenSubKey("Software\MILEZA\Papi\WebServer", True)

        If RegKey Is Nothing Then
            CurrentUser.CreateSubKey("Software\MILEZA\Papi\WebServer").Close()
            RegKey = CurrentUser.OpenSubKey("Software\MILEZA\Papi\WebServer", True)
        End If

        ' The web-server connection fields (URL, path, file, password, login) follow the same
        ' seed-then-read pattern.
        If RegKey.GetValue("FtpDbURL") Is Nothing Then RegKey.SetValue("FtpDbURL", General.FtpDbURL)
        General.FtpDbURL = RegKey.GetValue("FtpDbURL")

        If RegKey.GetValue("FtpDbPath") Is Nothing Then RegKey.SetValue("FtpDbPath", General.FtpDbPath)
        General.FtpDbPath = RegKey.GetValue("FtpDbPath")

        If RegKey.GetValue("FtpDbFile") Is Nothing Then RegKey.SetValue("FtpDbFile", General.FtpDbFile)
        General.FtpDbFile = RegKey.GetValue("FtpDbFile")

        If RegKey.GetValue("FtpDbPassword") Is Nothing Then RegKey.SetValue("FtpDbPassword", General.FtpDbPassword)
        General.FtpDbPassword = RegKey.GetValue("FtpDbPassword")

        If RegKey.GetValue("FtpDbLogin") Is Nothing Then RegKey.SetValue("FtpDbLogin", General.FtpDbLogin)
        General.FtpDbLogin = RegKey.GetValue("FtpDbLogin")

        RegKey.Close()

        RegKey = CurrentUser.OpenSubKey("Software\MILEZA\Papi\Utilisation", True)

        If RegKey Is Nothing Then
            CurrentUser.CreateSubKey("Software\MILEZA\Papi\Utilisation")
            RegKey = CurrentUser.OpenSubKey("Software\MILEZA\Papi\Utilisation", True)
        End If

        ' FirstUtilisation is written only when absent, so it keeps the date of the first run in
        ' dd/MM/yyyy form. It is never read back here.
        If RegKey.GetValue("FirstUtilisation") Is Nothing Then RegKey.SetValue("FirstUtilisation", Format(Now, "dd/MM/yyyy"))

        ' On the first run no count is stored yet, so the counter starts from the in-memory value
        ' of General.NbrUtilisations.
        If RegKey.GetValue("NbrUtilisations") IsNot Nothing Then _
            General.NbrUtilisations = RegKey.GetValue("NbrUtilisations")

        ' Each successful load counts as one use. For example, a stored 4 is loaded, becomes 5,
        ' and 5 is written back.
        General.NbrUtilisations += 1

        RegKey.SetValue("NbrUtilisations", General.NbrUtilisations)

        If RegKey.GetValue("DateLastUpdate") Is Nothing Then RegKey.SetValue("DateLastUpdate", Format(General.DateLastUpdate, "dd/MM/yyyy"))

        ' The date text is seeded in dd/MM/yyyy form and converted back to General.DateLastUpdate
        ' by implicit conversion.
        General.DateLastUpdate = RegKey.GetValue("DateLastUpdate")

        If RegKey.GetValue("CurrentRegion") Is Nothing Then RegKey.SetValue("CurrentRegion", Region.CurrentRegion.Key)
        Region.CurrentRegion = Region.Regions.Item(RegKey.GetValue("CurrentRegion"))

        If RegKey.GetValue("UserRef") Is Nothing Then RegKey.SetValue("UserRef", General.UserRef)
        General.UserRef = RegKey.GetValue("UserRef")

        If RegKey.GetValue("UserName") Is Nothing Then RegKey.SetValue("UserName", General.UserName)
        General.UserName = RegKey.GetValue("UserName")

        If RegKey.GetValue("UserKey") Is Nothing Then RegKey.SetValue("UserKey", General.UserKey)
        ' Dashes are stripped only from the loaded copy. A stored "AB-CD" becomes "ABCD" in memory
        ' while the registry keeps the dashes.
        General.UserKey = Replace(RegKey.GetValue("UserKey"), "-", "")

        If RegKey.GetValue("Avertissements") Is Nothing Then RegKey.SetValue("Avertissements", "True")
        If RegKey.GetValue("Avertissements") = "True" Then General.Avertissements = True Else General.Avertissements = False


        RegKey.Close()

        RegKey = CurrentUser.OpenSubKey("Software\MILEZA\Papi\LastFiles", True)

        If RegKey Is Nothing Then
            CurrentUser.CreateSubKey("Software\MILEZA\Papi\LastFiles").Close()
            RegKey = CurrentUser.OpenSubKey("Software\MILEZA\Papi\LastFiles", True)
        End If

        ' Recent files are stored under the value names "1", "2", and so on, up to the count
        ' reported by GetNbrFiles.
        For I As Short = 1 To General.LastFiles.GetNbrFiles
            If RegKey.GetValue(CStr(I)) Is Nothing Then RegKey.SetValue(CStr(I), General.LastFiles(I))
            General.LastFiles(I) = RegKey.GetValue(CStr(I))
        Next


        Return True

    Catch E As Exception
        MsgBox("Erreur dans l'accés à la base des registres" & vbNewLine & E.Message)
        Return False

    Finally
        ' If an exception interrupts a group, the key that is still open gets closed here.
        If RegKey IsNot Nothing Then RegKey.Close()
        RegKey = Nothing

    End Try

End Function

''' <summary>
''' Writes every value it handles unconditionally, with no seeding. User identity, the usage count,
''' FirstUtilisation and the recent files are not saved here. Returns False after a generic message
''' box if any write throws.
''' </summary>
Function RegMainSave() As Boolean
    Dim RegKey As Microsoft.Win32.RegistryKey

    Try
        RegKey = CurrentUser.OpenSubKey("Software\MILEZA\Papi\Keys", True)

        If RegKey Is Nothing Then
            CurrentUser.CreateSubKey("Software\MILEZA\Papi\Keys").Close()
            RegKey = CurrentUser.OpenSubKey("Software\MILEZA\Papi\Keys", True)
        End If

        For Each k As Keyboard.ShortKeyClass In Keyboard.ShortKeys
            RegKey.SetValue(k.Key, CInt(k.KeyCode))
        Next

        RegKey.Close()

        RegKey = CurrentUser.OpenSubKey("Software\MILEZA\Papi\Colors", True)

        If RegKey Is Nothing Then
            CurrentUser.CreateSubKey("Software\MILEZA\Papi\Colors").Close()
            RegKey = CurrentUser.OpenSubKey("Software\MILEZA\Papi\Colors", True)
        End If

        For Each Cl As Couleur.CouleurClass In Couleur.Couleurs
            RegKey.SetValue(Cl.Key, Cl.Cl.ToArgb)
        Next

        RegKey.Close()
        RegKey = CurrentUser.OpenSubKey("Software\MILEZA\Papi\MiseEnPage", True)

        If RegKey Is Nothing Then
            CurrentUser.CreateSubKey("Software\MILEZA\Papi\MiseEnPage").Close()
            RegKey = CurrentUser.OpenSubKey("Software\MILEZA\Papi\MiseEnPage", True)
        End If

        For Each Style As NetStyle.NetStyleClass In NetStyle.NetStyles
            RegKey.SetValue(Style.Key, Style.ToString)
        Next

        ' These values go to the MiseEnPage subkey, where RegMainRead looks for them.
        RegKey.SetValue("Navigator", General.Navigator)
        RegKey.SetValue("EtiketNbrCols", General.EtiketNbrCols)
        RegKey.SetValue("EtiketNbrLines", General.EtiketNbrLines)
        RegKey.SetValue("CavaliersFormat", General.CavaliersFormat)
        RegKey.SetValue("BorderSize", General.BorderSize)
        RegKey.SetValue("CurrentNetDoc", NetDoc.CurrentNetDoc.Key)
        ' Flags are written explicitly as "True" or "False" text, so they match the string
        ' comparison in RegMainRead.
        If General.LignesGrisees Then RegKey.SetValue("LignesGrisees", "True") Else RegKey.SetValue("LignesGrisees", "False")
        If General.AvecPerf Then RegKey.SetValue("AvecPerf", "True") Else RegKey.SetValue("AvecPerf", "False")

        RegKey.Close()

        RegKey = CurrentUser.OpenSubKey("Software\MILEZA\Papi\WebServer", True)

        If RegKey Is Nothing Then
            CurrentUser.CreateSubKey("Software\MILEZA\Papi\WebServer").Close()
            RegKey = CurrentUser.OpenSubKey("Software\MILEZA\Papi\WebServer", True)
        End If

        RegKey.SetValue("FtpDbURL", General.FtpDbURL)
        RegKey.SetValue("FtpDbPath", General.FtpDbPath)
        RegKey.SetValue("FtpDbFile", General.FtpDbFile)
        RegKey.SetValue("FtpDbLogin", General.FtpDbLogin)
        RegKey.SetValue("FtpDbPassword", General.FtpDbPassword)

        RegKey.Close()

        RegKey = CurrentUser.OpenSubKey("Software\MILEZA\Papi\Utilisation", True)

        If RegKey Is Nothing Then
            CurrentUser.CreateSubKey("Software\MILEZA\Papi\Utilisation")
            RegKey = CurrentUser.OpenSubKey("Software\MILEZA\Papi\Utilisation", True)
        End If

        ' CurrentRegion and Avertissements live in the Utilisation subkey alongside the usage
        ' data.
        RegKey.SetValue("CurrentRegion", Region.CurrentRegion.Key)
        If General.Avertissements Then RegKey.SetValue("Avertissements", "True") _
        Else RegKey.SetValue("Avertissements", "False")
        ' The date is written with CStr, so its text follows the current culture's date format
        ' rather than the dd/MM/yyyy form used for seeding.
        RegKey.SetValue("DateLastUpdate", CStr(General.DateLastUpdate))

        RegKey.Close()

        Return True

    Catch E As Exception
        MsgBox("Erreur lors de l'accés à la base des registres")
        Return False

    Finally
        RegKey = Nothing

    End Try

End Function

''' <summary>
''' Returns the path of the program that opens .htm files. It returns an empty string when a key is
''' missing or any step throws.
''' </summary>
Function RegFindDefaultNavigator() As String
    Dim NavLoc As String
    Dim NavType As Object

    Try
        Dim RegKey As Microsoft.Win32.RegistryKey

        ' The default value of the .htm class key gives the name of the class whose open command
        ' is read next.
        RegKey = ClassesRoot.OpenSubKey(".htm")
        If RegKey Is Nothing Then
            Return ""
        End If

        NavLoc = RegKey.GetValue("")
        RegKey.Close()

        RegKey = ClassesRoot.OpenSubKey(NavLoc & "\Shell\Open\Command")
        If RegKey Is Nothing Then
            Return ""
        End If

        NavType = RegKey.GetValue("")
        RegKey.Close()
        ' Quotes are removed and the text is lowercased before the executable name is searched
        ' for.
        NavType = LCase(Replace(NavType, """", ""))
        Dim ExeLoc As Integer = InStr(1, NavType, ".exe")
        If ExeLoc > 0 Then
            ' The command is cut just after ".exe". For example, "C:\App\Browser.exe" -- "%1"
            ' becomes c:\app\browser.exe after the quotes and arguments are removed.
            NavType = Left(NavType, ExeLoc + 3)
            ' A path whose file Dir cannot find gives an empty result. A command with no ".exe" in
            ' it is returned whole.
            If Len(Dir(NavType)) = 0 Or Right(NavType, 4) <> ".exe" Then
                Return ""
            End If
        End If

        Return NavType

    Catch E As Exception
        Return ""

    End Try

End Function

''' <summary>
''' Adds the path through LastFiles.Add, which decides its slot. It then rewrites every numbered
''' slot so the registry mirrors the list.
''' </summary>
Function RegWriteLastFiles(ByVal LastPath As String) As Boolean

    Dim RegKey As Microsoft.Win32.RegistryKey

    Try

        ' The result is set to True up front, and only an exception below changes it to False.
        RegWriteLastFiles = True

        General.LastFiles.Add(LastPath)

        RegKey = CurrentUser.OpenSubKey("Software\MILEZA\Papi\LastFiles", True)

        If RegKey Is Nothing Then
            CurrentUser.CreateSubKey("Software\MILEZA\Papi\LastFiles").Close()
            RegKey = CurrentUser.OpenSubKey("Software\MILEZA\Papi\LastFiles", True)
        End If

        ' Every slot from 1 to the current count is rewritten, so any entries the list shifted are
        ' overwritten in the registry.
        For I As Integer = 1 To General.LastFiles.GetNbrFiles
            RegKey.SetValue(CStr(I), General.LastFiles(I))
        Next

        RegKey.Close()

    Catch E As Exception
        Return False

    End Try

End Function

End Module
