' Drives one tournament window: it opens the tournament database on load, shows players and the
' active round's pairings in two grids, and keeps menus, the shared toolbar and the status bar in
' step with the round's state. The tournament object is created in Load, and the Activated,
' Resize, combo and closing handlers check it for Nothing before use, because initialisation runs
' before it exists and a failed load clears it. Round changes all end in ChangementRonde, while
' InitialiserRonde rebuilds the displayed state. Alt or Ctrl plus digits, the name box and drag
' targets give shortcuts. Progress events from the tournament and the Swiss pairing engine feed
' the two progress displays.
Imports System
Imports System.ComponentModel
Imports System.Windows.Forms
Imports NORLAREL.Framework
Imports NORLAREL.Framework.Abstract
Imports NORLAREL.Framework.Data
Imports NORLAREL.Framework.Items
Imports NORLAREL.Objets.Joueur
Imports NORLAREL.Objets.Pairings
Imports NORLAREL.Papi
Imports NORLAREL.Papi.Pairings
Partial Public Class ZFormTournoi
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

#End Region

#Region "Propriétés"
    ''' <summary>
    ''' Declared WithEvents so that PairingSuisse_LevelChangeEvent receives the pairing engine's
    ''' level changes and can move ProgressPairing while pairings are computed.
    ''' </summary>
    Public WithEvents PairingSuisse As New NORLAREL.Papi.Pairings.SuisseClass
#End Region

#Region "Events"

    Private Sub ZFormTournoi_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' A window whose load failed has no tournament and leaves the toolbar untouched.
        If Me.TournoiPapi Is Nothing Then Exit Sub
        If Me.TournoiPapi.RondeActive = 0 Then
            ' The nine toolbar flags follow the same choices as InitialiserRonde: a limited set at
            ' round 0, a set per round state otherwise; Case Else covers paired and finished
            ' rounds, which get the same flags as a round in progress.
            ZFormPapi.InitialiserBarOutil(True, False, False, False, False, True, True, True, False)
        Else
            Select Case Me.TournoiPapi.GetRondeActive.GetRoundState
                Case RondeStateEnum.PasCommence
                    ZFormPapi.InitialiserBarOutil(True, True, True, False, False, True, True, True, True)
                Case RondeStateEnum.EnCours
                    ZFormPapi.InitialiserBarOutil(True, True, True, True, True, True, True, True, False)
                Case Else
                    ZFormPapi.InitialiserBarOutil(True, True, True, True, True, True, True, True, False)
            End Select
        End If
    End Sub
    Private Sub ZFormTournoi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Runs before the tournament object exists, so every handler that can fire during
            ' initialisation (combo selection, resize) must tolerate a Nothing TournoiPapi.
            Me.ZFormTournoi_Initialiser()


            ' Opens the Access file at DbPath for this window only; the tournament object keeps
            ' this connection and drag checks later compare against it through GetDb.
            Dim db As New dBClass(ProvidersEnum.Access, DbPath, String.Empty, String.Empty, String.Empty, 5)
            TournoiPapi = New TournoiPapiClass(db)
            ' Infos must be loaded before CheckVersion and before the title is read from Nom.
            TournoiPapi.LoadInfos()
            CheckVersion()
            Me.Text = TournoiPapi.Nom.ToString
            'Ajout de ce tournoi dans la liste des derniers fichiers ouverts
            LastFiles.Save(Me.DbPath)
            ' The path is first added to the recent-files list and then that list is written out.
            LastFiles.SaveToReg()
            ' Called only after infos are loaded, so the round display starts from the stored
            ' active round.
            Me.ChangementRonde()

            ' Suivi des fiches ouvertes
            PapiClass.Tournois.Add(TournoiPapi.dbPath, Me)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            ' Clearing the tournament makes the Nothing guards in Activated, Resize and FormClosed
            ' skip their work while the deferred Close runs.
            TournoiPapi = Nothing
            ' Mono can't close an MDI child inside its Load; it closes once shown.
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
        End Try
    End Sub
    Private Sub ZFormTournoi_Initialiser()
        'Initialisation du composant , ajout d'events , placement 
        'ajout des zones graphiques
        AddHandler Me.Resize, AddressOf Me.ResizeForm
        ' LastX and LastY are written back in FormClosed, so a newly opened tournament window
        ' appears where the previous one was closed.
        Me.Left = LastX
        Me.Top = LastY
        Me.BackColor = ZonesColor(ZonesColorEnum.FormBackColor).Cl
        Me.PointeurNom.BackColor = ZonesColor(ZonesColorEnum.SearchBackColor).Cl
        Me.PanelProgress.MinWidth = 0

        ' The three drop zones start on the even image slots 0, 2 and 4; GraficZone_DragEnter and
        ' GraficZone_DragLeave switch between slot 2n+1 and 2n using each label's Tag as n.
        Me.Poubelle.Image = ZFormPapi.ListIcones.Images(0)
        AddHandler Me.Poubelle.DragEnter, AddressOf GraficZone_DragEnter
        AddHandler Me.Poubelle.DragLeave, AddressOf GraficZone_DragLeave
        ' The three drop zones share the same drag handlers and are told apart only by the sender
        ' label.
        AddHandler Me.Poubelle.DragDrop, AddressOf GrafikZone_DragDrop

        Me.Prison.Image = ZFormPapi.ListIcones.Images(2)
        AddHandler Me.Prison.DragEnter, AddressOf GraficZone_DragEnter
        AddHandler Me.Prison.DragLeave, AddressOf GraficZone_DragLeave
        AddHandler Me.Prison.DragDrop, AddressOf GrafikZone_DragDrop

        Me.Cafe.Image = ZFormPapi.ListIcones.Images(4)
        AddHandler Me.Cafe.DragEnter, AddressOf GraficZone_DragEnter
        AddHandler Me.Cafe.DragLeave, AddressOf GraficZone_DragLeave
        AddHandler Me.Cafe.DragDrop, AddressOf GrafikZone_DragDrop

        ' Chaque fenêtre a ses listes : sous Mono, des fenêtres MDI liées à une même liste partagent
        ' sa position, et le choix fait dans l'une passerait aux autres.
        Me.ComboTri.ValueMember = "Index"
        Me.ComboTri.DisplayMember = "Texte"
        Me.ComboTri.DataSource = New NORLAREL.Basic.Presentation.Tri.TrisNORLAREL

        Me.ComboFiltre.ValueMember = "Index"
        Me.ComboFiltre.DisplayMember = "Texte"
        Me.ComboFiltre.DataSource = New FiltresPapiCollection

        Me.ComboRupture.ValueMember = "Index"
        Me.ComboRupture.DisplayMember = "Texte"
        Me.ComboRupture.DataSource = New RupturesPapiCollection

        ' Display choice: first entry shows points, second shows numbers; the change is applied in
        ' ComboAffichage_SelectedIndexChanged through ResizeGridJr.
        Dim Li As New List(Of String)
        Li.Add("Points")
        Li.Add("Numéros")
        Me.ComboAffichage.DataSource = Li

        ' Set after each DataSource so every list starts on its first entry.
        Me.ComboTri.SelectedIndex = 0
        Me.ComboFiltre.SelectedIndex = 0
        Me.ComboRupture.SelectedIndex = 0
        Me.ComboAffichage.SelectedIndex = 0

        ' Grids are built first and only then placed in their zones, so ResizeForm can later size
        ' their columns by name.
        Me.InitialiserGridJr()
        Me.ZoneJoueurs.Controls.Add(Me.GridJr)

        Me.InitialiserGridPairing()
        Me.ZonePairings.Controls.Add(Me.GridPairing)

    End Sub
    Private Sub ZFormTournoi_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Efface de la liste des tournois/fiches ouverts 
        If Not (TournoiPapi Is Nothing) AndAlso Not (TournoiPapi.dbPath Is Nothing) Then
            ' Removes the entry that Load added under the same dbPath key; a window whose load
            ' failed never registered one.
            PapiClass.Tournois.Remove(TournoiPapi.dbPath)
        End If
        ' Closing disables every toolbar button and stops the window being the active tournament.
        ' Activation of another tournament window, or its round display, sets them again.
        If ActiveTournoi Is Me Then ActiveTournoi = Nothing
        ZFormPapi.InitialiserBarOutil(False, False, False, False, False, False, False, False, False)
        ' Stored for the next window opened, which reads them in ZFormTournoi_Initialiser.
        LastX = Me.Left
        LastY = Me.Top
    End Sub
    Private Sub ZFormTournoi_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Try
            ' Saving the active round happens at disposal, after closing; errors are shown but not
            ' rethrown, so disposal still completes.
            If Not (Me.TournoiPapi Is Nothing) Then Me.TournoiPapi.SaveRondeActive()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub ZFormTournoi_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Alt Then
            Select Case e.KeyCode
                ' Key codes 48 to 57 are the top-row digit keys, whose codes equal the character
                ' codes of 0 to 9, so Convert.ToChar gives the digit itself; holding Alt and
                ' pressing 1 then 2 leaves BufferAlt as 12.
                Case 48 To 57
                    Me.BufferAlt += Convert.ToChar(e.KeyCode)
            End Select
        ElseIf e.Control Then
            Select Case e.KeyCode
                Case 48 To 57
                    Me.BufferCtrl += Convert.ToChar(e.KeyCode)
            End Select
        Else
            Select Case e.KeyCode
                ' Case values here are read from the configurable shortcut table at run time; if
                ' both entries held the same key, the search branch would win because it is tested
                ' first.
                Case ShortCuts(ShortsCutsEnum.ChercherJoueur).KeyCode
                    Me.PointeurNom.Select(0, Me.PointeurNom.Text.Length)
                    Me.PointeurNom.Focus()
                Case ShortCuts(ShortsCutsEnum.CreerJoueur).KeyCode
                    'Création d'un joueur 
                    Me.JoueurModifierFiche(0)
            End Select
        End If
    End Sub
    Private Sub ZFormTournoi_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Keys.Menu is the Alt key, so the digits typed while Alt was held are acted on only when
        ' Alt is released, then cleared.
        If e.KeyCode = Keys.Menu Then
            ' Selectionne l'échiquier correspondant 
            If IsNumeric(Me.BufferAlt) And Me.TournoiPapi.RondeActive > 0 Then
                ' Selects in the pairing grid the row whose Ech column equals the typed number;
                ' there is no pairing grid at round 0.
                Me.GridPairing.SelectValue(Me.BufferAlt, "Ech", "Ech")
            End If
            Me.BufferAlt = String.Empty
        End If
        If e.KeyCode = Keys.ControlKey Then
            ' Changer de ronde 
            If IsNumeric(Me.BufferCtrl) AndAlso CInt(Me.BufferCtrl) <= TournoiPapi.NbrRondes Then
                Me.TournoiPapi.RondeActive = CInt(Me.BufferCtrl)
                Me.ChangementRonde()
            End If
            Me.BufferCtrl = String.Empty
        End If
    End Sub
    Private Sub ZFormTournoi_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter, Me.Activated

        ' Entering or activating the form (Mono gives an MDI child no Enter) makes it the active
        ' tournament and sends player searches to it.
        ActiveTournoi = Me

        ' Player searches opened from the main window act on the tournament most recently entered
        ' or activated.
        JoueurRecherche.Trn = Me
        JoueurRecherche.ObjAppel = ManifestationsTypesEnum.Tournoi


    End Sub
#End Region

#Region "Initialisation"


    Private Sub ResizeForm(ByVal sender As Object, ByVal e As EventArgs)
        ' Forcing the minimum size before the layout keeps the subtractions below from giving
        ' negative widths for any size under MIN_WIDTH and MIN_HEIGHT.
        Me.Width = System.Math.Max(Me.Width, MIN_WIDTH)
        Me.Height = System.Math.Max(Me.Height, MIN_HEIGHT)

        Me.ZoneJoueurs.Height = Me.Height - 105
        Me.ZonePairings.Height = Me.Height - 105

        Me.ProgressPairing.Width = Me.Width - 22
        Me.LbTitre.Width = Me.Width - 22

        Me.PointeurNom.Width = Me.Width - 612

        If Me.TournoiPapi Is Nothing Then Exit Sub
        ' At round 0 the players grid takes the whole width; from round 1 the two zones share it.
        ' For a width of 800: players zone (800 - 146) / 2 = 327, pairings zone left at (800 -
        ' 122) / 2 = 339, width (800 + 94) / 2 = 447.
        If Me.TournoiPapi.RondeActive = 0 Then
            Me.ZoneJoueurs.Width = Me.Width - 22
            Me.GridJr.SetColWidth("Nom", CInt((Me.Width - 280) / 4))
            Me.GridJr.SetColWidth("Prenom", CInt((Me.Width - 460) / 4))
            Me.GridJr.SetColWidth("Commentaire", CInt((Me.Width - 345) / 2))
        Else
            Me.ZoneJoueurs.Width = CInt((Me.Width - 146) / 2)
            Me.ZonePairings.Left = CInt((Me.Width - 122) / 2)
            Me.ZonePairings.Width = CInt((Me.Width + 94) / 2)

            Me.GridJr.SetColWidth("Nom", CInt((Me.Width - 300) / 4))
            Me.GridJr.SetColWidth("Prenom", CInt((Me.Width - 482) / 4))
            Me.GridPairing.SetColWidth("Blancs", CInt((Me.Width - 194) / 4))
            Me.GridPairing.SetColWidth("Noirs", CInt((Me.Width - 194) / 4))

        End If

    End Sub

#End Region

#Region "Remplissage des Zones"

    Public Sub InitialiserBarrEtat()
        ' Statistics are recomputed first so that the unpaired (NA) and no-result (SR) counts
        ' below are current.
        Me.TournoiPapi.GetRondeActive.CalculerStatistiques()
        Me.PanelTypeTournoi.Text = PapiTools.TournoisPapi.Item(Me.TournoiPapi.TournoiType).Texte & " - " & _
                  PapiTools.PairingsPapi.Item(Me.TournoiPapi.PairingType).Texte
        Me.PanelNbrJoueurs.Text = Me.TournoiPapi.Joueurs.Count.ToString & " joueurs"

        ' At round 0 there are no pairings, so both counters are blanked rather than showing stale
        ' values.
        If Me.TournoiPapi.RondeActive = 0 Then
            Me.PanelNonApparies.Text = String.Empty
            Me.PanelSansRes.Text = String.Empty
        Else

            Me.PanelNonApparies.Text = "NA : " & Me.TournoiPapi.GetRondeActive.GetNonApparies.ToString
            Me.PanelSansRes.Text = "SR : " & Me.TournoiPapi.GetRondeActive.GetSansRes.ToString
        End If

        Me.PanelMoyenneElo.Text = "Moyenne Elo : " & Me.TournoiPapi.MoyenneElo.ToString
    End Sub
    Public Sub InitialiserRonde()
        ' Remplissage des controles de la fiche, numérotés sans rupture ; la fenêtre qui règle la barre d'outils en devient le tournoi actif
        ActiveTournoi = Me
        ' Clears the shared break setting on JoueurPapiClass before players are reloaded and
        ' listed.
        JoueurPapiClass.Rupture = RupturesEnum.None
        Me.TournoiPapi.LoadJoueurs()
        ' Menus that need pairings or results stay disabled until a round is active.
        If Me.TournoiPapi.RondeActive = 0 Then
            Me.MenuAppariements.Enabled = False
            Me.MenuListesAppariements.Enabled = False
            Me.MenuListesClassement.Enabled = False
            Me.MenuListesGrilleAmericaine.Enabled = False
            Me.MenuListesPerfsFIDE.Enabled = False
            Me.MenuExportPGN.Enabled = False
            Me.MenuDiversCalculPrix.Enabled = False
            Me.MenuDiversRecus.Enabled = False
            Me.MenuDiversPerfs.Enabled = False
            ZFormPapi.InitialiserBarOutil(True, False, False, False, False, True, True, True, False)
        Else
            Me.MenuAppariements.Enabled = True
            Me.MenuListesAppariements.Enabled = True
            Me.MenuListesClassement.Enabled = True
            Me.MenuListesGrilleAmericaine.Enabled = True
            Me.MenuListesPerfsFIDE.Enabled = True
            Me.MenuExportPGN.Enabled = True
            Me.MenuDiversCalculPrix.Enabled = True
            Me.MenuDiversRecus.Enabled = True
            Me.MenuDiversPerfs.Enabled = True
            ' Within a round, pairing commands are enabled only before it starts, complementary
            ' pairings only while it is in progress, and unpairing, board changes and the FIDE
            ' update once pairings exist.
            Select Case Me.TournoiPapi.GetRondeActive.GetRoundState
                Case RondeStateEnum.PasCommence
                    Me.ProgressPairing.Value = Me.ProgressPairing.Minimum
                    Me.MenuAppariementsApparier.Enabled = True
                    Me.MenuAppariementsSimplifies.Enabled = True
                    Me.MenuAppariementsExpress.Enabled = True
                    Me.MenuAppariementsComplementaires.Enabled = False
                    Me.MenuAppariementsDesapparier.Enabled = False
                    Me.MenuAppariementsEchiquiers.Enabled = False
                    Me.MenuExportMaJFide.Enabled = False
                    ZFormPapi.InitialiserBarOutil(True, True, True, False, False, True, True, True, True)
                Case RondeStateEnum.EnCours
                    Me.ProgressPairing.Value = Me.ProgressPairing.Minimum
                    Me.MenuAppariementsApparier.Enabled = False
                    Me.MenuAppariementsSimplifies.Enabled = False
                    Me.MenuAppariementsExpress.Enabled = False
                    Me.MenuAppariementsComplementaires.Enabled = True
                    Me.MenuAppariementsDesapparier.Enabled = True
                    Me.MenuAppariementsEchiquiers.Enabled = True
                    Me.MenuExportMaJFide.Enabled = True
                    ZFormPapi.InitialiserBarOutil(True, True, True, True, True, True, True, True, False)

                Case RondeStateEnum.Apparie, RondeStateEnum.Termine
                    Me.ProgressPairing.Value = Me.ProgressPairing.Maximum
                    Me.MenuAppariementsApparier.Enabled = False
                    Me.MenuAppariementsSimplifies.Enabled = False
                    Me.MenuAppariementsExpress.Enabled = False
                    Me.MenuAppariementsComplementaires.Enabled = False
                    Me.MenuAppariementsDesapparier.Enabled = True
                    Me.MenuAppariementsEchiquiers.Enabled = True
                    Me.MenuExportMaJFide.Enabled = True
                    ZFormPapi.InitialiserBarOutil(True, True, True, True, True, True, True, True, False)

            End Select

        End If
        Me.GridJoueur_GetData()
        If Me.TournoiPapi.RondeActive > 0 Then
            ' Non-zero PairingRef entries colour the player row whose Ref column matches: the
            ' first in red, the second in dark red.
            If Me.PairingRef(0) > 0 Then Me.GridJr.ChangeLineColor(Me.PairingRef(0).ToString, "Ref", Color.Red)
            If Me.PairingRef(1) > 0 Then Me.GridJr.ChangeLineColor(Me.PairingRef(1).ToString, "Ref", Color.DarkRed)
            Me.GridPairing_GetData()
        End If
        ' The status bar and the merged menu come last so they reflect the menus and data just
        ' set.
        Me.InitialiserBarrEtat()
        RefaireMenuFusionne(Me)
    End Sub

    ' Mono garde le menu fusionné d'une fenêtre MDI (et celui de la fenêtre agrandie) tel qu'à sa
    ' première activation : on les lui fait refaire pour qu'ils montrent l'état de la ronde (Windows
    ' le tient à jour de lui-même).
    Friend Shared Sub RefaireMenuFusionne(ByVal fenetre As Form)
        Const Membres As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Static
        ' window_manager is looked up by reflection; where the field or the MDI parent is missing
        ' the method returns without doing anything, as it does when the manager has no
        ' merged_menu field.
        Dim f As Reflection.FieldInfo = GetType(Form).GetField("window_manager", Membres)
        Dim wm As Object = Nothing
        If f IsNot Nothing AndAlso fenetre.MdiParent IsNot Nothing Then wm = f.GetValue(fenetre)
        If wm Is Nothing OrElse wm.GetType.GetField("merged_menu", Membres) Is Nothing Then Return
        ' Setting the cached merged menu, and the maximized one when that field exists, to Nothing
        ' makes them be built again from the current menu states.
        wm.GetType.GetField("merged_menu", Membres).SetValue(wm, Nothing)
        If wm.GetType.GetField("maximized_menu", Membres) IsNot Nothing Then wm.GetType.GetField("maximized_menu", Membres).SetValue(wm, Nothing)
        ' puis la barre de menus de la fenêtre principale est redessinée
        GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUI").GetMethod("RequestNCRecalc", Membres).Invoke(Nothing, New Object() {fenetre.MdiParent.Handle})
    End Sub

#End Region

#Region "Events from Papi"

    Private Sub TournoiPapi_ProgressEvent(ByVal pourcent As Integer) Handles TournoiPapi.ProgressEvent
        ' Remplit une barre de progression pendant les longs traitements 
        Me.PanelProgress.MinWidth = pourcent
    End Sub
    Private Sub TournoiPapi_MessageEvent(ByVal message As String) Handles TournoiPapi.MessageEvent
        ' Afficher un message à l'utilisateur 
        MessageBox.Show(message)
    End Sub
    Private Sub TournoiPapi_UpdateJrEvent(ByVal Jr As JoueurPapiClass, ByVal JrDb As JoueurPapiClass) Handles TournoiPapi.UpdateJrEvent
        ' JrDb marked as new means no match was found in the database, so nothing is offered.
        If JrDb.IsNew Then
            MessageBox.Show(Jr.NomComplet + " n'a pu être trouvé dans la base")
            Exit Sub
        End If
        Dim rep As DialogResult = MessageBox.Show(Jr.NomComplet + " correspond à " + JrDb.NomComplet + " dans la base" & _
                                                  " , confirmez vous la mise à jour ?", _
                                                  "Mise à jour d'un joueur", MessageBoxButtons.YesNo)
        If rep = DialogResult.No Then 'Ramène la mise à jour du joueur à une création.
            ' The answer is returned by changing JrDb in place, so the code raising the event sees
            ' it once the handler returns.
            JrDb.MarkNew()
        End If
    End Sub
    Private Sub PairingSuisse_LevelChangeEvent(ByVal level As Integer, ByVal levelMin As Integer, ByVal levelMax As Integer) Handles PairingSuisse.LevelChangeEvent
        ' The bar is inverted so it fills as the level drops: with levels from 0 to 10, level 3
        ' gives 7; a value outside the range is clamped, so level -2 would give 12 and is shown as
        ' 10.
        Me.ProgressPairing.Maximum = levelMax
        Me.ProgressPairing.Minimum = levelMin
        Dim v As Integer = levelMax - level
        If v > levelMax Then v = levelMax
        If v < levelMin Then v = levelMin
        Me.ProgressPairing.Value = v
        Me.ProgressPairing.Refresh()
    End Sub

#End Region

#Region "Events from BarrEtat"

    Private Sub BarrEtat_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles BarrEtat.DrawItem
        ' Fills a dark blue bar inside a 2-pixel margin over MinWidth percent of the panel: a
        ' panel 104 pixels wide at 50 gives (104 - 4) * 0.5 = 50 pixels.
        sbdevent.Graphics.FillRectangle(Brushes.DarkBlue, sbdevent.Bounds.Left + 2, sbdevent.Bounds.Top + 2, _
        CInt((sbdevent.Bounds.Width - 4) * (sbdevent.Panel.MinWidth / 100)), sbdevent.Bounds.Height - 4)
    End Sub

#End Region

#Region "Events from ZFormTournoi"

    Private Sub ComboAffichage_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboAffichage.SelectedIndexChanged
        If Not Me.TournoiPapi Is Nothing Then
            ' The guard matters because the display combo's index is set during initialisation,
            ' before the tournament object exists.
            Me.ResizeGridJr()
        End If
    End Sub
    Private Sub ComboFiltre_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboFiltre.SelectedIndexChanged
        If Not Me.TournoiPapi Is Nothing Then
            ' Relus, pour filtrer sur ce que la grille a écrit (Ok, droits, commentaire)
            Me.TournoiPapi.LoadJoueurs()
            Me.GridJoueur_GetData()
        End If
    End Sub
    Private Sub CmdNextRound_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdNextRound.Click
        'Aller à la ronde suivante 
        Me.TournoiPapi.GetRondeActive.CalculerStatistiques()
        ' r becomes 1 when the active round exists and is not finished; at round 0 it stays 0 and
        ' no confirmation is asked.
        Dim r As Integer = 0
        If Me.TournoiPapi.RondeActive > 0 Then
            Select Case TournoiPapi.GetRondeActive.GetRoundState
                Case RondeStateEnum.Termine

                Case Else
                    r = 1
            End Select
        End If

        ' The confirmation is shown only when PapiClass.AvecMessage is set; otherwise an
        ' unfinished round is left without asking.
        If r And PapiClass.AvecMessage Then
            Dim rep As DialogResult = MessageBox.Show("ATTENTION: La ronde en cours n'est pas terminée..." & _
                        Environment.NewLine & _
                            "Voulez vous quand même aller à la ronde suivante ?", _
                            "", MessageBoxButtons.YesNo)
            If rep = DialogResult.No Then Exit Sub
        End If
        Me.TournoiPapi.RondeActive += 1
        Me.ChangementRonde()

    End Sub
    Private Sub CmdPreviousRound_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdPreviousRound.Click
        ' Aller à la ronde précédente 
        Me.TournoiPapi.RondeActive -= 1
        Me.ChangementRonde()
    End Sub
    Private Sub CmdFirstRound_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdFirstRound.Click
        ' Revenir à la ronde 0
        Me.TournoiPapi.RondeActive = 0
        Me.ChangementRonde()

    End Sub
    Private Sub CmdLastRound_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdLastRound.Click
        ' Aller à la ronde la plus loin
        Me.TournoiPapi.CalculerAllRoundState()
        Dim i As Integer = Me.TournoiPapi.GetLastRound
        ' The result is kept between 1 and NbrRondes: a last round of 0 opens round 1, and 12 in a
        ' nine-round tournament opens round 9.
        If i = 0 Then i = 1
        If i > Me.TournoiPapi.NbrRondes Then i = Me.TournoiPapi.NbrRondes
        Me.TournoiPapi.RondeActive = i
        Me.ChangementRonde()
    End Sub
    Private Sub PointeurNom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PointeurNom.KeyDown
        ' Shift plus Enter is ignored, so the search only runs on a plain Enter.
        If e.Shift Then Exit Sub
        Select Case e.KeyCode
            Case Keys.Enter
                If PointeurNom.Text = String.Empty Then Exit Sub
                ' T followed by a number, such as T12, selects board 12 in the pairing grid; there
                ' are no boards at round 0.
                If PointeurNom.Text.Substring(0, 1).ToUpper = "T" And IsNumeric(PointeurNom.Text.Substring(1, PointeurNom.Text.Length - 1)) Then
                    If Me.TournoiPapi.RondeActive = 0 Then Exit Sub
                    Me.GridPairing.SelectValue(PointeurNom.Text.Substring(1, PointeurNom.Text.Length - 1), "Ech", "Ech")
                Else
                    Dim s As String = "Nom"
                    ' A number is taken as a player reference and anything else as a name; the
                    ' players grid is searched first, then the white column, then the black column
                    ' of the pairing grid, and the first match ends the search.
                    If IsNumeric(PointeurNom.Text) Then s = "Ref"
                    If Me.GridJr.SelectValue(Me.PointeurNom.Text, s, s) Then Exit Sub
                    If Me.TournoiPapi.RondeActive = 0 Then Exit Sub
                    If s = "Nom" Then s = "Blancs"
                    If s = "Ref" Then s = "BRef"

                    If Me.GridPairing.SelectValue(Me.PointeurNom.Text, s, s) Then Exit Sub
                    If s = "Blancs" Then s = "Noirs"
                    If s = "BRef" Then s = "NRef"

                    If Me.GridPairing.SelectValue(Me.PointeurNom.Text, s, s) Then Exit Sub
                End If
        End Select
    End Sub

#End Region

#Region "Events Drag"

    Private Sub GraficZone_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim st As String
        Try
            ' The drag data is only the marker string JoueurClass; the players themselves are
            ' taken from PapiClass.JoueursCopie.
            If e.Data.GetDataPresent("System.String") Then
                st = e.Data.GetData("System.String").ToString
                If st = "JoueurClass" Then
                    ' Both checks throw so the Catch refuses the drop: players must have been
                    ' copied from a tournament and from this window's database connection.
                    If PapiClass.JoueursCopie.Proprietaire <> ManifestationsTypesEnum.Tournoi Then Throw New Exception
                    If Not PapiClass.JoueursCopie.Db Is Me.TournoiPapi.GetDb Then Throw New Exception
                    e.Effect = DragDropEffects.Copy
                    Dim lb As Label
                    lb = CType(sender, Label)
                    ' A label whose Tag is 1 goes from image 2 to image 3 while a valid drag is
                    ' over it.
                    lb.Image = ZFormPapi.ListIcones.Images((CInt(lb.Tag) * 2) + 1)
                End If
            End If
        Catch ex As Exception
            e.Effect = DragDropEffects.None
        End Try
    End Sub
    Private Sub GraficZone_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lb As Label
        Try
            lb = CType(sender, Label)
            ' Puts back the even image that ZFormTournoi_Initialiser assigned, undoing the
            ' highlight from GraficZone_DragEnter; any failure leaves the image unchanged.
            lb.Image = ZFormPapi.ListIcones.Images((CInt(lb.Tag) * 2))
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
