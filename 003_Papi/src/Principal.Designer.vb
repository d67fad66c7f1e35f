Partial Public Class Principal
    Inherits System.Windows.Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Principal))
        Me.BarrEtat = New System.Windows.Forms.StatusBar
        Me.PanelDataBase = New System.Windows.Forms.StatusBarPanel
        Me.PanelJoueurCopie = New System.Windows.Forms.StatusBarPanel
        Me.PanelInfo = New System.Windows.Forms.StatusBarPanel
        Me.PanelDataNoConnect = New System.Windows.Forms.StatusBarPanel
        Me.PanelDataLocalConnect = New System.Windows.Forms.StatusBarPanel
        Me.PanelDataNetConnect = New System.Windows.Forms.StatusBarPanel
        Me.PanelJrCopieIcon = New System.Windows.Forms.StatusBarPanel
        Me.PanelProgress = New System.Windows.Forms.StatusBarPanel
        Me.PanelPays = New System.Windows.Forms.StatusBarPanel
        Me.PanelFRA = New System.Windows.Forms.StatusBarPanel
        Me.PanelSUI = New System.Windows.Forms.StatusBarPanel
        Me.PanelITA = New System.Windows.Forms.StatusBarPanel
        Me.MenuMain = New System.Windows.Forms.MainMenu
        Me.MenuTournoi = New System.Windows.Forms.MenuItem
        Me.MenuTournoiNouveauTournoi = New System.Windows.Forms.MenuItem
        Me.MenuTournoiNouveauFestival = New System.Windows.Forms.MenuItem
        Me.MenuTournoiOuvrir = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuTournoiBaseJoueurs = New System.Windows.Forms.MenuItem
        Me.MenuTournoiBaseClubs = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuTournoiOptions = New System.Windows.Forms.MenuItem
        Me.MenuTournoiAccesBase = New System.Windows.Forms.MenuItem
        Me.MenuTournoiTelechargerBase = New System.Windows.Forms.MenuItem
        Me.MenuTournoiCreerBase = New System.Windows.Forms.MenuItem
        Me.MenuTournoiQuitter = New System.Windows.Forms.MenuItem
        Me.MenuTournoiLastFile = New System.Windows.Forms.MenuItem
        Me.MenuTournoiLastFile1 = New System.Windows.Forms.MenuItem
        Me.MenuTournoiLastFile2 = New System.Windows.Forms.MenuItem
        Me.MenuTournoiLastFile3 = New System.Windows.Forms.MenuItem
        Me.MenuTournoiLastFile4 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuFenetreCascade = New System.Windows.Forms.MenuItem
        Me.MenuFenetreHorizontal = New System.Windows.Forms.MenuItem
        Me.MenuFenetreVertical = New System.Windows.Forms.MenuItem
        Me.MenuAide = New System.Windows.Forms.MenuItem
        Me.MenuAideSommaire = New System.Windows.Forms.MenuItem
        Me.MenuAideAPropos = New System.Windows.Forms.MenuItem
        Me.ListImages = New System.Windows.Forms.ImageList(Me.components)
        Me.BarrOutil = New System.Windows.Forms.ToolBar
        Me.BtOuvrir = New System.Windows.Forms.ToolBarButton
        Me.BtNouveau = New System.Windows.Forms.ToolBarButton
        Me.BtSeparator1 = New System.Windows.Forms.ToolBarButton
        Me.BtListe = New System.Windows.Forms.ToolBarButton
        Me.BtGrille = New System.Windows.Forms.ToolBarButton
        Me.BtClassement = New System.Windows.Forms.ToolBarButton
        Me.BtPairingsTable = New System.Windows.Forms.ToolBarButton
        Me.BtPairingsAlpha = New System.Windows.Forms.ToolBarButton
        Me.BtStats = New System.Windows.Forms.ToolBarButton
        Me.BtSeparator2 = New System.Windows.Forms.ToolBarButton
        Me.BtBaseJoueurs = New System.Windows.Forms.ToolBarButton
        Me.BtJoueurModifier = New System.Windows.Forms.ToolBarButton
        Me.BtJoueurCreer = New System.Windows.Forms.ToolBarButton
        Me.BtSeparator3 = New System.Windows.Forms.ToolBarButton
        Me.BtApparier = New System.Windows.Forms.ToolBarButton
        Me.BtHelp = New System.Windows.Forms.ToolBarButton
        Me.BtSeparator4 = New System.Windows.Forms.ToolBarButton
        Me.BtFtpAutomatique = New System.Windows.Forms.ToolBarButton
        Me.BtSeparator5 = New System.Windows.Forms.ToolBarButton
        Me.BtExplications = New System.Windows.Forms.ToolBarButton
        Me.BtSeparator6 = New System.Windows.Forms.ToolBarButton
        Me.BtDbConnect = New System.Windows.Forms.ToolBarButton
        Me.MenuCtxConnect = New System.Windows.Forms.ContextMenu
        Me.MenuCtxConnectLocal = New System.Windows.Forms.MenuItem
        Me.MenuCtxConnectNet = New System.Windows.Forms.MenuItem
        Me.FileOpen = New System.Windows.Forms.OpenFileDialog
        Me.ListFederation = New System.Windows.Forms.ImageList(Me.components)
        Me.MenuCtxTri = New System.Windows.Forms.ContextMenu
        Me.MenuCtxTriAlpha = New System.Windows.Forms.MenuItem
        Me.MenuCtxTriElo = New System.Windows.Forms.MenuItem
        Me.MenuCtxTriInscription = New System.Windows.Forms.MenuItem
        Me.MenuCtxTriClassement = New System.Windows.Forms.MenuItem
        Me.MenuCtxTriAppariement = New System.Windows.Forms.MenuItem
        Me.MenuCtxTriFederation = New System.Windows.Forms.MenuItem
        Me.MenuCtxTriLigue = New System.Windows.Forms.MenuItem
        Me.ListIcones = New System.Windows.Forms.ImageList(Me.components)
        Me.ListDragDrop = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Helper = New System.Windows.Forms.HelpProvider
        Me.FTPTimer = New System.Windows.Forms.Timer(Me.components)
        CType(Me.PanelDataBase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelJoueurCopie, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelDataNoConnect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelDataLocalConnect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelDataNetConnect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelJrCopieIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelPays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelFRA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelSUI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelITA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarrEtat
        '
        Me.BarrEtat.Location = New System.Drawing.Point(0, 473)
        Me.BarrEtat.Name = "BarrEtat"
        Me.BarrEtat.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.PanelDataBase, Me.PanelJoueurCopie, Me.PanelInfo, Me.PanelDataNoConnect, Me.PanelDataLocalConnect, Me.PanelDataNetConnect, Me.PanelJrCopieIcon, Me.PanelProgress, Me.PanelPays, Me.PanelFRA, Me.PanelSUI, Me.PanelITA})
        Me.BarrEtat.ShowPanels = True
        Me.BarrEtat.Size = New System.Drawing.Size(776, 24)
        Me.BarrEtat.TabIndex = 1
        Me.BarrEtat.Text = "BarrEtat"
        '
        'PanelDataBase
        '
        Me.PanelDataBase.MinWidth = 0
        Me.PanelDataBase.Width = 180
        '
        'PanelJoueurCopie
        '
        Me.PanelJoueurCopie.Width = 150
        '
        'PanelInfo
        '
        Me.PanelInfo.Width = 170
        '
        'PanelDataNoConnect
        '
        Me.PanelDataNoConnect.Icon = CType(resources.GetObject("PanelDataNoConnect.Icon"), System.Drawing.Icon)
        Me.PanelDataNoConnect.MinWidth = 0
        Me.PanelDataNoConnect.Width = 0
        '
        'PanelDataLocalConnect
        '
        Me.PanelDataLocalConnect.Icon = CType(resources.GetObject("PanelDataLocalConnect.Icon"), System.Drawing.Icon)
        Me.PanelDataLocalConnect.MinWidth = 0
        Me.PanelDataLocalConnect.Width = 0
        '
        'PanelDataNetConnect
        '
        Me.PanelDataNetConnect.Icon = CType(resources.GetObject("PanelDataNetConnect.Icon"), System.Drawing.Icon)
        Me.PanelDataNetConnect.MinWidth = 0
        Me.PanelDataNetConnect.Width = 0
        '
        'PanelJrCopieIcon
        '
        Me.PanelJrCopieIcon.Icon = CType(resources.GetObject("PanelJrCopieIcon.Icon"), System.Drawing.Icon)
        Me.PanelJrCopieIcon.MinWidth = 0
        Me.PanelJrCopieIcon.Width = 0
        '
        'PanelProgress
        '
        Me.PanelProgress.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
        Me.PanelProgress.Width = 120
        '
        'PanelPays
        '
        Me.PanelPays.Width = 30
        '
        'PanelFRA
        '
        Me.PanelFRA.Icon = CType(resources.GetObject("PanelFRA.Icon"), System.Drawing.Icon)
        Me.PanelFRA.MinWidth = 0
        Me.PanelFRA.Width = 0
        '
        'PanelSUI
        '
        Me.PanelSUI.Icon = CType(resources.GetObject("PanelSUI.Icon"), System.Drawing.Icon)
        Me.PanelSUI.MinWidth = 0
        Me.PanelSUI.Width = 0
        '
        'PanelITA
        '
        Me.PanelITA.Icon = CType(resources.GetObject("PanelITA.Icon"), System.Drawing.Icon)
        Me.PanelITA.MinWidth = 0
        Me.PanelITA.Width = 0
        '
        'MenuMain
        '
        Me.MenuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuTournoi, Me.MenuItem2, Me.MenuAide})
        '
        'MenuTournoi
        '
        Me.MenuTournoi.Index = 0
        Me.MenuTournoi.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuTournoiNouveauTournoi, Me.MenuTournoiNouveauFestival, Me.MenuTournoiOuvrir, Me.MenuItem4, Me.MenuTournoiBaseJoueurs, Me.MenuTournoiBaseClubs, Me.MenuItem8, Me.MenuTournoiOptions, Me.MenuTournoiAccesBase, Me.MenuTournoiTelechargerBase, Me.MenuTournoiCreerBase, Me.MenuTournoiQuitter, Me.MenuTournoiLastFile, Me.MenuTournoiLastFile1, Me.MenuTournoiLastFile2, Me.MenuTournoiLastFile3, Me.MenuTournoiLastFile4})
        Me.MenuTournoi.MergeType = System.Windows.Forms.MenuMerge.MergeItems
        Me.MenuTournoi.Text = "&Tournoi"
        '
        'MenuTournoiNouveauTournoi
        '
        Me.MenuTournoiNouveauTournoi.Index = 0
        Me.MenuTournoiNouveauTournoi.MergeOrder = 1
        Me.MenuTournoiNouveauTournoi.Text = "&Nouveau Tournoi"
        '
        'MenuTournoiNouveauFestival
        '
        Me.MenuTournoiNouveauFestival.Index = 1
        Me.MenuTournoiNouveauFestival.MergeOrder = 2
        Me.MenuTournoiNouveauFestival.Text = "Nouveau &Festival"
        '
        'MenuTournoiOuvrir
        '
        Me.MenuTournoiOuvrir.Index = 2
        Me.MenuTournoiOuvrir.MergeOrder = 3
        Me.MenuTournoiOuvrir.Text = "&Ouvrir"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 3
        Me.MenuItem4.MergeOrder = 20
        Me.MenuItem4.Text = "-"
        '
        'MenuTournoiBaseJoueurs
        '
        Me.MenuTournoiBaseJoueurs.Index = 4
        Me.MenuTournoiBaseJoueurs.MergeOrder = 22
        Me.MenuTournoiBaseJoueurs.Text = "&Base des Joueurs"
        '
        'MenuTournoiBaseClubs
        '
        Me.MenuTournoiBaseClubs.Index = 5
        Me.MenuTournoiBaseClubs.MergeOrder = 23
        Me.MenuTournoiBaseClubs.Text = "Base des &Clubs"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 6
        Me.MenuItem8.MergeOrder = 30
        Me.MenuItem8.Text = "-"
        '
        'MenuTournoiOptions
        '
        Me.MenuTournoiOptions.Index = 7
        Me.MenuTournoiOptions.MergeOrder = 31
        Me.MenuTournoiOptions.Text = "O&ptions"
        '
        'MenuTournoiAccesBase
        '
        Me.MenuTournoiAccesBase.Index = 8
        Me.MenuTournoiAccesBase.MergeOrder = 32
        Me.MenuTournoiAccesBase.Text = "&Accès à la Base"
        '
        'MenuTournoiTelechargerBase
        '
        Me.MenuTournoiTelechargerBase.Index = 9
        Me.MenuTournoiTelechargerBase.MergeOrder = 33
        Me.MenuTournoiTelechargerBase.Text = "&Télécharger la Base"
        '
        'MenuTournoiCreerBase
        '
        Me.MenuTournoiCreerBase.Index = 10
        Me.MenuTournoiCreerBase.MergeOrder = 40
        Me.MenuTournoiCreerBase.Text = "Créer &une base"
        '
        'MenuTournoiQuitter
        '
        Me.MenuTournoiQuitter.Index = 11
        Me.MenuTournoiQuitter.MergeOrder = 41
        Me.MenuTournoiQuitter.Text = "&Quitter"
        '
        'MenuTournoiLastFile
        '
        Me.MenuTournoiLastFile.Index = 12
        Me.MenuTournoiLastFile.MergeOrder = 50
        Me.MenuTournoiLastFile.Text = "-"
        '
        'MenuTournoiLastFile1
        '
        Me.MenuTournoiLastFile1.Index = 13
        Me.MenuTournoiLastFile1.MergeOrder = 51
        Me.MenuTournoiLastFile1.Text = ""
        '
        'MenuTournoiLastFile2
        '
        Me.MenuTournoiLastFile2.Index = 14
        Me.MenuTournoiLastFile2.MergeOrder = 52
        Me.MenuTournoiLastFile2.Text = ""
        '
        'MenuTournoiLastFile3
        '
        Me.MenuTournoiLastFile3.Index = 15
        Me.MenuTournoiLastFile3.MergeOrder = 53
        Me.MenuTournoiLastFile3.Text = ""
        '
        'MenuTournoiLastFile4
        '
        Me.MenuTournoiLastFile4.Index = 16
        Me.MenuTournoiLastFile4.MergeOrder = 54
        Me.MenuTournoiLastFile4.Text = ""
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuFenetreCascade, Me.MenuFenetreHorizontal, Me.MenuFenetreVertical})
        Me.MenuItem2.MergeOrder = 5
        Me.MenuItem2.Text = "&Fenêtres"
        '
        'MenuFenetreCascade
        '
        Me.MenuFenetreCascade.Index = 0
        Me.MenuFenetreCascade.MergeOrder = 1
        Me.MenuFenetreCascade.Text = "&Cascade"
        '
        'MenuFenetreHorizontal
        '
        Me.MenuFenetreHorizontal.Index = 1
        Me.MenuFenetreHorizontal.MergeOrder = 2
        Me.MenuFenetreHorizontal.Text = "&Horizontal"
        '
        'MenuFenetreVertical
        '
        Me.MenuFenetreVertical.Index = 2
        Me.MenuFenetreVertical.MergeOrder = 3
        Me.MenuFenetreVertical.Text = "&Vertical"
        '
        'MenuAide
        '
        Me.MenuAide.Index = 2
        Me.MenuAide.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuAideSommaire, Me.MenuAideAPropos})
        Me.MenuAide.MergeOrder = 6
        Me.MenuAide.Text = "&?"
        '
        'MenuAideSommaire
        '
        Me.MenuAideSommaire.Index = 0
        Me.MenuAideSommaire.MergeOrder = 1
        Me.MenuAideSommaire.Text = "&Aide"
        '
        'MenuAideAPropos
        '
        Me.MenuAideAPropos.Index = 1
        Me.MenuAideAPropos.MergeOrder = 2
        Me.MenuAideAPropos.Text = "A &Propos"
        '
        'ListImages
        '
        Me.ListImages.ImageSize = New System.Drawing.Size(16, 16)
        Me.ListImages.ImageStream = CType(resources.GetObject("ListImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ListImages.TransparentColor = System.Drawing.Color.Transparent
        '
        'BarrOutil
        '
        Me.BarrOutil.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.BtOuvrir, Me.BtNouveau, Me.BtSeparator1, Me.BtListe, Me.BtGrille, Me.BtClassement, Me.BtPairingsTable, Me.BtPairingsAlpha, Me.BtStats, Me.BtSeparator2, Me.BtBaseJoueurs, Me.BtJoueurModifier, Me.BtJoueurCreer, Me.BtSeparator3, Me.BtApparier, Me.BtHelp, Me.BtSeparator4, Me.BtFtpAutomatique, Me.BtSeparator5, Me.BtExplications, Me.BtSeparator6, Me.BtDbConnect})
        Me.BarrOutil.ButtonSize = New System.Drawing.Size(16, 16)
        Me.BarrOutil.DropDownArrows = True
        Me.BarrOutil.ImageList = Me.ListImages
        Me.BarrOutil.Location = New System.Drawing.Point(0, 0)
        Me.BarrOutil.Name = "BarrOutil"
        Me.BarrOutil.ShowToolTips = True
        Me.BarrOutil.Size = New System.Drawing.Size(776, 28)
        Me.BarrOutil.TabIndex = 3
        '
        'BtOuvrir
        '
        Me.BtOuvrir.ImageIndex = 0
        Me.BtOuvrir.ToolTipText = "Ouvrir un Tournoi"
        '
        'BtNouveau
        '
        Me.BtNouveau.ImageIndex = 1
        Me.BtNouveau.ToolTipText = "Nouveau Tournoi"
        '
        'BtSeparator1
        '
        Me.BtSeparator1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'BtListe
        '
        Me.BtListe.ImageIndex = 2
        Me.BtListe.ToolTipText = "Liste des participants"
        '
        'BtGrille
        '
        Me.BtGrille.ImageIndex = 3
        Me.BtGrille.ToolTipText = "Grille américaine"
        '
        'BtClassement
        '
        Me.BtClassement.ImageIndex = 4
        Me.BtClassement.ToolTipText = "Classement"
        '
        'BtPairingsTable
        '
        Me.BtPairingsTable.ImageIndex = 5
        Me.BtPairingsTable.ToolTipText = "Appariements par Table"
        '
        'BtPairingsAlpha
        '
        Me.BtPairingsAlpha.ImageIndex = 6
        Me.BtPairingsAlpha.ToolTipText = "Appariements Alphabétiques"
        '
        'BtStats
        '
        Me.BtStats.ImageIndex = 7
        Me.BtStats.ToolTipText = "Statistiques"
        '
        'BtSeparator2
        '
        Me.BtSeparator2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'BtBaseJoueurs
        '
        Me.BtBaseJoueurs.ImageIndex = 8
        Me.BtBaseJoueurs.ToolTipText = "Base des Joueurs"
        '
        'BtJoueurModifier
        '
        Me.BtJoueurModifier.ImageIndex = 9
        Me.BtJoueurModifier.ToolTipText = "Editer la fiche du Joueur"
        '
        'BtJoueurCreer
        '
        Me.BtJoueurCreer.ImageIndex = 10
        Me.BtJoueurCreer.ToolTipText = "Nouveau Joueur"
        '
        'BtSeparator3
        '
        Me.BtSeparator3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'BtApparier
        '
        Me.BtApparier.ImageIndex = 11
        Me.BtApparier.ToolTipText = "Apparier la Ronde"
        '
        'BtHelp
        '
        Me.BtHelp.ImageIndex = 12
        Me.BtHelp.ToolTipText = "Aide"
        '
        'BtSeparator4
        '
        Me.BtSeparator4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'BtFtpAutomatique
        '
        Me.BtFtpAutomatique.ImageIndex = 13
        Me.BtFtpAutomatique.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.BtFtpAutomatique.ToolTipText = "Transfert Automatique"
        '
        'BtSeparator5
        '
        Me.BtSeparator5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'BtExplications
        '
        Me.BtExplications.ImageIndex = 14
        Me.BtExplications.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.BtExplications.ToolTipText = "Explications des appariements"
        '
        'BtSeparator6
        '
        Me.BtSeparator6.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'BtDbConnect
        '
        Me.BtDbConnect.DropDownMenu = Me.MenuCtxConnect
        Me.BtDbConnect.ImageIndex = 16
        Me.BtDbConnect.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        '
        'MenuCtxConnect
        '
        Me.MenuCtxConnect.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuCtxConnectLocal, Me.MenuCtxConnectNet})
        '
        'MenuCtxConnectLocal
        '
        Me.MenuCtxConnectLocal.Index = 0
        Me.MenuCtxConnectLocal.RadioCheck = True
        Me.MenuCtxConnectLocal.Text = "Base Locale"
        '
        'MenuCtxConnectNet
        '
        Me.MenuCtxConnectNet.Index = 1
        Me.MenuCtxConnectNet.RadioCheck = True
        Me.MenuCtxConnectNet.Text = "Net Base"
        '
        'ListFederation
        '
        Me.ListFederation.ImageSize = New System.Drawing.Size(24, 16)
        Me.ListFederation.ImageStream = CType(resources.GetObject("ListFederation.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ListFederation.TransparentColor = System.Drawing.Color.Transparent
        '
        'MenuCtxTri
        '
        Me.MenuCtxTri.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuCtxTriAlpha, Me.MenuCtxTriElo, Me.MenuCtxTriInscription, Me.MenuCtxTriClassement, Me.MenuCtxTriAppariement, Me.MenuCtxTriFederation, Me.MenuCtxTriLigue})
        '
        'MenuCtxTriAlpha
        '
        Me.MenuCtxTriAlpha.Index = 0
        Me.MenuCtxTriAlpha.Text = "&Alphabétique"
        '
        'MenuCtxTriElo
        '
        Me.MenuCtxTriElo.Index = 1
        Me.MenuCtxTriElo.Text = "&Elo"
        '
        'MenuCtxTriInscription
        '
        Me.MenuCtxTriInscription.Index = 2
        Me.MenuCtxTriInscription.Text = "N° &Inscription"
        '
        'MenuCtxTriClassement
        '
        Me.MenuCtxTriClassement.Index = 3
        Me.MenuCtxTriClassement.Text = "&Classement"
        '
        'MenuCtxTriAppariement
        '
        Me.MenuCtxTriAppariement.Index = 4
        Me.MenuCtxTriAppariement.Text = "&N° Appariement"
        '
        'MenuCtxTriFederation
        '
        Me.MenuCtxTriFederation.Index = 5
        Me.MenuCtxTriFederation.Text = "&Fédération"
        '
        'MenuCtxTriLigue
        '
        Me.MenuCtxTriLigue.Index = 6
        Me.MenuCtxTriLigue.Text = "&Ligue"
        '
        'ListIcones
        '
        Me.ListIcones.ImageSize = New System.Drawing.Size(32, 32)
        Me.ListIcones.ImageStream = CType(resources.GetObject("ListIcones.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ListIcones.TransparentColor = System.Drawing.Color.Transparent
        '
        'ListDragDrop
        '
        Me.ListDragDrop.ImageSize = New System.Drawing.Size(16, 16)
        Me.ListDragDrop.ImageStream = CType(resources.GetObject("ListDragDrop.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ListDragDrop.TransparentColor = System.Drawing.Color.Transparent
        '
        'Helper
        '
        Me.Helper.HelpNamespace = "Papi.chm"
        '
        'FTPTimer
        '
        Me.FTPTimer.Interval = 10000
        '
        'Principal
        '
        Me.AllowDrop = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(776, 497)
        Me.Controls.Add(Me.BarrOutil)
        Me.Controls.Add(Me.BarrEtat)
        Me.Helper.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TableOfContents)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.Menu = Me.MenuMain
        Me.Name = "Principal"
        Me.Helper.SetShowHelp(Me, True)
        Me.Text = "Form1"
        CType(Me.PanelDataBase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelJoueurCopie, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelDataNoConnect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelDataLocalConnect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelDataNetConnect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelJrCopieIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelProgress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelPays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelFRA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelSUI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelITA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MenuMain As System.Windows.Forms.MainMenu
    Friend WithEvents MenuTournoi As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiNouveauTournoi As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiNouveauFestival As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiOuvrir As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiBaseJoueurs As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiBaseClubs As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiOptions As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiAccesBase As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiTelechargerBase As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiQuitter As System.Windows.Forms.MenuItem
    Friend WithEvents ListImages As System.Windows.Forms.ImageList
    Friend WithEvents BarrOutil As System.Windows.Forms.ToolBar
    Friend WithEvents BtOuvrir As System.Windows.Forms.ToolBarButton
    Friend WithEvents BtNouveau As System.Windows.Forms.ToolBarButton
    Friend WithEvents BtSeparator1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents BtListe As System.Windows.Forms.ToolBarButton
    Friend WithEvents BtGrille As System.Windows.Forms.ToolBarButton
    Friend WithEvents BtClassement As System.Windows.Forms.ToolBarButton
    Friend WithEvents BtPairingsTable As System.Windows.Forms.ToolBarButton
    Friend WithEvents BtPairingsAlpha As System.Windows.Forms.ToolBarButton
    Friend WithEvents BtStats As System.Windows.Forms.ToolBarButton
    Friend WithEvents BtSeparator2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents BtBaseJoueurs As System.Windows.Forms.ToolBarButton
    Friend WithEvents BtJoueurModifier As System.Windows.Forms.ToolBarButton
    Friend WithEvents BtJoueurCreer As System.Windows.Forms.ToolBarButton
    Friend WithEvents BtSeparator3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents BtApparier As System.Windows.Forms.ToolBarButton
    Friend WithEvents BtHelp As System.Windows.Forms.ToolBarButton
    Friend WithEvents BtSeparator4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents BtFtpAutomatique As System.Windows.Forms.ToolBarButton
    Friend WithEvents BtExplications As System.Windows.Forms.ToolBarButton
    Friend WithEvents BtSeparator5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuCtxConnect As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuCtxConnectLocal As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxConnectNet As System.Windows.Forms.MenuItem
    Public WithEvents BarrEtat As System.Windows.Forms.StatusBar
    Friend WithEvents FileOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents MenuTournoiLastFile1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiLastFile2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuAideAPropos As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiLastFile3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiLastFile4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuAide As System.Windows.Forms.MenuItem
    Friend WithEvents MenuAideSommaire As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFenetreCascade As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFenetreHorizontal As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFenetreVertical As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiLastFile As System.Windows.Forms.MenuItem
    Friend WithEvents ListFederation As System.Windows.Forms.ImageList
    Friend WithEvents PanelDataBase As System.Windows.Forms.StatusBarPanel
    Friend WithEvents PanelJoueurCopie As System.Windows.Forms.StatusBarPanel
    Friend WithEvents PanelDataNoConnect As System.Windows.Forms.StatusBarPanel
    Friend WithEvents PanelDataLocalConnect As System.Windows.Forms.StatusBarPanel
    Friend WithEvents PanelDataNetConnect As System.Windows.Forms.StatusBarPanel
    Friend WithEvents PanelJrCopieIcon As System.Windows.Forms.StatusBarPanel
    Friend WithEvents MenuCtxTri As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuCtxTriAlpha As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxTriElo As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxTriInscription As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxTriClassement As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxTriAppariement As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxTriFederation As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxTriLigue As System.Windows.Forms.MenuItem
    Friend WithEvents ListIcones As System.Windows.Forms.ImageList
    Friend WithEvents ListDragDrop As System.Windows.Forms.ImageList
    Friend WithEvents PanelInfo As System.Windows.Forms.StatusBarPanel
    Friend WithEvents PanelProgress As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents Helper As System.Windows.Forms.HelpProvider
    Friend WithEvents BtSeparator6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents BtDbConnect As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuTournoiCreerBase As System.Windows.Forms.MenuItem
    Friend WithEvents PanelPays As System.Windows.Forms.StatusBarPanel
    Private WithEvents PanelFRA As System.Windows.Forms.StatusBarPanel
    Friend WithEvents PanelSUI As System.Windows.Forms.StatusBarPanel
    Friend WithEvents PanelITA As System.Windows.Forms.StatusBarPanel
    Friend WithEvents FTPTimer As System.Windows.Forms.Timer
End Class
