Partial Public Class ZFormPapi
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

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
    Friend WithEvents BtExplications As System.Windows.Forms.ToolBarButton
    Friend WithEvents BtSeparator5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuCtxConnect As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuCtxConnectLocal As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxConnectNet As System.Windows.Forms.MenuItem
    Public WithEvents BarrEtat As System.Windows.Forms.StatusBar
    Friend WithEvents FileOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents MenuTournoiLastFile1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiLastFile2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiLastFile3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiLastFile4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuAide As System.Windows.Forms.MenuItem
    Friend WithEvents MenuAideSommaire As System.Windows.Forms.MenuItem
    Friend WithEvents MenuAideAPropos As System.Windows.Forms.MenuItem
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
    Friend WithEvents PanelPays As System.Windows.Forms.StatusBarPanel
    Private WithEvents PanelFRA As System.Windows.Forms.StatusBarPanel
    Friend WithEvents PanelSUI As System.Windows.Forms.StatusBarPanel
    Friend WithEvents PanelITA As System.Windows.Forms.StatusBarPanel
    Friend WithEvents FTPTimer As System.Windows.Forms.Timer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ZFormPapi))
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
        Me.MenuMain = New System.Windows.Forms.MainMenu(Me.components)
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
        Me.PanelDataBase.Name = "PanelDataBase"
        Me.PanelDataBase.Width = 180
        '
        'PanelJoueurCopie
        '
        Me.PanelJoueurCopie.Name = "PanelJoueurCopie"
        Me.PanelJoueurCopie.Width = 150
        '
        'PanelInfo
        '
        Me.PanelInfo.Name = "PanelInfo"
        Me.PanelInfo.Width = 170
        '
        'PanelDataNoConnect
        '
        Me.PanelDataNoConnect.Icon = CType(resources.GetObject("PanelDataNoConnect.Icon"), System.Drawing.Icon)
        Me.PanelDataNoConnect.MinWidth = 0
        Me.PanelDataNoConnect.Name = "PanelDataNoConnect"
        Me.PanelDataNoConnect.Width = 0
        '
        'PanelDataLocalConnect
        '
        Me.PanelDataLocalConnect.Icon = CType(resources.GetObject("PanelDataLocalConnect.Icon"), System.Drawing.Icon)
        Me.PanelDataLocalConnect.MinWidth = 0
        Me.PanelDataLocalConnect.Name = "PanelDataLocalConnect"
        Me.PanelDataLocalConnect.Width = 0
        '
        'PanelDataNetConnect
        '
        Me.PanelDataNetConnect.Icon = CType(resources.GetObject("PanelDataNetConnect.Icon"), System.Drawing.Icon)
        Me.PanelDataNetConnect.MinWidth = 0
        Me.PanelDataNetConnect.Name = "PanelDataNetConnect"
        Me.PanelDataNetConnect.Width = 0
        '
        'PanelJrCopieIcon
        '
        Me.PanelJrCopieIcon.Icon = CType(resources.GetObject("PanelJrCopieIcon.Icon"), System.Drawing.Icon)
        Me.PanelJrCopieIcon.MinWidth = 0
        Me.PanelJrCopieIcon.Name = "PanelJrCopieIcon"
        Me.PanelJrCopieIcon.Width = 0
        '
        'PanelProgress
        '
        Me.PanelProgress.Name = "PanelProgress"
        Me.PanelProgress.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
        Me.PanelProgress.Width = 120
        '
        'PanelPays
        '
        Me.PanelPays.Name = "PanelPays"
        Me.PanelPays.Width = 30
        '
        'PanelFRA
        '
        Me.PanelFRA.Icon = CType(resources.GetObject("PanelFRA.Icon"), System.Drawing.Icon)
        Me.PanelFRA.MinWidth = 0
        Me.PanelFRA.Name = "PanelFRA"
        Me.PanelFRA.Width = 0
        '
        'PanelSUI
        '
        Me.PanelSUI.Icon = CType(resources.GetObject("PanelSUI.Icon"), System.Drawing.Icon)
        Me.PanelSUI.MinWidth = 0
        Me.PanelSUI.Name = "PanelSUI"
        Me.PanelSUI.Width = 0
        '
        'PanelITA
        '
        Me.PanelITA.Icon = CType(resources.GetObject("PanelITA.Icon"), System.Drawing.Icon)
        Me.PanelITA.MinWidth = 0
        Me.PanelITA.Name = "PanelITA"
        Me.PanelITA.Width = 0
        '
        'MenuMain
        '
        Me.MenuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuTournoi, Me.MenuItem2, Me.MenuAide})
        '
        'MenuTournoi
        '
        Me.MenuTournoi.Index = 0
        Me.MenuTournoi.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuTournoiNouveauTournoi, Me.MenuTournoiNouveauFestival, Me.MenuTournoiOuvrir, Me.MenuItem4, Me.MenuTournoiBaseJoueurs, Me.MenuTournoiBaseClubs, Me.MenuItem8, Me.MenuTournoiOptions, Me.MenuTournoiAccesBase, Me.MenuTournoiQuitter, Me.MenuTournoiLastFile, Me.MenuTournoiLastFile1, Me.MenuTournoiLastFile2, Me.MenuTournoiLastFile3, Me.MenuTournoiLastFile4})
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
        'MenuTournoiQuitter
        '
        Me.MenuTournoiQuitter.Index = 9
        Me.MenuTournoiQuitter.MergeOrder = 41
        Me.MenuTournoiQuitter.Text = "&Quitter"
        '
        'MenuTournoiLastFile
        '
        Me.MenuTournoiLastFile.Index = 10
        Me.MenuTournoiLastFile.MergeOrder = 50
        Me.MenuTournoiLastFile.Text = "-"
        '
        'MenuTournoiLastFile1
        '
        Me.MenuTournoiLastFile1.Index = 11
        Me.MenuTournoiLastFile1.MergeOrder = 51
        Me.MenuTournoiLastFile1.Text = ""
        '
        'MenuTournoiLastFile2
        '
        Me.MenuTournoiLastFile2.Index = 12
        Me.MenuTournoiLastFile2.MergeOrder = 52
        Me.MenuTournoiLastFile2.Text = ""
        '
        'MenuTournoiLastFile3
        '
        Me.MenuTournoiLastFile3.Index = 13
        Me.MenuTournoiLastFile3.MergeOrder = 53
        Me.MenuTournoiLastFile3.Text = ""
        '
        'MenuTournoiLastFile4
        '
        Me.MenuTournoiLastFile4.Index = 14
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
        Me.ListImages.ImageStream = CType(resources.GetObject("ListImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ListImages.TransparentColor = System.Drawing.Color.Transparent
        Me.ListImages.Images.SetKeyName(0, "")
        Me.ListImages.Images.SetKeyName(1, "")
        Me.ListImages.Images.SetKeyName(2, "")
        Me.ListImages.Images.SetKeyName(3, "")
        Me.ListImages.Images.SetKeyName(4, "")
        Me.ListImages.Images.SetKeyName(5, "")
        Me.ListImages.Images.SetKeyName(6, "")
        Me.ListImages.Images.SetKeyName(7, "")
        Me.ListImages.Images.SetKeyName(8, "")
        Me.ListImages.Images.SetKeyName(9, "")
        Me.ListImages.Images.SetKeyName(10, "")
        Me.ListImages.Images.SetKeyName(11, "")
        Me.ListImages.Images.SetKeyName(12, "")
        Me.ListImages.Images.SetKeyName(13, "")
        Me.ListImages.Images.SetKeyName(14, "")
        Me.ListImages.Images.SetKeyName(15, "")
        Me.ListImages.Images.SetKeyName(16, "")
        Me.ListImages.Images.SetKeyName(17, "")
        '
        'BarrOutil
        '
        Me.BarrOutil.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.BtOuvrir, Me.BtNouveau, Me.BtSeparator1, Me.BtListe, Me.BtGrille, Me.BtClassement, Me.BtPairingsTable, Me.BtPairingsAlpha, Me.BtStats, Me.BtSeparator2, Me.BtBaseJoueurs, Me.BtJoueurModifier, Me.BtJoueurCreer, Me.BtSeparator3, Me.BtApparier, Me.BtHelp, Me.BtSeparator5, Me.BtExplications, Me.BtSeparator6, Me.BtDbConnect})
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
        Me.BtOuvrir.Name = "BtOuvrir"
        Me.BtOuvrir.ToolTipText = "Ouvrir un Tournoi"
        '
        'BtNouveau
        '
        Me.BtNouveau.ImageIndex = 1
        Me.BtNouveau.Name = "BtNouveau"
        Me.BtNouveau.ToolTipText = "Nouveau Tournoi"
        '
        'BtSeparator1
        '
        Me.BtSeparator1.Name = "BtSeparator1"
        Me.BtSeparator1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'BtListe
        '
        Me.BtListe.ImageIndex = 2
        Me.BtListe.Name = "BtListe"
        Me.BtListe.ToolTipText = "Liste des participants"
        '
        'BtGrille
        '
        Me.BtGrille.ImageIndex = 3
        Me.BtGrille.Name = "BtGrille"
        Me.BtGrille.ToolTipText = "Grille américaine"
        '
        'BtClassement
        '
        Me.BtClassement.ImageIndex = 4
        Me.BtClassement.Name = "BtClassement"
        Me.BtClassement.ToolTipText = "Classement"
        '
        'BtPairingsTable
        '
        Me.BtPairingsTable.ImageIndex = 5
        Me.BtPairingsTable.Name = "BtPairingsTable"
        Me.BtPairingsTable.ToolTipText = "Appariements par Table"
        '
        'BtPairingsAlpha
        '
        Me.BtPairingsAlpha.ImageIndex = 6
        Me.BtPairingsAlpha.Name = "BtPairingsAlpha"
        Me.BtPairingsAlpha.ToolTipText = "Appariements Alphabétiques"
        '
        'BtStats
        '
        Me.BtStats.ImageIndex = 7
        Me.BtStats.Name = "BtStats"
        Me.BtStats.ToolTipText = "Statistiques"
        '
        'BtSeparator2
        '
        Me.BtSeparator2.Name = "BtSeparator2"
        Me.BtSeparator2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'BtBaseJoueurs
        '
        Me.BtBaseJoueurs.ImageIndex = 8
        Me.BtBaseJoueurs.Name = "BtBaseJoueurs"
        Me.BtBaseJoueurs.ToolTipText = "Base des Joueurs"
        '
        'BtJoueurModifier
        '
        Me.BtJoueurModifier.ImageIndex = 9
        Me.BtJoueurModifier.Name = "BtJoueurModifier"
        Me.BtJoueurModifier.ToolTipText = "Editer la fiche du Joueur"
        '
        'BtJoueurCreer
        '
        Me.BtJoueurCreer.ImageIndex = 10
        Me.BtJoueurCreer.Name = "BtJoueurCreer"
        Me.BtJoueurCreer.ToolTipText = "Nouveau Joueur"
        '
        'BtSeparator3
        '
        Me.BtSeparator3.Name = "BtSeparator3"
        Me.BtSeparator3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'BtApparier
        '
        Me.BtApparier.ImageIndex = 11
        Me.BtApparier.Name = "BtApparier"
        Me.BtApparier.ToolTipText = "Apparier la Ronde"
        '
        'BtHelp
        '
        Me.BtHelp.ImageIndex = 12
        Me.BtHelp.Name = "BtHelp"
        Me.BtHelp.ToolTipText = "Aide"
        '
        'BtSeparator5
        '
        Me.BtSeparator5.Name = "BtSeparator5"
        Me.BtSeparator5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'BtExplications
        '
        Me.BtExplications.ImageIndex = 14
        Me.BtExplications.Name = "BtExplications"
        Me.BtExplications.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.BtExplications.ToolTipText = "Explications des appariements"
        '
        'BtSeparator6
        '
        Me.BtSeparator6.Name = "BtSeparator6"
        Me.BtSeparator6.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'BtDbConnect
        '
        Me.BtDbConnect.DropDownMenu = Me.MenuCtxConnect
        Me.BtDbConnect.ImageIndex = 16
        Me.BtDbConnect.Name = "BtDbConnect"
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
        Me.ListFederation.ImageStream = CType(resources.GetObject("ListFederation.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ListFederation.TransparentColor = System.Drawing.Color.Transparent
        Me.ListFederation.Images.SetKeyName(0, "FID")
        Me.ListFederation.Images.SetKeyName(1, "AFG")
        Me.ListFederation.Images.SetKeyName(2, "ALB")
        Me.ListFederation.Images.SetKeyName(3, "ALG")
        Me.ListFederation.Images.SetKeyName(4, "GER")
        Me.ListFederation.Images.SetKeyName(5, "AND")
        Me.ListFederation.Images.SetKeyName(6, "ENG")
        Me.ListFederation.Images.SetKeyName(7, "ANG")
        Me.ListFederation.Images.SetKeyName(8, "ANT")
        Me.ListFederation.Images.SetKeyName(9, "AHO")
        Me.ListFederation.Images.SetKeyName(10, "KSA")
        Me.ListFederation.Images.SetKeyName(11, "ARG")
        Me.ListFederation.Images.SetKeyName(12, "ARM")
        Me.ListFederation.Images.SetKeyName(13, "ARU")
        Me.ListFederation.Images.SetKeyName(14, "AUS")
        Me.ListFederation.Images.SetKeyName(15, "AUT")
        Me.ListFederation.Images.SetKeyName(16, "AZE")
        Me.ListFederation.Images.SetKeyName(17, "BAH")
        Me.ListFederation.Images.SetKeyName(18, "BRN")
        Me.ListFederation.Images.SetKeyName(19, "BAN")
        Me.ListFederation.Images.SetKeyName(20, "BAR")
        Me.ListFederation.Images.SetKeyName(21, "BEL")
        Me.ListFederation.Images.SetKeyName(22, "BIZ")
        Me.ListFederation.Images.SetKeyName(23, "BEN")
        Me.ListFederation.Images.SetKeyName(24, "BER")
        Me.ListFederation.Images.SetKeyName(25, "BHU")
        Me.ListFederation.Images.SetKeyName(26, "BLR")
        Me.ListFederation.Images.SetKeyName(27, "BOL")
        Me.ListFederation.Images.SetKeyName(28, "BIH")
        Me.ListFederation.Images.SetKeyName(29, "BOT")
        Me.ListFederation.Images.SetKeyName(30, "BRA")
        Me.ListFederation.Images.SetKeyName(31, "BRU")
        Me.ListFederation.Images.SetKeyName(32, "BUL")
        Me.ListFederation.Images.SetKeyName(33, "BUR")
        Me.ListFederation.Images.SetKeyName(34, "BDI")
        Me.ListFederation.Images.SetKeyName(35, "CAM")
        Me.ListFederation.Images.SetKeyName(36, "CMR")
        Me.ListFederation.Images.SetKeyName(37, "CAN")
        Me.ListFederation.Images.SetKeyName(38, "CPV")
        Me.ListFederation.Images.SetKeyName(39, "CHI")
        Me.ListFederation.Images.SetKeyName(40, "CHN")
        Me.ListFederation.Images.SetKeyName(41, "CYP")
        Me.ListFederation.Images.SetKeyName(42, "COL")
        Me.ListFederation.Images.SetKeyName(43, "COM")
        Me.ListFederation.Images.SetKeyName(44, "PKR")
        Me.ListFederation.Images.SetKeyName(45, "KOR")
        Me.ListFederation.Images.SetKeyName(46, "CRC")
        Me.ListFederation.Images.SetKeyName(47, "CIV")
        Me.ListFederation.Images.SetKeyName(48, "CRO")
        Me.ListFederation.Images.SetKeyName(49, "CUB")
        Me.ListFederation.Images.SetKeyName(50, "DEN")
        Me.ListFederation.Images.SetKeyName(51, "DJI")
        Me.ListFederation.Images.SetKeyName(52, "DMA")
        Me.ListFederation.Images.SetKeyName(53, "SCO")
        Me.ListFederation.Images.SetKeyName(54, "EGY")
        Me.ListFederation.Images.SetKeyName(55, "UAE")
        Me.ListFederation.Images.SetKeyName(56, "ECU")
        Me.ListFederation.Images.SetKeyName(57, "ERI")
        Me.ListFederation.Images.SetKeyName(58, "ESP")
        Me.ListFederation.Images.SetKeyName(59, "EST")
        Me.ListFederation.Images.SetKeyName(60, "USA")
        Me.ListFederation.Images.SetKeyName(61, "ETH")
        Me.ListFederation.Images.SetKeyName(62, "EUR")
        Me.ListFederation.Images.SetKeyName(63, "FIN")
        Me.ListFederation.Images.SetKeyName(64, "FRA")
        Me.ListFederation.Images.SetKeyName(65, "GAB")
        Me.ListFederation.Images.SetKeyName(66, "GAM")
        Me.ListFederation.Images.SetKeyName(67, "GEO")
        Me.ListFederation.Images.SetKeyName(68, "GHA")
        Me.ListFederation.Images.SetKeyName(69, "GRE")
        Me.ListFederation.Images.SetKeyName(70, "GRN")
        Me.ListFederation.Images.SetKeyName(71, "GUM")
        Me.ListFederation.Images.SetKeyName(72, "GUA")
        Me.ListFederation.Images.SetKeyName(73, "GCI")
        Me.ListFederation.Images.SetKeyName(74, "GUI")
        Me.ListFederation.Images.SetKeyName(75, "GBS")
        Me.ListFederation.Images.SetKeyName(76, "GEQ")
        Me.ListFederation.Images.SetKeyName(77, "GUY")
        Me.ListFederation.Images.SetKeyName(78, "HAI")
        Me.ListFederation.Images.SetKeyName(79, "HON")
        Me.ListFederation.Images.SetKeyName(80, "HKG")
        Me.ListFederation.Images.SetKeyName(81, "HUN")
        Me.ListFederation.Images.SetKeyName(82, "MRI")
        Me.ListFederation.Images.SetKeyName(83, "CAY")
        Me.ListFederation.Images.SetKeyName(84, "COK")
        Me.ListFederation.Images.SetKeyName(85, "FAI")
        Me.ListFederation.Images.SetKeyName(86, "FIJ")
        Me.ListFederation.Images.SetKeyName(87, "MHL")
        Me.ListFederation.Images.SetKeyName(88, "SOL")
        Me.ListFederation.Images.SetKeyName(89, "ISV")
        Me.ListFederation.Images.SetKeyName(90, "IVB")
        Me.ListFederation.Images.SetKeyName(91, "IND")
        Me.ListFederation.Images.SetKeyName(92, "INA")
        Me.ListFederation.Images.SetKeyName(93, "IRQ")
        Me.ListFederation.Images.SetKeyName(94, "IRI")
        Me.ListFederation.Images.SetKeyName(95, "IRL")
        Me.ListFederation.Images.SetKeyName(96, "ISL")
        Me.ListFederation.Images.SetKeyName(97, "ISR")
        Me.ListFederation.Images.SetKeyName(98, "ITA")
        Me.ListFederation.Images.SetKeyName(99, "JAM")
        Me.ListFederation.Images.SetKeyName(100, "JPN")
        Me.ListFederation.Images.SetKeyName(101, "JCI")
        Me.ListFederation.Images.SetKeyName(102, "JOR")
        Me.ListFederation.Images.SetKeyName(103, "KAZ")
        Me.ListFederation.Images.SetKeyName(104, "KEN")
        Me.ListFederation.Images.SetKeyName(105, "KGZ")
        Me.ListFederation.Images.SetKeyName(106, "KIR")
        Me.ListFederation.Images.SetKeyName(107, "KOS")
        Me.ListFederation.Images.SetKeyName(108, "KUW")
        Me.ListFederation.Images.SetKeyName(109, "LAO")
        Me.ListFederation.Images.SetKeyName(110, "ESA")
        Me.ListFederation.Images.SetKeyName(111, "LES")
        Me.ListFederation.Images.SetKeyName(112, "LAT")
        Me.ListFederation.Images.SetKeyName(113, "LBN")
        Me.ListFederation.Images.SetKeyName(114, "LBR")
        Me.ListFederation.Images.SetKeyName(115, "LBA")
        Me.ListFederation.Images.SetKeyName(116, "LIE")
        Me.ListFederation.Images.SetKeyName(117, "LTU")
        Me.ListFederation.Images.SetKeyName(118, "LUX")
        Me.ListFederation.Images.SetKeyName(119, "MAC")
        Me.ListFederation.Images.SetKeyName(120, "MKD")
        Me.ListFederation.Images.SetKeyName(121, "MAD")
        Me.ListFederation.Images.SetKeyName(122, "MAS")
        Me.ListFederation.Images.SetKeyName(123, "MAW")
        Me.ListFederation.Images.SetKeyName(124, "MDV")
        Me.ListFederation.Images.SetKeyName(125, "MLI")
        Me.ListFederation.Images.SetKeyName(126, "MLT")
        Me.ListFederation.Images.SetKeyName(127, "MAR")
        Me.ListFederation.Images.SetKeyName(128, "MTN")
        Me.ListFederation.Images.SetKeyName(129, "MEX")
        Me.ListFederation.Images.SetKeyName(130, "FSM")
        Me.ListFederation.Images.SetKeyName(131, "MDA")
        Me.ListFederation.Images.SetKeyName(132, "MNC")
        Me.ListFederation.Images.SetKeyName(133, "MGL")
        Me.ListFederation.Images.SetKeyName(134, "MNE")
        Me.ListFederation.Images.SetKeyName(135, "MOZ")
        Me.ListFederation.Images.SetKeyName(136, "MYA")
        Me.ListFederation.Images.SetKeyName(137, "NAM")
        Me.ListFederation.Images.SetKeyName(138, "NRU")
        Me.ListFederation.Images.SetKeyName(139, "NEP")
        Me.ListFederation.Images.SetKeyName(140, "NCA")
        Me.ListFederation.Images.SetKeyName(141, "NIG")
        Me.ListFederation.Images.SetKeyName(142, "NGR")
        Me.ListFederation.Images.SetKeyName(143, "NOR")
        Me.ListFederation.Images.SetKeyName(144, "NZL")
        Me.ListFederation.Images.SetKeyName(145, "OMA")
        Me.ListFederation.Images.SetKeyName(146, "UGA")
        Me.ListFederation.Images.SetKeyName(147, "UZB")
        Me.ListFederation.Images.SetKeyName(148, "PAK")
        Me.ListFederation.Images.SetKeyName(149, "PLW")
        Me.ListFederation.Images.SetKeyName(150, "PLE")
        Me.ListFederation.Images.SetKeyName(151, "PAN")
        Me.ListFederation.Images.SetKeyName(152, "PNG")
        Me.ListFederation.Images.SetKeyName(153, "PAR")
        Me.ListFederation.Images.SetKeyName(154, "WLS")
        Me.ListFederation.Images.SetKeyName(155, "NED")
        Me.ListFederation.Images.SetKeyName(156, "PER")
        Me.ListFederation.Images.SetKeyName(157, "PHI")
        Me.ListFederation.Images.SetKeyName(158, "POL")
        Me.ListFederation.Images.SetKeyName(159, "PUR")
        Me.ListFederation.Images.SetKeyName(160, "POR")
        Me.ListFederation.Images.SetKeyName(161, "QAT")
        Me.ListFederation.Images.SetKeyName(162, "CAR")
        Me.ListFederation.Images.SetKeyName(163, "COD")
        Me.ListFederation.Images.SetKeyName(164, "DOM")
        Me.ListFederation.Images.SetKeyName(165, "CGO")
        Me.ListFederation.Images.SetKeyName(166, "RSA")
        Me.ListFederation.Images.SetKeyName(167, "CZE")
        Me.ListFederation.Images.SetKeyName(168, "ROU")
        Me.ListFederation.Images.SetKeyName(169, "RUS")
        Me.ListFederation.Images.SetKeyName(170, "RWA")
        Me.ListFederation.Images.SetKeyName(171, "LCA")
        Me.ListFederation.Images.SetKeyName(172, "SKN")
        Me.ListFederation.Images.SetKeyName(173, "SMR")
        Me.ListFederation.Images.SetKeyName(174, "VIN")
        Me.ListFederation.Images.SetKeyName(175, "SAM")
        Me.ListFederation.Images.SetKeyName(176, "ASA")
        Me.ListFederation.Images.SetKeyName(177, "STP")
        Me.ListFederation.Images.SetKeyName(178, "SEN")
        Me.ListFederation.Images.SetKeyName(179, "SRB")
        Me.ListFederation.Images.SetKeyName(180, "SEY")
        Me.ListFederation.Images.SetKeyName(181, "SLE")
        Me.ListFederation.Images.SetKeyName(182, "SIN")
        Me.ListFederation.Images.SetKeyName(183, "SVK")
        Me.ListFederation.Images.SetKeyName(184, "SLO")
        Me.ListFederation.Images.SetKeyName(185, "SOM")
        Me.ListFederation.Images.SetKeyName(186, "SUD")
        Me.ListFederation.Images.SetKeyName(187, "SRI")
        Me.ListFederation.Images.SetKeyName(188, "SWE")
        Me.ListFederation.Images.SetKeyName(189, "SUI")
        Me.ListFederation.Images.SetKeyName(190, "SUR")
        Me.ListFederation.Images.SetKeyName(191, "SWZ")
        Me.ListFederation.Images.SetKeyName(192, "SYR")
        Me.ListFederation.Images.SetKeyName(193, "TJK")
        Me.ListFederation.Images.SetKeyName(194, "TPE")
        Me.ListFederation.Images.SetKeyName(195, "TAN")
        Me.ListFederation.Images.SetKeyName(196, "CHA")
        Me.ListFederation.Images.SetKeyName(197, "THA")
        Me.ListFederation.Images.SetKeyName(198, "TLS")
        Me.ListFederation.Images.SetKeyName(199, "TOG")
        Me.ListFederation.Images.SetKeyName(200, "TGA")
        Me.ListFederation.Images.SetKeyName(201, "TTO")
        Me.ListFederation.Images.SetKeyName(202, "TUN")
        Me.ListFederation.Images.SetKeyName(203, "TKM")
        Me.ListFederation.Images.SetKeyName(204, "TUR")
        Me.ListFederation.Images.SetKeyName(205, "TUV")
        Me.ListFederation.Images.SetKeyName(206, "UKR")
        Me.ListFederation.Images.SetKeyName(207, "URU")
        Me.ListFederation.Images.SetKeyName(208, "VAN")
        Me.ListFederation.Images.SetKeyName(209, "VEN")
        Me.ListFederation.Images.SetKeyName(210, "VIE")
        Me.ListFederation.Images.SetKeyName(211, "YEM")
        Me.ListFederation.Images.SetKeyName(212, "ZAM")
        Me.ListFederation.Images.SetKeyName(213, "ZIM")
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
        Me.ListIcones.ImageStream = CType(resources.GetObject("ListIcones.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ListIcones.TransparentColor = System.Drawing.Color.Transparent
        Me.ListIcones.Images.SetKeyName(0, "")
        Me.ListIcones.Images.SetKeyName(1, "")
        Me.ListIcones.Images.SetKeyName(2, "")
        Me.ListIcones.Images.SetKeyName(3, "")
        Me.ListIcones.Images.SetKeyName(4, "")
        Me.ListIcones.Images.SetKeyName(5, "")
        '
        'ListDragDrop
        '
        Me.ListDragDrop.ImageStream = CType(resources.GetObject("ListDragDrop.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ListDragDrop.TransparentColor = System.Drawing.Color.Transparent
        Me.ListDragDrop.Images.SetKeyName(0, "")
        '
        'Helper
        '
        Me.Helper.HelpNamespace = "Papi.chm"
        '
        'FTPTimer
        '
        Me.FTPTimer.Interval = 10000
        '
        'ZFormPapi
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
        Me.Name = "ZFormPapi"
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
        Me.PerformLayout()

    End Sub

#End Region

End Class
