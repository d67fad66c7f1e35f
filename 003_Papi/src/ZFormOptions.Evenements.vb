' Runs the options dialog: copies settings from the shared PapiClass and ManifestationPapiClass
' objects into the dialog's controls, lets the user edit colours, fonts and keyboard shortcuts,
' and writes the values back when the form closes. On load, the combos are bound first, then
' change handlers are attached, then LoadData fills the controls, and finally HasChanged is reset.
' CmdOk and CmdUndo set MustSave before closing, and the Closing handler combines MustSave with
' HasChanged to decide whether to ask the user and whether to call SaveData. Controls are matched
' to settings by their Name, so renaming a control in the designer breaks the link to its setting.
Imports System.ComponentModel
Imports NORLAREL.Framework.Data
Imports NORLAREL.Papi

Partial Public Class ZFormOptions

    Inherits System.Windows.Forms.Form

#Region " Manage Events "

    ''' <summary>
    ''' The order matters: combos are bound before handlers are attached, so binding does not flag a
    ''' change. LoadData then sets Text, Checked and Value, which fires Field_Changed, so HasChanged
    ''' is cleared afterwards to mean only edits made by the user.
    ''' </summary>
    Private Sub ZFormOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ZFormOptions_Initialize()
        Dim itmA, itm As Control
        For Each tab As TabPage In TabOptions.TabPages
            For Each itm In tab.Controls
                ' Only controls placed directly on a tab, or one GroupBox level below it, get
                ' change tracking. The type name is compared exactly, so subclasses of these
                ' control types are not matched.
                If itm.GetType.Name = "GroupBox" Then
                    For Each itmA In itm.Controls
                        InitializeControlChanged(itmA)
                    Next
                Else
                    InitializeControlChanged(itm)
                End If
            Next
        Next
        LoadData()
        HasChanged = False

    End Sub

    ''' <summary>
    ''' With pending changes and no OK click, the user chooses: Yes saves, No closes without saving,
    ''' and Cancel keeps the form open. Without pending changes, closing is silent.
    ''' </summary>
    Private Sub Options_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing

        Select Case HasChanged

            Case True

                If Not MustSave Then
                    Select Case MessageBox.Show("Enregistrer les modifications ?", "", MessageBoxButtons.YesNoCancel)
                        Case DialogResult.Yes
                            MustSave = True
                        Case DialogResult.Cancel
                            e.Cancel = True
                            Exit Sub
                    End Select
                End If

        End Select
            ' Runs whenever MustSave is set, so OK saves even when nothing was edited.
            If MustSave Then SaveData()

    End Sub

    Private Sub Options_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim iKey As Short = e.KeyCode
        Dim iKeyControl As Short = e.KeyData \ 65536

        ' Ctrl+R enables the SQL and FTP connection fields so they can be edited.
        If e.Control Then
            Select Case e.KeyCode ' code de la touche utilisée
                Case Keys.R
                    SQLBaseInitiale.Enabled = True
                    SQLPassword.Enabled = True
                    SQLFournisseur.Enabled = True
                    SQLServer.Enabled = True
                    SQLUser.Enabled = True
                    FtpDbURL.Enabled = True
                    FtpDbLogin.Enabled = True
                    FtpDbPassword.Enabled = True
                Case Keys.S

            End Select
        End If
    End Sub

    ''' <summary>
    ''' All three combos allow only list values, show each item's Texte and use its Index as the
    ''' value. LoadData selects by looking up the same list by index, and SaveData reads Index back
    ''' from the selected item.
    ''' </summary>
    Private Sub ZFormOptions_Initialize()

        ComboRegion.DropDownStyle = ComboBoxStyle.DropDownList
        ComboRegion.DisplayMember = "Texte"
        ComboRegion.ValueMember = "Index"
        ComboRegion.DataSource = NORLAREL.Papi.PapiTools.Regions

        ComboNetFormat.DropDownStyle = ComboBoxStyle.DropDownList
        ComboNetFormat.DisplayMember = "Texte"
        ComboNetFormat.ValueMember = "Index"
        ComboNetFormat.DataSource = NORLAREL.Papi.PapiTools.NetFormats

        ComboCavaliers.DropDownStyle = ComboBoxStyle.DropDownList
        ComboCavaliers.DisplayMember = "Texte"
        ComboCavaliers.ValueMember = "Index"
        ComboCavaliers.DataSource = NORLAREL.Papi.PapiTools.Cavaliers

    End Sub

    ''' <summary>
    ''' MustSave is False here, so Closing still prompts if edits exist. Undo therefore does not
    ''' discard changes without asking.
    ''' </summary>
    Private Sub CmdUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdUndo.Click

        MustSave = False
        Close()

    End Sub

    ''' <summary>
    ''' Setting MustSave before Close makes Closing skip the prompt and save.
    ''' </summary>
    Private Sub CmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdOk.Click

        MustSave = True
        Close()

    End Sub

    ''' <summary>
    ''' A ZonesColorPapi built with an empty argument supplies the colours for each label name.
    ''' Label BackColor changes are not tracked by Field_Changed, so HasChanged is set by hand.
    ''' </summary>
    Private Sub DefaultColorCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DefaultColorCmd.Click
        ' set each zone to its initial value
        Dim ZonesDefault As New ZonesColorPapi("")
        Dim ctl As Control

        For Each ctl In ZoneCouleurs.Controls
            If ctl.GetType.Name = "Label" Then
                ctl.BackColor = ZonesDefault.Item(ctl.Name).Cl
            End If
        Next
        HasChanged = True
    End Sub

    ''' <summary>
    ''' Attached in LoadData to every button in ZoneCouleurs. The button name minus its last three
    ''' characters gives the matching label name; for example "AbcCmd" gives "Abc". Only the first
    ''' matching label is edited.
    ''' </summary>
    Private Sub CmdColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim strCtlName As String = DirectCast(sender, System.Windows.Forms.Button).Name
        Dim strColorName As String = strCtlName.Substring(0, strCtlName.Length - 3)
        Dim ctlControl As Control

        For Each ctlControl In ZoneCouleurs.Controls
            If ctlControl.Name = strColorName Then
                ColorBox.Color = ctlControl.BackColor
                ColorBox.SolidColorOnly = True
                If ColorBox.ShowDialog = DialogResult.OK Then
                    ctlControl.BackColor = ColorBox.Color
                    HasChanged = True
                End If
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Attached in LoadData to the buttons in GroupNetStyles. The button name minus three
    ''' characters gives a style prefix P. The text box P &amp; "Name" holds the font name and shows
    ''' the style through its own Font, while P &amp; "Size" holds the point size as text.
    ''' </summary>
    Private Sub CmdPolice_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim strCtlName As String
        Dim ctlControl As Control

        Dim ctlLabel As New Control
        Dim ctlLabelSize As New Control

        strCtlName = DirectCast(sender, System.Windows.Forms.Button).Name
        Dim strFontName As String = strCtlName.Substring(0, strCtlName.Length - 3)

        For Each ctlControl In GroupNetStyles.Controls
            If ctlControl.Name = strFontName & "Name" Then
                ctlLabel = ctlControl
            End If
            If ctlControl.Name = strFontName & "Size" Then
                ctlLabelSize = ctlControl
            End If
        Next

        FontBox.ShowEffects = False
        FontBox.ShowColor = False
        FontBox.AllowScriptChange = False
        ' The dialog limits sizes to 6 through 20 and rejects fonts that are not installed.
        FontBox.MinSize = 6
        FontBox.MaxSize = 20
        FontBox.FontMustExist = True

        ' Opens the dialog on the current name, size and style so that an unchanged OK keeps the
        ' same values.
        FontBox.Font = New Font(ctlLabel.Text, CInt(ctlLabelSize.Text), ctlLabel.Font.Style)
        If FontBox.ShowDialog = DialogResult.OK Then
            ctlLabel.Text = FontBox.Font.Name
            ctlLabelSize.Text = FontBox.Font.Size
            ' Only the style is copied onto the text box's font, which keeps its own family and
            ' size. SaveData reads that style back as FontAttribute.
            ctlLabel.Font = New Font(ctlLabel.Font, FontBox.Font.Style)
            HasChanged = True
        End If

    End Sub

    Private Sub Field_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
        HasChanged = True
    End Sub

    ''' <summary>
    ''' Button TextChanged is tracked because shortcut buttons display their assigned key as text.
    ''' </summary>
    Private Sub InitializeControlChanged(ByVal c As Control)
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

    ''' <summary>
    ''' Attached in LoadData to every shortcut button. A key press on the focused button assigns
    ''' that key as the new shortcut, after checking the allowed range and looking for duplicates.
    ''' </summary>
    Private Sub CmdKb_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        Dim scKey As ShortCutClass
        Dim ctl As Control
        Dim ctlNew As Control

        ' Modifier presses are ignored, so holding Ctrl or Shift never assigns a shortcut.
        If e.Control Then Exit Sub
        If e.Shift Then Exit Sub
        If e.KeyCode = Keys.CapsLock Then Exit Sub
        If e.KeyCode = Keys.CapsLock Then Exit Sub

        If PapiClass.ShortCuts.Item(DirectCast(sender, Button).Name).IsFonction Then
            ' Function shortcuts accept only key codes 114 to 123, which are Keys.F3 to Keys.F12.
            If e.KeyCode < 114 Or e.KeyCode > 123 Then
                MessageBox.Show("Seules les touches F3 à F12 sont autorisées", "", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            End If
        Else
            ' Other shortcuts accept key codes 46 (Keys.Delete) to 109 (Keys.Subtract). This
            ' covers digits, letters and most numeric keypad keys.
            If e.KeyCode < 46 Or e.KeyCode > 109 Then
                MessageBox.Show("Cette touche n'est pas autorisée", "", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            End If
        End If

        ' A temporary shortcut built from the pressed key supplies the display text and the
        ' IsFonction value used by the duplicate check.
        scKey = New ShortCutClass(ShortsCutsEnum.BaseJoueur, e.KeyCode)

        ' on verifie qu'elle n'est pas utilisée ailleurs
        For Each ctl In TabOptions.TabPages(3).Controls
            If ctl.GetType.Name = "GroupBox" Then
                For Each ctlNew In ctl.Controls
                    If ctlNew.GetType.Name = "Button" Then
                        If PapiClass.ShortCuts.Item(ctlNew.Name).IsFonction = scKey.IsFonction Then
                            If CStr(ctlNew.Tag) = CStr(scKey.KeyCode) Then
                                MessageBox.Show("Cette touche est déjà utilisée", "", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                                GoTo OUT
                            End If
                        End If
                    End If
                Next
            End If
        Next

        ' The cast reads Texte as defined on the base item class. The Tag keeps the numeric key
        ' code as a string, which SaveData writes back.
        DirectCast(sender, Button).Text = CType(scKey, NORLAREL.Framework.Items.ItemBaseClass(Of ShortsCutsEnum)).Texte
        DirectCast(sender, Button).Tag = CInt(scKey.KeyCode).ToString()
        HasChanged = True
' The jump target skips the update when a duplicate was found.
OUT:
    End Sub

#End Region

#Region "Manage Data"

    ' forms values are loaded and accessible throught this class
    ' changing a value in this class does not affect the object until this object is saved
    Private Sub LoadData()

        ' Must run once per form instance: besides filling the controls, it attaches the font,
        ' colour and shortcut handlers, and a second call would attach them again.
        Dim ctl As Control
        Dim ctlNew As Control
        Dim ctlNewNew As Control
        Dim strPropAttribute As String
        Dim strPropName As String

        ' Tab Joueurs
        If ManifestationPapiClass.LignesGrisees Then
            LignesGrisees.CheckState = CheckState.Checked
        Else
            LignesGrisees.CheckState = CheckState.Unchecked
        End If

        If ManifestationPapiClass.GrillesDynamiques Then
            CheckGrillesDynamiques.CheckState = CheckState.Checked
        Else
            CheckGrillesDynamiques.CheckState = CheckState.Unchecked
        End If

        If ManifestationPapiClass.AvecPerf Then
            AvecPerf.CheckState = CheckState.Checked
        Else
            AvecPerf.CheckState = CheckState.Unchecked
        End If

        If PapiClass.AvecMessage Then
            Avertissements.CheckState = CheckState.Checked
        Else
            Avertissements.CheckState = CheckState.Unchecked
        End If

        BorderSize.Value = ManifestationPapiClass.BorderSize
        EtiketNbrCols.Value = ManifestationPapiClass.EtiquettesNbrCols
        EtiketNbrLines.Value = ManifestationPapiClass.EtiquettesNbrLines
        ' The selected item is fetched from the same list the combo is bound to, so it matches an
        ' item in the list.
        ComboCavaliers.SelectedItem = PapiTools.Cavaliers.Item(ManifestationPapiClass.CavalierFormat)

        ComboRegion.SelectedItem = PapiTools.Regions.Item(ManifestationPapiClass.Region)
        ComboNetFormat.SelectedItem = PapiTools.NetFormats.Item(ManifestationPapiClass.NetFormat)

        ' Tab SQL

        SQLBaseInitiale.Text = PapiClass.NetDb.DefaultDataBase
        SQLPassword.Text = PapiClass.NetDb.Password
        ' SaveData maps this text back: "ACCESS" becomes Access and any other text becomes
        ' SqlServer.
        SQLFournisseur.Text = PapiClass.NetDb.Provider.ToString
        SQLServer.Text = PapiClass.NetDb.Server
        SQLUser.Text = PapiClass.NetDb.User

        ' Tab Styles de Fonts
        For Each ctl In GroupNetStyles.Controls
            If ctl.GetType.Name = "TextBox" Then
                ' Splits a text box name into a style key and a four-character suffix. For example
                ' "TitreSize" gives the key "Titre" and the suffix "Size".
                strPropAttribute = ctl.Name.Substring(ctl.Name.Length - 4, 4)
                strPropName = ctl.Name.Substring(0, ctl.Name.Length - 4)
                If strPropAttribute = "Name" Then
                    ctl.Text = PapiClass.Styles.Item(strPropName).FontName
                    ctl.Font = New Font(ctl.Font, PapiClass.Styles.Item(strPropName).FontAttribute)
                End If
                If strPropAttribute = "Size" Then
                    ctl.Text = PapiClass.Styles.Item(strPropName).FontSize.ToString
                End If
            End If
            If ctl.GetType.Name = "Button" Then
                AddHandler CType(ctl, Button).Click, AddressOf CmdPolice_Click
            End If
        Next

        ' Tab Raccourcis Clavier

        For Each ctl In TabPageKeys.Controls
            If ctl.GetType.Name = "GroupBox" Then
                For Each ctlNew In ctl.Controls
                    If ctlNew.GetType.Name = "Button" Then
                        ' The Tag keeps the numeric key code so that CmdKb_KeyDown and SaveData
                        ' can compare and store it without parsing the button text.
                        ctlNew.Text = PapiClass.ShortCuts.Item(ctlNew.Name).Texte
                        ctlNew.Tag = CInt(PapiClass.ShortCuts.Item(ctlNew.Name).KeyCode).ToString
                        AddHandler CType(ctlNew, Button).KeyDown, AddressOf CmdKb_KeyDown
                    End If
                Next
            End If
        Next

        ' Tab Couleurs d'Interface

        For Each ctlNewNew In ZoneCouleurs.Controls
            If ctlNewNew.GetType.Name = "Label" Then
                ctlNewNew.BackColor = PapiClass.ZonesColor.Item(ctlNewNew.Name).Cl
            End If
            If ctlNewNew.GetType.Name = "Button" Then
                AddHandler CType(ctlNewNew, Button).Click, AddressOf CmdColor_Click
            End If
        Next

    End Sub

    ''' <summary>
    ''' Copies every control back into the shared settings objects, then persists them. The objects
    ''' are changed in memory before the registry writes, so a failed write still leaves the new
    ''' values in use.
    ''' </summary>
    Private Sub SaveData()

        Dim strPropAttribute As String
        Dim strPropName As String
        Dim ctl As Control
        Dim ctlNew As Control
        Dim ctlNewNew As Control
        Dim MyEx As Exception
        ' Tab Joueurs
        If LignesGrisees.CheckState = CheckState.Checked Then
            ManifestationPapiClass.LignesGrisees = True
        Else
            ManifestationPapiClass.LignesGrisees = False
        End If

        If CheckGrillesDynamiques.CheckState = CheckState.Checked Then
            ManifestationPapiClass.GrillesDynamiques = True
        Else
            ManifestationPapiClass.GrillesDynamiques = False
        End If

        If AvecPerf.CheckState = CheckState.Checked Then
            ManifestationPapiClass.AvecPerf = True
        Else
            ManifestationPapiClass.AvecPerf = False
        End If

        If Avertissements.CheckState = CheckState.Checked Then
            PapiClass.AvecMessage = True
        Else
            PapiClass.AvecMessage = False
        End If

        ManifestationPapiClass.BorderSize = CInt(BorderSize.Text)
        ManifestationPapiClass.EtiquettesNbrCols = Convert.ToInt32(EtiketNbrCols.Value)
        ManifestationPapiClass.EtiquettesNbrLines = Convert.ToInt32(EtiketNbrLines.Value)
        ' Each combo's selected item is cast to its list's item type to read Index, which requires
        ' a selection to exist.
        ManifestationPapiClass.CavalierFormat = CType(ComboCavaliers.SelectedItem, CavalierClass).Index
        ManifestationPapiClass.Region = CType(ComboRegion.SelectedItem, RegionClass).Index
        ManifestationPapiClass.NetFormat = CType(ComboNetFormat.SelectedItem, NetFormatClass).Index

        ' Tab SQL

        PapiClass.NetDb.DefaultDataBase = SQLBaseInitiale.Text
        PapiClass.NetDb.Password = SQLPassword.Text
        If SQLFournisseur.Text = "ACCESS" Then
            PapiClass.NetDb.Provider = ProvidersEnum.Access
        Else
            PapiClass.NetDb.Provider = ProvidersEnum.SqlServer
        End If
        PapiClass.NetDb.Server = SQLServer.Text
        PapiClass.NetDb.User = SQLUser.Text

        ' Tab Styles de Fonts
        For Each ctl In GroupNetStyles.Controls
            If ctl.GetType.Name = "TextBox" Then
                ' Uses the same name split as LoadData, so the two methods stay symmetric.
                strPropAttribute = ctl.Name.Substring(ctl.Name.Length - 4, 4)
                strPropName = ctl.Name.Substring(0, ctl.Name.Length - 4)
                If strPropAttribute = "Name" Then
                    PapiClass.Styles.Item(strPropName).FontName = ctl.Text
                    PapiClass.Styles.Item(strPropName).FontAttribute = ctl.Font.Style
                End If
                If strPropAttribute = "Size" Then
                    PapiClass.Styles.Item(strPropName).FontSize = CInt(ctl.Text)
                End If
            End If
        Next

        ' Tab Raccourcis Clavier

        For Each ctl In TabPageKeys.Controls
            If ctl.GetType.Name = "GroupBox" Then
                For Each ctlNew In ctl.Controls
                    If ctlNew.GetType.Name = "Button" Then
                        ' Writes the string Tag back to KeyCode through an implicit conversion.
                        PapiClass.ShortCuts.Item(ctlNew.Name).KeyCode = ctlNew.Tag
                    End If
                Next
            End If
        Next

        ' Tab Couleurs

        For Each ctlNewNew In ZoneCouleurs.Controls
            If ctlNewNew.GetType.Name = "Label" Then
                ' Label names double as zone keys, matching the lookup in LoadData.
                PapiClass.ZonesColor.Item(ctlNewNew.Name).Cl = ctlNewNew.BackColor
            End If
        Next

        ' The writes run in sequence, so a failure stops all later ones. The user then sees a
        ' single generic message.
        Try
            PapiClass.SaveParametresToReg()
            PapiClass.ZonesColor.SaveToReg()
            PapiClass.ShortCuts.SaveToReg()
            PapiClass.Styles.SaveToReg()
            PapiClass.NetDb.SaveToReg()
        Catch MyEx
            MessageBox.Show("Impossible d'enregistrer ces données")
        End Try

    End Sub

#End Region

End Class
