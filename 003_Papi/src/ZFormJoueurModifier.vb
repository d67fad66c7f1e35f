' A Windows Forms card for viewing and editing one player (JoueurPapiClass) that belongs either to
' a tournament form (Trn) or to a festival form (Fst). On load, Initialiser binds the lookup
' combos, Read_Joueur loads the player from the database and copies it into the controls, and for
' tournament players FillGridTournoi lists the games round by round. Field edits set HasChanged,
' and the save and close commands set MustSave before closing. The Closing handler then prompts,
' validates with CheckIntegrity, writes with Save and refreshes the owning form. The forfeit,
' return and bye actions in the rounds grid write straight to the tournament database.
Imports System.Windows.Forms
Imports System.Drawing
Imports NORLAREL.Framework.TexteTypes
Imports NORLAREL.Framework.Abstract
Imports NORLAREL.Framework
Imports NORLAREL.Basic
Imports NORLAREL.Papi
Imports NORLAREL.Objets

Public Class ZFormJoueurModifier

    ''' <summary>
    ''' Copied into Left/Top on Load and updated in Closed only when the window is Normal. Being
    ''' Friend, the caller can read them back after closing and pass them to the next card.
    ''' </summary>
    Friend LastX As Integer = 0
    Friend LastY As Integer = 0
    ''' <summary>
    ''' Owning tournament form. It is required when the player's Proprietaire is Tournoi, because
    ''' Closing and the grid actions call Trn without a null check. When it is Nothing, Load hides
    ''' the study and sheet menus.
    ''' </summary>
    Friend Trn As ZFormTournoi
    ''' <summary>
    ''' Owning festival form, used only in Closing when Proprietaire is Festival, to reload its
    ''' players and reselect this one.
    ''' </summary>
    Friend Fst As ZFormFestival
    ''' <summary>
    ''' Raised by every field-change event, including the ones fired while Read_Joueur fills the
    ''' controls. For that reason Load clears it as its last step.
    ''' </summary>
    Private HasChanged As Boolean
    ''' <summary>
    ''' Set by every save or close command just before Me.Close. Closing reads it to decide between
    ''' prompting, saving or simply closing.
    ''' </summary>
    Private MustSave As Boolean
    ''' <summary>
    ''' Created with the form and always placed in ZoneTournoi, but it only gets columns when the
    ''' player belongs to a tournament.
    ''' </summary>
    Public WithEvents GridTournoi As New XGrid
    Private zJoueur As JoueurPapiClass

    ''' <summary>
    ''' Must be assigned before the form is shown, because Initialiser, Read_Joueur and the Enter
    ''' handler all dereference zJoueur.
    ''' </summary>
    Public Property Joueur() As JoueurPapiClass
        Get
            Return zJoueur
        End Get
        Set(ByVal Value As JoueurPapiClass)
            zJoueur = Value
        End Set
    End Property

#Region " Form Events "
    ''' <summary>
    ''' Initialiser must run before Read_Joueur, because Read_Joueur selects combo items by setting
    ''' Text, and that only matches once DataSource is bound. Any exception is shown, and the form
    ''' stays open half-filled.
    ''' </summary>
    Private Sub JoueurModifier_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Me.Left = LastX
            Me.Top = LastY

            Initialiser()
            Read_Joueur()
            ' An Id of 0 is a new player (Read_Joueur titles it "Création d'un joueur"), so it has
            ' no games to show and the number box is taken out of the tab order.
            If zJoueur.Id = 0 Then
                TabJoueur.TabPages.Remove(TabTournoi)
                TextNrNORLAREL.TabStop = False
            End If
            If Not Trn Is Nothing Then
                FillGridTournoi()
                MenuEtude.Visible = True
                MenuFiche.Visible = True
                ' In a tournament rated by Elo (N, "Elo"), studies and norm documents are enabled
                ' only from 9 rounds up, and only such an event enables the FIDE sheet. In other
                ' tournaments MenuNormes is not touched here and keeps its designer state.
                If Trn.TournoiPapi.EloType = Elo.ElosTypesEnum.N Then
                    ' In an Elo-rated tournament the rapid rating box is skipped by Tab; in any
                    ' other tournament the standard Elo box is skipped instead.
                    NumericRapide.TabStop = False
                    If Trn.TournoiPapi.NbrRondes > 8 Then
                        MenuEtude.Enabled = True
                        MenuNormes.Enabled = True
                    Else
                        MenuEtude.Enabled = False
                        MenuNormes.Enabled = False
                    End If
                    MenuFicheFIDE.Enabled = True
                Else
                    NumericElo.TabStop = False
                    MenuEtude.Enabled = False
                    MenuFicheFIDE.Enabled = False

                End If
            Else
                MenuEtude.Visible = False
                MenuFiche.Visible = False

            End If
            ' The shortcut texts are appended so that the context menu shows the same keys that
            ' GridTournoi_KeyDown reacts to.
            MenuCtxAdvForfait.Text = "Forfait ronde en cours " & PapiClass.ShortCuts(ShortsCutsEnum.Forfait).Texte
            MenuCtxAdvRetour.Text = "Retour ronde en cours " & PapiClass.ShortCuts(ShortsCutsEnum.Rappeler).Texte

            HasChanged = False

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub JoueurModifier_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Enter
        ' Existing players start on the federation number; new players start on the name.
        If zJoueur.Id > 0 Then
            TextNrNORLAREL.Focus()
        Else
            TextNom.Focus()
        End If

    End Sub

    Private Sub JoueurModifier_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        ' Whenever this card is activated, the main form's toolbar is reset with all nine flags
        ' False.
        ZFormPapi.InitialiserBarOutil(False, False, False, False, False, False, False, False, False)

    End Sub

    Private Sub JoueurModifier_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Only Ctrl combinations are handled. Ctrl+F closes without saving (Closing still prompts
        ' if something changed), Ctrl+S saves and closes, and Ctrl+R unlocks the reference box.
        If Not e.Control Then Exit Sub

        Select Case e.KeyCode
            Case Keys.F
                MustSave = False
                Me.Close()
            Case Keys.S
                MustSave = True
                Me.Close()
            Case Keys.R
                TextRefNORLAREL.Enabled = True
                ' Copying the name box's background makes the unlocked reference box look like the
                ' other editable fields.
                TextRefNORLAREL.BackColor = TextNom.BackColor
        End Select

    End Sub

    Private Sub JoueurModifier_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            ' Yes turns on saving, Cancel keeps the form open, and No lets it close with the edits
            ' discarded.
            If HasChanged And Not MustSave Then
                Dim DR As DialogResult = MessageBox.Show("Enregistrer les modifications ?", "", MessageBoxButtons.YesNoCancel)
                If DR = Windows.Forms.DialogResult.Yes Then
                    MustSave = True
                End If
                If DR = Windows.Forms.DialogResult.Cancel Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            If MustSave Then
                ' CheckIntegrity shows its own message; a failure only keeps the form open, so the
                ' user can correct the field.
                If Not CheckIntegrity() Then
                    e.Cancel = True
                    Exit Sub
                End If
                ' Save rethrows any error. The Catch below shows it and cancels the close, so a
                ' failed save never loses the card.
                Me.Save()
                Select Case zJoueur.Proprietaire
                    Case ManifestationsTypesEnum.Tournoi
                        Trn.InitialiserRonde()
                        ' After the owner's round data is refreshed, its player grid is asked to
                        ' select the row whose Ref is this player's Id, so the edited player stays
                        ' highlighted.
                        If Trn.GridJr.SelectValue(zJoueur.Id.ToString, "Ref", "Nom") Then
                            Exit Sub
                        End If
                    Case ManifestationsTypesEnum.Festival
                        ' The festival reloads its players from the database before its grid and
                        ' status bar are rebuilt, so they show the saved values.
                        Fst.FestivalPapi.LoadJoueurs()
                        Fst.GridJoueur_GetData()
                        Fst.InitialiserBarrEtat()
                        If Fst.GridJr.SelectValue(zJoueur.Id.ToString, "Ref", "Nom") Then
                            Exit Sub
                        End If


                End Select
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Cancelling here also covers a missing Trn or Fst for the player's owner type, which
            ' surfaces as an exception.
            e.Cancel = True
        End Try
    End Sub

    Private Sub JoueurModifier_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        ' Minimized or maximized positions are not kept, so the next card reopens at the last
        ' normal position.
        If Me.WindowState = FormWindowState.Normal Then
            LastX = Me.Left
            LastY = Me.Top
        End If

    End Sub
#End Region
#Region " Form Components Events "
    Private Sub Combo_KeySuppr(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Wired in Initialiser to the title, affiliation and league combos. A cleared selection is
        ' saved by Save as Titre None, Affiliation N, or an empty league.
        If e.KeyCode = Keys.Delete Then CType(sender, ComboBox).SelectedIndex = -1
    End Sub

    ' Any edit marks the card changed, so that closing without saving asks first (see Closing).
    Private Sub Field_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextNrNORLAREL.TextChanged, TextRefNORLAREL.TextChanged, TextNom.TextChanged, TextPrenom.TextChanged, TextNeLe.TextChanged, TextFideCode.TextChanged, TextClub.TextChanged, TextTableFixe.TextChanged, TextInscriptionDu.TextChanged, TextInscriptionRegle.TextChanged, TextAdresse.TextChanged, TextCP.TextChanged, TextTel.TextChanged, TextEMail.TextChanged, TextCommentaire.TextChanged, CheckPointe.CheckStateChanged, NumericElo.ValueChanged, NumericRapide.ValueChanged, NumericBlitz.ValueChanged, ComboFederation.SelectedIndexChanged, ComboSexe.SelectedIndexChanged, ComboCat.SelectedIndexChanged, ComboFide.SelectedIndexChanged, ComboRapideFide.SelectedIndexChanged, ComboBlitzFide.SelectedIndexChanged, ComboFideTitre.SelectedIndexChanged, ComboAffType.SelectedIndexChanged, ComboLigue.SelectedIndexChanged
        HasChanged = True
    End Sub

    Private Sub CmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click
        ' The close itself does the prompting, validation and saving in JoueurModifier_Closing.
        MustSave = True
        Me.Close()
    End Sub

    Private Sub CmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdClose.Click
        MustSave = False
        Me.Close()
    End Sub

    Private Sub Nom_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextNom.Validating
        ' The typed name is normalized by StringExClass through SetNom, and the normalized text is
        ' written back when the user leaves the box.
        Dim S As New StringExClass
        S.SetNom = TextNom.Text
        TextNom.Text = S.ToString
    End Sub

    Private Sub Prenom_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextPrenom.Validating
        Dim S As New StringExClass
        S.SetPrenom = TextPrenom.Text
        TextPrenom.Text = S.ToString
    End Sub

    Private Sub InscriptionDu_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextInscriptionDu.Validating
        ' An empty value is accepted. Any other non-numeric text shows a message and keeps focus
        ' in the box.
        If TextInscriptionDu.Text <> String.Empty AndAlso Not IsNumeric(TextInscriptionDu.Text) Then
            MessageBox.Show("La valeur doit être numérique")
            e.Cancel = True
        End If
    End Sub

    Private Sub InscriptionRegle_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextInscriptionRegle.Validating
        If TextInscriptionRegle.Text <> String.Empty AndAlso Not IsNumeric(TextInscriptionRegle.Text) Then
            MessageBox.Show("La valeur doit être numérique")
            e.Cancel = True
        End If
    End Sub

    Private Sub NeLe_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextNeLe.Validating

        ' An empty date is accepted and leaves the player's birth date and category untouched.
        If TextNeLe.Text.Trim = String.Empty Then Exit Sub
        If Not IsDate(TextNeLe.Text) Then
            MessageBox.Show("La date doit être au format jj/mm/aaaa")
            e.Cancel = True
            Exit Sub
        End If

        ' Birth date, Elo type and Elo value are pushed into the player before SetCat, so the
        ' category is computed from the current screen values and not from the stored ones.
        Joueur.NeLe.GetFromString(TextNeLe.Text)
        zJoueur.Elo.EloType = CType(ComboFide.SelectedItem, Elo.EloTypeClass).Index()
        zJoueur.Elo.EloValeur = CInt(NumericElo.Value)


        Joueur.SetCat()
        ComboCat.Text = zJoueur.GetoCat.Texte
        ' For each rating kind of type S, the value is replaced with the new category's default,
        ' and ComboFide is reset to its first entry. These control writes raise the change events,
        ' so HasChanged becomes True.
        If Joueur.Elo.EloType = Elo.ElosTypesEnum.S Then
            Joueur.Elo.EloValeur = Joueur.GetoCat.EloDefault
            NumericElo.Value = Joueur.Elo.EloValeur
            NumericRapide.Value = Joueur.Rapide.EloValeur
            ComboFide.SelectedIndex = 0
        End If
        If Joueur.Rapide.EloType = Elo.ElosTypesEnum.S Then
            Joueur.Rapide.EloValeur = Joueur.GetoCat.RapideDefault
            NumericRapide.Value = Joueur.Rapide.EloValeur
            ComboFide.SelectedIndex = 0
        End If
        If Joueur.Blitz.EloType = Elo.ElosTypesEnum.S Then
            ' The blitz value takes the category's RapideDefault, since no blitz default is read
            ' here.
            Joueur.Blitz.EloValeur = Joueur.GetoCat.RapideDefault
            NumericBlitz.Value = Joueur.Blitz.EloValeur
            ComboFide.SelectedIndex = 0
        End If


    End Sub

    Private Sub NrNORLAREL_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextNrNORLAREL.Validating

        Try
            ' An empty number is accepted in every region format.
            If TextNrNORLAREL.Text.Trim = String.Empty Then Exit Sub
            Dim Str As String = TextNrNORLAREL.Text
            ' Any does no check. Interne requires a number. NORLAREL requires one letter
            ' followed by five digits.
            Select Case ManifestationPapiClass.GetoRegion.DbFormat
                Case DataBasesEnum.None

                Case DataBasesEnum.Suisse
                    If IsNumeric(TextNrNORLAREL.Text) Then
                        Exit Sub
                    Else
                        e.Cancel = True
                        ' Cancel is set before throwing; the Catch shows the message and cancels
                        ' again, so focus stays in the box.
                        Throw New Exception("Le Code doit être un Nombre")
                    End If

                Case DataBasesEnum.France

                    ' Short codes are padded with zeros after the first character. For example,
                    ' "a123" (length 4) becomes "a" & "00" & "123" = "a00123", and the next line
                    ' makes it "A00123". A single "B" becomes "B00000". A code longer than 6 gives
                    ' PadLeft a negative width, which throws; the Catch then shows the message and
                    ' cancels.
                    If Str.Length <> 6 Then Str = Str.Substring(0, 1) & "0".PadLeft(6 - Str.Length, "0"c) & Str.Substring(1, Str.Length - 1).ToUpper
                    Str = Str.Substring(0, 1).ToUpper & Str.Substring(1, Str.Length - 1)

                    ' After padding, the first character must be a letter from A to Z and each of
                    ' the next five a digit; otherwise the box keeps focus.
                    If Str.Substring(0, 1) < "A" Or Str.Substring(0, 1) > "Z" Then
                        MessageBox.Show("Code NORLAREL incorrect")
                        e.Cancel = True
                        Exit Sub
                    End If

                    For I As Integer = 1 To 5
                        If Str.Substring(I, 1) < "0" Or Str.Substring(I, 1) > "9" Then
                            MessageBox.Show("Code NORLAREL incorrect")
                            e.Cancel = True
                            Exit Sub
                        End If
                    Next
                    ' Only a fully checked code is written back, so an invalid entry stays as the
                    ' user typed it.
                    TextNrNORLAREL.Text = Str

            End Select


        Catch ex As Exception
            MessageBox.Show(ex.Message)
            e.Cancel = True
        End Try


    End Sub

    Private Sub ComboCat_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboCat.Validated

        ' The player's Elo type and value are refreshed from the controls, because SetElo works
        ' from the player object and not from the screen.
        zJoueur.Elo.EloType = CType(ComboFide.SelectedItem, Elo.EloTypeClass).Index()
        zJoueur.Elo.EloValeur = CInt(NumericElo.Value)

        ' Only an Elo of type S is recomputed from the new category; other types keep the typed
        ' values.
        If Joueur.Elo.EloType = Elo.ElosTypesEnum.S Then
            Joueur.SetElo()
            NumericElo.Value = Joueur.Elo.EloValeur
            NumericRapide.Value = Joueur.Rapide.EloValeur
        End If

    End Sub

    Private Sub ComboFederation_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboFederation.SelectedValueChanged
        ' The flag image is looked up in the main form's federation image list by the selected
        ' federation's Key.
        PictureFlag.Image = ZFormPapi.ListFederation.Images(CType(ComboFederation.SelectedItem, Federation.FederationClass).Key)
    End Sub

    Private Sub NumericElo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericElo.Enter
        ' Selecting the whole text on entry lets a typed rating replace the old one, instead of
        ' being inserted into it.
        NumericElo.Select(0, NumericElo.Text.Length)
    End Sub

    Private Sub Rapide_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericRapide.Enter
        NumericRapide.Select(0, NumericRapide.Text.Length)
    End Sub
#End Region

#Region " GridTournoi "
    Private Sub InitialiserGridTournoi()
        ' Every column has the same fixed minimum, default and maximum width, and cell navigation
        ' is off, so the grid acts as a read-only list of rounds driven by its context menu and
        ' keys.
        GridTournoi.InitializeReadOnly()
        GridTournoi.AllowCellNavigation = False
        GridTournoi.AddXColumn("Rd", "Rd", 24, 24, 24, False, GetType(Integer))
        GridTournoi.AddXColumn("Cl", "Cl", 20, 20, 20, False, GetType(String))
        GridTournoi.Columns("Cl").HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Center
        GridTournoi.AddXColumn("Adv", "Adv", 32, 32, 32, False, GetType(Integer))
        GridTournoi.Columns("Adv").HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Center
        GridTournoi.AddXColumn("AdvTitre", "T", 16, 16, 16, False, GetType(String))
        GridTournoi.Columns("AdvTitre").HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Center
        GridTournoi.AddXColumn("AdvNom", "Nom", 115, 115, 115, False, GetType(String))
        GridTournoi.AddXColumn("AdvElo", "Elo", 32, 32, 32, False, GetType(Integer))
        GridTournoi.Columns("AdvElo").HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Right
        GridTournoi.AddXColumn("AdvFede", "Fed", 32, 32, 32, False, GetType(String))
        GridTournoi.Columns("AdvFede").HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Center
        GridTournoi.AddXColumn("Res", "Res", 30, 30, 30, False, GetType(String))
        GridTournoi.Columns("Res").HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Center
        ' Right-clicking a row opens the forfeit, return and bye menu, which acts on the selected
        ' round.
        GridTournoi.ContextMenu = MenuCtxAdv

    End Sub

    Private Sub FillGridTournoi()
        Dim R As Xceed.Grid.DataRow
        Dim J As JoueurPapiClass
        Try
            ' Rows are cleared before BeginInit, and EndInit sits in Finally so the grid always
            ' leaves init mode, even when an exception is swallowed.
            GridTournoi.DataRows.Clear()
            GridTournoi.BeginInit()

            ' There is always one row for each of rounds 1 to 24, indexed like zJoueur.Parties.
            ' With NbrRondes = 9, rows 1 to 9 are black and rows 10 to 24 are dark gray.
            For I As Integer = 1 To 24
                R = GridTournoi.DataRows.AddNew()
                If I <= Trn.TournoiPapi.NbrRondes Then
                    R.ForeColor = Color.Black
                Else
                    R.ForeColor = Color.DarkGray
                End If
                R.Cells("Rd").Value = I
                R.Cells("Cl").Value = zJoueur.Parties(I).GetShortState
                ' Opponent columns are filled only for paired rounds; unpaired rounds show only
                ' their state and result.
                If zJoueur.Parties(I).IsApparie Then
                    J = zJoueur.GetAdv(I)
                    R.Cells("Adv").Value = zJoueur.Parties(I).Adv.ToInt
                    R.Cells("AdvTitre").Value = J.GetoTitre.KeyNone
                    R.Cells("AdvNom").Value = J.NomComplet
                    R.Cells("AdvElo").Value = J.GetRating.EloValeur
                    R.Cells("AdvFede").Value = CType(J.Federation, System.Enum).ToString
                End If
                R.Cells("Res").Value = zJoueur.Parties(I).GetRes.Display
            Next

            ' One blank row is added after round 24.
            GridTournoi.DataRows.AddNew()
        Catch ex As Exception
        Finally
            GridTournoi.EndInit()
        End Try
    End Sub

    Private Sub GridTournoi_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridTournoi.KeyDown
        Try
            Select Case e.KeyCode
                ' The Case values are read from PapiClass.ShortCuts at run time and tested in
                ' order, so changing a shortcut changes the key without touching this code. The
                ' OemPlus key always triggers a bye.
                Case PapiClass.ShortCuts(ShortsCutsEnum.Forfait).KeyCode
                    Action_Forfait()

                Case PapiClass.ShortCuts(ShortsCutsEnum.Rappeler).KeyCode
                    Action_Retour()

                Case Keys.Oemplus
                    Action_Bye()

            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub


#End Region

#Region " Fiche Menu Events "

    Private Sub MenuFicheAppariements_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFicheAppariement.Click
        ' Each sheet menu calls the player's ListeFiche with one format: pairing, FIDE or
        ' tournament results.
        Joueur.ListeFiche(ManifestationPapiClass.FichesFormatEnum.Pairing)
    End Sub

    Private Sub MenuFicheFide_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFicheFIDE.Click
        Joueur.ListeFiche(ManifestationPapiClass.FichesFormatEnum.Fide)
    End Sub

    Private Sub MenuFicheResultat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFicheResultats.Click
        Joueur.ListeFiche(ManifestationPapiClass.FichesFormatEnum.Tournoi)
    End Sub

#End Region
#Region " Menu Etudes "

    Private Sub MenuEtudeMI_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuEtudeMI.Click
        ' Norm studies are computed for the manifestation's active round, one handler per norm
        ' kind (MI, GM, MF, GF).
        Dim C As New CandidatClass(zJoueur, zJoueur.Manifestation.RondeActive, NormesEnum.MI)
        C.ListeNormeInfo()
    End Sub

    Private Sub MenuEtudeGM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuEtudeGM.Click
        Dim C As New CandidatClass(zJoueur, zJoueur.Manifestation.RondeActive, NormesEnum.GM)
        C.ListeNormeInfo()
    End Sub

    Private Sub MenuEtudeMIF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuEtudeMIF.Click
        Dim C As New CandidatClass(zJoueur, zJoueur.Manifestation.RondeActive, NormesEnum.MF)
        C.ListeNormeInfo()
    End Sub

    Private Sub MenuEtudeGMF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuEtudeGMF.Click
        Dim C As New CandidatClass(zJoueur, zJoueur.Manifestation.RondeActive, NormesEnum.GF)
        C.ListeNormeInfo()
    End Sub

#End Region
#Region " Menu Normes "
    Private Sub MenuDocumentNormeMI_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuNormeMI.Click
        ' Any error while building the norm document is ignored, so the menu silently does
        ' nothing.
        Try
            Dim C As New CandidatClass(zJoueur, zJoueur.Manifestation.RondeActive, NormesEnum.MI)
            C.ListeNormeDocument()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MenuDocumentNormeGM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuNormeGM.Click
        Try
            Dim C As New CandidatClass(zJoueur, zJoueur.Manifestation.RondeActive, NormesEnum.GM)
            C.ListeNormeDocument()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MenuDocumentNormeMIF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuNormeMIF.Click
        Try
            Dim C As New CandidatClass(zJoueur, zJoueur.Manifestation.RondeActive, NormesEnum.MF)
            C.ListeNormeDocument()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MenuDocumentNormeGMF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuNormeGMF.Click
        ' Unlike the three handlers above, this one has no Try, so an exception here propagates
        ' out of the click handler.
        Dim C As New CandidatClass(zJoueur, zJoueur.Manifestation.RondeActive, NormesEnum.GF)
        C.ListeNormeDocument()
    End Sub

#End Region
#Region " Menus Context Add "
    Private Sub MenuCtxAdvForfait_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCtxAdvForfait.Click
        ' The context menu items call the same actions as the grid's shortcut keys.
        Action_Forfait()
    End Sub

    Private Sub MenuCtxAdvRetour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCtxAdvRetour.Click
        Action_Retour()
    End Sub

    Private Sub MenuCtxAdvBye_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCtxAdvBye.Click
        Action_Bye()
    End Sub

#End Region

#Region " Initialiser Remplir Comparer Lire Ecrire SingletonDb "
    Private Sub Initialiser()

        ' Designer items are cleared and DisplayMember is set before DataSource, so each bound
        ' list shows its display property as soon as it is attached.
        ComboSexe.Items.Clear()
        ComboSexe.DisplayMember = "Texte"
        ComboSexe.DataSource = Tools.Sexes

        ComboFederation.Items.Clear()
        ComboFederation.DisplayMember = "TexteWithFide"
        ComboFederation.DataSource = Tools.Federations

        ComboLigue.Items.Clear()
        ComboLigue.DisplayMember = "Texte"
        ComboLigue.DataSource = Tools.Ligues

        ComboFide.Items.Clear()
        ComboFide.DisplayMember = "Texte"
        ' Each rating-type combo gets its own ElosTypesENF instance. Combos bound to the same list
        ' object share one currency manager, and their selections would move together.
        ComboFide.DataSource = New Elo.ElosTypesENF()

        ComboRapideFide.Items.Clear()
        ComboRapideFide.DisplayMember = "Texte"
        ComboRapideFide.DataSource = New Elo.ElosTypesENF()

        ComboBlitzFide.Items.Clear()
        ComboBlitzFide.DisplayMember = "Texte"
        ComboBlitzFide.DataSource = New Elo.ElosTypesENF()

        ComboFideTitre.Items.Clear()
        ComboFideTitre.DisplayMember = "Texte"
        ComboFideTitre.DataSource = Tools.Titres

        ComboCat.Items.Clear()
        ComboCat.DisplayMember = "Texte"
        ComboCat.DataSource = Tools.Categories

        ComboAffType.Items.Clear()
        ComboAffType.DisplayMember = "Texte"
        ComboAffType.DataSource = Tools.Affiliations

        ' Only a tournament player gets grid columns; any other owner loses the rounds tab, even
        ' though the empty grid is still added to ZoneTournoi.
        If zJoueur.Proprietaire = ManifestationsTypesEnum.Tournoi Then InitialiserGridTournoi() Else TabJoueur.TabPages.Remove(TabTournoi)
        ZoneTournoi.Controls.Add(GridTournoi)

        ' Delete-to-clear is attached only to the combos whose empty selection Save knows how to
        ' store.
        AddHandler ComboFideTitre.KeyDown, AddressOf Combo_KeySuppr
        AddHandler ComboAffType.KeyDown, AddressOf Combo_KeySuppr
        AddHandler ComboLigue.KeyDown, AddressOf Combo_KeySuppr

        ToolTip.SetToolTip(GridTournoi, PapiClass.ShortCuts(ShortsCutsEnum.Forfait).Texte & " pour Forfait, " & PapiClass.ShortCuts(ShortsCutsEnum.Rappeler).Texte & " pour Rappeler")

    End Sub

    Private Sub Read_Joueur()
        ' The player is reloaded from the database first, so the card shows the stored values and
        ' not whatever the caller had in memory.
        zJoueur.DbLoad()

        Me.Text = zJoueur.NomComplet
        If zJoueur.Id = 0 Then Me.Text = "Création d'un joueur"

        TextRef.Text = zJoueur.Id.ToString
        TextRefNORLAREL.Text = zJoueur.RefNORLAREL.ToString
        TextNrNORLAREL.Text = zJoueur.NrNORLAREL.ToString
        TextNom.Text = zJoueur.Nom.ToString
        TextPrenom.Text = zJoueur.Prenom.ToString
        ' The date is shown as dd/MM/yyyy, the same format that NeLe_Validating asks for.
        TextNeLe.Text = zJoueur.NeLe.ToString("dd/MM/yyyy")
        TextFideCode.Text = zJoueur.FideId.ToString
        TextClub.Text = zJoueur.GetClub.Nom
        ComboLigue.Text = zJoueur.GetoLigue.Texte
        NumericElo.Value = zJoueur.Elo.EloValeur
        NumericRapide.Value = zJoueur.Rapide.EloValeur
        NumericBlitz.Value = zJoueur.Blitz.EloValeur
        ' Combos are set by their display text, which selects the matching bound item.
        ComboFederation.Text = zJoueur.GetoFederation.Texte
        ComboSexe.Text = zJoueur.GetoSexe.Texte
        ComboCat.Text = zJoueur.GetoCat.Texte
        ComboFide.Text = zJoueur.GetoClassementType.Texte
        ComboRapideFide.Text = zJoueur.GetoClassementRapideType.Texte
        ComboBlitzFide.Text = zJoueur.GetoClassementBlitzType.Texte
        ComboFideTitre.Text = zJoueur.GetoTitre.Texte
        ComboAffType.Text = zJoueur.GetoAffiliation.Texte
        TextTableFixe.Text = zJoueur.TableFixe.ToString
        TextInscriptionRegle.Text = zJoueur.InscriptionRegle.ToString
        TextInscriptionDu.Text = zJoueur.InscriptionDu.ToString
        TextAdresse.Text = zJoueur.Adresse.Rue
        TextCP.Text = zJoueur.Adresse.CP
        TextTel.Text = zJoueur.Tel.Numero
        TextEMail.Text = zJoueur.EMail.URL
        TextCommentaire.Text = zJoueur.Commentaire
        CheckPointe.Checked = zJoueur.Pointe

    End Sub

    Private Function CheckIntegrity() As Boolean

        Try

            ' Each rule throws with its own message. The Catch shows that message and returns
            ' False, so only the first broken rule is reported.
            If TextNom.Text = String.Empty Then Throw New Exception("Le nom ne peut être vide")
            ' A four-character category must end with the selected sex's text, e.g. a category
            ' whose fourth character differs from ComboSexe.Text is rejected.
            If ComboCat.Text.Length = 4 And Not ComboSexe.Text = ComboCat.Text.Substring(ComboCat.Text.Length - 1, 1) Then _
            Throw New Exception("Incohérence entre le Sexe, et la Catégorie")
            ' The order matters: a zero rapid rating copies Elo first, then a zero Elo copies
            ' rapid. Elo 1800 with Rapide 0 gives 1800/1800, Elo 0 with Rapide 1500 gives
            ' 1500/1500, and 0/0 stays 0/0. These changes stay on screen even if a later rule
            ' fails.
            If NumericRapide.Value = 0 Then NumericRapide.Value = NumericElo.Value
            If NumericElo.Value = 0 Then NumericElo.Value = NumericRapide.Value
            ' A federation number starting with "T" skips all remaining rating and foreign-player
            ' rules.
            If TextNrNORLAREL.Text.Length > 0 AndAlso TextNrNORLAREL.Text.Substring(0, 1) = "T" Then Return True
            If NumericElo.Value < 1000 And CType(ComboFide.SelectedItem, Elo.EloTypeClass).Index = Elo.ElosTypesEnum.F Then Throw New Exception("Type de Elo et Elo incompatibles")
            ' An E-type Elo must end in 9: 1499 passes, and 1500 is rejected.
            If NumericElo.Value Mod 10 <> 9 And CType(ComboFide.SelectedItem, Elo.EloTypeClass).Index = Elo.ElosTypesEnum.E Then Throw New Exception("Type de Elo et Elo incompatibles")
            ' Any Elo below 1000 is accepted only when the Elo type's text is "P".
            If NumericElo.Value < 1000 And ComboFide.Text <> "P" Then Throw New Exception("Type de Elo et Elo incompatibles")

            If NumericRapide.Value < 1000 And CType(ComboRapideFide.SelectedItem, Elo.EloTypeClass).Index = Elo.ElosTypesEnum.F Then Throw New Exception("Type de Elo et Elo incompatibles")
            If NumericBlitz.Value < 1000 And CType(ComboBlitzFide.SelectedItem, Elo.EloTypeClass).Index = Elo.ElosTypesEnum.F Then Throw New Exception("Type de Elo et Elo incompatibles")

            ' Players of any federation other than "France" need a valid birth date and a FIDE
            ' code of at least 6 characters.
            If ComboFederation.Text <> "France" Then
                If Not IsDate(TextNeLe.Text) Then Throw New Exception("Un étranger doit avoir une date de naissance")
                If TextFideCode.Text.Length < 6 Then Throw New Exception("Un étranger doit avoir un code fide")
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try

    End Function

    Private Function Save() As Boolean
        Try
            ' CInt throws if the reference box is empty or not numeric. The rethrow below carries
            ' the message to Closing, which shows it and keeps the form open.
            zJoueur.RefNORLAREL = CInt(TextRefNORLAREL.Text)
            zJoueur.NrNORLAREL.Value() = TextNrNORLAREL.Text
            zJoueur.Nom = TextNom.Text
            zJoueur.Prenom = TextPrenom.Text
            zJoueur.NeLe.GetFromString(TextNeLe.Text)
            zJoueur.Federation = CType(ComboFederation.SelectedItem, Federation.FederationClass).Index()
            zJoueur.Sexe = CType(ComboSexe.SelectedItem, Sexe.SexeClass).Index()
            zJoueur.Cat = CType(ComboCat.SelectedItem, Categorie.CategorieClass).Index()
            zJoueur.Elo.EloType = CType(ComboFide.SelectedItem, Elo.EloTypeClass).Index()
            zJoueur.Rapide.EloType = CType(ComboRapideFide.SelectedItem, Elo.EloTypeClass).Index()
            zJoueur.Blitz.EloType = CType(ComboBlitzFide.SelectedItem, Elo.EloTypeClass).Index()
            zJoueur.Elo.EloValeur = CInt(NumericElo.Value)
            zJoueur.Rapide.EloValeur = CInt(NumericRapide.Value)
            zJoueur.Blitz.EloValeur = CInt(NumericBlitz.Value)
            zJoueur.FideId.Value() = TextFideCode.Text
            ' An empty title, affiliation or league selection is stored as Titre None, Affiliation
            ' N, or an empty league key.
            If ComboFideTitre.SelectedItem Is Nothing Then zJoueur.Titres = Titre.TitresEnum.None Else zJoueur.Titres = CType(ComboFideTitre.SelectedItem, Titre.TitreClass).Index()
            If ComboAffType.SelectedItem Is Nothing Then zJoueur.AffType = Affiliation.AffiliationsEnum.N Else zJoueur.AffType = CType(ComboAffType.SelectedItem, Affiliation.AffiliationClass).Index()
            If ComboLigue.SelectedItem Is Nothing Then zJoueur.GetClub.Ligue = String.Empty Else zJoueur.GetClub.Ligue = CType(ComboLigue.SelectedItem, Ligue.LigueClass).KeyNone
            zJoueur.GetClub.Nom = TextClub.Text

            zJoueur.TableFixe.GetFromString(TextTableFixe.Text)
            zJoueur.InscriptionDu.GetFromString(TextInscriptionDu.Text)
            zJoueur.InscriptionRegle.GetFromString(TextInscriptionRegle.Text)
            zJoueur.Pointe = CheckPointe.Checked
            zJoueur.Adresse.Rue = TextAdresse.Text
            zJoueur.Adresse.CP = TextCP.Text
            zJoueur.Tel.FromString = TextTel.Text
            zJoueur.EMail.URL = TextEMail.Text
            zJoueur.Commentaire = TextCommentaire.Text

            ' Every field is copied into zJoueur before this single database write.
            zJoueur.dbSave(False)
        Catch ex As Exception
            ' Only the message is kept in the new exception, which is enough for Closing to
            ' display.
            Throw New Exception(ex.Message)
        End Try
    End Function


#Region " Actions Forfait et Retour "
    Private Sub Action_Forfait()
        Try

            ' The actions do nothing for players with an Id below 2.
            If zJoueur.Id < 2 Then Exit Sub

            ' The round comes from the Rd cell of the selected grid row.
            Dim rd As Integer = CInt(GridTournoi.ReadSelectedField("Rd"))
            ' Only a round in the Ready state can be forfeited.
            If zJoueur.Parties(rd).State <> PairingColor.PairingStateEnum.Ready Then Exit Sub

            zJoueur.EcrireForfait(rd)
            ' The tournament form's round view is refreshed, and only the current row's state cell
            ' is changed here, without refilling the grid.
            Trn.InitialiserRonde()

            Dim R As Xceed.Grid.DataRow
            R = GridTournoi.CurrentRow
            R.Cells("Cl").Value = "F"

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Action_Retour()
        Try
            If zJoueur.Id < 2 Then Exit Sub
            Dim rd As Integer = CInt(GridTournoi.ReadSelectedField("Rd"))

            ' A return is only possible from the Forfait state.
            If zJoueur.Parties(rd).State <> PairingColor.PairingStateEnum.Forfait Then Exit Sub
            ' Unless the round already holds a double forfeit, a board is written with this player
            ' as white, black Id 0 and the PapiDoubleForfait result. The in-memory result is then
            ' updated to match the database.
            If zJoueur.Parties(rd).Res <> Resultat.ResEnum.PapiDoubleForfait Then

                Dim B As New BoardPapiClass(Trn.TournoiPapi.GetDb)
                B.Ronde = rd
                B.JoueurBl.Id = zJoueur.Id
                B.JoueurNr.Id = 0
                B.Result = Tools.ResultatsPapi(Resultat.ResEnum.PapiDoubleForfait)
                B.EcrireResultat()

                zJoueur.Parties(rd).Res = Resultat.ResEnum.PapiDoubleForfait

            End If

            ' The player is reinstated starting from the selected round; 24 is also the number of
            ' rows the grid shows.
            zJoueur.EcrireReintegration(rd, 24)
            Trn.InitialiserRonde()
            Dim R As Xceed.Grid.DataRow
            R = GridTournoi.CurrentRow
            R.Cells("Cl").Value = "R"
            ' The row shows state "R" and an empty result without the grid being refilled.
            R.Cells("Res").Value = ""

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Public Sub Action_Bye()
        Try
            If zJoueur.Id < 2 Then Exit Sub
            Dim rd As Integer = CInt(GridTournoi.ReadSelectedField("Rd"))

            ' A Ready round is forfeited first, so it reaches the Forfait state that the bye
            ' requires. Any round that is neither Ready nor Forfait is left unchanged.
            If zJoueur.Parties(rd).State = PairingColor.PairingStateEnum.Ready Then
                zJoueur.EcrireForfait(rd)
            End If

            If zJoueur.Parties(rd).State <> PairingColor.PairingStateEnum.Forfait Then Exit Sub


            ' The bye is written as a board with this player as white, black Id 0 and the
            ' PapiNulle result, which the row then shows as "F" and "=".
            Dim B As New BoardPapiClass(Trn.TournoiPapi.GetDb)
            B.Ronde = rd
            B.JoueurBl.Id = zJoueur.Id
            B.JoueurNr.Id = 0
            B.Result = Tools.ResultatsPapi(Resultat.ResEnum.PapiNulle)
            B.EcrireResultat()

            Trn.InitialiserRonde()
            Dim R As Xceed.Grid.DataRow
            R = GridTournoi.CurrentRow
            R.Cells("Cl").Value = "F"
            R.Cells("Res").Value = "="
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region


#End Region

End Class
