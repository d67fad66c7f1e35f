Partial Class Festival

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PointeurNom As System.Windows.Forms.TextBox
    Friend WithEvents ComboTri As System.Windows.Forms.ComboBox
    Friend WithEvents Poubelle As System.Windows.Forms.Label
    Friend WithEvents ZoneJoueurs As System.Windows.Forms.Panel
    Friend WithEvents BarrEtat As System.Windows.Forms.StatusBar
    Friend WithEvents PanelNbrJoueurs As System.Windows.Forms.StatusBarPanel
    Friend WithEvents PanelTypeFestival As System.Windows.Forms.StatusBarPanel
    Friend WithEvents PanelProgress As System.Windows.Forms.StatusBarPanel
    Friend WithEvents MenuFestival As System.Windows.Forms.MainMenu
    Friend WithEvents MenuFestival1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFestivalAjouter As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFestivalSupprimer As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFestivalOuvrir As System.Windows.Forms.MenuItem
    Friend WithEvents ZoneTournois As System.Windows.Forms.Panel
    Friend WithEvents FileOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents MenuListes As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExport As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExportExport As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExportImport As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExportMaJ As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListesClassement As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListesClassementClubs As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListesClassementLigues As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListesStatistiques As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListesPresentation As System.Windows.Forms.MenuItem
    Friend WithEvents MenuDivers As System.Windows.Forms.MenuItem
    Friend WithEvents MenuDiversVeterans As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuDiversCavaliers As System.Windows.Forms.MenuItem
    Friend WithEvents MenuDiversEtiquettes As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListesParticipants As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListesPointage As System.Windows.Forms.MenuItem
    Friend WithEvents ComboRupture As System.Windows.Forms.ComboBox
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoi As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiEditer As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiFermer As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiEnregistrerSous As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiSauvegarder As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiRenvoyer As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiCompacter As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiCreerJoueur As System.Windows.Forms.MenuItem
    Friend WithEvents FileSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents PanelMoyenneElo As System.Windows.Forms.StatusBarPanel
    Friend WithEvents MenuCtxJoueur As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuCtxJoueurCopier As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurColler As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurAjouter As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurModifier As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurSupprimer As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxTournoi As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuCtxTournoiAjouter As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxTournoiSupprimer As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxTournoiOuvrir As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxTournoiImporter As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxTournoiExporter As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents Helper As System.Windows.Forms.HelpProvider
    Friend WithEvents ComboFiltre As System.Windows.Forms.ComboBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Festival))
        Me.Poubelle = New System.Windows.Forms.Label
        Me.PointeurNom = New System.Windows.Forms.TextBox
        Me.ZoneJoueurs = New System.Windows.Forms.Panel
        Me.ComboTri = New System.Windows.Forms.ComboBox
        Me.BarrEtat = New System.Windows.Forms.StatusBar
        Me.PanelTypeFestival = New System.Windows.Forms.StatusBarPanel
        Me.PanelNbrJoueurs = New System.Windows.Forms.StatusBarPanel
        Me.PanelMoyenneElo = New System.Windows.Forms.StatusBarPanel
        Me.PanelProgress = New System.Windows.Forms.StatusBarPanel
        Me.MenuFestival = New System.Windows.Forms.MainMenu
        Me.MenuTournoi = New System.Windows.Forms.MenuItem
        Me.MenuTournoiEditer = New System.Windows.Forms.MenuItem
        Me.MenuTournoiFermer = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.MenuTournoiEnregistrerSous = New System.Windows.Forms.MenuItem
        Me.MenuTournoiSauvegarder = New System.Windows.Forms.MenuItem
        Me.MenuTournoiRenvoyer = New System.Windows.Forms.MenuItem
        Me.MenuTournoiCompacter = New System.Windows.Forms.MenuItem
        Me.MenuTournoiCreerJoueur = New System.Windows.Forms.MenuItem
        Me.MenuFestival1 = New System.Windows.Forms.MenuItem
        Me.MenuFestivalAjouter = New System.Windows.Forms.MenuItem
        Me.MenuFestivalSupprimer = New System.Windows.Forms.MenuItem
        Me.MenuFestivalOuvrir = New System.Windows.Forms.MenuItem
        Me.MenuListes = New System.Windows.Forms.MenuItem
        Me.MenuListesParticipants = New System.Windows.Forms.MenuItem
        Me.MenuListesPointage = New System.Windows.Forms.MenuItem
        Me.MenuListesClassement = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuListesClassementClubs = New System.Windows.Forms.MenuItem
        Me.MenuListesClassementLigues = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuListesStatistiques = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.MenuListesPresentation = New System.Windows.Forms.MenuItem
        Me.MenuExport = New System.Windows.Forms.MenuItem
        Me.MenuExportExport = New System.Windows.Forms.MenuItem
        Me.MenuExportImport = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuExportMaJ = New System.Windows.Forms.MenuItem
        Me.MenuDivers = New System.Windows.Forms.MenuItem
        Me.MenuDiversVeterans = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuDiversCavaliers = New System.Windows.Forms.MenuItem
        Me.MenuDiversEtiquettes = New System.Windows.Forms.MenuItem
        Me.ZoneTournois = New System.Windows.Forms.Panel
        Me.FileOpen = New System.Windows.Forms.OpenFileDialog
        Me.ComboRupture = New System.Windows.Forms.ComboBox
        Me.FileSave = New System.Windows.Forms.SaveFileDialog
        Me.MenuCtxJoueur = New System.Windows.Forms.ContextMenu
        Me.MenuCtxJoueurCopier = New System.Windows.Forms.MenuItem
        Me.MenuCtxJoueurColler = New System.Windows.Forms.MenuItem
        Me.MenuCtxJoueurAjouter = New System.Windows.Forms.MenuItem
        Me.MenuCtxJoueurModifier = New System.Windows.Forms.MenuItem
        Me.MenuCtxJoueurSupprimer = New System.Windows.Forms.MenuItem
        Me.MenuCtxTournoi = New System.Windows.Forms.ContextMenu
        Me.MenuCtxTournoiAjouter = New System.Windows.Forms.MenuItem
        Me.MenuCtxTournoiSupprimer = New System.Windows.Forms.MenuItem
        Me.MenuCtxTournoiOuvrir = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuCtxTournoiImporter = New System.Windows.Forms.MenuItem
        Me.MenuCtxTournoiExporter = New System.Windows.Forms.MenuItem
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ComboFiltre = New System.Windows.Forms.ComboBox
        Me.Helper = New System.Windows.Forms.HelpProvider
        CType(Me.PanelTypeFestival, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelNbrJoueurs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelMoyenneElo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Poubelle
        '
        Me.Poubelle.AllowDrop = True
        Me.Poubelle.Location = New System.Drawing.Point(108, 60)
        Me.Poubelle.Name = "Poubelle"
        Me.Poubelle.Size = New System.Drawing.Size(34, 34)
        Me.Poubelle.TabIndex = 29
        Me.Poubelle.Tag = "0"
        Me.ToolTip.SetToolTip(Me.Poubelle, "Supprimer un Joueur")
        '
        'PointeurNom
        '
        Me.PointeurNom.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.PointeurNom.Location = New System.Drawing.Point(8, 4)
        Me.PointeurNom.Name = "PointeurNom"
        Me.PointeurNom.Size = New System.Drawing.Size(136, 20)
        Me.PointeurNom.TabIndex = 30
        Me.PointeurNom.Text = ""
        Me.ToolTip.SetToolTip(Me.PointeurNom, "Nom, Code ou numéro à rechercher puis [ENTREE]")
        '
        'ZoneJoueurs
        '
        Me.ZoneJoueurs.Location = New System.Drawing.Point(8, 104)
        Me.ZoneJoueurs.Name = "ZoneJoueurs"
        Me.ZoneJoueurs.Size = New System.Drawing.Size(684, 260)
        Me.ZoneJoueurs.TabIndex = 31
        '
        'ComboTri
        '
        Me.ComboTri.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboTri.Location = New System.Drawing.Point(8, 52)
        Me.ComboTri.MaxDropDownItems = 7
        Me.ComboTri.Name = "ComboTri"
        Me.ComboTri.Size = New System.Drawing.Size(96, 21)
        Me.ComboTri.TabIndex = 33
        Me.ComboTri.Tag = "11"
        Me.ToolTip.SetToolTip(Me.ComboTri, "Ordre de Tri des listes et affichage")
        '
        'BarrEtat
        '
        Me.BarrEtat.Location = New System.Drawing.Point(0, 349)
        Me.BarrEtat.Name = "BarrEtat"
        Me.BarrEtat.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.PanelTypeFestival, Me.PanelNbrJoueurs, Me.PanelMoyenneElo, Me.PanelProgress})
        Me.BarrEtat.ShowPanels = True
        Me.BarrEtat.Size = New System.Drawing.Size(696, 24)
        Me.BarrEtat.TabIndex = 34
        '
        'PanelTypeFestival
        '
        Me.PanelTypeFestival.Width = 300
        '
        'PanelNbrJoueurs
        '
        Me.PanelNbrJoueurs.Width = 70
        '
        'PanelMoyenneElo
        '
        Me.PanelMoyenneElo.Width = 120
        '
        'PanelProgress
        '
        Me.PanelProgress.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
        Me.PanelProgress.Width = 120
        '
        'MenuFestival
        '
        Me.MenuFestival.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuTournoi, Me.MenuFestival1, Me.MenuListes, Me.MenuExport, Me.MenuDivers})
        '
        'MenuTournoi
        '
        Me.MenuTournoi.Index = 0
        Me.MenuTournoi.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuTournoiEditer, Me.MenuTournoiFermer, Me.MenuItem10, Me.MenuTournoiEnregistrerSous, Me.MenuTournoiSauvegarder, Me.MenuTournoiRenvoyer, Me.MenuTournoiCompacter, Me.MenuTournoiCreerJoueur})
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
        'MenuItem10
        '
        Me.MenuItem10.Index = 2
        Me.MenuItem10.MergeOrder = 10
        Me.MenuItem10.Text = "-"
        '
        'MenuTournoiEnregistrerSous
        '
        Me.MenuTournoiEnregistrerSous.Index = 3
        Me.MenuTournoiEnregistrerSous.MergeOrder = 11
        Me.MenuTournoiEnregistrerSous.Text = "Enregis&trer Sous"
        '
        'MenuTournoiSauvegarder
        '
        Me.MenuTournoiSauvegarder.Index = 4
        Me.MenuTournoiSauvegarder.MergeOrder = 12
        Me.MenuTournoiSauvegarder.Text = "&Sauvegarder sur Disquette"
        '
        'MenuTournoiRenvoyer
        '
        Me.MenuTournoiRenvoyer.Index = 5
        Me.MenuTournoiRenvoyer.MergeOrder = 13
        Me.MenuTournoiRenvoyer.Text = "&Renvoyer les résultats"
        '
        'MenuTournoiCompacter
        '
        Me.MenuTournoiCompacter.Index = 6
        Me.MenuTournoiCompacter.MergeOrder = 14
        Me.MenuTournoiCompacter.Text = "C&ompacter"
        '
        'MenuTournoiCreerJoueur
        '
        Me.MenuTournoiCreerJoueur.Index = 7
        Me.MenuTournoiCreerJoueur.MergeOrder = 15
        Me.MenuTournoiCreerJoueur.Text = "&Créer un Joueur"
        '
        'MenuFestival1
        '
        Me.MenuFestival1.Index = 1
        Me.MenuFestival1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuFestivalAjouter, Me.MenuFestivalSupprimer, Me.MenuFestivalOuvrir})
        Me.MenuFestival1.MergeOrder = 1
        Me.MenuFestival1.Text = "&Festival"
        '
        'MenuFestivalAjouter
        '
        Me.MenuFestivalAjouter.Index = 0
        Me.MenuFestivalAjouter.Text = "&Ajouter un tournoi"
        '
        'MenuFestivalSupprimer
        '
        Me.MenuFestivalSupprimer.Index = 1
        Me.MenuFestivalSupprimer.Text = "&Supprimer un tournoi"
        '
        'MenuFestivalOuvrir
        '
        Me.MenuFestivalOuvrir.Index = 2
        Me.MenuFestivalOuvrir.Text = "&Ouvrir un tournoi"
        '
        'MenuListes
        '
        Me.MenuListes.Index = 2
        Me.MenuListes.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuListesParticipants, Me.MenuListesPointage, Me.MenuListesClassement, Me.MenuItem4, Me.MenuListesClassementClubs, Me.MenuListesClassementLigues, Me.MenuItem7, Me.MenuListesStatistiques, Me.MenuItem9, Me.MenuListesPresentation})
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
        'MenuListesClassement
        '
        Me.MenuListesClassement.Index = 2
        Me.MenuListesClassement.MergeOrder = 3
        Me.MenuListesClassement.Text = "&Classement Individuel"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 3
        Me.MenuItem4.MergeOrder = 10
        Me.MenuItem4.Text = "-"
        '
        'MenuListesClassementClubs
        '
        Me.MenuListesClassementClubs.Index = 4
        Me.MenuListesClassementClubs.MergeOrder = 11
        Me.MenuListesClassementClubs.Text = "Classement des Cl&ub"
        '
        'MenuListesClassementLigues
        '
        Me.MenuListesClassementLigues.Index = 5
        Me.MenuListesClassementLigues.MergeOrder = 12
        Me.MenuListesClassementLigues.Text = "Classement des &Ligue"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 6
        Me.MenuItem7.MergeOrder = 20
        Me.MenuItem7.Text = "-"
        '
        'MenuListesStatistiques
        '
        Me.MenuListesStatistiques.Index = 7
        Me.MenuListesStatistiques.MergeOrder = 21
        Me.MenuListesStatistiques.Text = "&Statistiques"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 8
        Me.MenuItem9.MergeOrder = 30
        Me.MenuItem9.Text = "-"
        '
        'MenuListesPresentation
        '
        Me.MenuListesPresentation.Index = 9
        Me.MenuListesPresentation.MergeOrder = 31
        Me.MenuListesPresentation.Text = "&Présentation"
        '
        'MenuExport
        '
        Me.MenuExport.Index = 3
        Me.MenuExport.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuExportExport, Me.MenuExportImport, Me.MenuItem3, Me.MenuExportMaJ})
        Me.MenuExport.MergeOrder = 3
        Me.MenuExport.Text = "&Import/Export"
        '
        'MenuExportExport
        '
        Me.MenuExportExport.Index = 0
        Me.MenuExportExport.MergeOrder = 1
        Me.MenuExportExport.Text = "&Exporter vers les Tournois sélectionnés"
        '
        'MenuExportImport
        '
        Me.MenuExportImport.Index = 1
        Me.MenuExportImport.MergeOrder = 2
        Me.MenuExportImport.Text = "&Importer depuis les Tournois sélectionnés"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.MergeOrder = 10
        Me.MenuItem3.Text = "-"
        '
        'MenuExportMaJ
        '
        Me.MenuExportMaJ.Index = 3
        Me.MenuExportMaJ.MergeOrder = 11
        Me.MenuExportMaJ.Text = "&Mise à jour des données"
        '
        'MenuDivers
        '
        Me.MenuDivers.Index = 4
        Me.MenuDivers.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuDiversVeterans, Me.MenuItem6, Me.MenuDiversCavaliers, Me.MenuDiversEtiquettes})
        Me.MenuDivers.MergeOrder = 4
        Me.MenuDivers.Text = "&Divers"
        '
        'MenuDiversVeterans
        '
        Me.MenuDiversVeterans.Index = 0
        Me.MenuDiversVeterans.MergeOrder = 1
        Me.MenuDiversVeterans.Text = "&Vétérans"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 1
        Me.MenuItem6.MergeOrder = 10
        Me.MenuItem6.Text = "-"
        '
        'MenuDiversCavaliers
        '
        Me.MenuDiversCavaliers.Index = 2
        Me.MenuDiversCavaliers.MergeOrder = 11
        Me.MenuDiversCavaliers.Text = "C&avaliers"
        '
        'MenuDiversEtiquettes
        '
        Me.MenuDiversEtiquettes.Index = 3
        Me.MenuDiversEtiquettes.MergeOrder = 12
        Me.MenuDiversEtiquettes.Text = "&Etiquettes"
        '
        'ZoneTournois
        '
        Me.ZoneTournois.Location = New System.Drawing.Point(148, 4)
        Me.ZoneTournois.Name = "ZoneTournois"
        Me.ZoneTournois.Size = New System.Drawing.Size(544, 92)
        Me.ZoneTournois.TabIndex = 35
        '
        'ComboRupture
        '
        Me.ComboRupture.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboRupture.Location = New System.Drawing.Point(8, 76)
        Me.ComboRupture.MaxDropDownItems = 7
        Me.ComboRupture.Name = "ComboRupture"
        Me.ComboRupture.Size = New System.Drawing.Size(96, 21)
        Me.ComboRupture.TabIndex = 36
        Me.ComboRupture.Tag = "11"
        Me.ToolTip.SetToolTip(Me.ComboRupture, "Ruptures pour les listes")
        '
        'FileSave
        '
        Me.FileSave.FileName = "doc1"
        '
        'MenuCtxJoueur
        '
        Me.MenuCtxJoueur.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuCtxJoueurCopier, Me.MenuCtxJoueurColler, Me.MenuCtxJoueurAjouter, Me.MenuCtxJoueurModifier, Me.MenuCtxJoueurSupprimer})
        '
        'MenuCtxJoueurCopier
        '
        Me.MenuCtxJoueurCopier.Index = 0
        Me.MenuCtxJoueurCopier.Text = "&Copier"
        '
        'MenuCtxJoueurColler
        '
        Me.MenuCtxJoueurColler.Index = 1
        Me.MenuCtxJoueurColler.Text = "Co&ller"
        '
        'MenuCtxJoueurAjouter
        '
        Me.MenuCtxJoueurAjouter.Index = 2
        Me.MenuCtxJoueurAjouter.Text = "&Ajouter"
        '
        'MenuCtxJoueurModifier
        '
        Me.MenuCtxJoueurModifier.Index = 3
        Me.MenuCtxJoueurModifier.Text = "&Modifier"
        '
        'MenuCtxJoueurSupprimer
        '
        Me.MenuCtxJoueurSupprimer.Index = 4
        Me.MenuCtxJoueurSupprimer.Text = "&Supprimer"
        '
        'MenuCtxTournoi
        '
        Me.MenuCtxTournoi.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuCtxTournoiAjouter, Me.MenuCtxTournoiSupprimer, Me.MenuCtxTournoiOuvrir, Me.MenuItem1, Me.MenuCtxTournoiImporter, Me.MenuCtxTournoiExporter})
        '
        'MenuCtxTournoiAjouter
        '
        Me.MenuCtxTournoiAjouter.Index = 0
        Me.MenuCtxTournoiAjouter.Text = "&Ajouter"
        '
        'MenuCtxTournoiSupprimer
        '
        Me.MenuCtxTournoiSupprimer.Index = 1
        Me.MenuCtxTournoiSupprimer.Text = "&Supprimer"
        '
        'MenuCtxTournoiOuvrir
        '
        Me.MenuCtxTournoiOuvrir.Index = 2
        Me.MenuCtxTournoiOuvrir.Text = "&Ouvrir"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 3
        Me.MenuItem1.Text = "-"
        '
        'MenuCtxTournoiImporter
        '
        Me.MenuCtxTournoiImporter.Index = 4
        Me.MenuCtxTournoiImporter.Text = "&Importer"
        '
        'MenuCtxTournoiExporter
        '
        Me.MenuCtxTournoiExporter.Index = 5
        Me.MenuCtxTournoiExporter.Text = "&Exporter"
        '
        'ComboFiltre
        '
        Me.ComboFiltre.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboFiltre.Location = New System.Drawing.Point(12, 28)
        Me.ComboFiltre.MaxDropDownItems = 7
        Me.ComboFiltre.Name = "ComboFiltre"
        Me.ComboFiltre.Size = New System.Drawing.Size(132, 21)
        Me.ComboFiltre.TabIndex = 37
        Me.ComboFiltre.Tag = "11"
        Me.ToolTip.SetToolTip(Me.ComboFiltre, "Ordre de Tri des listes et affichage")
        '
        'Helper
        '
        Me.Helper.HelpNamespace = "Papi.chm"
        '
        'Festival
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(696, 373)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ComboFiltre, Me.ComboRupture, Me.ZoneTournois, Me.BarrEtat, Me.ComboTri, Me.ZoneJoueurs, Me.PointeurNom, Me.Poubelle})
        Me.Helper.SetHelpKeyword(Me, "FestivalFenetre.htm")
        Me.Helper.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Menu = Me.MenuFestival
        Me.Name = "Festival"
        Me.Helper.SetShowHelp(Me, True)
        Me.Text = "Festival"
        CType(Me.PanelTypeFestival, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelNbrJoueurs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelMoyenneElo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelProgress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
