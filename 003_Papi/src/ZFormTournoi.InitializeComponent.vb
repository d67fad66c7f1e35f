#Region "Imports"

Imports coordination
Imports pgn
Imports papi.CommonPapi.Html
#End Region

Partial Public Class ZFormTournoi
    Inherits System.Windows.Forms.Form

#Region "Code généré par le Concepteur Windows Form "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ZFormTournoi))
        Me.PointeurNom = New System.Windows.Forms.TextBox
        Me.CmdFirstRound = New System.Windows.Forms.Button
        Me.CmdPreviousRound = New System.Windows.Forms.Button
        Me.Rd = New System.Windows.Forms.Button
        Me.CmdNextRound = New System.Windows.Forms.Button
        Me.CmdLastRound = New System.Windows.Forms.Button
        Me.ZoneJoueurs = New System.Windows.Forms.Panel
        Me.BarrEtat = New System.Windows.Forms.StatusBar
        Me.PanelTypeTournoi = New System.Windows.Forms.StatusBarPanel
        Me.PanelNbrJoueurs = New System.Windows.Forms.StatusBarPanel
        Me.PanelRonde = New System.Windows.Forms.StatusBarPanel
        Me.PanelNonApparies = New System.Windows.Forms.StatusBarPanel
        Me.PanelSansRes = New System.Windows.Forms.StatusBarPanel
        Me.PanelMoyenneElo = New System.Windows.Forms.StatusBarPanel
        Me.PanelProgress = New System.Windows.Forms.StatusBarPanel
        Me.LbTitre = New System.Windows.Forms.Label
        Me.MenuMain = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuTournoi = New System.Windows.Forms.MenuItem
        Me.MenuTournoiEditer = New System.Windows.Forms.MenuItem
        Me.MenuTournoiFermer = New System.Windows.Forms.MenuItem
        Me.MenuTournoiSeparateur3 = New System.Windows.Forms.MenuItem
        Me.MenuTournoiEnregistrerSous = New System.Windows.Forms.MenuItem
        Me.MenuTournoiCompacter = New System.Windows.Forms.MenuItem
        Me.MenuTournoiCreerJoueur = New System.Windows.Forms.MenuItem
        Me.MenuAppariements = New System.Windows.Forms.MenuItem
        Me.MenuAppariementsApparier = New System.Windows.Forms.MenuItem
        Me.MenuAppariementsSimplifies = New System.Windows.Forms.MenuItem
        Me.MenuAppariementsExpress = New System.Windows.Forms.MenuItem
        Me.MenuAppariementsComplementaires = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuAppariementsEchiquiers = New System.Windows.Forms.MenuItem
        Me.MenuAppariementsInformations = New System.Windows.Forms.MenuItem
        Me.MenuAppariementsDupliquer = New System.Windows.Forms.MenuItem
        Me.MenuAppariementS2 = New System.Windows.Forms.MenuItem
        Me.MenuAppariementsDesapparier = New System.Windows.Forms.MenuItem
        Me.MenuListes = New System.Windows.Forms.MenuItem
        Me.MenuListesParticipants = New System.Windows.Forms.MenuItem
        Me.MenuListesPointage = New System.Windows.Forms.MenuItem
        Me.MenuListesAppariements = New System.Windows.Forms.MenuItem
        Me.MenuListesAppariementsParTable = New System.Windows.Forms.MenuItem
        Me.MenuListesAppariementsParTableAvecNr = New System.Windows.Forms.MenuItem
        Me.MenuListesAppariementsAlpha = New System.Windows.Forms.MenuItem
        Me.MenuListesAppariementsBerger = New System.Windows.Forms.MenuItem
        Me.MenuListesClassement = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.MenuListesClassementParClub = New System.Windows.Forms.MenuItem
        Me.MenuListesClassementParLigue = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuListesGrilleAmericaine = New System.Windows.Forms.MenuItem
        Me.MenuListesGrilleBerger = New System.Windows.Forms.MenuItem
        Me.MenuListesFiches = New System.Windows.Forms.MenuItem
        Me.MenuListesFichesCompletes = New System.Windows.Forms.MenuItem
        Me.MenuListesFichesFIDE = New System.Windows.Forms.MenuItem
        Me.MenuListesFichesAppariements = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.MenuListesPerfsFIDE = New System.Windows.Forms.MenuItem
        Me.MenuListesStatistiques = New System.Windows.Forms.MenuItem
        Me.MenuExport = New System.Windows.Forms.MenuItem
        Me.MenuExportPGN = New System.Windows.Forms.MenuItem
        Me.MenuExportElo = New System.Windows.Forms.MenuItem
        Me.MenuExportFide = New System.Windows.Forms.MenuItem
        Me.MenuExportFide1600 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuExportMaJFide = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.MenuExportMaJ = New System.Windows.Forms.MenuItem
        Me.MenuExportMaJRapideNationalParFidelent = New System.Windows.Forms.MenuItem
        Me.MenuDivers = New System.Windows.Forms.MenuItem
        Me.MenuDiversListePrix = New System.Windows.Forms.MenuItem
        Me.MenuDiversCalculPrix = New System.Windows.Forms.MenuItem
        Me.MenuDiversRecus = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.MenuDiversCavaliers = New System.Windows.Forms.MenuItem
        Me.MenuDiversEtiquettes = New System.Windows.Forms.MenuItem
        Me.MenuDiversNrTables = New System.Windows.Forms.MenuItem
        Me.MenuItem19 = New System.Windows.Forms.MenuItem
        Me.MenuDiversPerfs = New System.Windows.Forms.MenuItem
        Me.MenuDiversTombola = New System.Windows.Forms.MenuItem
        Me.ZonePairings = New System.Windows.Forms.Panel
        Me.ProgressPairing = New System.Windows.Forms.ProgressBar
        Me.ComboTri = New System.Windows.Forms.ComboBox
        Me.ComboFiltre = New System.Windows.Forms.ComboBox
        Me.ComboAffichage = New System.Windows.Forms.ComboBox
        Me.MenuCtxJoueur = New System.Windows.Forms.ContextMenu
        Me.MenuCtxJoueurCopier = New System.Windows.Forms.MenuItem
        Me.MenuCtxJoueurColler = New System.Windows.Forms.MenuItem
        Me.MenuCtxJoueurAjouter = New System.Windows.Forms.MenuItem
        Me.MenuCtxJoueurModifier = New System.Windows.Forms.MenuItem
        Me.MenuCtxJoueurSupprimer = New System.Windows.Forms.MenuItem
        Me.MenuCtxJoueurSep1 = New System.Windows.Forms.MenuItem
        Me.MenuCtxJoueurForfait = New System.Windows.Forms.MenuItem
        Me.MenuCtxJoueurForfaitGeneral = New System.Windows.Forms.MenuItem
        Me.MenuCtxJoueurRappeler = New System.Windows.Forms.MenuItem
        Me.MenuCtxJoueurRappelerGeneral = New System.Windows.Forms.MenuItem
        Me.MenuCtxJoueurSep2 = New System.Windows.Forms.MenuItem
        Me.MenuCtxJoueurBlanc = New System.Windows.Forms.MenuItem
        Me.MenuCtxJoueurNoir = New System.Windows.Forms.MenuItem
        Me.MenuCtxJoueurExempt = New System.Windows.Forms.MenuItem
        Me.MenuCtxJoueurResGainForfait = New System.Windows.Forms.MenuItem
        Me.MenuCtxJoueurResNulleForfait = New System.Windows.Forms.MenuItem
        Me.MenuCtxJoueurResNone = New System.Windows.Forms.MenuItem
        Me.MenuCtxJoueurBye = New System.Windows.Forms.MenuItem
        Me.Prison = New System.Windows.Forms.Label
        Me.Cafe = New System.Windows.Forms.Label
        Me.Poubelle = New System.Windows.Forms.Label
        Me.MenuCtxPairing = New System.Windows.Forms.ContextMenu
        Me.MenuCtxPairingGainBlanc = New System.Windows.Forms.MenuItem
        Me.MenuCtxPairingGainNoir = New System.Windows.Forms.MenuItem
        Me.MenuCtxPairingNulle = New System.Windows.Forms.MenuItem
        Me.MenuCtxPairingSansRes = New System.Windows.Forms.MenuItem
        Me.MenuCtxPairingGainBlancForfait = New System.Windows.Forms.MenuItem
        Me.MenuCtxPairingGainNoirForfait = New System.Windows.Forms.MenuItem
        Me.MenuCtxPairingDoubleForfait = New System.Windows.Forms.MenuItem
        Me.MenuItem21 = New System.Windows.Forms.MenuItem
        Me.MenuCtxPairingPermuter = New System.Windows.Forms.MenuItem
        Me.MenuCtxPairingDesapparier = New System.Windows.Forms.MenuItem
        Me.MenuItem24 = New System.Windows.Forms.MenuItem
        Me.MenuCtxPairingCopier = New System.Windows.Forms.MenuItem
        Me.MenuCtxPairingModifier = New System.Windows.Forms.MenuItem
        Me.FileOpen = New System.Windows.Forms.OpenFileDialog
        Me.FileSave = New System.Windows.Forms.SaveFileDialog
        Me.ComboRupture = New System.Windows.Forms.ComboBox
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Helper = New System.Windows.Forms.HelpProvider
        CType(Me.PanelTypeTournoi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelNbrJoueurs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelRonde, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelNonApparies, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelSansRes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelMoyenneElo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PointeurNom
        '
        Me.PointeurNom.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.PointeurNom.Location = New System.Drawing.Point(40, 8)
        Me.PointeurNom.Name = "PointeurNom"
        Me.PointeurNom.Size = New System.Drawing.Size(96, 20)
        Me.PointeurNom.TabIndex = 0
        Me.ToolTip.SetToolTip(Me.PointeurNom, "Rechercher un joueur par début de Nom")
        '
        'CmdFirstRound
        '
        Me.CmdFirstRound.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdFirstRound.Location = New System.Drawing.Point(138, 8)
        Me.CmdFirstRound.Name = "CmdFirstRound"
        Me.CmdFirstRound.Size = New System.Drawing.Size(26, 20)
        Me.CmdFirstRound.TabIndex = 1
        Me.CmdFirstRound.TabStop = False
        Me.CmdFirstRound.Text = "<<"
        Me.ToolTip.SetToolTip(Me.CmdFirstRound, "Aller à la Ronde 0")
        '
        'CmdPreviousRound
        '
        Me.CmdPreviousRound.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdPreviousRound.Location = New System.Drawing.Point(165, 8)
        Me.CmdPreviousRound.Name = "CmdPreviousRound"
        Me.CmdPreviousRound.Size = New System.Drawing.Size(26, 20)
        Me.CmdPreviousRound.TabIndex = 2
        Me.CmdPreviousRound.TabStop = False
        Me.CmdPreviousRound.Text = "<"
        Me.ToolTip.SetToolTip(Me.CmdPreviousRound, "Aller à la Ronde précédente")
        '
        'Rd
        '
        Me.Rd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Rd.Location = New System.Drawing.Point(192, 8)
        Me.Rd.Name = "Rd"
        Me.Rd.Size = New System.Drawing.Size(26, 20)
        Me.Rd.TabIndex = 3
        Me.Rd.TabStop = False
        Me.Rd.Text = "0"
        Me.ToolTip.SetToolTip(Me.Rd, "Ronde en Cours")
        '
        'CmdNextRound
        '
        Me.CmdNextRound.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdNextRound.Location = New System.Drawing.Point(219, 8)
        Me.CmdNextRound.Name = "CmdNextRound"
        Me.CmdNextRound.Size = New System.Drawing.Size(26, 20)
        Me.CmdNextRound.TabIndex = 4
        Me.CmdNextRound.TabStop = False
        Me.CmdNextRound.Text = ">"
        Me.ToolTip.SetToolTip(Me.CmdNextRound, "Aller à la Ronde suivante")
        '
        'CmdLastRound
        '
        Me.CmdLastRound.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdLastRound.Location = New System.Drawing.Point(246, 8)
        Me.CmdLastRound.Name = "CmdLastRound"
        Me.CmdLastRound.Size = New System.Drawing.Size(26, 20)
        Me.CmdLastRound.TabIndex = 5
        Me.CmdLastRound.TabStop = False
        Me.CmdLastRound.Text = ">>"
        Me.ToolTip.SetToolTip(Me.CmdLastRound, "Aller à la dernière ronde")
        '
        'ZoneJoueurs
        '
        Me.ZoneJoueurs.AllowDrop = True
        Me.ZoneJoueurs.Location = New System.Drawing.Point(8, 34)
        Me.ZoneJoueurs.Name = "ZoneJoueurs"
        Me.ZoneJoueurs.Size = New System.Drawing.Size(280, 292)
        Me.ZoneJoueurs.TabIndex = 6
        '
        'BarrEtat
        '
        Me.BarrEtat.Location = New System.Drawing.Point(0, 347)
        Me.BarrEtat.Name = "BarrEtat"
        Me.BarrEtat.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.PanelTypeTournoi, Me.PanelNbrJoueurs, Me.PanelRonde, Me.PanelNonApparies, Me.PanelSansRes, Me.PanelMoyenneElo, Me.PanelProgress})
        Me.BarrEtat.ShowPanels = True
        Me.BarrEtat.Size = New System.Drawing.Size(690, 24)
        Me.BarrEtat.TabIndex = 9
        '
        'PanelTypeTournoi
        '
        Me.PanelTypeTournoi.MinWidth = 0
        Me.PanelTypeTournoi.Name = "PanelTypeTournoi"
        Me.PanelTypeTournoi.Width = 160
        '
        'PanelNbrJoueurs
        '
        Me.PanelNbrJoueurs.Name = "PanelNbrJoueurs"
        Me.PanelNbrJoueurs.Width = 70
        '
        'PanelRonde
        '
        Me.PanelRonde.Name = "PanelRonde"
        Me.PanelRonde.Width = 90
        '
        'PanelNonApparies
        '
        Me.PanelNonApparies.Name = "PanelNonApparies"
        Me.PanelNonApparies.Width = 60
        '
        'PanelSansRes
        '
        Me.PanelSansRes.Name = "PanelSansRes"
        Me.PanelSansRes.Width = 60
        '
        'PanelMoyenneElo
        '
        Me.PanelMoyenneElo.Name = "PanelMoyenneElo"
        Me.PanelMoyenneElo.Width = 110
        '
        'PanelProgress
        '
        Me.PanelProgress.Name = "PanelProgress"
        Me.PanelProgress.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
        Me.PanelProgress.Width = 120
        '
        'LbTitre
        '
        Me.LbTitre.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LbTitre.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LbTitre.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbTitre.Location = New System.Drawing.Point(8, 330)
        Me.LbTitre.Name = "LbTitre"
        Me.LbTitre.Size = New System.Drawing.Size(644, 16)
        Me.LbTitre.TabIndex = 10
        Me.LbTitre.Text = "Inscriptions - Passer à la Ronde 1 pour débuter"
        Me.LbTitre.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MenuMain
        '
        Me.MenuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuTournoi, Me.MenuAppariements, Me.MenuListes, Me.MenuExport, Me.MenuDivers})
        '
        'MenuTournoi
        '
        Me.MenuTournoi.Index = 0
        Me.MenuTournoi.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuTournoiEditer, Me.MenuTournoiFermer, Me.MenuTournoiSeparateur3, Me.MenuTournoiEnregistrerSous, Me.MenuTournoiCompacter, Me.MenuTournoiCreerJoueur})
        Me.MenuTournoi.MergeType = System.Windows.Forms.MenuMerge.MergeItems
        Me.MenuTournoi.Text = "&Tournoi"
        '
        'MenuTournoiEditer
        '
        Me.MenuTournoiEditer.Index = 0
        Me.MenuTournoiEditer.MergeOrder = 4
        Me.MenuTournoiEditer.Text = "&Editer"
        '
        'MenuTournoiFermer
        '
        Me.MenuTournoiFermer.Index = 1
        Me.MenuTournoiFermer.MergeOrder = 5
        Me.MenuTournoiFermer.Text = "&Fermer"
        '
        'MenuTournoiSeparateur3
        '
        Me.MenuTournoiSeparateur3.Index = 2
        Me.MenuTournoiSeparateur3.MergeOrder = 10
        Me.MenuTournoiSeparateur3.Text = "-"
        '
        'MenuTournoiEnregistrerSous
        '
        Me.MenuTournoiEnregistrerSous.Index = 3
        Me.MenuTournoiEnregistrerSous.MergeOrder = 11
        Me.MenuTournoiEnregistrerSous.Text = "Enregis&trer Sous"
        '
        'MenuTournoiCompacter
        '
        Me.MenuTournoiCompacter.Index = 4
        Me.MenuTournoiCompacter.MergeOrder = 14
        Me.MenuTournoiCompacter.Text = "C&ompacter"
        '
        'MenuTournoiCreerJoueur
        '
        Me.MenuTournoiCreerJoueur.Index = 5
        Me.MenuTournoiCreerJoueur.MergeOrder = 21
        Me.MenuTournoiCreerJoueur.Text = "&Créer un Joueur"
        '
        'MenuAppariements
        '
        Me.MenuAppariements.Index = 1
        Me.MenuAppariements.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuAppariementsApparier, Me.MenuAppariementsSimplifies, Me.MenuAppariementsExpress, Me.MenuAppariementsComplementaires, Me.MenuItem6, Me.MenuAppariementsEchiquiers, Me.MenuAppariementsInformations, Me.MenuAppariementsDupliquer, Me.MenuAppariementS2, Me.MenuAppariementsDesapparier})
        Me.MenuAppariements.MergeOrder = 1
        Me.MenuAppariements.Text = "&Appariements"
        '
        'MenuAppariementsApparier
        '
        Me.MenuAppariementsApparier.Index = 0
        Me.MenuAppariementsApparier.MergeOrder = 1
        Me.MenuAppariementsApparier.Text = "&Apparier"
        '
        'MenuAppariementsSimplifies
        '
        Me.MenuAppariementsSimplifies.Index = 1
        Me.MenuAppariementsSimplifies.MergeOrder = 2
        Me.MenuAppariementsSimplifies.Text = "Appariements &Simplifiés"
        '
        'MenuAppariementsExpress
        '
        Me.MenuAppariementsExpress.Index = 2
        Me.MenuAppariementsExpress.MergeOrder = 3
        Me.MenuAppariementsExpress.Text = "Appariements &Express"
        '
        'MenuAppariementsComplementaires
        '
        Me.MenuAppariementsComplementaires.Index = 3
        Me.MenuAppariementsComplementaires.Text = "Appariements &Complémentaires"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 4
        Me.MenuItem6.MergeOrder = 10
        Me.MenuItem6.Text = "-"
        '
        'MenuAppariementsEchiquiers
        '
        Me.MenuAppariementsEchiquiers.Index = 5
        Me.MenuAppariementsEchiquiers.MergeOrder = 11
        Me.MenuAppariementsEchiquiers.Text = "Attribuer &Echiquiers"
        '
        'MenuAppariementsInformations
        '
        Me.MenuAppariementsInformations.Index = 6
        Me.MenuAppariementsInformations.MergeOrder = 12
        Me.MenuAppariementsInformations.Text = "&Informations"
        '
        'MenuAppariementsDupliquer
        '
        Me.MenuAppariementsDupliquer.Index = 7
        Me.MenuAppariementsDupliquer.MergeOrder = 13
        Me.MenuAppariementsDupliquer.Text = "D&upliquer la Ronde"
        '
        'MenuAppariementS2
        '
        Me.MenuAppariementS2.Index = 8
        Me.MenuAppariementS2.MergeOrder = 20
        Me.MenuAppariementS2.Text = "-"
        '
        'MenuAppariementsDesapparier
        '
        Me.MenuAppariementsDesapparier.Index = 9
        Me.MenuAppariementsDesapparier.MergeOrder = 21
        Me.MenuAppariementsDesapparier.Text = "&Désapparier"
        '
        'MenuListes
        '
        Me.MenuListes.Index = 2
        Me.MenuListes.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuListesParticipants, Me.MenuListesPointage, Me.MenuListesAppariements, Me.MenuListesClassement, Me.MenuItem10, Me.MenuListesClassementParClub, Me.MenuListesClassementParLigue, Me.MenuItem8, Me.MenuListesGrilleAmericaine, Me.MenuListesGrilleBerger, Me.MenuListesFiches, Me.MenuItem14, Me.MenuListesPerfsFIDE, Me.MenuListesStatistiques})
        Me.MenuListes.MergeOrder = 2
        Me.MenuListes.Text = "&Listes"
        '
        'MenuListesParticipants
        '
        Me.MenuListesParticipants.Index = 0
        Me.MenuListesParticipants.MergeOrder = 1
        Me.MenuListesParticipants.Text = "&Participants"
        '
        'MenuListesPointage
        '
        Me.MenuListesPointage.Index = 1
        Me.MenuListesPointage.MergeOrder = 2
        Me.MenuListesPointage.Text = "P&ointage"
        '
        'MenuListesAppariements
        '
        Me.MenuListesAppariements.Index = 2
        Me.MenuListesAppariements.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuListesAppariementsParTable, Me.MenuListesAppariementsParTableAvecNr, Me.MenuListesAppariementsAlpha, Me.MenuListesAppariementsBerger})
        Me.MenuListesAppariements.MergeOrder = 3
        Me.MenuListesAppariements.Text = "&Appariements"
        '
        'MenuListesAppariementsParTable
        '
        Me.MenuListesAppariementsParTable.Index = 0
        Me.MenuListesAppariementsParTable.MergeOrder = 1
        Me.MenuListesAppariementsParTable.Text = "Par &Tables"
        '
        'MenuListesAppariementsParTableAvecNr
        '
        Me.MenuListesAppariementsParTableAvecNr.Index = 1
        Me.MenuListesAppariementsParTableAvecNr.MergeOrder = 2
        Me.MenuListesAppariementsParTableAvecNr.Text = "Par tables avec &Pays"
        '
        'MenuListesAppariementsAlpha
        '
        Me.MenuListesAppariementsAlpha.Index = 2
        Me.MenuListesAppariementsAlpha.MergeOrder = 3
        Me.MenuListesAppariementsAlpha.Text = "&Alphabétiques"
        '
        'MenuListesAppariementsBerger
        '
        Me.MenuListesAppariementsBerger.Index = 3
        Me.MenuListesAppariementsBerger.MergeOrder = 4
        Me.MenuListesAppariementsBerger.Text = "&Toutes les Rondes"
        '
        'MenuListesClassement
        '
        Me.MenuListesClassement.Index = 3
        Me.MenuListesClassement.MergeOrder = 4
        Me.MenuListesClassement.Text = "&Classement"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 4
        Me.MenuItem10.MergeOrder = 10
        Me.MenuItem10.Text = "-"
        '
        'MenuListesClassementParClub
        '
        Me.MenuListesClassementParClub.Index = 5
        Me.MenuListesClassementParClub.MergeOrder = 11
        Me.MenuListesClassementParClub.Text = "Classement par Cl&ub"
        '
        'MenuListesClassementParLigue
        '
        Me.MenuListesClassementParLigue.Index = 6
        Me.MenuListesClassementParLigue.MergeOrder = 12
        Me.MenuListesClassementParLigue.Text = "Classement par &Ligue"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 7
        Me.MenuItem8.MergeOrder = 20
        Me.MenuItem8.Text = "-"
        '
        'MenuListesGrilleAmericaine
        '
        Me.MenuListesGrilleAmericaine.Index = 8
        Me.MenuListesGrilleAmericaine.MergeOrder = 21
        Me.MenuListesGrilleAmericaine.Text = "&Grille Américaine"
        '
        'MenuListesGrilleBerger
        '
        Me.MenuListesGrilleBerger.Index = 9
        Me.MenuListesGrilleBerger.MergeOrder = 22
        Me.MenuListesGrilleBerger.Text = "Grille &Berger"
        '
        'MenuListesFiches
        '
        Me.MenuListesFiches.Index = 10
        Me.MenuListesFiches.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuListesFichesCompletes, Me.MenuListesFichesFIDE, Me.MenuListesFichesAppariements})
        Me.MenuListesFiches.MergeOrder = 23
        Me.MenuListesFiches.Text = "&Fiches Individuelles"
        '
        'MenuListesFichesCompletes
        '
        Me.MenuListesFichesCompletes.Index = 0
        Me.MenuListesFichesCompletes.MergeOrder = 1
        Me.MenuListesFichesCompletes.Text = "&Complètes"
        '
        'MenuListesFichesFIDE
        '
        Me.MenuListesFichesFIDE.Index = 1
        Me.MenuListesFichesFIDE.MergeOrder = 2
        Me.MenuListesFichesFIDE.Text = "&FIDE Seulement"
        '
        'MenuListesFichesAppariements
        '
        Me.MenuListesFichesAppariements.Index = 2
        Me.MenuListesFichesAppariements.MergeOrder = 3
        Me.MenuListesFichesAppariements.Text = "&Appariements"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 11
        Me.MenuItem14.MergeOrder = 30
        Me.MenuItem14.Text = "-"
        '
        'MenuListesPerfsFIDE
        '
        Me.MenuListesPerfsFIDE.Index = 12
        Me.MenuListesPerfsFIDE.MergeOrder = 31
        Me.MenuListesPerfsFIDE.Text = "&Perfs FIDE"
        '
        'MenuListesStatistiques
        '
        Me.MenuListesStatistiques.Index = 13
        Me.MenuListesStatistiques.MergeOrder = 32
        Me.MenuListesStatistiques.Text = "Sta&tistiques"
        '
        'MenuExport
        '
        Me.MenuExport.Index = 3
        Me.MenuExport.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuExportPGN, Me.MenuExportElo, Me.MenuExportFide, Me.MenuExportFide1600, Me.MenuItem1, Me.MenuExportMaJFide, Me.MenuItem12, Me.MenuExportMaJ, Me.MenuExportMaJRapideNationalParFidelent})
        Me.MenuExport.MergeOrder = 3
        Me.MenuExport.Text = "Import/&Export"
        '
        'MenuExportPGN
        '
        Me.MenuExportPGN.Index = 0
        Me.MenuExportPGN.MergeOrder = 11
        Me.MenuExportPGN.Text = "Fichier &PGN"
        '
        'MenuExportElo
        '
        Me.MenuExportElo.Index = 1
        Me.MenuExportElo.MergeOrder = 12
        Me.MenuExportElo.Text = "Fichier &Elo National"
        '
        'MenuExportFide
        '
        Me.MenuExportFide.Index = 2
        Me.MenuExportFide.MergeOrder = 13
        Me.MenuExportFide.Text = "Fichier &Fide"
        '
        'MenuExportFide1600
        '
        Me.MenuExportFide1600.Index = 3
        Me.MenuExportFide1600.MergeOrder = 14
        Me.MenuExportFide1600.Text = "Fichier Fide &1800"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 4
        Me.MenuItem1.MergeOrder = 20
        Me.MenuItem1.Text = "-"
        '
        'MenuExportMaJFide
        '
        Me.MenuExportMaJFide.Index = 5
        Me.MenuExportMaJFide.MergeOrder = 21
        Me.MenuExportMaJFide.Text = "Mise à Jour depuis Site FI&DE"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 6
        Me.MenuItem12.MergeOrder = 30
        Me.MenuItem12.Text = "-"
        '
        'MenuExportMaJ
        '
        Me.MenuExportMaJ.Index = 7
        Me.MenuExportMaJ.MergeOrder = 31
        Me.MenuExportMaJ.Text = "&Mise à jour des données"
        '
        'MenuExportMaJRapideNationalParFidelent
        '
        Me.MenuExportMaJRapideNationalParFidelent.Index = 8
        Me.MenuExportMaJRapideNationalParFidelent.MergeOrder = 32
        Me.MenuExportMaJRapideNationalParFidelent.Text = "MaJ Rapide National par Fide &Lent"
        '
        'MenuDivers
        '
        Me.MenuDivers.Index = 4
        Me.MenuDivers.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuDiversListePrix, Me.MenuDiversCalculPrix, Me.MenuDiversRecus, Me.MenuItem11, Me.MenuDiversCavaliers, Me.MenuDiversEtiquettes, Me.MenuDiversNrTables, Me.MenuItem19, Me.MenuDiversPerfs, Me.MenuDiversTombola})
        Me.MenuDivers.MergeOrder = 4
        Me.MenuDivers.Text = "&Divers"
        '
        'MenuDiversListePrix
        '
        Me.MenuDiversListePrix.Index = 0
        Me.MenuDiversListePrix.MergeOrder = 1
        Me.MenuDiversListePrix.Text = "&Liste des Prix"
        '
        'MenuDiversCalculPrix
        '
        Me.MenuDiversCalculPrix.Index = 1
        Me.MenuDiversCalculPrix.MergeOrder = 2
        Me.MenuDiversCalculPrix.Text = "&Calcul des Prix"
        '
        'MenuDiversRecus
        '
        Me.MenuDiversRecus.Index = 2
        Me.MenuDiversRecus.MergeOrder = 3
        Me.MenuDiversRecus.Text = "&Reçus financiers"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 3
        Me.MenuItem11.MergeOrder = 10
        Me.MenuItem11.Text = "-"
        '
        'MenuDiversCavaliers
        '
        Me.MenuDiversCavaliers.Index = 4
        Me.MenuDiversCavaliers.MergeOrder = 21
        Me.MenuDiversCavaliers.Text = "C&avaliers"
        '
        'MenuDiversEtiquettes
        '
        Me.MenuDiversEtiquettes.Index = 5
        Me.MenuDiversEtiquettes.MergeOrder = 22
        Me.MenuDiversEtiquettes.Text = "&Etiquettes"
        '
        'MenuDiversNrTables
        '
        Me.MenuDiversNrTables.Index = 6
        Me.MenuDiversNrTables.MergeOrder = 23
        Me.MenuDiversNrTables.Text = "&Numéros de tables"
        '
        'MenuItem19
        '
        Me.MenuItem19.Index = 7
        Me.MenuItem19.MergeOrder = 30
        Me.MenuItem19.Text = "-"
        '
        'MenuDiversPerfs
        '
        Me.MenuDiversPerfs.Index = 8
        Me.MenuDiversPerfs.MergeOrder = 31
        Me.MenuDiversPerfs.Text = "&Meilleures Perfs"
        '
        'MenuDiversTombola
        '
        Me.MenuDiversTombola.Index = 9
        Me.MenuDiversTombola.MergeOrder = 32
        Me.MenuDiversTombola.Text = "&Tombola"
        '
        'ZonePairings
        '
        Me.ZonePairings.AllowDrop = True
        Me.ZonePairings.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ZonePairings.Location = New System.Drawing.Point(292, 34)
        Me.ZonePairings.Name = "ZonePairings"
        Me.ZonePairings.Size = New System.Drawing.Size(400, 292)
        Me.ZonePairings.TabIndex = 18
        '
        'ProgressPairing
        '
        Me.ProgressPairing.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProgressPairing.Location = New System.Drawing.Point(8, 330)
        Me.ProgressPairing.Name = "ProgressPairing"
        Me.ProgressPairing.Size = New System.Drawing.Size(680, 12)
        Me.ProgressPairing.TabIndex = 19
        '
        'ComboTri
        '
        Me.ComboTri.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboTri.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboTri.Location = New System.Drawing.Point(481, 8)
        Me.ComboTri.MaxDropDownItems = 7
        Me.ComboTri.Name = "ComboTri"
        Me.ComboTri.Size = New System.Drawing.Size(91, 21)
        Me.ComboTri.TabIndex = 20
        Me.ComboTri.Tag = "11"
        Me.ToolTip.SetToolTip(Me.ComboTri, "Ordre de Tri des listes et affichage")
        '
        'ComboFiltre
        '
        Me.ComboFiltre.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboFiltre.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboFiltre.Location = New System.Drawing.Point(377, 8)
        Me.ComboFiltre.MaxDropDownItems = 7
        Me.ComboFiltre.Name = "ComboFiltre"
        Me.ComboFiltre.Size = New System.Drawing.Size(104, 21)
        Me.ComboFiltre.TabIndex = 21
        Me.ComboFiltre.Tag = "11"
        Me.ToolTip.SetToolTip(Me.ComboFiltre, "Filtre pour les listes")
        '
        'ComboAffichage
        '
        Me.ComboAffichage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboAffichage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboAffichage.Location = New System.Drawing.Point(311, 8)
        Me.ComboAffichage.MaxDropDownItems = 7
        Me.ComboAffichage.Name = "ComboAffichage"
        Me.ComboAffichage.Size = New System.Drawing.Size(66, 21)
        Me.ComboAffichage.TabIndex = 27
        Me.ComboAffichage.Tag = ""
        Me.ToolTip.SetToolTip(Me.ComboAffichage, "Afficher")
        '
        'MenuCtxJoueur
        '
        Me.MenuCtxJoueur.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuCtxJoueurCopier, Me.MenuCtxJoueurColler, Me.MenuCtxJoueurAjouter, Me.MenuCtxJoueurModifier, Me.MenuCtxJoueurSupprimer, Me.MenuCtxJoueurSep1, Me.MenuCtxJoueurForfait, Me.MenuCtxJoueurForfaitGeneral, Me.MenuCtxJoueurRappeler, Me.MenuCtxJoueurRappelerGeneral, Me.MenuCtxJoueurSep2, Me.MenuCtxJoueurBlanc, Me.MenuCtxJoueurNoir, Me.MenuCtxJoueurExempt, Me.MenuCtxJoueurResGainForfait, Me.MenuCtxJoueurResNulleForfait, Me.MenuCtxJoueurResNone, Me.MenuCtxJoueurBye})
        '
        'MenuCtxJoueurCopier
        '
        Me.MenuCtxJoueurCopier.Index = 0
        Me.MenuCtxJoueurCopier.Text = "Copier"
        '
        'MenuCtxJoueurColler
        '
        Me.MenuCtxJoueurColler.Index = 1
        Me.MenuCtxJoueurColler.Text = "Coller"
        '
        'MenuCtxJoueurAjouter
        '
        Me.MenuCtxJoueurAjouter.Index = 2
        Me.MenuCtxJoueurAjouter.Text = "Ajouter"
        '
        'MenuCtxJoueurModifier
        '
        Me.MenuCtxJoueurModifier.Index = 3
        Me.MenuCtxJoueurModifier.Text = "Modifier"
        '
        'MenuCtxJoueurSupprimer
        '
        Me.MenuCtxJoueurSupprimer.Index = 4
        Me.MenuCtxJoueurSupprimer.Text = "Supprimer"
        '
        'MenuCtxJoueurSep1
        '
        Me.MenuCtxJoueurSep1.Index = 5
        Me.MenuCtxJoueurSep1.Text = "-"
        '
        'MenuCtxJoueurForfait
        '
        Me.MenuCtxJoueurForfait.Index = 6
        Me.MenuCtxJoueurForfait.Text = "Forfait Rde en cours"
        '
        'MenuCtxJoueurForfaitGeneral
        '
        Me.MenuCtxJoueurForfaitGeneral.Index = 7
        Me.MenuCtxJoueurForfaitGeneral.Text = "Forfait Général"
        '
        'MenuCtxJoueurRappeler
        '
        Me.MenuCtxJoueurRappeler.Index = 8
        Me.MenuCtxJoueurRappeler.Text = "Retour Rde en cours"
        '
        'MenuCtxJoueurRappelerGeneral
        '
        Me.MenuCtxJoueurRappelerGeneral.Index = 9
        Me.MenuCtxJoueurRappelerGeneral.Text = "Retour Définitif"
        '
        'MenuCtxJoueurSep2
        '
        Me.MenuCtxJoueurSep2.Index = 10
        Me.MenuCtxJoueurSep2.Text = "-"
        '
        'MenuCtxJoueurBlanc
        '
        Me.MenuCtxJoueurBlanc.Index = 11
        Me.MenuCtxJoueurBlanc.Text = "Apparier Blancs"
        '
        'MenuCtxJoueurNoir
        '
        Me.MenuCtxJoueurNoir.Index = 12
        Me.MenuCtxJoueurNoir.Text = "Apparier Noirs"
        '
        'MenuCtxJoueurExempt
        '
        Me.MenuCtxJoueurExempt.Index = 13
        Me.MenuCtxJoueurExempt.Text = "Apparier Exempt"
        '
        'MenuCtxJoueurResGainForfait
        '
        Me.MenuCtxJoueurResGainForfait.Index = 14
        Me.MenuCtxJoueurResGainForfait.Text = "Point Joker"
        '
        'MenuCtxJoueurResNulleForfait
        '
        Me.MenuCtxJoueurResNulleForfait.Index = 15
        Me.MenuCtxJoueurResNulleForfait.Text = "Demi point Joker"
        '
        'MenuCtxJoueurResNone
        '
        Me.MenuCtxJoueurResNone.Index = 16
        Me.MenuCtxJoueurResNone.Text = "Annuler Joker"
        '
        'MenuCtxJoueurBye
        '
        Me.MenuCtxJoueurBye.Index = 17
        Me.MenuCtxJoueurBye.Text = "Bye [=]"
        '
        'Prison
        '
        Me.Prison.AllowDrop = True
        Me.Prison.Location = New System.Drawing.Point(4, 0)
        Me.Prison.Name = "Prison"
        Me.Prison.Size = New System.Drawing.Size(34, 34)
        Me.Prison.TabIndex = 28
        Me.Prison.Tag = "1"
        Me.ToolTip.SetToolTip(Me.Prison, "Forfait Général")
        '
        'Cafe
        '
        Me.Cafe.AllowDrop = True
        Me.Cafe.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cafe.Location = New System.Drawing.Point(275, 0)
        Me.Cafe.Name = "Cafe"
        Me.Cafe.Size = New System.Drawing.Size(34, 34)
        Me.Cafe.TabIndex = 29
        Me.Cafe.Tag = "2"
        Me.ToolTip.SetToolTip(Me.Cafe, "Forfait ronde en Cours")
        '
        'Poubelle
        '
        Me.Poubelle.AllowDrop = True
        Me.Poubelle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Poubelle.Location = New System.Drawing.Point(662, 0)
        Me.Poubelle.Name = "Poubelle"
        Me.Poubelle.Size = New System.Drawing.Size(34, 34)
        Me.Poubelle.TabIndex = 30
        Me.Poubelle.Tag = "0"
        Me.ToolTip.SetToolTip(Me.Poubelle, "Supprimer un Joueur")
        '
        'MenuCtxPairing
        '
        Me.MenuCtxPairing.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuCtxPairingGainBlanc, Me.MenuCtxPairingGainNoir, Me.MenuCtxPairingNulle, Me.MenuCtxPairingSansRes, Me.MenuCtxPairingGainBlancForfait, Me.MenuCtxPairingGainNoirForfait, Me.MenuCtxPairingDoubleForfait, Me.MenuItem21, Me.MenuCtxPairingPermuter, Me.MenuCtxPairingDesapparier, Me.MenuItem24, Me.MenuCtxPairingCopier, Me.MenuCtxPairingModifier})
        '
        'MenuCtxPairingGainBlanc
        '
        Me.MenuCtxPairingGainBlanc.Index = 0
        Me.MenuCtxPairingGainBlanc.Text = "Gain &Blanc"
        '
        'MenuCtxPairingGainNoir
        '
        Me.MenuCtxPairingGainNoir.Index = 1
        Me.MenuCtxPairingGainNoir.Text = "Gain &Noir"
        '
        'MenuCtxPairingNulle
        '
        Me.MenuCtxPairingNulle.Index = 2
        Me.MenuCtxPairingNulle.Text = "&Nulle"
        '
        'MenuCtxPairingSansRes
        '
        Me.MenuCtxPairingSansRes.Index = 3
        Me.MenuCtxPairingSansRes.Text = "&Sans résultat"
        '
        'MenuCtxPairingGainBlancForfait
        '
        Me.MenuCtxPairingGainBlancForfait.Index = 4
        Me.MenuCtxPairingGainBlancForfait.Text = "Gain Blanc &Forfait"
        '
        'MenuCtxPairingGainNoirForfait
        '
        Me.MenuCtxPairingGainNoirForfait.Index = 5
        Me.MenuCtxPairingGainNoirForfait.Text = "Gain Noir F&orfait"
        '
        'MenuCtxPairingDoubleForfait
        '
        Me.MenuCtxPairingDoubleForfait.Index = 6
        Me.MenuCtxPairingDoubleForfait.Text = "&Double Forfait"
        '
        'MenuItem21
        '
        Me.MenuItem21.Index = 7
        Me.MenuItem21.Text = "-"
        '
        'MenuCtxPairingPermuter
        '
        Me.MenuCtxPairingPermuter.Index = 8
        Me.MenuCtxPairingPermuter.Text = "&Permuter"
        '
        'MenuCtxPairingDesapparier
        '
        Me.MenuCtxPairingDesapparier.Index = 9
        Me.MenuCtxPairingDesapparier.Text = "&Désapparier"
        '
        'MenuItem24
        '
        Me.MenuItem24.Index = 10
        Me.MenuItem24.Text = "-"
        '
        'MenuCtxPairingCopier
        '
        Me.MenuCtxPairingCopier.Index = 11
        Me.MenuCtxPairingCopier.Text = "&Copier"
        '
        'MenuCtxPairingModifier
        '
        Me.MenuCtxPairingModifier.Index = 12
        Me.MenuCtxPairingModifier.Text = "&Modifier"
        '
        'FileSave
        '
        Me.FileSave.FileName = "doc1"
        '
        'ComboRupture
        '
        Me.ComboRupture.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboRupture.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboRupture.Items.AddRange(New Object() {"Sans rupture", "Catégorie", "Tranche Elo", "Sexe", "Type de Elo", "Club", "Ligue", "Fédération"})
        Me.ComboRupture.Location = New System.Drawing.Point(573, 8)
        Me.ComboRupture.MaxDropDownItems = 7
        Me.ComboRupture.Name = "ComboRupture"
        Me.ComboRupture.Size = New System.Drawing.Size(87, 21)
        Me.ComboRupture.TabIndex = 31
        Me.ComboRupture.Tag = "11"
        Me.ToolTip.SetToolTip(Me.ComboRupture, "Ruptures pour les listes")
        '
        'Helper
        '
        Me.Helper.HelpNamespace = "Papi.chm"
        '
        'ZFormTournoi
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(690, 371)
        Me.Controls.Add(Me.LbTitre)
        Me.Controls.Add(Me.BarrEtat)
        Me.Controls.Add(Me.ComboRupture)
        Me.Controls.Add(Me.Poubelle)
        Me.Controls.Add(Me.Cafe)
        Me.Controls.Add(Me.Prison)
        Me.Controls.Add(Me.ComboAffichage)
        Me.Controls.Add(Me.ComboTri)
        Me.Controls.Add(Me.ComboFiltre)
        Me.Controls.Add(Me.ZonePairings)
        Me.Controls.Add(Me.ZoneJoueurs)
        Me.Controls.Add(Me.CmdLastRound)
        Me.Controls.Add(Me.CmdNextRound)
        Me.Controls.Add(Me.Rd)
        Me.Controls.Add(Me.CmdPreviousRound)
        Me.Controls.Add(Me.CmdFirstRound)
        Me.Controls.Add(Me.PointeurNom)
        Me.Controls.Add(Me.ProgressPairing)
        Me.Helper.SetHelpKeyword(Me, "InscriptionFenetre.htm")
        Me.Helper.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Helper.SetHelpString(Me, "")
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximumSize = New System.Drawing.Size(706, 600)
        Me.Menu = Me.MenuMain
        Me.MinimumSize = New System.Drawing.Size(706, 200)
        Me.Name = "ZFormTournoi"
        Me.Helper.SetShowHelp(Me, True)
        Me.Text = "Tournoi"
        CType(Me.PanelTypeTournoi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelNbrJoueurs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelRonde, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelNonApparies, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelSansRes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelMoyenneElo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelProgress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
