' Form for creating a new tournament file or editing the settings of the open one, with each
' setting written to and read from the INFO table under its control's name. On load it wires
' change tracking and validation onto every nested control and fills the tie-break, protection,
' club and league lists. For an existing tournament it then loads INFO back into the controls,
' picking the conversion from each control's Tag. The Save and Close buttons and Ctrl+S/Ctrl+F
' only set MustSave and call Close. The Closing handler then prompts about edits, calls Save
' (which first builds the .papi file for a new tournament) and reopens the tournament through
' TournoiCode.Ouvrir, with HasChanged, MustSave, Nouveau and XDb shared across these steps.
Imports ADODB

Partial Public Class TournoiCreer
    Inherits System.Windows.Forms.Form

    Private Sub TournoiCreer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Declared without New so that, for a new tournament, it stays Nothing and the Finally
        ' guard skips closing it.
        Dim XTb As XRecordset

        Try

            ' Handlers are wired before any field is filled, so every selection and read below
            ' fires Field_Changed; that is why HasChanged is reset after loading an existing
            ' tournament.
            InitializeControlChanged(Me)
            PrixTotal.Text = "0"

            ' Only these four combos can be emptied with the Delete key; Dep1 and the other lists
            ' always keep a selection.
            AddHandler Dep2.KeyDown, AddressOf Combo_KeySuppr
            AddHandler Dep3.KeyDown, AddressOf Combo_KeySuppr
            AddHandler PrixLigueChoisie.KeyDown, AddressOf Combo_KeySuppr
            AddHandler PrixClubChoisi.KeyDown, AddressOf Combo_KeySuppr

            InitializeDep(Dep1)
            InitializeDep(Dep2)
            InitializeDep(Dep3)
            Protection.ValueMember = "Index"
            Protection.DisplayMember = "Key"
            Protection.DataSource = Papi.Protection.Protections

            Genre.SelectedIndex = 0
            Pairing.SelectedIndex = 0
            Dep1.SelectedIndex = 0
            FormatSaisie.SelectedIndex = 0
            ClassElo.SelectedIndex = 0
            Protection.SelectedIndex = 0
            UserRef.Text = General.UserRef
            Version.Text = General.PapiVersion

            PrixSpeciauxCumul.SelectedIndex = 0
            PrixEloCumul.SelectedIndex = 0
            PrixCatCumul.SelectedIndex = 0
            PrixAttribution.SelectedIndex = 0
            PrixCatInferieur.SelectedIndex = 0

            ClassementClubMethode.SelectedIndex = 0
            ClassementLigueMethode.SelectedIndex = 0

            ' Nouveau tells editing from creation: an existing tournament reuses the connection of
            ' the open tournament Trn, while a new one has no connection until Save calls Creer.
            If Nouveau = False Then
                XDb = Trn.DbTrn

                InitializeComboClub()
                InitializeComboLigue()

                XTb = New XRecordset()
                XTb.OpenReadWrite("SELECT * FROM INFO", XDb)
                ' A False from ReadAllControls is turned into an exception so the message box
                ' reports the read failure.
                If ReadAllControls(Me, XTb) = False Then Throw New Exception()
                Me.Text = Nom.Text
                ' PrixTotal was set to "0" above, so the sum of the loaded prize fields starts
                ' from zero.
                AjoutPrixTotal(Me)
                HasChanged = False
            Else
                Me.Text = "Création d'un Tournoi"
            End If
            MustSave = False

        Catch ex As Exception
            MsgBox("Impossible de lire le Tournoi..." & vbCrLf & ex.Message)
        Finally
            If Not XTb Is Nothing Then XTb.CloseIfOpen()
        End Try
    End Sub

    Private Sub TournoiCreer_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try

            ' Answering No leaves MustSave False, so the form closes without saving; Cancel keeps
            ' it open.
            If HasChanged And Not MustSave Then
                Select Case MsgBox("Enregistrer les modifications ?", MsgBoxStyle.YesNoCancel)
                    Case MsgBoxResult.Yes
                        MustSave = True
                    Case MsgBoxResult.Cancel
                        e.Cancel = True
                        Exit Sub
                End Select
            End If

            If MustSave Then
                ' A failed check or save keeps the form open so the entries are not lost.
                If Save() = False Then
                    e.Cancel = True
                    Exit Sub
                End If

                ' The open tournament is closed before being reopened from the file the connection
                ' points to, so the edited settings are reloaded; for a new tournament this opens
                ' the file just created.
                If Not Nouveau Then Trn.Close()
                TournoiCode.Ouvrir(XDb.Server)

                'fermeture de la base temporaire
                If Not XDb Is Nothing Then XDb.CloseIfOpen()
            End If
        Catch ex As Exception
            ' Exceptions are only reported here; the close is not cancelled.
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TournoiCreer_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Only Ctrl combinations are handled: Ctrl+F closes without saving, Ctrl+S saves and
        ' closes, both through the Closing handler.
        If Not e.Control Then Exit Sub

        Select Case e.KeyCode
            Case Keys.F
                MustSave = False
                Me.Close()
            Case Keys.S
                MustSave = True
                Me.Close()
        End Select

    End Sub

#Region "Champs Controle"

    Private Sub Field_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
        HasChanged = True
    End Sub

    Private Sub Prix_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' An empty field is accepted; any other non-numeric text keeps the focus in the box until
        ' corrected.
        If Not IsNumeric(DirectCast(sender, TextBox).Text) And DirectCast(sender, TextBox).Text <> "" Then
            MsgBox("La valeur saisie doit etre numérique")
            e.Cancel = True
        Else
            ' The total is rebuilt from scratch because AjoutPrixTotal only adds to the current
            ' value.
            PrixTotal.Text = "0"
            AjoutPrixTotal(Me)
        End If
    End Sub

    ''' <summary>
    ''' Attached to every ComboBox, but only compares the three tie-break combos. A repeated
    ''' tie-break is refused unless the repeated entry is "Cumulatif". Dep2 and Dep3 may also match
    ''' when both are cleared: both indexes are -1 and Dep2.Text is "". An accepted Dep1 match ends
    ''' the check before Dep2 and Dep3 are compared.
    ''' </summary>
    Private Sub Dep_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If Dep1.SelectedIndex = Dep2.SelectedIndex Or Dep1.SelectedIndex = Dep3.SelectedIndex Then
            If Dep1.Text = "Cumulatif" Then
                Exit Sub
            Else
                MsgBox("Il ne peut y avoir 2 fois le meme départage", MsgBoxStyle.Exclamation)
                e.Cancel = True
                Exit Sub
            End If
        End If

        If Dep2.SelectedIndex = Dep3.SelectedIndex Then
            If Dep2.Text = "" Or Dep2.Text = "Cumulatif" Then
                Exit Sub
            Else
                MsgBox("Il ne peut y avoir 2 fois le meme départage", MsgBoxStyle.Exclamation)
                e.Cancel = True
                Exit Sub
            End If
        End If

    End Sub

    Private Sub Date_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' As with prizes, an empty date passes here; Check later requires both dates.
        If Not IsDate(DirectCast(sender, TextBox).Text) And DirectCast(sender, TextBox).Text <> "" Then
            MsgBox(DirectCast(sender, TextBox).Text & " N'est pas une date valide", MsgBoxStyle.Exclamation)
            e.Cancel = True
        End If
    End Sub

    Private Sub Combo_KeySuppr(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Delete Then
            ' An index of -1 clears the selection, which SaveAllControls stores as an empty key
            ' for Tag "3" combos.
            DirectCast(sender, ComboBox).SelectedIndex = -1
        End If
    End Sub

#End Region

#Region "Saisie Club et Ligue"

    Private Sub InitializeComboClub()

        Dim XTb As New XRecordset()

        Try
            ' GROUP BY gives one row per distinct club among the players; empty club names are
            ' skipped below.
            XTb.OpenReadOnly("SELECT Club FROM JOUEUR GROUP BY Club", XDb)

            'initialisation du combo
            PrixClubChoisi.Items.Clear()
            While Not XTb.EOF
                If XTb.GetStr("Club") <> "" Then PrixClubChoisi.Items.Add(XTb.GetStr("Club"))
                XTb.MoveNext()
            End While

        Catch
        Finally
            XTb.CloseIfOpen()
            XTb = Nothing
        End Try

    End Sub

    Private Sub InitializeComboLigue()

        Dim XTb As New XRecordset()

        Try
            ' Same approach as InitializeComboClub, for the players' leagues.
            XTb.OpenReadOnly("SELECT Ligue FROM JOUEUR GROUP BY Ligue", XDb)

            'initialisation du combo
            PrixLigueChoisie.Items.Clear()
            While Not XTb.EOF
                If XTb.GetStr("Ligue") <> "" Then PrixLigueChoisie.Items.Add(XTb.GetStr("Ligue"))
                XTb.MoveNext()
            End While

        Catch
        Finally
            XTb.CloseIfOpen()
            XTb = Nothing
        End Try

    End Sub

#End Region

#Region "Enregistrement & Creation"

    Public Function Save() As Boolean
        Dim XTb As New XRecordset
        Try

            ' Order matters: fields are validated before a file is created, and for a new
            ' tournament Creer must open XDb before INFO can be written.
            If Check() = False Then Return False
            If Nouveau = True Then
                If Creer() = False Then Return False
            End If

            XTb.OpenReadWrite("SELECT * FROM INFO", XDb)
            If SaveAllControls(Me, XTb) = False Then Return False

            Return True

        Catch ex As Exception
            Return False
        Finally
            If Not XTb Is Nothing Then XTb.CloseIfOpen()
            ' For a new tournament the connection opened by Creer is closed here whatever the
            ' outcome; the Closing handler then reopens the file through TournoiCode.Ouvrir.
            If Nouveau And Not XDb Is Nothing Then XDb.CloseIfOpen()
        End Try

    End Function

    Public Function Check() As Boolean

        Dim Ok As Boolean = True
        Dim Msg As String = ""
        ' Each failed test overwrites Msg, so only the last one is shown: with both Nom and
        ' DateFin empty, only the end-date message appears.
        If Nom.Text = "" Then Msg = "Le Tournoi doit avoir un Nom"
        If Lieu.Text = "" Then Msg = "Le Tournoi doit avoir un Lieu"
        If DateDebut.Text = "" Then Msg = "Le Tournoi doit avoir une date de début"
        If DateFin.Text = "" Then Msg = "Le Tournoi doit avoir une date de fin"

        If Msg <> "" Then
            MsgBox(Msg, MsgBoxStyle.Exclamation)
            Ok = False
        End If

        Return Ok

    End Function

    Public Function Creer() As Boolean
        Try
            ' Stays False if the dialog is cancelled or a table creation fails; in that case Save
            ' returns False and the form stays open.
            Creer = False

            SaveFile.FileName = ""
            SaveFile.Title = "Créer un Tournoi"
            SaveFile.Filter = "Base de tournoi (*.papi)|*.papi"
            If SaveFile.ShowDialog = DialogResult.OK Then
                Dim FileName As String = SaveFile.FileName
                CreerDatabase(FileName)

                ' A new connection is made on the chosen file.
                XDb = New DbConnect("ACCESS", FileName, "", "", "", "")
                XDb.Open("", "", "", -1)

                'Creation des differentes tables
                If CreerTbResults(XDb) = False Then Exit Function
                If CreerTbInfos(XDb) = False Then Exit Function
                If CreerTbJoueur(XDb) = False Then Exit Function

                Creer = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            ' Closes the connection only if it was opened before the failure.
            If Not IsNothing(XDb) AndAlso XDb.State = ConnectionState.Open Then XDb.Close()
        End Try
    End Function

    ''' <summary>
    ''' Walks the control tree and writes each TextBox, NumericUpDown or ComboBox whose Tag is "1"
    ''' to "4"; other control types and untagged controls are not stored. Tags "3" and "4" store the
    ''' Key of the selected tie-break or protection object, or "" when nothing is selected.
    ''' </summary>
    Private Function SaveAllControls(ByRef c As Control, ByRef XTb As XRecordset) As Boolean
        Try
            SaveAllControls = True

            Select Case (c.GetType.Name)
                Case "TextBox", "NumericUpDown", "ComboBox"

                    If c.Tag = "1" Then If TbEcrireValeur(c.Name, c.Text, XTb, Nothing) = False Then Throw New Exception()
                    If c.Tag = "2" Then If TbEcrireValeur(c.Name, c.Text, XTb, Nothing) = False Then Throw New Exception()

                    If c.Tag = "3" Then
                        Dim Dep As Departage.DepartageClass = DirectCast(c, ComboBox).SelectedItem
                        Dim Key As String
                        If IsNothing(Dep) Then Key = "" Else Key = Dep.Key
                        If TbEcrireValeur(c.Name, Key, XTb, Nothing) = False Then Throw New Exception()
                    End If

                    If c.Tag = "4" Then
                        Dim Dep As Protection.ProtectionClass = DirectCast(c, ComboBox).SelectedItem
                        Dim Key As String
                        If IsNothing(Dep) Then Key = "" Else Key = Dep.Key
                        If TbEcrireValeur(c.Name, Key, XTb, Nothing) = False Then Throw New Exception()
                    End If

                ' Case c.Name matches a control whose name equals its type name, which lets the
                ' walk descend from the form itself; containers of other types are not walked.
                Case c.Name, "GroupBox", "Panel", "TabControl", "TabPage"

                    Dim i1 As Control
                    For Each i1 In c.Controls
                        If SaveAllControls(i1, XTb) = False Then Throw New Exception()
                    Next

            End Select
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Mirror of SaveAllControls: text fields get the stored text back, and Tags "3" and "4" look
    ''' the stored key up in Departage.Departages or Papi.Protection.Protections and select that
    ''' object.
    ''' </summary>
    Private Function ReadAllControls(ByRef c As Control, ByRef XTb As XRecordset) As Boolean

        Try
            ReadAllControls = True

            Select Case c.GetType.Name
                Case "TextBox", "NumericUpDown", "ComboBox"

                    If c.Tag = "1" Or c.Tag = "2" Then c.Text = TbLireValeur(c.Name, XTb)
                    If c.Tag = "3" Then DirectCast(c, ComboBox).SelectedItem = Departage.Departages(TbLireValeur(c.Name, XTb))
                    If c.Tag = "4" Then DirectCast(c, ComboBox).SelectedItem = Papi.Protection.Protections(TbLireValeur(c.Name, XTb))


                Case c.Name, "GroupBox", "Panel", "TabControl", "TabPage"

                    Dim c2 As Control
                    For Each c2 In c.Controls
                        If ReadAllControls(c2, XTb) = False Then Return False
                    Next

            End Select
        Catch
            Return False
        End Try
    End Function

#End Region

#Region "Initialisation"

    Private Sub InitializeDep(ByVal c As ComboBox)
        c.Items.Clear()
        ' Combos hold the DepartageClass objects themselves, so ReadAllControls can select an item
        ' from Departage.Departages and SaveAllControls can read its Key.
        c.DisplayMember = "NomLong"
        c.ValueMember = "Key"

        Dim D As Departage.DepartageClass
        For Each D In Departage.Departages
            c.Items.Add(D)
        Next
    End Sub

    ''' <summary>
    ''' Adds to PrixTotal the value of every TextBox whose name starts with "Prix" and ends with a
    ''' digit, which excludes PrixTotal itself. Example: Prix1 "100", Prix2 "" and Prix3 "25" add
    ''' 100 + 25, giving "125" when started from "0".
    ''' </summary>
    Private Sub AjoutPrixTotal(ByVal c As Control)
        Try
            Dim c2 As Control
            Select Case c.GetType.Name
                Case "TextBox"
                    If Microsoft.VisualBasic.Left(c.Name, 4) = "Prix" And IsNumeric(Microsoft.VisualBasic.Right(c.Name, 1)) Then
                        ' Non-numeric text is skipped; CInt rounds decimal amounts to whole
                        ' numbers.
                        If IsNumeric(c.Text) Then PrixTotal.Text = CStr(CInt(PrixTotal.Text) + CInt(c.Text))
                        Exit Sub
                    End If
                Case c.Name, "GroupBox", "Panel", "TabControl", "TabPage"
                    'Parcours de tout les controles
                    For Each c2 In c.Controls
                        AjoutPrixTotal(c2)
                    Next
            End Select
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Called once from Load; AddHandler adds a handler each time, so a second call would attach
    ''' every handler twice.
    ''' </summary>
    Private Sub InitializeControlChanged(ByVal c As Control)
        Select Case c.GetType.Name
            Case "TextBox"

                AddHandler DirectCast(c, TextBox).TextChanged, AddressOf Field_Changed
                If Microsoft.VisualBasic.Left(c.Name, 4) = "Prix" Then AddHandler DirectCast(c, TextBox).Validating, AddressOf Prix_Validating
                If Microsoft.VisualBasic.Left(c.Name, 4) = "Date" Then AddHandler DirectCast(c, TextBox).Validating, AddressOf Date_Validating

            Case "CheckBox"
                AddHandler DirectCast(c, CheckBox).CheckStateChanged, AddressOf Field_Changed

            Case "NumericUpDown"
                AddHandler DirectCast(c, NumericUpDown).ValueChanged, AddressOf Field_Changed

            Case "ComboBox"
                AddHandler DirectCast(c, ComboBox).SelectedIndexChanged, AddressOf Field_Changed
                ' Every ComboBox gets Dep_Validating, which only checks Dep1, Dep2 and Dep3.
                AddHandler DirectCast(c, ComboBox).Validating, AddressOf Dep_Validating

            Case "Button"
                AddHandler DirectCast(c, Button).TextChanged, AddressOf Field_Changed

            Case c.Name, "GroupBox", "Panel", "TabControl", "TabPage"
                For Each c2 As Control In c.Controls
                    InitializeControlChanged(c2)
                Next

        End Select
    End Sub

#End Region

    Private Sub CmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click
        ' The actual saving happens in the Closing handler.
        MustSave = True
        Me.Close()
    End Sub

    Private Sub CmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdClose.Click
        ' Closing still asks to save if fields were changed.
        MustSave = False
        Me.Close()
    End Sub

End Class
