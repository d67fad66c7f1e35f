''' <summary>
''' Edits the program's settings, held in shared objects (dbNet, General, NetStyles, ShortKeys,
''' Couleurs, Region, NetDoc), through a tabbed form. On load, a change handler is hooked on the
''' text boxes, check boxes, numeric boxes, combo boxes and buttons of each tab page. Read then
''' copies the shared values into the controls and wires the font, color and shortcut buttons, and
''' Save copies them back and persists them. A button finds the control it acts on by name: the
''' button's name minus its last three characters is the target name or its prefix. HasChanged
''' records any edit since Read, MustSave records that OK was pressed, and the Closing handler uses
''' both to decide whether to prompt and save.
''' </summary>
Public Class Options

    ''' <summary>
    ''' Set by any edit made after Read, and cleared at the end of Load.
    ''' </summary>
    Private HasChanged As Boolean = False
    ''' <summary>
    ''' True only when OK was pressed or the user answered Yes while closing; Closing saves only
    ''' when it is set.
    ''' </summary>
    Private MustSave As Boolean = False

    Public Sub New()
        MyBase.New()

        'Cet appel est requis par le Concepteur de Windows Form.
        InitializeComponent()

        AddHandler MyBase.KeyDown, AddressOf Options_KeyDown
    End Sub

    Private Sub CmdPolice_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim itm As Control
        Dim T As String = DirectCast(sender, Button).Name
        Dim CtlNom, CtlTail As Control, NomItm As String
        ' The button name minus its last three characters is the style key; for example, a button
        ' named 'BodyCmd' edits the boxes 'BodyName' and 'BodySize'.
        NomItm = Strings.Left(T, Len(T) - 3)
        For Each itm In GroupNetStyles.Controls
            If itm.Name = NomItm & "Name" Then CtlNom = itm
            If itm.Name = NomItm & "Size" Then CtlTail = itm
        Next
        With FontBox
            .ShowEffects = False
            .ShowColor = False
            .AllowScriptChange = False
            .MinSize = 6
            .MaxSize = 20
            .FontMustExist = True
            ' The dialog starts from the current name text, size text and the name box's own
            ' style, and allows only existing fonts sized 6 to 20.
            .Font = New Font(CtlNom.Text, CInt(CtlTail.Text), CtlNom.Font.Style)
            If .ShowDialog = DialogResult.OK Then
                CtlNom.Text = .Font.Name
                CtlTail.Text = .Font.Size
                ' The style is kept only in the name box's font, which both displays it and is
                ' where Save reads FontAttribute from.
                CtlNom.Font = New Font(CtlNom.Font, .Font.Style)
                HasChanged = True
            End If
        End With
    End Sub
    Private Sub CmdColor_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim itm As Control
        Dim T As String = DirectCast(sender, Button).Name
        Dim NomItm As String
        ' The button name minus three characters is the name of the color label it edits; Exit For
        ' leaves itm on that label.
        NomItm = Strings.Left(T, Len(T) - 3)
        For Each itm In ZoneCouleurs.Controls
            If itm.Name = NomItm Then
                Exit For
            End If
        Next
        With ColorBox
            .Color = itm.BackColor
            .SolidColorOnly = True
            If .ShowDialog = DialogResult.OK Then
                itm.BackColor = .Color
                HasChanged = True
            End If
        End With
    End Sub

    Private Sub CmdKb_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        ' Modifier combinations and Caps Lock are ignored so that only a plain key gets assigned;
        ' Keys.Capital and Keys.CapsLock are the same value.
        If e.Control Then Return
        If e.Shift Then Return
        If e.KeyCode = Keys.CapsLock Then Return
        If e.KeyCode = Keys.Capital Then Return
        ' The button's current shortcut kind decides which keys are allowed: plain shortcuts
        ' accept codes from Delete through Subtract, which covers digits, letters and numeric
        ' keypad keys, while function shortcuts accept only F3 to F12.
        If Not ShortKeys(DirectCast(sender, Button).Name).IsFonction Then 'Si raccourcis clavier absolu
            If e.KeyCode < Keys.Delete Or e.KeyCode > Keys.Subtract Then
                MsgBox("Cette touche n'est pas autorisée", MsgBoxStyle.Information)
                Exit Sub
            End If
        Else
            If e.KeyCode < Keys.F3 Or e.KeyCode > Keys.F12 Then
                MsgBox("Seules les touches F3 à F12 sont autorisées", MsgBoxStyle.Information)
                Exit Sub
            End If
        End If
        Dim ctls As Control
        ' A provisional shortcut built from the pressed key supplies its kind and description for
        ' the duplicate test and for the button text.
        Dim SC As New ShortKeyClass(0, "KeyProv", e.KeyCode)
        Dim itm As Control
        ' Every button in the group boxes of the fourth tab page is compared by kind and by the
        ' key code stored in its Tag; the sending button is included, so pressing its current key
        ' again is reported as already used.
        For Each itm In TabOptions.TabPages(3).Controls
            If itm.GetType.Name = "GroupBox" Then
                For Each ctls In itm.Controls
                    If ctls.GetType.Name = "Button" Then
                        If ShortKeys(ctls.Name).IsFonction = SC.IsFonction AndAlso ctls.Tag = CStr(SC.KeyCode) Then
                            MsgBox("Cette touche est déjà utilisée", MsgBoxStyle.Information)
                            Exit Sub
                        End If
                    End If
                Next
            End If
        Next
        ' Only the button's text and Tag change here; Save later copies the Tag into ShortKeys,
        ' and the Text change also fires Field_Changed.
        DirectCast(sender, Button).Text = SC.Description
        DirectCast(sender, Button).Tag = CStr(SC.KeyCode)
        HasChanged = True
    End Sub
    Private Sub Field_Changed(ByVal sender As Object, ByVal e As EventArgs)
        HasChanged = True
    End Sub

    Private Sub Options_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The combos display each entry's Key and are selected by object, which matches how Read
        ' and Save use SelectedItem.
        ComboRegion.ValueMember = "Index"
        ComboRegion.DisplayMember = "Key"
        ComboRegion.DataSource = Papi.Region.Regions

        ComboNetDoc.ValueMember = "Index"
        ComboNetDoc.DisplayMember = "Key"
        ComboNetDoc.DataSource = NetDoc.NetDocs

        Dim index As Integer
        Dim itmA, itm As Control
        ' Change handlers are hooked on each page's controls and one level into group boxes;
        ' controls nested deeper get none.
        For index = 0 To TabOptions.TabCount - 1
            For Each itm In TabOptions.TabPages(index).Controls
                If itm.GetType.Name = "GroupBox" Then
                    For Each itmA In itm.Controls
                        InitializeControlChanged(itmA)
                    Next
                Else
                    InitializeControlChanged(itm)
                End If
            Next
        Next
        ' Read runs after the handlers are hooked, so its assignments raise change events;
        ' HasChanged is cleared afterwards so that an untouched form closes without a prompt.
        Read()
        HasChanged = False
    End Sub

    Private Sub Options_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' OK sets MustSave before closing, so only other ways of closing with edits ask the
        ' question: Yes saves, No closes without saving, and Cancel keeps the form open.
        If HasChanged And Not MustSave Then
            Dim res As MsgBoxResult = MsgBox("Enregistrer les modifications ?", MsgBoxStyle.ApplicationModal Or MsgBoxStyle.YesNoCancel)
            If res = MsgBoxResult.Yes Then
                MustSave = True
            ElseIf res = MsgBoxResult.Cancel Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        If MustSave Then Save()
    End Sub

    Private Sub CmdUndo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdUndo.Click
        ' Clearing MustSave does not discard edits silently: if anything changed, Closing still
        ' asks whether to save.
        MustSave = False
        Me.Close()
    End Sub

    Private Sub CmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdOk.Click
        MustSave = True
        Me.Close()
    End Sub

    Private Sub CmdParcourir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdParcourir.Click
        Try
            With FileOpenBox
                .FileName = ""
                .Title = "Navigateur Internet"
                .CheckFileExists = True
                .ShowReadOnly = False
                .Filter = "Navigateur (*.exe)|*.exe"
                ' Only an existing .exe can be picked, and its path replaces the browser field.
                If .ShowDialog = DialogResult.OK Then
                    Navigator.Text = .FileName
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub
    Private Sub DefaultColorCmd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DefaultColorCmd.Click
        ' InitializeCouleurs inserts a default entry for each zone ahead of the current ones: they
        ' are shown in the labels, then dropped, so the shared table keeps its values until Save.
        Dim NbrCouleurs As Integer = Couleurs.Count
        Couleur.InitializeCouleurs()
        Dim itm As Control
        For Each itm In ZoneCouleurs.Controls
            If itm.GetType.Name = "Label" Then
                itm.BackColor = Couleurs(itm.Name).Cl
            End If
        Next
        While Couleurs.Count > NbrCouleurs
            Couleurs.RemoveAt(0)
        End While
        ' The labels now differ from the stored colors, so marking a change lets Closing offer to
        ' save them.
        HasChanged = True
    End Sub

    Private Sub CmdDetecter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdDetecter.Click
        Dim T As String = RegFindDefaultNavigator()
        ' An empty result means detection failed, and the field falls back to the same 'Internet
        ' Explorer' value that Save stores for a path that does not exist.
        If T = "" Then
            MsgBox("Papi n'a pas réussi à déterminer votre navigateur...")
            Navigator.Text = "Internet Explorer"
        Else
            Navigator.Text = T
        End If
    End Sub

    Public Sub Read()
        Dim itm As Control, itms As Control
        SQLBaseInitiale.Text = dbNet.BaseInitiale
        SQLPassword.Text = dbNet.Password
        SQLFournisseur.Text = dbNet.Fournisseur
        SQLServer.Text = dbNet.Server
        SQLUser.Text = dbNet.User

        FtpDbLogin.Text = General.FtpDbLogin
        FtpDbPassword.Text = General.FtpDbPassword
        FtpDbURL.Text = General.FtpDbURL
        ' The URL box shows host, path and file joined by '/', skipping empty parts; Save splits
        ' this text back into the three values.
        If FtpDbPath <> "" Then FtpDbURL.Text = FtpDbURL.Text & "/" & FtpDbPath
        If FtpDbFile <> "" Then FtpDbURL.Text = FtpDbURL.Text & "/" & FtpDbFile

        For Each itm In GroupNetStyles.Controls
            If itm.GetType.Name = "TextBox" Then
                ' Style text boxes are named key plus 'Name' or 'Size'; dropping the four-letter
                ' suffix gives the NetStyles key.
                If Strings.Right(itm.Name, 4) = "Name" Then
                    itm.Text = NetStyles(Strings.Left(itm.Name, Len(itm.Name) - 4)).FontName
                    itm.Font = New Font(itm.Font, NetStyles(Strings.Left(itm.Name, Len(itm.Name) - 4)).FontAttribute)
                End If
                If Strings.Right(itm.Name, 4) = "Size" Then
                    Dim TitreBouton As String = Strings.Left(itm.Name, Len(itm.Name) - 4)
                    itm.Text = NetStyles(TitreBouton).FontSize
                End If
            End If
            If itm.GetType.Name = "Button" Then
                ' The Click handlers for the font and color buttons and the KeyDown handlers for
                ' the shortcut buttons are attached here, not where the other change handlers are
                ' hooked.
                AddHandler DirectCast(itm, Button).Click, AddressOf CmdPolice_Click
            End If
        Next

        If General.LignesGrisees Then
            LignesGrisees.CheckState = CheckState.Checked
        Else
            LignesGrisees.CheckState = CheckState.Unchecked
        End If
        If General.AvecPerf Then
            AvecPerf.CheckState = CheckState.Checked
        Else
            AvecPerf.CheckState = CheckState.Unchecked
        End If
        If General.Avertissements Then
            Avertissements.CheckState = CheckState.Checked
        Else
            Avertissements.CheckState = CheckState.Unchecked
        End If
        BorderSize.Value = CDec(General.BorderSize)
        EtiketNbrCols.Value = General.EtiketNbrCols
        EtiketNbrLines.Value = General.EtiketNbrLines
        CavaliersFormat.Text = General.CavaliersFormat

        ' Selection is by object, so an item is shown only if CurrentRegion is one of the objects
        ' in Regions; the same holds for NetDoc below.
        ComboRegion.SelectedItem = Papi.Region.CurrentRegion

        ComboNetDoc.SelectedItem = NetDoc.CurrentNetDoc

        Navigator.Text = General.Navigator

        For Each itm In TabPageKeys.Controls
            If itm.GetType.Name = "GroupBox" Then
                For Each itms In itm.Controls
                    If itms.GetType.Name = "Button" Then
                        itms.Text = ShortKeys(itms.Name).Description
                        ' The Tag holds the key code as text; it is the value compared for
                        ' duplicates and the value Save writes back.
                        itms.Tag = CStr(ShortKeys(itms.Name).KeyCode)
                        AddHandler DirectCast(itms, Button).KeyDown, AddressOf CmdKb_KeyDown
                    End If
                Next
            End If
        Next

        For Each itm In ZoneCouleurs.Controls
            If itm.GetType.Name = "Label" Then
                itm.BackColor = Couleurs(itm.Name).Cl
            End If
            If itm.GetType.Name = "Button" Then
                AddHandler DirectCast(itm, Button).Click, AddressOf CmdColor_Click
            End If
        Next
    End Sub

    Public Sub Save()
        Dim itm, itms As Control
        Try
            dbNet.BaseInitiale = SQLBaseInitiale.Text
            dbNet.Password = SQLPassword.Text
            dbNet.Fournisseur = SQLFournisseur.Text
            dbNet.Server = SQLServer.Text
            dbNet.User = SQLUser.Text

            ' Everything before the first '/' is the host and the rest is the path; for example,
            ' 'host/a/b/db.mdb' gives host 'host' and path 'a/b/db.mdb', then file 'db.mdb' and
            ' path 'a/b'. Text with no '/' leaves both path and file empty.
            Dim T1 As Integer = InStr(1, FtpDbURL.Text, "/")
            If T1 = 0 Then
                General.FtpDbURL = FtpDbURL.Text
                FtpDbPath = ""
            Else
                General.FtpDbURL = Strings.Left(FtpDbURL.Text, T1 - 1)
                FtpDbPath = Strings.Right(FtpDbURL.Text, Len(FtpDbURL.Text) - T1)
            End If
            FtpDbFile = System.IO.Path.GetFileName(FtpDbPath)
            ' When the path has no '/', GetFileName returns it whole, so it is all file and the
            ' path is emptied; otherwise the file and its separator are cut off the end.
            If FtpDbFile = FtpDbPath Then
                FtpDbPath = String.Empty
            Else
                FtpDbPath = Strings.Left(FtpDbPath, Len(FtpDbPath) - Len(FtpDbFile) - 1)
            End If
            General.FtpDbLogin = FtpDbLogin.Text
            General.FtpDbPassword = FtpDbPassword.Text

            For Each itm In GroupNetStyles.Controls
                If itm.GetType.Name = "TextBox" Then
                    If Strings.Right(itm.Name, 4) = "Name" Then
                        NetStyles(Strings.Left(itm.Name, Len(itm.Name) - 4)).FontName = itm.Text
                        NetStyles(Strings.Left(itm.Name, Len(itm.Name) - 4)).FontAttribute = itm.Font.Style
                    End If
                    If Strings.Right(itm.Name, 4) = "Size" Then
                        Dim TitreBouton As String = Strings.Left(itm.Name, Len(itm.Name) - 4)
                        ' A size that is not numeric makes CInt throw, which ends in the Catch
                        ' below.
                        NetStyles(TitreBouton).FontSize = CInt(itm.Text)
                    End If
                End If
            Next

            If LignesGrisees.CheckState = CheckState.Checked Then
                General.LignesGrisees = True
            Else
                General.LignesGrisees = False
            End If
            If AvecPerf.CheckState = CheckState.Checked Then
                General.AvecPerf = True
            Else
                General.AvecPerf = False
            End If
            If Avertissements.CheckState = CheckState.Checked Then
                General.Avertissements = True
            Else
                General.Avertissements = False
            End If

            General.BorderSize = BorderSize.Text
            General.EtiketNbrCols = CInt(EtiketNbrCols.Value)
            General.EtiketNbrLines = CInt(EtiketNbrLines.Value)
            General.CavaliersFormat = CavaliersFormat.Text

            Papi.Region.CurrentRegion = DirectCast(ComboRegion.SelectedItem, Papi.Region.RegionClass)
            NetDoc.CurrentNetDoc = DirectCast(ComboNetDoc.SelectedItem, NetDoc.NetDocClass)

            ' A browser path that is not an existing file is stored as 'Internet Explorer'.
            If Not IO.File.Exists(Navigator.Text) Then
                General.Navigator = "Internet Explorer"
            Else
                General.Navigator = Navigator.Text
            End If

            For Each itm In TabPageKeys.Controls
                If itm.GetType.Name = "GroupBox" Then
                    For Each itms In itm.Controls
                        If itms.GetType.Name = "Button" Then
                            ShortKeys(itms.Name).KeyCode = CInt(itms.Tag)
                        End If
                    Next
                End If
            Next

            For Each itm In ZoneCouleurs.Controls
                If itm.GetType.Name = "Label" Then
                    Couleurs(itm.Name).Cl = itm.BackColor
                End If
            Next

            ' Persistence runs only after every field has been copied; a failure part-way leaves
            ' the earlier values already changed in the shared objects, skips both saves and shows
            ' the message.
            RegMainSave()
            dbNet.RegistrySave()
        Catch ex As Exception
            MsgBox("Impossible d'enregistrer ces données")
        End Try
    End Sub

    Private Sub InitializeControlChanged(ByVal c As Control)
        ' Matching is by exact type name, so derived control types get no handler; a button's
        ' TextChanged is how shortcut reassignments mark the form as changed.
        Select Case c.GetType.Name
            Case "TextBox"
                AddHandler DirectCast(c, TextBox).TextChanged, AddressOf Field_Changed
            Case "CheckBox"
                AddHandler DirectCast(c, CheckBox).CheckStateChanged, AddressOf Field_Changed
            Case "NumericUpDown"
                AddHandler DirectCast(c, NumericUpDown).ValueChanged, AddressOf Field_Changed
            Case "ComboBox"
                AddHandler DirectCast(c, ComboBox).SelectedIndexChanged, AddressOf Field_Changed
            Case "Button"
                AddHandler DirectCast(c, Button).TextChanged, AddressOf Field_Changed
        End Select
    End Sub

End Class
