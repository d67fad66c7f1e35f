' Edits one player row of the JOUEUR table for either a tournament or a festival, and inserts the
' row when Jr.Ref is 0. On load the form fills its combo lists and then copies columns into the
' controls whose Name matches a column name. The first character of a control's Tag allows the
' read, and the last character allows the save. Handlers wired recursively set HasChanged on any
' edit. The buttons and Ctrl shortcuts set MustSave and close the form, and Closing then asks,
' validates, saves and refreshes the owner's player grid. In tournament mode a per-round grid also
' lets forfeits and recalls be written directly.
Option Explicit On 

Imports System.Runtime.InteropServices
Imports System.windows.Forms
Imports System.ComponentModel
Imports Xceed.Grid

Public Class JoueurModifier

    ''' <summary>
    ''' Owner context: Trn is read when Jr.Proprietaire is Tournoi and Fst when it is Festival, and
    ''' Load shows the fiche and norm menus only when Trn is set.
    ''' </summary>
    Friend Trn As Tournoi
    Friend Fst As Festival
    ''' <summary>
    ''' The player being edited; Ref 0 means a new row that Save inserts and then fills with its
    ''' generated key.
    ''' </summary>
    Friend Jr As JoueurRef
    ''' <summary>
    ''' Set by Field_Changed and cleared at the end of Load, because loading values into the
    ''' controls raises the same change events.
    ''' </summary>
    Private HasChanged As Boolean
    ''' <summary>
    ''' Decides in Closing whether to save without asking: true after Ctrl+S or CmdSave, false after
    ''' Ctrl+F or CmdClose.
    ''' </summary>
    Private MustSave As Boolean

    ''' <summary>
    ''' Shared across instances so the next editor opens where the last one closed; only a Normal
    ''' window state updates them.
    ''' </summary>
    Friend Shared LastX As Integer = 0
    Friend Shared LastY As Integer = 0

    Public WithEvents GridTournoi As New XGrid

    '======================================================================
    ' Initializes all controls
    '======================================================================
    Private Sub InitializeControlChanged(ByVal c As Control)

        Dim MemberType As String
        Dim ctrl As Control

        ' Dispatches on the exact runtime type name, so a control whose type is not listed is
        ' skipped together with its children.
        MemberType = c.GetType().Name
        Select Case MemberType

            Case "TextBox"
                AddHandler CType(c, TextBox).TextChanged, AddressOf Field_Changed

            Case "CheckBox"
                AddHandler CType(c, CheckBox).CheckStateChanged, AddressOf Field_Changed

            Case "NumericUpDown"
                AddHandler CType(c, NumericUpDown).ValueChanged, AddressOf Field_Changed

            Case "ComboBox"
                AddHandler CType(c, ComboBox).SelectedIndexChanged, AddressOf Field_Changed

            ' A change of button text also counts as an edit.
            Case "Button"
                AddHandler CType(c, Button).TextChanged, AddressOf Field_Changed

            ' The c.Name case matches a control whose type name equals its own Name, which lets
            ' the walk enter a form named after its class.
            Case c.Name, "GroupBox", "Panel", "TabControl", "TabPage"
                For Each ctrl In c.Controls
                    InitializeControlChanged(ctrl)
                Next
        End Select

    End Sub


    '======================================================================
    ' Check all Controls for reading
    '======================================================================
    Private Sub ReadAllControls(ByVal c As Control, ByVal XTb As XRecordset)

        Dim MemberType As String
        Dim ctrl As Control

        Try
            ' Each call has its own Try, so a column that fails to load skips only that control
            ' and its siblings still load.
            MemberType = c.GetType().Name
            Select Case MemberType

                Case "TextBox"
                    ' A Tag starting with "1" means load this control from the column of the same
                    ' name; a missing Tag gives an empty prefix and no load.
                    If Strings.Left(CType(c.Tag, String), 1) = "1" Then
                        c.Text = XTb.GetStr(c.Name)
                    End If

                Case "CheckBox"
                    If Strings.Left(CType(c.Tag, String), 1) = "1" Then
                        ' Any nonzero stored value checks the box.
                        CType(c, CheckBox).Checked = XTb.GetInt(c.Name) <> 0
                    End If

                Case "NumericUpDown"
                    If Strings.Left(CType(c.Tag, String), 1) = "1" Then
                        CType(c, NumericUpDown).Value = XTb.GetInt(c.Name)
                    End If

                Case "ComboBox"
                    If Strings.Left(CType(c.Tag, String), 1) = "1" Then
                        CType(c, ComboBox).Text = XTb.GetStr(c.Name)
                    End If

                Case "Button"    ' Do nothing with buttons

                Case c.Name, "GroupBox", "Panel", "TabControl", "TabPage"
                    For Each ctrl In c.Controls
                        ReadAllControls(ctrl, XTb)
                    Next
            End Select

        Catch
        End Try

    End Sub

    ' Check all Controls for saving
    '======================================================================
    Private Function SaveAllControls(ByVal c As Control, ByVal XTb As XRecordset) As Boolean

        Dim MemberType As String
        Dim ctrl As Control

        Try
            ' The result stays False unless the walk reaches the end, so an exception anywhere in
            ' this call reports failure.
            SaveAllControls = False

            MemberType = c.GetType().Name
            Select Case MemberType

                Case "TextBox"
                    ' The last Tag character governs saving: Tag "1" both loads and saves, while
                    ' "10" only loads.
                    If Strings.Right(CType(c.Tag, String), 1) = "1" Then
                        XTb.SetStr(c.Name, CType(c, TextBox).Text)
                    End If

                Case "CheckBox"
                    If Strings.Right(CType(c.Tag, String), 1) = "1" Then
                        If CType(c, CheckBox).Checked Then
                            XTb.Fields(c.Name).Value = True
                        Else
                            XTb.Fields(c.Name).Value = False
                        End If
                    End If

                Case "NumericUpDown"
                    If Strings.Right(CType(c.Tag, String), 1) = "1" Then
                        XTb.SetInt(c.Name, CType(c, NumericUpDown).Value)
                    End If

                Case "ComboBox"
                    If Strings.Right(CType(c.Tag, String), 1) = "1" Then
                        XTb.SetStr(c.Name, CType(c, ComboBox).Text)
                    End If

                Case "Button"    ' Do nothing with buttons

                Case c.Name, "GroupBox", "Panel", "TabControl", "TabPage"
                    For Each ctrl In c.Controls
                        ' The first failing child stops the walk, and Save then cancels the whole
                        ' update.
                        If Not SaveAllControls(ctrl, XTb) Then
                            Return False
                        End If
                    Next
            End Select
            SaveAllControls = True

        Catch e As Exception
        End Try

    End Function

    ' Save Data
    '======================================================================
    Private Function Save() As Boolean

        Dim NumRd As Integer

        ' Writes through a fresh read-write recordset, and Jr.Ref is read back from it afterwards.
        Dim TbJr As New XRecordset

        Save = True

        TbJr.OpenReadWrite("SELECT * FROM JOUEUR WHERE Ref = " & Jr.Ref, Jr.Db)
        ' For a new player the query on Ref 0 is used only to open the table, and AddNew starts
        ' the insert.
        If Jr.Ref = 0 Then
            TbJr.AddNew()
            Select Case Jr.Proprietaire
                Case Papi.General.ObjPapiType.Tournoi

                    ' A la création d'un nouveau joueur, initialiser les rondes
                    TbJr.SetStr("Flotteur", StrDup(24, "X"))
                    ' All 24 round result slots start at 0 and the score fields start empty.
                    For NumRd = 1 To 24
                        TbJr.SetInt("Rd" & Format(NumRd, "00") & "Res", 0)
                    Next NumRd
                    TbJr.SetInt("Pts", 0)
                    TbJr.SetInt("PtA", 0)

                    ' S'il s'agit d'un nouveau tournoi, mettre le joueur forfait pour toutes les rondes avant
                    For NumRd = 1 To Trn.CurrentRd - 1
                        TbJr.SetStr("Rd" & Format(NumRd, "00") & "Cl", "F")
                    Next NumRd
                    For NumRd = Trn.CurrentRd To 24
                        ' Guards a CurrentRd of 0, which would otherwise address a round 00
                        ' column.
                        If NumRd > 0 Then
                            TbJr.SetStr("Rd" & Format(NumRd, "00") & "Cl", "R")
                        End If
                    Next NumRd
                    ' Versions are compared as strings: Fixe is written from version 1.2 on and
                    ' EMail from 3.0 on.
                    If Trn.Version >= "1.2" Then TbJr.SetInt("Fixe", Me.Fixe.Text)
                    If Trn.Version >= "3.0" Then TbJr.SetStr("EMail", Me.EMail.Text)

                Case Papi.General.ObjPapiType.Festival
                    If Fst.Version >= "1.2" Then TbJr.SetInt("Fixe", Me.Fixe.Text)
                    If Fst.Version >= "3.0" Then TbJr.SetStr("EMail", Me.EMail.Text)

            End Select
        End If

        ' Controls are copied only after the defaults above, so a saveable control overrides any
        ' default for the same column.
        If SaveAllControls(Me, TbJr) Then
            TbJr.Update()
            ' Reading Ref after Update gives a new player its generated key, which Closing uses to
            ' reselect the row.
            Jr.Ref = TbJr.GetInt("Ref")
        Else
            ' The pending insert or edit is discarded, and False makes Closing keep the form open.
            TbJr.CancelUpdate()
            Save = False
        End If

        TbJr.CloseIfOpen()

    End Function

    Private Sub Field_Changed(ByVal sender As Object, ByVal e As EventArgs)

        HasChanged = True

    End Sub

    Private Sub JoueurModifier_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Dim LDef As DictionaryEntry
        Dim TbJr As XRecordset

        ' Restores the position left by the previous editor, or 0,0 the first time.
        Me.Left = LastX
        Me.Top = LastY

        ' Charger les Fédérations
        Federation.Items.Clear()
        ' Federation and Ligue list only the keys of the NORLAREL dictionaries, sorted
        ' alphabetically.
        For Each LDef In NORLARELList.FederationList
            Federation.Items.Add(LDef.Key)
        Next LDef
        Federation.Sorted = True

        ' Charger les Ligues
        Ligue.Items.Clear()
        For Each LDef In NORLARELList.LigueList
            Ligue.Items.Add(LDef.Key)
        Next LDef
        Ligue.Sorted = True

        ' The ACE format replaces the categories and leagues with fixed code lists; Cat_Validated
        ' maps these categories to starting ratings.
        If Papi.Region.CurrentRegion.DbFormat = Papi.Region.DbType.ACE Then
            Cat.Items.Clear()
            Cat.Items.Add("CP")
            Cat.Items.Add("CE1")
            Cat.Items.Add("CE2")
            Cat.Items.Add("CM1")
            Cat.Items.Add("CM2")
            Cat.Items.Add("6EM")
            Cat.Items.Add("5EM")
            Cat.Items.Add("4EM")
            Cat.Items.Add("3EM")

            Ligue.Items.Clear()
            Ligue.Items.Add("BOC")
            Ligue.Items.Add("BRO")
            Ligue.Items.Add("CAB")
            Ligue.Items.Add("EVI")
            Ligue.Items.Add("HVA")
            Ligue.Items.Add("LCR")
            Ligue.Items.Add("LFR")
            Ligue.Items.Add("LOC")
            Ligue.Items.Add("MA1")
            Ligue.Items.Add("MA2")
            Ligue.Items.Add("MAV")
            Ligue.Items.Add("MER")
            Ligue.Items.Add("MCH")
            Ligue.Items.Add("MLH")
            Ligue.Items.Add("MIS")
            Ligue.Items.Add("MPA")
            Ligue.Items.Add("PIB")
            Ligue.Items.Add("STA")
            Ligue.Items.Add("STJ")
            Ligue.Items.Add("STM")
            Ligue.Items.Add("THE")
            Ligue.Items.Add("VER")
        End If

        ' The per-round tab exists only for tournament players; a new player also loses it further
        ' down.
        If Jr.Proprietaire = General.ObjPapiType.Tournoi Then
            InitialiserGridTournoi()
        Else
            TabJoueur.TabPages.Remove(TabTournoi)
        End If

        ZoneTournoi.Controls.Add(GridTournoi)

        ' Control keys in combo boxes
        AddHandler CType(FideTitre, Control).KeyDown, AddressOf Combo_KeySuppr
        AddHandler CType(AffType, Control).KeyDown, AddressOf Combo_KeySuppr
        AddHandler CType(Ligue, Control).KeyDown, AddressOf Combo_KeySuppr

        ' The tooltip text follows the configured shortcut keys that GridTournoi_KeyDown tests.
        ToolTip.SetToolTip(GridTournoi, Keyboard.ShortKeys(Keyboard.ShortKeysType.Forf).Description & " pour Forfait, " & _
                           Keyboard.ShortKeys(Keyboard.ShortKeysType.Rap).Description & " pour Rappeler")

        ' Manage change of data
        InitializeControlChanged(Me)

        ' Reading data
        TbJr = New XRecordset
        ' Handlers are wired before reading, so the read raises change events that the final reset
        ' cancels.
        If (Jr.Ref > 0) Then
            TbJr.OpenReadOnly("SELECT * FROM JOUEUR WHERE Ref = " & Jr.Ref, Jr.Db)
            If Not TbJr.EOF Then
                ReadAllControls(Me, TbJr)
                If Jr.Proprietaire = General.ObjPapiType.Tournoi Then FillGridTournoi(TbJr)
            End If
            TbJr.Close()

            ' The phone number is formatted for display, and Closing strips the dashes again
            ' before saving.
            Tel.Text = BasConvert.FormaterTel(Tel.Text)
            Me.Text = Nom.Text & " " & Prenom.Text

        Else
            ' A provisional RefNORLAREL for a new player: the number of seconds elapsed since 1 January
            ' 2000. For example, 86400 means one day after.
            RefNORLAREL.Text = CStr(DateDiff(DateInterval.Second, DateSerial(CInt("2000"), CInt("1"), CInt("1")), Now()))
            ' Defaults for a new player. A rating of 1499 with type "E" ends in 9 as
            ' CheckIntegrity demands, and NeLe_Validating treats 1499 as still unset.
            Federation.Text = "FRA"
            Sexe.Text = "M"
            Cat.Text = "Sen"
            Fide.Text = "E"
            Elo.Value = 1499
            Rapide.Value = 1499

            TabJoueur.TabPages.Remove(TabTournoi)

            ' On empeche la saisie dans la case NrNORLAREL (donc 2e tabulation)
            NrNORLAREL.TabStop = False
            Me.Text = "Nouveau Joueur"

            ' ACE players start as type "P" with the CE1 rating of 220, the same value
            ' Cat_Validated gives CE1.
            If Papi.Region.CurrentRegion.DbFormat = Papi.Region.DbType.ACE Then
                Fide.Text = "P"
                Cat.Text = "CE1"
                Elo.Value = 220
            End If
        End If

        If Not Trn Is Nothing Then
            MenuNorme.Visible = True
            MenuFiche.Visible = True
            ' An Elo-rated tournament skips the rapid rating when tabbing and allows norm reports
            ' only above 8 rounds, for example 9. Other tournaments skip Elo instead and disable
            ' both norms and the FIDE fiche.
            If Trn.ClassElo = "Elo" Then
                Rapide.TabStop = False
                If Trn.NbrRondes > 8 Then
                    MenuNorme.Enabled = True
                Else
                    MenuNorme.Enabled = False
                End If
                MenuFicheFide.Enabled = True
            Else
                Elo.TabStop = False
                MenuNorme.Enabled = False
                MenuFicheFide.Enabled = False
            End If
        Else
            MenuNorme.Visible = False
            MenuFiche.Visible = False
        End If

        ' Cleared last so that only edits made by the user count as changes.
        HasChanged = False

    End Sub

    Private Sub JoueurModifier_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Enter

        If Jr.Ref > 0 Then
            ' An existing player opens on NrNORLAREL, and a new one on Nom.
            NrNORLAREL.Focus()
        Else
            Nom.Focus()
        End If

    End Sub

    Private Sub JoueurModifier_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Ctrl+F closes without saving, Ctrl+S saves and closes, and Ctrl+R makes RefNORLAREL editable.
        If e.Control Then
            Select Case e.KeyCode
                Case Keys.F
                    MustSave = False
                    Me.Close()
                Case Keys.S
                    MustSave = True
                    Me.Close()
                Case Keys.R
                    ' Unlocks RefNORLAREL and gives it the same background as an ordinary editable
                    ' field.
                    RefNORLAREL.Enabled = True
                    RefNORLAREL.BackColor = Nom.BackColor
            End Select
        End If

    End Sub

    Private Sub Combo_KeySuppr(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Delete Then
            ' Setting SelectedIndex to -1 raises SelectedIndexChanged, so the clear also counts as
            ' an edit.
            CType(sender, ComboBox).SelectedIndex = -1
        End If
    End Sub

    Private Sub JoueurModifier_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        Dim SaveChoice As MsgBoxResult

        ' Asks only when something changed and no save was already requested. Yes saves, No closes
        ' without saving, and Cancel keeps the form open.
        If HasChanged And Not MustSave Then
            SaveChoice = MsgBox("Enregistrer les modifications ?", MsgBoxStyle.YesNoCancel, Nothing)
            If SaveChoice = MsgBoxResult.Yes Then MustSave = True
            If SaveChoice = MsgBoxResult.Cancel Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' A validation or save failure cancels the close, so the user stays on the form with the
        ' values entered.
        If MustSave Then
            ' check integrity
            If Not CheckIntegrity() Then
                e.Cancel = True
                Exit Sub
            End If

            Tel.Text = Replace(Tel.Text, "-", "")
            If Not Save() Then
                e.Cancel = True
                Exit Sub
            Else
                ' After saving, the owner's player grid is reloaded and moved to the saved row by
                ' Ref; the form closes whether or not that row is found.
                Select Case Jr.Proprietaire
                    Case General.ObjPapiType.Tournoi
                        Trn.GridJr.ReadData(Trn.DbTrn)
                        If Trn.GridJr.SelectValue(Jr.Ref, "Ref", "Nom") Then
                            Exit Sub
                        End If

                    Case General.ObjPapiType.Festival
                        Fst.GridJr.ReadData(Fst.DbFst)
                        If Fst.GridJr.SelectValue(Jr.Ref, "Ref", "Nom") Then
                            Exit Sub
                        End If
                End Select
            End If
        End If
    End Sub

    Private Sub CmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click
        MustSave = True
        Me.Close()
    End Sub

    Private Sub CmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdClose.Click
        MustSave = False
        Me.Close()
    End Sub

    Private Sub JoueurModifier_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Minimized or maximized coordinates are not kept, so the next editor never opens
        ' off-screen from them.
        If Me.WindowState = FormWindowState.Normal Then
            LastX = Me.Left
            LastY = Me.Top
        End If
    End Sub

    Private Sub Nom_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Nom.Validating
        ' Names are normalized only for the France database format; other formats keep the text as
        ' typed.
        If Papi.Region.CurrentRegion.DbFormat <> Papi.Region.DbType.France Then Exit Sub
        Nom.Text = BasConvert.FormaterNom(Nom.Text)
    End Sub

    Private Sub Prenom_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Prenom.Validating
        If Papi.Region.CurrentRegion.DbFormat <> Papi.Region.DbType.France Then Exit Sub
        Prenom.Text = BasConvert.FormaterPrenom(Prenom.Text)
    End Sub

    Private Sub InscriptionDu_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles InscriptionDu.Validating
        ' An empty value is accepted, and a non-numeric one keeps the focus in the field.
        If InscriptionDu.Text <> "" Then
            If Not IsNumeric(InscriptionDu.Text) Then
                MsgBox("La valeur doit être numérique", MsgBoxStyle.Exclamation)
                e.Cancel = True

            End If
        End If
    End Sub

    Private Sub InscriptionRegle_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles InscriptionRegle.Validating
        If InscriptionRegle.Text <> "" Then
            If Not IsNumeric(InscriptionRegle.Text) Then
                MsgBox("La valeur doit être numérique", MsgBoxStyle.Exclamation)
                e.Cancel = True

            End If
        End If
    End Sub

    Private Sub NeLe_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles NeLe.Validating

        ' An empty birth date is allowed and triggers nothing.
        If NeLe.Text = "" Then Exit Sub

        If Not IsDate(NeLe.Text) Then
            MsgBox("La date doit être au format jj/mm/aa", MsgBoxStyle.Exclamation)
            e.Cancel = True
            Exit Sub
        End If

        ' Outside ACE the category is derived from the birth date, sex and current season, keeping
        ' 3 characters. A rating still at the 1499 default is replaced by the estimate for that
        ' category and marked "E".
        If Papi.Region.CurrentRegion.DbFormat <> Papi.Region.DbType.ACE Then
            Cat.Text = Strings.Left(BasConvert.CatNORLAREL(CDate(NeLe.Text), Sexe.Text, General.SysSaison), 3)
            If Elo.Value = 1499 Then
                Elo.Value = BasConvert.EstimationElo(Cat.Text)
                Fide.Text = "E"
            End If
        End If

    End Sub

    Private Sub JoueurModifier_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Each time this form is activated, the main window's InitialiserBarOutil is called with
        ' all nine flags False.
        General.MyPrincipal.InitialiserBarOutil(False, False, False, False, False, False, False, False, False)
    End Sub

    Private Sub NrNORLAREL_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles NrNORLAREL.Validating
        Try
            If NrNORLAREL.Text = "" Then Exit Sub

        Catch ex As Exception

            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub Cat_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cat.Validated

        ' The ACE rating ladder rises by 15 per level, from CP at 205 to 3EM at 325; it is applied
        ' only to new players and only for listed categories. Outside ACE an estimated rating
        ' ("E") follows the category.
        If Papi.Region.CurrentRegion.DbFormat = Papi.Region.DbType.ACE Then
            ' Environment ACE
            If Jr.Ref = 0 Then
                Select Case Cat.Text
                    Case "CP" : Elo.Value = 205
                    Case "CE1" : Elo.Value = 220
                    Case "CE2" : Elo.Value = 235
                    Case "CM1" : Elo.Value = 250
                    Case "CM2" : Elo.Value = 265
                    Case "6EM" : Elo.Value = 280
                    Case "5EM" : Elo.Value = 295
                    Case "4EM" : Elo.Value = 310
                    Case "3EM" : Elo.Value = 325
                End Select
            End If
        Else
            If Fide.Text = "E" Then Elo.Value = BasConvert.EstimationElo(Cat.Text)
        End If

    End Sub

    Private Function CheckIntegrity() As Boolean
        Try
            CheckIntegrity = False

            ' Each failed rule throws, so the first broken rule alone is shown by the single Catch
            ' and the result stays False.
            If Nom.Text = "" Then Throw New Exception("Le nom ne peut être vide")
            ' A 4-character category must end with the sex letter; for example one ending in "F"
            ' is rejected when Sexe is "M".
            If Len(Cat.Text) = 4 And Sexe.Text <> Strings.Right(Cat.Text, 1) Then Throw New Exception("Incohérence entre le Sexe, et la Catégorie")
            If IsDate(NeLe.Text) Then
                ' Categories starting with "Vet" are exempt from the birth-date check; any other
                ' category must match the one derived from the date in its first 3 characters.
                If Strings.Left(Cat.Text, 3) <> "Vet" Then
                    If Strings.Left(BasConvert.CatNORLAREL(CDate(NeLe.Text), Sexe.Text, General.SysSaison), 3) <> Strings.Left(Cat.Text, 3) Then
                        Throw New Exception("Incohérence entre la date de naissance et la catégorie")
                    End If
                End If
            End If

            ' A zero rating is copied from the other one before the checks, which changes the
            ' controls even if a later rule fails.
            If Rapide.Value = 0 Then Rapide.Value = Elo.Value
            If Elo.Value = 0 Then Elo.Value = Rapide.Value
            ' Rating-type rules: "F" needs at least 1400, "E" must end in 9, and below 1000 only
            ' "P" is allowed. For example Elo 1620 with "E" fails because 1620 Mod 10 is 0.
            If Elo.Value < 1400 And Fide.Text = "F" Then Throw New Exception("Type de Elo et Elo incompatibles")
            If Elo.Value Mod 10 <> 9 And Fide.Text = "E" Then Throw New Exception("Type de Elo et Elo incompatibles")
            If Elo.Value < 1000 And Fide.Text <> "P" Then Throw New Exception("Type de Elo et Elo incompatibles")

            CheckIntegrity = True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Function

#Region "Grid Initialisation"

    Private Sub InitialiserGridTournoi()

        ' Read-only grid with fixed-width columns; FillGridTournoi fills it and
        ' GridTournoi_KeyDown reads its Rd column.
        GridTournoi.InitializeReadOnly()
        GridTournoi.AllowCellNavigation = False

        GridTournoi.AddXColumn("Rd", "Rd.", 26, 26, 26, False, GetType(System.Int32))
        GridTournoi.AddXColumn("Cl", "Cl.", 26, 26, 26, False, GetType(System.String))
        GridTournoi.Columns("Cl").HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Center

        GridTournoi.AddXColumn("Adv", "Adv", 40, 40, 40, False, GetType(System.Int32))
        GridTournoi.Columns("Adv").HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Center
        GridTournoi.AddXColumn("AdvNom", "Nom", 136, 136, 136, False, GetType(System.String))
        GridTournoi.AddXColumn("Res", "Res", 30, 30, 30, False, GetType(System.String))
        GridTournoi.Columns("Res").HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Center


    End Sub

    Private Sub FillGridTournoi(ByVal TbJr As XRecordset)

        ' One player table, opened once and searched for every opponent, rather than one query per
        ' round.
        Dim TbAdv As New XRecordset
        Try
            Dim i, n As Integer
            Dim Row As Xceed.Grid.DataRow
            Dim s As String

            GridTournoi.DataRows.Clear()
            GridTournoi.BeginInit()

            TbAdv.Open("SELECT Ref, Nom, Prenom FROM JOUEUR", Trn.DbTrn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)


            ' Always 24 rows, matching the 24 round columns; rounds beyond NbrRondes are greyed.
            For i = 1 To 24

                Row = GridTournoi.DataRows.AddNew()
                If i <= Trn.NbrRondes Then
                    Row.ForeColor = Drawing.Color.Black
                Else
                    Row.ForeColor = Drawing.Color.DarkGray
                End If
                Row.Cells("Rd").Value = i

                Row.Cells("Cl").Value = TbJr.GetStr("Rd" & Format(i, "00") & "Cl")
                n = TbJr.GetInt("Rd" & Format(i, "00") & "Adv")
                If n > 0 Then
                    Row.Cells("Adv").Value = n
                    ' Find searches forward from the current record, so the cursor is rewound
                    ' before each opponent lookup.
                    TbAdv.MoveFirst()
                    TbAdv.Find("Ref=" & n, , ADODB.SearchDirectionEnum.adSearchForward)
                    If Not TbAdv.EOF Then
                        Row.Cells("AdvNom").Value = TbAdv.GetStr("Nom") & " " & TbAdv.GetStr("Prenom")
                    End If
                End If
                n = TbJr.GetInt("Rd" & Format(i, "00") & "Res")
                ' Stored result codes are turned into display symbols; codes 4 and 5 share "<",
                ' and any other value shows blank.
                Select Case n
                    Case 3 : s = "+"
                    Case 1 : s = "-"
                    Case 2 : s = "="
                    Case 6 : s = ">"
                    Case 7 : s = "#"
                    Case 4, 5
                        s = "<"
                    Case Else
                        s = ""
                End Select
                Row.Cells("Res").Value = s
            Next i
            GridTournoi.DataRows.AddNew()
        Catch ex As Exception
        Finally
            GridTournoi.EndInit()
            If TbAdv.State = ADODB.ObjectStateEnum.adStateOpen Then TbAdv.Close()
        End Try

    End Sub
#End Region

    Private Sub GridTournoi_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridTournoi.KeyDown

        ' Accessible seulement pour les joueurs déjà créés
        If Me.Jr.Ref < 2 Then Exit Sub

        ' The round number comes from the Rd cell of the selected row.
        Dim i As Integer = CInt(GridTournoi.ReadSelectedField("Rd"))
        Dim JrRonde As JoueurRef
        Dim Row As Xceed.Grid.DataRow

        Select Case e.KeyCode
            Case Keyboard.ShortKeys(Keyboard.ShortKeysType.Forf).KeyCode

                ' The forfeit is written through a JoueurRef bound to this player's database. If
                ' writing fails nothing else changes; otherwise the tournament round is
                ' reinitialized and only this row's Cl cell is updated, without reloading the
                ' grid.
                JrRonde = New JoueurRef(Me.Jr.Ref, Me.Jr.Db, Papi.General.ObjPapiType.Tournoi)
                If Not JrRonde.EcrireForfait(i, False) Then Exit Sub

                Trn.InitialiserRonde()

                Row = CType(GridTournoi.CurrentRow, Xceed.Grid.DataRow)
                Row.Cells("Cl").Value = "F"

            Case Keyboard.ShortKeys(Keyboard.ShortKeysType.Rap).KeyCode

                ' A recall follows the same steps as a forfeit but writes a reinstatement, and the
                ' row shows "R".
                JrRonde = New JoueurRef(Me.Jr.Ref, Me.Jr.Db, Papi.General.ObjPapiType.Tournoi)
                If Not JrRonde.EcrireReintegration(i, False) Then Exit Sub

                Trn.InitialiserRonde()

                Row = CType(GridTournoi.CurrentRow, Xceed.Grid.DataRow)
                Row.Cells("Cl").Value = "R"

        End Select

    End Sub

    Private Sub MenuFicheAppariements_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFicheAppariements.Click
        ' The three fiche menus differ only in format; each passes the current round and this
        ' player's Ref.
        Trn.Calcul.ListeFiches(Trn.Nom, Trn.Lieu, Trn.DateDebut, Trn.DateFin, Papi.Listes.FormatFicheType.Appariement, Trn.CurrentRd, CInt(Me.Ref.Text))
    End Sub

    Private Sub MenuFicheFide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFicheFide.Click
        Trn.Calcul.ListeFiches(Trn.Nom, Trn.Lieu, Trn.DateDebut, Trn.DateFin, Papi.Listes.FormatFicheType.International, Trn.CurrentRd, CInt(Me.Ref.Text))
    End Sub

    Private Sub MenuFicheResultat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFicheResultats.Click
        Trn.Calcul.ListeFiches(Trn.Nom, Trn.Lieu, Trn.DateDebut, Trn.DateFin, Papi.Listes.FormatFicheType.National, Trn.CurrentRd, CInt(Me.Ref.Text))
    End Sub

    Private Sub MenuNormesMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuNormeMI.Click
        Normes(Papi.General.NormeType.MI)
    End Sub

    Private Sub MenuNormesGMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuNormeGMI.Click
        Normes(Papi.General.NormeType.GM)
    End Sub

    Private Sub MenuNormesMIF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuNormeMIF.Click
        Normes(Papi.General.NormeType.MF)
    End Sub
    Private Sub MenuNormesGMF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuNormeGMF.Click
        Normes(Papi.General.NormeType.GF)
    End Sub

    Private Sub Normes(ByVal NormeLevel As Papi.General.NormeType)

        ' Players are loaded by Elo first, and the norm data for this player is taken from that
        ' list by Ref, computed up to the current round.
        Trn.Calcul.IsInternational()
        If Not Trn.Calcul.LireJrs(Nothing, 0, "Elo") Then Exit Sub

        Dim Ni As NormInfo = New NormInfo(Trn.Calcul.J.Jrs(CInt(Ref.Text)))
        Ni.ReadNormInfo(Trn.CurrentRd, Trn.Calcul.J.Jrs, NormeLevel)

        ' The report is written beside the tournament database; for example C:\T\Open.mdb with Ref
        ' 12 gives C:\T\OpenNorme12.htm.
        Dim fn As String = System.IO.Path.GetDirectoryName(Trn.DbTrn.Server) _
                                & "\" & System.IO.Path.GetFileNameWithoutExtension(Trn.DbTrn.Server) _
                                & "Norme" & Me.Ref.Text & ".htm"

        Papi.Listes.NormeInfo(fn, NormeLevel, Ni, _
                              Trn.Nom, Me.Federation.Text, Trn.Calcul.IsFide)

        ' The path is quoted so that folders with spaces reach the navigator as one argument.
        Shell(Papi.General.Navigator & " """ & fn & """", AppWinStyle.NormalFocus)

    End Sub

    Private Sub Elo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Elo.Enter
        ' Selecting the whole value on entry lets typing replace the rating instead of appending
        ' to it.
        Elo.Select(0, Elo.Text.Length)
    End Sub

    Private Sub Rapide_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rapide.Enter
        Rapide.Select(0, Rapide.Text.Length)
    End Sub

End Class
