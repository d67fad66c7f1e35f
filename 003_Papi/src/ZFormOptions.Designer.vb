Option Strict Off
Option Explicit On

Partial Public Class ZFormOptions
	Inherits System.Windows.Forms.Form
#Region "Code généré par le Concepteur Windows Form "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ZFormOptions))
		Me.TabOptions = New System.Windows.Forms.TabControl
		Me.TabPageMeP = New System.Windows.Forms.TabPage
		Me.ComboNetFormat = New System.Windows.Forms.ComboBox
		Me.Label47 = New System.Windows.Forms.Label
		Me.ComboRegion = New System.Windows.Forms.ComboBox
		Me.Label46 = New System.Windows.Forms.Label
		Me.GroupNetStyles = New System.Windows.Forms.GroupBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.TitreSize = New System.Windows.Forms.TextBox
		Me.BigFontSize = New System.Windows.Forms.TextBox
		Me.SmallFontSize = New System.Windows.Forms.TextBox
		Me.SmallFontName = New System.Windows.Forms.TextBox
		Me.BigFontName = New System.Windows.Forms.TextBox
		Me.TitreName = New System.Windows.Forms.TextBox
		Me.SmallFontCmd = New System.Windows.Forms.Button
		Me.BigFontCmd = New System.Windows.Forms.Button
		Me.TitreCmd = New System.Windows.Forms.Button
		Me.BorderSize = New System.Windows.Forms.NumericUpDown
		Me.Label12 = New System.Windows.Forms.Label
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.EtiketNbrLines = New System.Windows.Forms.NumericUpDown
		Me.EtiketNbrCols = New System.Windows.Forms.NumericUpDown
		Me.Label10 = New System.Windows.Forms.Label
		Me.Label11 = New System.Windows.Forms.Label
		Me.ComboCavaliers = New System.Windows.Forms.ComboBox
		Me.Label7 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label8 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.LignesGrisees = New System.Windows.Forms.CheckBox
		Me.AvecPerf = New System.Windows.Forms.CheckBox
		Me.Avertissements = New System.Windows.Forms.CheckBox
		Me.TabPageInternet = New System.Windows.Forms.TabPage
		Me.LabelGrilleDynamique = New System.Windows.Forms.Label
		Me.CheckGrillesDynamiques = New System.Windows.Forms.CheckBox
		Me.GroupeFtp = New System.Windows.Forms.GroupBox
		Me.FtpDbURL = New System.Windows.Forms.TextBox
		Me.Label44 = New System.Windows.Forms.Label
		Me.FtpDbLogin = New System.Windows.Forms.TextBox
		Me.Label13 = New System.Windows.Forms.Label
		Me.FtpDbPassword = New System.Windows.Forms.TextBox
		Me.Label45 = New System.Windows.Forms.Label
		Me.GroupeWebBase = New System.Windows.Forms.GroupBox
		Me.SQLBaseInitiale = New System.Windows.Forms.TextBox
		Me.SQLPassword = New System.Windows.Forms.TextBox
		Me.SQLUser = New System.Windows.Forms.TextBox
		Me.SQLServer = New System.Windows.Forms.TextBox
		Me.SQLFournisseur = New System.Windows.Forms.TextBox
		Me.Label42 = New System.Windows.Forms.Label
		Me.Label41 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label14 = New System.Windows.Forms.Label
		Me.Label15 = New System.Windows.Forms.Label
		Me.TabPageColors = New System.Windows.Forms.TabPage
		Me.DefaultColorCmd = New System.Windows.Forms.Button
		Me.ZoneCouleurs = New System.Windows.Forms.GroupBox
		Me.GridInactiveColor = New System.Windows.Forms.Label
		Me.GridInactiveColorCmd = New System.Windows.Forms.Button
		Me.SearchForeColor = New System.Windows.Forms.Label
		Me.SearchBackColor = New System.Windows.Forms.Label
		Me.TextForeColor = New System.Windows.Forms.Label
		Me.TextBackColor = New System.Windows.Forms.Label
		Me.SearchForeColorCmd = New System.Windows.Forms.Button
		Me.SearchBackColorCmd = New System.Windows.Forms.Button
		Me.TextForeColorCmd = New System.Windows.Forms.Button
		Me.TextBackColorCmd = New System.Windows.Forms.Button
		Me.FormBackColor = New System.Windows.Forms.Label
		Me.FormBackColorCmd = New System.Windows.Forms.Button
		Me.GridLineColor = New System.Windows.Forms.Label
		Me.GridForeColor = New System.Windows.Forms.Label
		Me.GridBackColor = New System.Windows.Forms.Label
		Me.GridSelectionForeColor = New System.Windows.Forms.Label
		Me.GridSelectionBackColor = New System.Windows.Forms.Label
		Me.GridLineColorCmd = New System.Windows.Forms.Button
		Me.GridForeColorCmd = New System.Windows.Forms.Button
		Me.GridBackColorCmd = New System.Windows.Forms.Button
		Me.GridSelectionForeColorCmd = New System.Windows.Forms.Button
		Me.GridSelectionBackColorCmd = New System.Windows.Forms.Button
		Me.TabPageKeys = New System.Windows.Forms.TabPage
		Me.ZoneRaccourcisToutesGrilles = New System.Windows.Forms.GroupBox
		Me.Modifier = New System.Windows.Forms.Button
		Me.Coller = New System.Windows.Forms.Button
		Me.Copier = New System.Windows.Forms.Button
		Me.Label43 = New System.Windows.Forms.Label
		Me.Label40 = New System.Windows.Forms.Label
		Me.Label39 = New System.Windows.Forms.Label
		Me.ZoneRaccourcisJoueurs = New System.Windows.Forms.GroupBox
		Me.Supprimer = New System.Windows.Forms.Button
		Me.Ecrire = New System.Windows.Forms.Button
		Me.ApparierNoir = New System.Windows.Forms.Button
		Me.ApparierBlanc = New System.Windows.Forms.Button
		Me.Label38 = New System.Windows.Forms.Label
		Me.Label37 = New System.Windows.Forms.Label
		Me.Label36 = New System.Windows.Forms.Label
		Me.Label35 = New System.Windows.Forms.Label
		Me.Rappeler = New System.Windows.Forms.Button
		Me.Forfait = New System.Windows.Forms.Button
		Me.ApparierExempt = New System.Windows.Forms.Button
		Me.Ajouter = New System.Windows.Forms.Button
		Me.Label34 = New System.Windows.Forms.Label
		Me.Label33 = New System.Windows.Forms.Label
		Me.Label32 = New System.Windows.Forms.Label
		Me.Label31 = New System.Windows.Forms.Label
		Me.ZoneRaccourcisAppariements = New System.Windows.Forms.GroupBox
		Me.ResDoubleForfait = New System.Windows.Forms.Button
		Me.ResNulleForfait = New System.Windows.Forms.Button
		Me.ResDefaiteForfait = New System.Windows.Forms.Button
		Me.Label30 = New System.Windows.Forms.Label
		Me.Label29 = New System.Windows.Forms.Label
		Me.Label28 = New System.Windows.Forms.Label
		Me.ResDesapparier = New System.Windows.Forms.Button
		Me.Label27 = New System.Windows.Forms.Label
		Me.ResPermuter = New System.Windows.Forms.Button
		Me.Label26 = New System.Windows.Forms.Label
		Me.ResGainForfait = New System.Windows.Forms.Button
		Me.Label25 = New System.Windows.Forms.Label
		Me.ResNulle = New System.Windows.Forms.Button
		Me.Label24 = New System.Windows.Forms.Label
		Me.ResDefaite = New System.Windows.Forms.Button
		Me.Label23 = New System.Windows.Forms.Label
		Me.ResGain = New System.Windows.Forms.Button
		Me.ResNone = New System.Windows.Forms.Button
		Me.Label22 = New System.Windows.Forms.Label
		Me.Label21 = New System.Windows.Forms.Label
		Me.ZoneRaccourcisPermanents = New System.Windows.Forms.GroupBox
		Me.Actualiser = New System.Windows.Forms.Button
		Me.ChercherJoueur = New System.Windows.Forms.Button
		Me.BaseClub = New System.Windows.Forms.Button
		Me.Label20 = New System.Windows.Forms.Label
		Me.Label19 = New System.Windows.Forms.Label
		Me.Label16 = New System.Windows.Forms.Label
		Me.CreerJoueur = New System.Windows.Forms.Button
		Me.BaseJoueur = New System.Windows.Forms.Button
		Me.Label18 = New System.Windows.Forms.Label
		Me.Label17 = New System.Windows.Forms.Label
		Me.CmdUndo = New System.Windows.Forms.Button
		Me.CmdOk = New System.Windows.Forms.Button
		Me.FileOpenBox = New System.Windows.Forms.OpenFileDialog
		Me.ColorBox = New System.Windows.Forms.ColorDialog
		Me.FontBox = New System.Windows.Forms.FontDialog
		Me.Helper = New System.Windows.Forms.HelpProvider
		Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
		Me.TabOptions.SuspendLayout()
		Me.TabPageMeP.SuspendLayout()
		Me.GroupNetStyles.SuspendLayout()
		CType(Me.BorderSize, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Frame1.SuspendLayout()
		CType(Me.EtiketNbrLines, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.EtiketNbrCols, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TabPageInternet.SuspendLayout()
		Me.GroupeFtp.SuspendLayout()
		Me.GroupeWebBase.SuspendLayout()
		Me.TabPageColors.SuspendLayout()
		Me.ZoneCouleurs.SuspendLayout()
		Me.TabPageKeys.SuspendLayout()
		Me.ZoneRaccourcisToutesGrilles.SuspendLayout()
		Me.ZoneRaccourcisJoueurs.SuspendLayout()
		Me.ZoneRaccourcisAppariements.SuspendLayout()
		Me.ZoneRaccourcisPermanents.SuspendLayout()
		Me.SuspendLayout()
		'
		'TabOptions
		'
		Me.TabOptions.Controls.Add(Me.TabPageMeP)
		Me.TabOptions.Controls.Add(Me.TabPageInternet)
		Me.TabOptions.Controls.Add(Me.TabPageColors)
		Me.TabOptions.Controls.Add(Me.TabPageKeys)
		Me.TabOptions.Location = New System.Drawing.Point(0, 0)
		Me.TabOptions.Name = "TabOptions"
		Me.TabOptions.SelectedIndex = 0
		Me.TabOptions.Size = New System.Drawing.Size(360, 328)
		Me.TabOptions.TabIndex = 37
		'
		'TabPageMeP
		'
		Me.TabPageMeP.Controls.Add(Me.ComboNetFormat)
		Me.TabPageMeP.Controls.Add(Me.Label47)
		Me.TabPageMeP.Controls.Add(Me.ComboRegion)
		Me.TabPageMeP.Controls.Add(Me.Label46)
		Me.TabPageMeP.Controls.Add(Me.GroupNetStyles)
		Me.TabPageMeP.Controls.Add(Me.BorderSize)
		Me.TabPageMeP.Controls.Add(Me.Label12)
		Me.TabPageMeP.Controls.Add(Me.Frame1)
		Me.TabPageMeP.Controls.Add(Me.ComboCavaliers)
		Me.TabPageMeP.Controls.Add(Me.Label7)
		Me.TabPageMeP.Controls.Add(Me.Label1)
		Me.TabPageMeP.Controls.Add(Me.Label8)
		Me.TabPageMeP.Controls.Add(Me.Label3)
		Me.TabPageMeP.Controls.Add(Me.LignesGrisees)
		Me.TabPageMeP.Controls.Add(Me.AvecPerf)
		Me.TabPageMeP.Controls.Add(Me.Avertissements)
		Me.TabPageMeP.Location = New System.Drawing.Point(4, 22)
		Me.TabPageMeP.Name = "TabPageMeP"
		Me.TabPageMeP.Size = New System.Drawing.Size(352, 302)
		Me.TabPageMeP.TabIndex = 0
		Me.TabPageMeP.Text = "Mise En Page"
		'
		'ComboNetFormat
		'
		Me.ComboNetFormat.BackColor = System.Drawing.SystemColors.Window
		Me.ComboNetFormat.Cursor = System.Windows.Forms.Cursors.Default
		Me.ComboNetFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboNetFormat.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ComboNetFormat.Location = New System.Drawing.Point(246, 241)
		Me.ComboNetFormat.Name = "ComboNetFormat"
		Me.ComboNetFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ComboNetFormat.Size = New System.Drawing.Size(98, 21)
		Me.ComboNetFormat.TabIndex = 54
		Me.ToolTip.SetToolTip(Me.ComboNetFormat, "Format des Editions")
		'
		'Label47
		'
		Me.Label47.BackColor = System.Drawing.SystemColors.Control
		Me.Label47.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label47.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label47.Location = New System.Drawing.Point(189, 244)
		Me.Label47.Name = "Label47"
		Me.Label47.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label47.Size = New System.Drawing.Size(55, 17)
		Me.Label47.TabIndex = 53
		Me.Label47.Text = "Editions :"
		Me.Label47.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'ComboRegion
		'
		Me.ComboRegion.BackColor = System.Drawing.SystemColors.Window
		Me.ComboRegion.Cursor = System.Windows.Forms.Cursors.Default
		Me.ComboRegion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboRegion.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ComboRegion.Location = New System.Drawing.Point(65, 272)
		Me.ComboRegion.Name = "ComboRegion"
		Me.ComboRegion.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ComboRegion.Size = New System.Drawing.Size(124, 21)
		Me.ComboRegion.TabIndex = 52
		Me.ToolTip.SetToolTip(Me.ComboRegion, "Région d'utilisation de Papi")
		'
		'Label46
		'
		Me.Label46.BackColor = System.Drawing.SystemColors.Control
		Me.Label46.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label46.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label46.Location = New System.Drawing.Point(6, 272)
		Me.Label46.Name = "Label46"
		Me.Label46.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label46.Size = New System.Drawing.Size(56, 17)
		Me.Label46.TabIndex = 51
		Me.Label46.Text = "Pays :"
		Me.Label46.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'GroupNetStyles
		'
		Me.GroupNetStyles.Controls.Add(Me.Label2)
		Me.GroupNetStyles.Controls.Add(Me.Label4)
		Me.GroupNetStyles.Controls.Add(Me.Label6)
		Me.GroupNetStyles.Controls.Add(Me.TitreSize)
		Me.GroupNetStyles.Controls.Add(Me.BigFontSize)
		Me.GroupNetStyles.Controls.Add(Me.SmallFontSize)
		Me.GroupNetStyles.Controls.Add(Me.SmallFontName)
		Me.GroupNetStyles.Controls.Add(Me.BigFontName)
		Me.GroupNetStyles.Controls.Add(Me.TitreName)
		Me.GroupNetStyles.Controls.Add(Me.SmallFontCmd)
		Me.GroupNetStyles.Controls.Add(Me.BigFontCmd)
		Me.GroupNetStyles.Controls.Add(Me.TitreCmd)
		Me.GroupNetStyles.Location = New System.Drawing.Point(8, 4)
		Me.GroupNetStyles.Name = "GroupNetStyles"
		Me.GroupNetStyles.Size = New System.Drawing.Size(336, 104)
		Me.GroupNetStyles.TabIndex = 50
		Me.GroupNetStyles.TabStop = False
		Me.GroupNetStyles.Text = "Polices"
		Me.ToolTip.SetToolTip(Me.GroupNetStyles, "Polices de caractères utilisées dans les listes")
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(240, 24)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(41, 17)
		Me.Label2.TabIndex = 44
		Me.Label2.Text = "Taille : "
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(240, 48)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(41, 17)
		Me.Label4.TabIndex = 45
		Me.Label4.Text = "Taille : "
		Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(240, 72)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(41, 17)
		Me.Label6.TabIndex = 46
		Me.Label6.Text = "Taille : "
		Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'TitreSize
		'
		Me.TitreSize.AcceptsReturn = True
		Me.TitreSize.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.TitreSize.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TitreSize.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TitreSize.Location = New System.Drawing.Point(288, 24)
		Me.TitreSize.MaxLength = 0
		Me.TitreSize.Name = "TitreSize"
		Me.TitreSize.ReadOnly = True
		Me.TitreSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TitreSize.Size = New System.Drawing.Size(41, 20)
		Me.TitreSize.TabIndex = 47
		Me.TitreSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'BigFontSize
		'
		Me.BigFontSize.AcceptsReturn = True
		Me.BigFontSize.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.BigFontSize.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.BigFontSize.ForeColor = System.Drawing.SystemColors.WindowText
		Me.BigFontSize.Location = New System.Drawing.Point(288, 48)
		Me.BigFontSize.MaxLength = 0
		Me.BigFontSize.Name = "BigFontSize"
		Me.BigFontSize.ReadOnly = True
		Me.BigFontSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BigFontSize.Size = New System.Drawing.Size(41, 20)
		Me.BigFontSize.TabIndex = 48
		Me.BigFontSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'SmallFontSize
		'
		Me.SmallFontSize.AcceptsReturn = True
		Me.SmallFontSize.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.SmallFontSize.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.SmallFontSize.ForeColor = System.Drawing.SystemColors.WindowText
		Me.SmallFontSize.Location = New System.Drawing.Point(288, 72)
		Me.SmallFontSize.MaxLength = 0
		Me.SmallFontSize.Name = "SmallFontSize"
		Me.SmallFontSize.ReadOnly = True
		Me.SmallFontSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.SmallFontSize.Size = New System.Drawing.Size(41, 20)
		Me.SmallFontSize.TabIndex = 49
		Me.SmallFontSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'SmallFontName
		'
		Me.SmallFontName.AcceptsReturn = True
		Me.SmallFontName.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.SmallFontName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.SmallFontName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.SmallFontName.Location = New System.Drawing.Point(120, 72)
		Me.SmallFontName.MaxLength = 0
		Me.SmallFontName.Name = "SmallFontName"
		Me.SmallFontName.ReadOnly = True
		Me.SmallFontName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.SmallFontName.Size = New System.Drawing.Size(120, 20)
		Me.SmallFontName.TabIndex = 43
		Me.SmallFontName.Text = "Arial"
		'
		'BigFontName
		'
		Me.BigFontName.AcceptsReturn = True
		Me.BigFontName.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.BigFontName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.BigFontName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.BigFontName.Location = New System.Drawing.Point(120, 48)
		Me.BigFontName.MaxLength = 0
		Me.BigFontName.Name = "BigFontName"
		Me.BigFontName.ReadOnly = True
		Me.BigFontName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BigFontName.Size = New System.Drawing.Size(120, 20)
		Me.BigFontName.TabIndex = 42
		Me.BigFontName.Text = "Arial"
		'
		'TitreName
		'
		Me.TitreName.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.TitreName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TitreName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TitreName.Location = New System.Drawing.Point(120, 24)
		Me.TitreName.MaxLength = 0
		Me.TitreName.Name = "TitreName"
		Me.TitreName.ReadOnly = True
		Me.TitreName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TitreName.Size = New System.Drawing.Size(120, 20)
		Me.TitreName.TabIndex = 41
		Me.TitreName.Text = "Arial"
		'
		'SmallFontCmd
		'
		Me.SmallFontCmd.BackColor = System.Drawing.SystemColors.Control
		Me.SmallFontCmd.Cursor = System.Windows.Forms.Cursors.Default
		Me.SmallFontCmd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.SmallFontCmd.Location = New System.Drawing.Point(8, 72)
		Me.SmallFontCmd.Name = "SmallFontCmd"
		Me.SmallFontCmd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.SmallFontCmd.Size = New System.Drawing.Size(105, 21)
		Me.SmallFontCmd.TabIndex = 40
		Me.SmallFontCmd.Text = "Police Grilles"
		Me.SmallFontCmd.UseVisualStyleBackColor = False
		'
		'BigFontCmd
		'
		Me.BigFontCmd.BackColor = System.Drawing.SystemColors.Control
		Me.BigFontCmd.Cursor = System.Windows.Forms.Cursors.Default
		Me.BigFontCmd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BigFontCmd.Location = New System.Drawing.Point(8, 48)
		Me.BigFontCmd.Name = "BigFontCmd"
		Me.BigFontCmd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BigFontCmd.Size = New System.Drawing.Size(105, 21)
		Me.BigFontCmd.TabIndex = 39
		Me.BigFontCmd.Text = "Police Listes"
		Me.BigFontCmd.UseVisualStyleBackColor = False
		'
		'TitreCmd
		'
		Me.TitreCmd.BackColor = System.Drawing.SystemColors.Control
		Me.TitreCmd.Cursor = System.Windows.Forms.Cursors.Default
		Me.TitreCmd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.TitreCmd.Location = New System.Drawing.Point(8, 24)
		Me.TitreCmd.Name = "TitreCmd"
		Me.TitreCmd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TitreCmd.Size = New System.Drawing.Size(105, 21)
		Me.TitreCmd.TabIndex = 38
		Me.TitreCmd.Text = "Police des Titres"
		Me.TitreCmd.UseVisualStyleBackColor = False
		'
		'BorderSize
		'
		Me.BorderSize.Location = New System.Drawing.Point(296, 112)
		Me.BorderSize.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
		Me.BorderSize.Name = "BorderSize"
		Me.BorderSize.Size = New System.Drawing.Size(32, 20)
		Me.BorderSize.TabIndex = 49
		Me.BorderSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.ToolTip.SetToolTip(Me.BorderSize, "Encadrer les cases dans les listes ?")
		'
		'Label12
		'
		Me.Label12.BackColor = System.Drawing.SystemColors.Control
		Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label12.Location = New System.Drawing.Point(6, 243)
		Me.Label12.Name = "Label12"
		Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label12.Size = New System.Drawing.Size(56, 17)
		Me.Label12.TabIndex = 47
		Me.Label12.Text = "Cavaliers :"
		Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.EtiketNbrLines)
		Me.Frame1.Controls.Add(Me.EtiketNbrCols)
		Me.Frame1.Controls.Add(Me.Label10)
		Me.Frame1.Controls.Add(Me.Label11)
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(8, 160)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(337, 72)
		Me.Frame1.TabIndex = 46
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Etiquettes Courrier"
		'
		'EtiketNbrLines
		'
		Me.EtiketNbrLines.Location = New System.Drawing.Point(256, 40)
		Me.EtiketNbrLines.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
		Me.EtiketNbrLines.Minimum = New Decimal(New Integer() {4, 0, 0, 0})
		Me.EtiketNbrLines.Name = "EtiketNbrLines"
		Me.EtiketNbrLines.Size = New System.Drawing.Size(40, 20)
		Me.EtiketNbrLines.TabIndex = 29
		Me.EtiketNbrLines.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.EtiketNbrLines.Value = New Decimal(New Integer() {8, 0, 0, 0})
		'
		'EtiketNbrCols
		'
		Me.EtiketNbrCols.Location = New System.Drawing.Point(256, 16)
		Me.EtiketNbrCols.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
		Me.EtiketNbrCols.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
		Me.EtiketNbrCols.Name = "EtiketNbrCols"
		Me.EtiketNbrCols.Size = New System.Drawing.Size(40, 20)
		Me.EtiketNbrCols.TabIndex = 28
		Me.EtiketNbrCols.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.EtiketNbrCols.Value = New Decimal(New Integer() {3, 0, 0, 0})
		'
		'Label10
		'
		Me.Label10.BackColor = System.Drawing.SystemColors.Control
		Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label10.Location = New System.Drawing.Point(120, 16)
		Me.Label10.Name = "Label10"
		Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label10.Size = New System.Drawing.Size(132, 17)
		Me.Label10.TabIndex = 27
		Me.Label10.Text = "Nombre de Colonnes :"
		Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label11
		'
		Me.Label11.BackColor = System.Drawing.SystemColors.Control
		Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label11.Location = New System.Drawing.Point(120, 40)
		Me.Label11.Name = "Label11"
		Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label11.Size = New System.Drawing.Size(132, 17)
		Me.Label11.TabIndex = 26
		Me.Label11.Text = "Nombre de Lignes :"
		Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'ComboCavaliers
		'
		Me.ComboCavaliers.BackColor = System.Drawing.SystemColors.Window
		Me.ComboCavaliers.Cursor = System.Windows.Forms.Cursors.Default
		Me.ComboCavaliers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboCavaliers.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ComboCavaliers.Location = New System.Drawing.Point(65, 241)
		Me.ComboCavaliers.Name = "ComboCavaliers"
		Me.ComboCavaliers.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ComboCavaliers.Size = New System.Drawing.Size(124, 21)
		Me.ComboCavaliers.TabIndex = 48
		Me.ToolTip.SetToolTip(Me.ComboCavaliers, "Format utilisé pour les acvaliers des joueurs")
		'
		'Label7
		'
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(8, 116)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(105, 17)
		Me.Label7.TabIndex = 39
		Me.Label7.Text = "Lignes grisées : "
		Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(8, 140)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(105, 17)
		Me.Label1.TabIndex = 40
		Me.Label1.Text = "Afficher les Perfs :"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label8
		'
		Me.Label8.BackColor = System.Drawing.SystemColors.Control
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label8.Location = New System.Drawing.Point(236, 116)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.Size = New System.Drawing.Size(57, 17)
		Me.Label8.TabIndex = 42
		Me.Label8.Text = "Bordure :"
		Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(152, 140)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(144, 17)
		Me.Label3.TabIndex = 44
		Me.Label3.Text = "Messages d'avertissement :"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'LignesGrisees
		'
		Me.LignesGrisees.BackColor = System.Drawing.SystemColors.Control
		Me.LignesGrisees.Checked = True
		Me.LignesGrisees.CheckState = System.Windows.Forms.CheckState.Checked
		Me.LignesGrisees.Cursor = System.Windows.Forms.Cursors.Default
		Me.LignesGrisees.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LignesGrisees.Location = New System.Drawing.Point(120, 116)
		Me.LignesGrisees.Name = "LignesGrisees"
		Me.LignesGrisees.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LignesGrisees.Size = New System.Drawing.Size(17, 17)
		Me.LignesGrisees.TabIndex = 38
		Me.LignesGrisees.Text = "Check1"
		Me.ToolTip.SetToolTip(Me.LignesGrisees, "Griser une ligne sur deux dans les listes ?")
		Me.LignesGrisees.UseVisualStyleBackColor = False
		'
		'AvecPerf
		'
		Me.AvecPerf.BackColor = System.Drawing.SystemColors.Control
		Me.AvecPerf.Checked = True
		Me.AvecPerf.CheckState = System.Windows.Forms.CheckState.Checked
		Me.AvecPerf.Cursor = System.Windows.Forms.Cursors.Default
		Me.AvecPerf.ForeColor = System.Drawing.SystemColors.ControlText
		Me.AvecPerf.Location = New System.Drawing.Point(120, 140)
		Me.AvecPerf.Name = "AvecPerf"
		Me.AvecPerf.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.AvecPerf.Size = New System.Drawing.Size(17, 17)
		Me.AvecPerf.TabIndex = 41
		Me.AvecPerf.Text = "Check1"
		Me.ToolTip.SetToolTip(Me.AvecPerf, "Afficher la performance norlarel dans les classements ?")
		Me.AvecPerf.UseVisualStyleBackColor = False
		'
		'Avertissements
		'
		Me.Avertissements.BackColor = System.Drawing.SystemColors.Control
		Me.Avertissements.Checked = True
		Me.Avertissements.CheckState = System.Windows.Forms.CheckState.Checked
		Me.Avertissements.Cursor = System.Windows.Forms.Cursors.Default
		Me.Avertissements.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Avertissements.Location = New System.Drawing.Point(300, 140)
		Me.Avertissements.Name = "Avertissements"
		Me.Avertissements.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Avertissements.Size = New System.Drawing.Size(17, 17)
		Me.Avertissements.TabIndex = 45
		Me.Avertissements.Text = "Check1"
		Me.ToolTip.SetToolTip(Me.Avertissements, "Avertir l'utilisateur avant les manipulations risquées ?")
		Me.Avertissements.UseVisualStyleBackColor = False
		'
		'TabPageInternet
		'
		Me.TabPageInternet.Controls.Add(Me.LabelGrilleDynamique)
		Me.TabPageInternet.Controls.Add(Me.CheckGrillesDynamiques)
		Me.TabPageInternet.Controls.Add(Me.GroupeFtp)
		Me.TabPageInternet.Controls.Add(Me.GroupeWebBase)
		Me.TabPageInternet.Location = New System.Drawing.Point(4, 22)
		Me.TabPageInternet.Name = "TabPageInternet"
		Me.TabPageInternet.Size = New System.Drawing.Size(352, 302)
		Me.TabPageInternet.TabIndex = 1
		Me.TabPageInternet.Text = "Internet"
		'
		'LabelGrilleDynamique
		'
		Me.LabelGrilleDynamique.BackColor = System.Drawing.SystemColors.Control
		Me.LabelGrilleDynamique.Cursor = System.Windows.Forms.Cursors.Default
		Me.LabelGrilleDynamique.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LabelGrilleDynamique.Location = New System.Drawing.Point(8, 268)
		Me.LabelGrilleDynamique.Name = "LabelGrilleDynamique"
		Me.LabelGrilleDynamique.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LabelGrilleDynamique.Size = New System.Drawing.Size(128, 17)
		Me.LabelGrilleDynamique.TabIndex = 52
		Me.LabelGrilleDynamique.Text = "Grilles dynamiques :"
		Me.LabelGrilleDynamique.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'CheckGrillesDynamiques
		'
		Me.CheckGrillesDynamiques.BackColor = System.Drawing.SystemColors.Control
		Me.CheckGrillesDynamiques.Checked = True
		Me.CheckGrillesDynamiques.CheckState = System.Windows.Forms.CheckState.Checked
		Me.CheckGrillesDynamiques.Cursor = System.Windows.Forms.Cursors.Default
		Me.CheckGrillesDynamiques.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CheckGrillesDynamiques.Location = New System.Drawing.Point(143, 268)
		Me.CheckGrillesDynamiques.Name = "CheckGrillesDynamiques"
		Me.CheckGrillesDynamiques.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CheckGrillesDynamiques.Size = New System.Drawing.Size(17, 17)
		Me.CheckGrillesDynamiques.TabIndex = 53
		Me.CheckGrillesDynamiques.Text = "Check1"
		Me.ToolTip.SetToolTip(Me.CheckGrillesDynamiques, "Afficher la performance norlarel dans les classements ?")
		Me.CheckGrillesDynamiques.UseVisualStyleBackColor = False
		'
		'GroupeFtp
		'
		Me.GroupeFtp.Controls.Add(Me.FtpDbURL)
		Me.GroupeFtp.Controls.Add(Me.Label44)
		Me.GroupeFtp.Controls.Add(Me.FtpDbLogin)
		Me.GroupeFtp.Controls.Add(Me.Label13)
		Me.GroupeFtp.Controls.Add(Me.FtpDbPassword)
		Me.GroupeFtp.Controls.Add(Me.Label45)
		Me.GroupeFtp.Location = New System.Drawing.Point(8, 168)
		Me.GroupeFtp.Name = "GroupeFtp"
		Me.GroupeFtp.Size = New System.Drawing.Size(336, 88)
		Me.GroupeFtp.TabIndex = 51
		Me.GroupeFtp.TabStop = False
		Me.GroupeFtp.Text = "Téléchargement de la base"
		Me.ToolTip.SetToolTip(Me.GroupeFtp, "Ne modifier qu'en cas de besoin (Ctrl+R)")
		'
		'FtpDbURL
		'
		Me.FtpDbURL.AcceptsReturn = True
		Me.FtpDbURL.BackColor = System.Drawing.SystemColors.Window
		Me.FtpDbURL.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.FtpDbURL.Enabled = False
		Me.FtpDbURL.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FtpDbURL.Location = New System.Drawing.Point(112, 16)
		Me.FtpDbURL.MaxLength = 0
		Me.FtpDbURL.Name = "FtpDbURL"
		Me.FtpDbURL.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FtpDbURL.Size = New System.Drawing.Size(212, 20)
		Me.FtpDbURL.TabIndex = 42
		'
		'Label44
		'
		Me.Label44.BackColor = System.Drawing.SystemColors.Control
		Me.Label44.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label44.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label44.Location = New System.Drawing.Point(36, 40)
		Me.Label44.Name = "Label44"
		Me.Label44.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label44.Size = New System.Drawing.Size(64, 17)
		Me.Label44.TabIndex = 47
		Me.Label44.Text = "Utilisateur :"
		Me.Label44.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'FtpDbLogin
		'
		Me.FtpDbLogin.AcceptsReturn = True
		Me.FtpDbLogin.BackColor = System.Drawing.SystemColors.Window
		Me.FtpDbLogin.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.FtpDbLogin.Enabled = False
		Me.FtpDbLogin.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FtpDbLogin.Location = New System.Drawing.Point(112, 40)
		Me.FtpDbLogin.MaxLength = 0
		Me.FtpDbLogin.Name = "FtpDbLogin"
		Me.FtpDbLogin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FtpDbLogin.Size = New System.Drawing.Size(212, 20)
		Me.FtpDbLogin.TabIndex = 49
		'
		'Label13
		'
		Me.Label13.BackColor = System.Drawing.SystemColors.Control
		Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label13.Location = New System.Drawing.Point(28, 16)
		Me.Label13.Name = "Label13"
		Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label13.Size = New System.Drawing.Size(72, 17)
		Me.Label13.TabIndex = 41
		Me.Label13.Text = "URL :"
		Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'FtpDbPassword
		'
		Me.FtpDbPassword.AcceptsReturn = True
		Me.FtpDbPassword.BackColor = System.Drawing.SystemColors.Window
		Me.FtpDbPassword.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.FtpDbPassword.Enabled = False
		Me.FtpDbPassword.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FtpDbPassword.Location = New System.Drawing.Point(112, 64)
		Me.FtpDbPassword.MaxLength = 0
		Me.FtpDbPassword.Name = "FtpDbPassword"
		Me.FtpDbPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FtpDbPassword.Size = New System.Drawing.Size(212, 20)
		Me.FtpDbPassword.TabIndex = 50
		'
		'Label45
		'
		Me.Label45.BackColor = System.Drawing.SystemColors.Control
		Me.Label45.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label45.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label45.Location = New System.Drawing.Point(20, 64)
		Me.Label45.Name = "Label45"
		Me.Label45.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label45.Size = New System.Drawing.Size(80, 17)
		Me.Label45.TabIndex = 48
		Me.Label45.Text = "Mot de Passe :"
		Me.Label45.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'GroupeWebBase
		'
		Me.GroupeWebBase.BackColor = System.Drawing.SystemColors.Control
		Me.GroupeWebBase.Controls.Add(Me.SQLBaseInitiale)
		Me.GroupeWebBase.Controls.Add(Me.SQLPassword)
		Me.GroupeWebBase.Controls.Add(Me.SQLUser)
		Me.GroupeWebBase.Controls.Add(Me.SQLServer)
		Me.GroupeWebBase.Controls.Add(Me.SQLFournisseur)
		Me.GroupeWebBase.Controls.Add(Me.Label42)
		Me.GroupeWebBase.Controls.Add(Me.Label41)
		Me.GroupeWebBase.Controls.Add(Me.Label5)
		Me.GroupeWebBase.Controls.Add(Me.Label14)
		Me.GroupeWebBase.Controls.Add(Me.Label15)
		Me.GroupeWebBase.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GroupeWebBase.Location = New System.Drawing.Point(8, 14)
		Me.GroupeWebBase.Name = "GroupeWebBase"
		Me.GroupeWebBase.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GroupeWebBase.Size = New System.Drawing.Size(337, 141)
		Me.GroupeWebBase.TabIndex = 40
		Me.GroupeWebBase.TabStop = False
		Me.GroupeWebBase.Text = "Base de donnée sur Internet"
		Me.ToolTip.SetToolTip(Me.GroupeWebBase, "Ne modifier qu'en cas de besoin (Ctrl+R)")
		'
		'SQLBaseInitiale
		'
		Me.SQLBaseInitiale.AcceptsReturn = True
		Me.SQLBaseInitiale.BackColor = System.Drawing.SystemColors.Window
		Me.SQLBaseInitiale.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.SQLBaseInitiale.Enabled = False
		Me.SQLBaseInitiale.ForeColor = System.Drawing.SystemColors.WindowText
		Me.SQLBaseInitiale.Location = New System.Drawing.Point(112, 116)
		Me.SQLBaseInitiale.MaxLength = 0
		Me.SQLBaseInitiale.Name = "SQLBaseInitiale"
		Me.SQLBaseInitiale.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.SQLBaseInitiale.Size = New System.Drawing.Size(212, 20)
		Me.SQLBaseInitiale.TabIndex = 110
		'
		'SQLPassword
		'
		Me.SQLPassword.AcceptsReturn = True
		Me.SQLPassword.BackColor = System.Drawing.SystemColors.Window
		Me.SQLPassword.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.SQLPassword.Enabled = False
		Me.SQLPassword.ForeColor = System.Drawing.SystemColors.WindowText
		Me.SQLPassword.Location = New System.Drawing.Point(112, 92)
		Me.SQLPassword.MaxLength = 0
		Me.SQLPassword.Name = "SQLPassword"
		Me.SQLPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.SQLPassword.Size = New System.Drawing.Size(212, 20)
		Me.SQLPassword.TabIndex = 109
		'
		'SQLUser
		'
		Me.SQLUser.AcceptsReturn = True
		Me.SQLUser.BackColor = System.Drawing.SystemColors.Window
		Me.SQLUser.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.SQLUser.Enabled = False
		Me.SQLUser.ForeColor = System.Drawing.SystemColors.WindowText
		Me.SQLUser.Location = New System.Drawing.Point(112, 68)
		Me.SQLUser.MaxLength = 0
		Me.SQLUser.Name = "SQLUser"
		Me.SQLUser.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.SQLUser.Size = New System.Drawing.Size(212, 20)
		Me.SQLUser.TabIndex = 108
		'
		'SQLServer
		'
		Me.SQLServer.AcceptsReturn = True
		Me.SQLServer.BackColor = System.Drawing.SystemColors.Window
		Me.SQLServer.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.SQLServer.Enabled = False
		Me.SQLServer.ForeColor = System.Drawing.SystemColors.WindowText
		Me.SQLServer.Location = New System.Drawing.Point(112, 44)
		Me.SQLServer.MaxLength = 0
		Me.SQLServer.Name = "SQLServer"
		Me.SQLServer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.SQLServer.Size = New System.Drawing.Size(212, 20)
		Me.SQLServer.TabIndex = 107
		'
		'SQLFournisseur
		'
		Me.SQLFournisseur.AcceptsReturn = True
		Me.SQLFournisseur.BackColor = System.Drawing.SystemColors.Window
		Me.SQLFournisseur.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.SQLFournisseur.Enabled = False
		Me.SQLFournisseur.ForeColor = System.Drawing.SystemColors.WindowText
		Me.SQLFournisseur.Location = New System.Drawing.Point(112, 20)
		Me.SQLFournisseur.MaxLength = 0
		Me.SQLFournisseur.Name = "SQLFournisseur"
		Me.SQLFournisseur.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.SQLFournisseur.Size = New System.Drawing.Size(212, 20)
		Me.SQLFournisseur.TabIndex = 106
		'
		'Label42
		'
		Me.Label42.BackColor = System.Drawing.SystemColors.Control
		Me.Label42.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label42.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label42.Location = New System.Drawing.Point(4, 116)
		Me.Label42.Name = "Label42"
		Me.Label42.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label42.Size = New System.Drawing.Size(96, 17)
		Me.Label42.TabIndex = 112
		Me.Label42.Text = "Base de donnée :"
		Me.Label42.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label41
		'
		Me.Label41.BackColor = System.Drawing.SystemColors.Control
		Me.Label41.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label41.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label41.Location = New System.Drawing.Point(12, 92)
		Me.Label41.Name = "Label41"
		Me.Label41.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label41.Size = New System.Drawing.Size(84, 17)
		Me.Label41.TabIndex = 111
		Me.Label41.Text = "Mot de Passe :"
		Me.Label41.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(16, 20)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(80, 17)
		Me.Label5.TabIndex = 33
		Me.Label5.Text = "Fournisseur :"
		Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label14
		'
		Me.Label14.BackColor = System.Drawing.SystemColors.Control
		Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label14.Location = New System.Drawing.Point(24, 44)
		Me.Label14.Name = "Label14"
		Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label14.Size = New System.Drawing.Size(73, 17)
		Me.Label14.TabIndex = 32
		Me.Label14.Text = "Serveur :"
		Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label15
		'
		Me.Label15.BackColor = System.Drawing.SystemColors.Control
		Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label15.Location = New System.Drawing.Point(32, 68)
		Me.Label15.Name = "Label15"
		Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label15.Size = New System.Drawing.Size(65, 17)
		Me.Label15.TabIndex = 31
		Me.Label15.Text = "Utilisateur :"
		Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'TabPageColors
		'
		Me.TabPageColors.Controls.Add(Me.DefaultColorCmd)
		Me.TabPageColors.Controls.Add(Me.ZoneCouleurs)
		Me.TabPageColors.Location = New System.Drawing.Point(4, 22)
		Me.TabPageColors.Name = "TabPageColors"
		Me.TabPageColors.Size = New System.Drawing.Size(352, 302)
		Me.TabPageColors.TabIndex = 3
		Me.TabPageColors.Text = "Couleurs"
		'
		'DefaultColorCmd
		'
		Me.DefaultColorCmd.BackColor = System.Drawing.SystemColors.Control
		Me.DefaultColorCmd.Cursor = System.Windows.Forms.Cursors.Default
		Me.DefaultColorCmd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.DefaultColorCmd.Location = New System.Drawing.Point(256, 16)
		Me.DefaultColorCmd.Name = "DefaultColorCmd"
		Me.DefaultColorCmd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.DefaultColorCmd.Size = New System.Drawing.Size(80, 48)
		Me.DefaultColorCmd.TabIndex = 103
		Me.DefaultColorCmd.Text = "Couleurs par Défaut"
		Me.DefaultColorCmd.UseVisualStyleBackColor = False
		'
		'ZoneCouleurs
		'
		Me.ZoneCouleurs.Controls.Add(Me.GridInactiveColor)
		Me.ZoneCouleurs.Controls.Add(Me.GridInactiveColorCmd)
		Me.ZoneCouleurs.Controls.Add(Me.SearchForeColor)
		Me.ZoneCouleurs.Controls.Add(Me.SearchBackColor)
		Me.ZoneCouleurs.Controls.Add(Me.TextForeColor)
		Me.ZoneCouleurs.Controls.Add(Me.TextBackColor)
		Me.ZoneCouleurs.Controls.Add(Me.SearchForeColorCmd)
		Me.ZoneCouleurs.Controls.Add(Me.SearchBackColorCmd)
		Me.ZoneCouleurs.Controls.Add(Me.TextForeColorCmd)
		Me.ZoneCouleurs.Controls.Add(Me.TextBackColorCmd)
		Me.ZoneCouleurs.Controls.Add(Me.FormBackColor)
		Me.ZoneCouleurs.Controls.Add(Me.FormBackColorCmd)
		Me.ZoneCouleurs.Controls.Add(Me.GridLineColor)
		Me.ZoneCouleurs.Controls.Add(Me.GridForeColor)
		Me.ZoneCouleurs.Controls.Add(Me.GridBackColor)
		Me.ZoneCouleurs.Controls.Add(Me.GridSelectionForeColor)
		Me.ZoneCouleurs.Controls.Add(Me.GridSelectionBackColor)
		Me.ZoneCouleurs.Controls.Add(Me.GridLineColorCmd)
		Me.ZoneCouleurs.Controls.Add(Me.GridForeColorCmd)
		Me.ZoneCouleurs.Controls.Add(Me.GridBackColorCmd)
		Me.ZoneCouleurs.Controls.Add(Me.GridSelectionForeColorCmd)
		Me.ZoneCouleurs.Controls.Add(Me.GridSelectionBackColorCmd)
		Me.ZoneCouleurs.Location = New System.Drawing.Point(6, 8)
		Me.ZoneCouleurs.Name = "ZoneCouleurs"
		Me.ZoneCouleurs.Size = New System.Drawing.Size(234, 288)
		Me.ZoneCouleurs.TabIndex = 1
		Me.ZoneCouleurs.TabStop = False
		Me.ZoneCouleurs.Text = "Couleurs"
		Me.ToolTip.SetToolTip(Me.ZoneCouleurs, "Modifications des couleurs par défaut")
		'
		'GridInactiveColor
		'
		Me.GridInactiveColor.BackColor = System.Drawing.SystemColors.Control
		Me.GridInactiveColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.GridInactiveColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.GridInactiveColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GridInactiveColor.Location = New System.Drawing.Point(136, 117)
		Me.GridInactiveColor.Name = "GridInactiveColor"
		Me.GridInactiveColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GridInactiveColor.Size = New System.Drawing.Size(89, 17)
		Me.GridInactiveColor.TabIndex = 113
		'
		'GridInactiveColorCmd
		'
		Me.GridInactiveColorCmd.BackColor = System.Drawing.SystemColors.Control
		Me.GridInactiveColorCmd.Cursor = System.Windows.Forms.Cursors.Default
		Me.GridInactiveColorCmd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GridInactiveColorCmd.Location = New System.Drawing.Point(16, 115)
		Me.GridInactiveColorCmd.Name = "GridInactiveColorCmd"
		Me.GridInactiveColorCmd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GridInactiveColorCmd.Size = New System.Drawing.Size(112, 20)
		Me.GridInactiveColorCmd.TabIndex = 112
		Me.GridInactiveColorCmd.Text = " Lettres Forfaits"
		Me.GridInactiveColorCmd.UseVisualStyleBackColor = False
		'
		'SearchForeColor
		'
		Me.SearchForeColor.BackColor = System.Drawing.SystemColors.Control
		Me.SearchForeColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.SearchForeColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.SearchForeColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.SearchForeColor.Location = New System.Drawing.Point(136, 259)
		Me.SearchForeColor.Name = "SearchForeColor"
		Me.SearchForeColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.SearchForeColor.Size = New System.Drawing.Size(89, 17)
		Me.SearchForeColor.TabIndex = 111
		'
		'SearchBackColor
		'
		Me.SearchBackColor.BackColor = System.Drawing.SystemColors.Control
		Me.SearchBackColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.SearchBackColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.SearchBackColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.SearchBackColor.Location = New System.Drawing.Point(136, 235)
		Me.SearchBackColor.Name = "SearchBackColor"
		Me.SearchBackColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.SearchBackColor.Size = New System.Drawing.Size(89, 17)
		Me.SearchBackColor.TabIndex = 110
		'
		'TextForeColor
		'
		Me.TextForeColor.BackColor = System.Drawing.SystemColors.Control
		Me.TextForeColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.TextForeColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.TextForeColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.TextForeColor.Location = New System.Drawing.Point(136, 211)
		Me.TextForeColor.Name = "TextForeColor"
		Me.TextForeColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextForeColor.Size = New System.Drawing.Size(89, 17)
		Me.TextForeColor.TabIndex = 109
		'
		'TextBackColor
		'
		Me.TextBackColor.BackColor = System.Drawing.SystemColors.Control
		Me.TextBackColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.TextBackColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.TextBackColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.TextBackColor.Location = New System.Drawing.Point(136, 187)
		Me.TextBackColor.Name = "TextBackColor"
		Me.TextBackColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextBackColor.Size = New System.Drawing.Size(89, 17)
		Me.TextBackColor.TabIndex = 108
		'
		'SearchForeColorCmd
		'
		Me.SearchForeColorCmd.BackColor = System.Drawing.SystemColors.Control
		Me.SearchForeColorCmd.Cursor = System.Windows.Forms.Cursors.Default
		Me.SearchForeColorCmd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.SearchForeColorCmd.Location = New System.Drawing.Point(16, 259)
		Me.SearchForeColorCmd.Name = "SearchForeColorCmd"
		Me.SearchForeColorCmd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.SearchForeColorCmd.Size = New System.Drawing.Size(112, 20)
		Me.SearchForeColorCmd.TabIndex = 107
		Me.SearchForeColorCmd.Text = "Lettres Recherche"
		Me.SearchForeColorCmd.UseVisualStyleBackColor = False
		'
		'SearchBackColorCmd
		'
		Me.SearchBackColorCmd.BackColor = System.Drawing.SystemColors.Control
		Me.SearchBackColorCmd.Cursor = System.Windows.Forms.Cursors.Default
		Me.SearchBackColorCmd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.SearchBackColorCmd.Location = New System.Drawing.Point(16, 235)
		Me.SearchBackColorCmd.Name = "SearchBackColorCmd"
		Me.SearchBackColorCmd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.SearchBackColorCmd.Size = New System.Drawing.Size(112, 20)
		Me.SearchBackColorCmd.TabIndex = 106
		Me.SearchBackColorCmd.Text = "Fond Recherche"
		Me.SearchBackColorCmd.UseVisualStyleBackColor = False
		'
		'TextForeColorCmd
		'
		Me.TextForeColorCmd.BackColor = System.Drawing.SystemColors.Control
		Me.TextForeColorCmd.Cursor = System.Windows.Forms.Cursors.Default
		Me.TextForeColorCmd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.TextForeColorCmd.Location = New System.Drawing.Point(16, 211)
		Me.TextForeColorCmd.Name = "TextForeColorCmd"
		Me.TextForeColorCmd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextForeColorCmd.Size = New System.Drawing.Size(112, 20)
		Me.TextForeColorCmd.TabIndex = 105
		Me.TextForeColorCmd.Text = "Lettres Textes"
		Me.TextForeColorCmd.UseVisualStyleBackColor = False
		'
		'TextBackColorCmd
		'
		Me.TextBackColorCmd.BackColor = System.Drawing.SystemColors.Control
		Me.TextBackColorCmd.Cursor = System.Windows.Forms.Cursors.Default
		Me.TextBackColorCmd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.TextBackColorCmd.Location = New System.Drawing.Point(16, 187)
		Me.TextBackColorCmd.Name = "TextBackColorCmd"
		Me.TextBackColorCmd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextBackColorCmd.Size = New System.Drawing.Size(112, 20)
		Me.TextBackColorCmd.TabIndex = 104
		Me.TextBackColorCmd.Text = "Fond Textes"
		Me.TextBackColorCmd.UseVisualStyleBackColor = False
		'
		'FormBackColor
		'
		Me.FormBackColor.BackColor = System.Drawing.SystemColors.Control
		Me.FormBackColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.FormBackColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBackColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FormBackColor.Location = New System.Drawing.Point(136, 163)
		Me.FormBackColor.Name = "FormBackColor"
		Me.FormBackColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FormBackColor.Size = New System.Drawing.Size(89, 17)
		Me.FormBackColor.TabIndex = 103
		'
		'FormBackColorCmd
		'
		Me.FormBackColorCmd.BackColor = System.Drawing.SystemColors.Control
		Me.FormBackColorCmd.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBackColorCmd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FormBackColorCmd.Location = New System.Drawing.Point(16, 163)
		Me.FormBackColorCmd.Name = "FormBackColorCmd"
		Me.FormBackColorCmd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FormBackColorCmd.Size = New System.Drawing.Size(112, 20)
		Me.FormBackColorCmd.TabIndex = 102
		Me.FormBackColorCmd.Text = "Fond Formulaires"
		Me.FormBackColorCmd.UseVisualStyleBackColor = False
		'
		'GridLineColor
		'
		Me.GridLineColor.BackColor = System.Drawing.SystemColors.Control
		Me.GridLineColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.GridLineColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.GridLineColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GridLineColor.Location = New System.Drawing.Point(136, 140)
		Me.GridLineColor.Name = "GridLineColor"
		Me.GridLineColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GridLineColor.Size = New System.Drawing.Size(89, 17)
		Me.GridLineColor.TabIndex = 101
		'
		'GridForeColor
		'
		Me.GridForeColor.BackColor = System.Drawing.SystemColors.Control
		Me.GridForeColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.GridForeColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.GridForeColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GridForeColor.Location = New System.Drawing.Point(136, 93)
		Me.GridForeColor.Name = "GridForeColor"
		Me.GridForeColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GridForeColor.Size = New System.Drawing.Size(89, 17)
		Me.GridForeColor.TabIndex = 100
		'
		'GridBackColor
		'
		Me.GridBackColor.BackColor = System.Drawing.SystemColors.Control
		Me.GridBackColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.GridBackColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.GridBackColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GridBackColor.Location = New System.Drawing.Point(136, 69)
		Me.GridBackColor.Name = "GridBackColor"
		Me.GridBackColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GridBackColor.Size = New System.Drawing.Size(89, 17)
		Me.GridBackColor.TabIndex = 99
		'
		'GridSelectionForeColor
		'
		Me.GridSelectionForeColor.BackColor = System.Drawing.SystemColors.Control
		Me.GridSelectionForeColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.GridSelectionForeColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.GridSelectionForeColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GridSelectionForeColor.Location = New System.Drawing.Point(136, 45)
		Me.GridSelectionForeColor.Name = "GridSelectionForeColor"
		Me.GridSelectionForeColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GridSelectionForeColor.Size = New System.Drawing.Size(89, 17)
		Me.GridSelectionForeColor.TabIndex = 98
		'
		'GridSelectionBackColor
		'
		Me.GridSelectionBackColor.BackColor = System.Drawing.SystemColors.Control
		Me.GridSelectionBackColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.GridSelectionBackColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.GridSelectionBackColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GridSelectionBackColor.Location = New System.Drawing.Point(136, 21)
		Me.GridSelectionBackColor.Name = "GridSelectionBackColor"
		Me.GridSelectionBackColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GridSelectionBackColor.Size = New System.Drawing.Size(89, 17)
		Me.GridSelectionBackColor.TabIndex = 97
		'
		'GridLineColorCmd
		'
		Me.GridLineColorCmd.BackColor = System.Drawing.SystemColors.Control
		Me.GridLineColorCmd.Cursor = System.Windows.Forms.Cursors.Default
		Me.GridLineColorCmd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GridLineColorCmd.Location = New System.Drawing.Point(16, 138)
		Me.GridLineColorCmd.Name = "GridLineColorCmd"
		Me.GridLineColorCmd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GridLineColorCmd.Size = New System.Drawing.Size(112, 20)
		Me.GridLineColorCmd.TabIndex = 52
		Me.GridLineColorCmd.Text = "Lignes"
		Me.GridLineColorCmd.UseVisualStyleBackColor = False
		'
		'GridForeColorCmd
		'
		Me.GridForeColorCmd.BackColor = System.Drawing.SystemColors.Control
		Me.GridForeColorCmd.Cursor = System.Windows.Forms.Cursors.Default
		Me.GridForeColorCmd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GridForeColorCmd.Location = New System.Drawing.Point(16, 91)
		Me.GridForeColorCmd.Name = "GridForeColorCmd"
		Me.GridForeColorCmd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GridForeColorCmd.Size = New System.Drawing.Size(112, 20)
		Me.GridForeColorCmd.TabIndex = 51
		Me.GridForeColorCmd.Text = " Lettres de la Grille"
		Me.GridForeColorCmd.UseVisualStyleBackColor = False
		'
		'GridBackColorCmd
		'
		Me.GridBackColorCmd.BackColor = System.Drawing.SystemColors.Control
		Me.GridBackColorCmd.Cursor = System.Windows.Forms.Cursors.Default
		Me.GridBackColorCmd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GridBackColorCmd.Location = New System.Drawing.Point(16, 67)
		Me.GridBackColorCmd.Name = "GridBackColorCmd"
		Me.GridBackColorCmd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GridBackColorCmd.Size = New System.Drawing.Size(112, 20)
		Me.GridBackColorCmd.TabIndex = 50
		Me.GridBackColorCmd.Text = " Fond de la Grille"
		Me.GridBackColorCmd.UseVisualStyleBackColor = False
		'
		'GridSelectionForeColorCmd
		'
		Me.GridSelectionForeColorCmd.BackColor = System.Drawing.SystemColors.Control
		Me.GridSelectionForeColorCmd.Cursor = System.Windows.Forms.Cursors.Default
		Me.GridSelectionForeColorCmd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GridSelectionForeColorCmd.Location = New System.Drawing.Point(16, 43)
		Me.GridSelectionForeColorCmd.Name = "GridSelectionForeColorCmd"
		Me.GridSelectionForeColorCmd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GridSelectionForeColorCmd.Size = New System.Drawing.Size(112, 20)
		Me.GridSelectionForeColorCmd.TabIndex = 46
		Me.GridSelectionForeColorCmd.Text = " Lettres Sélection"
		Me.GridSelectionForeColorCmd.UseVisualStyleBackColor = False
		'
		'GridSelectionBackColorCmd
		'
		Me.GridSelectionBackColorCmd.BackColor = System.Drawing.SystemColors.Control
		Me.GridSelectionBackColorCmd.Cursor = System.Windows.Forms.Cursors.Default
		Me.GridSelectionBackColorCmd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GridSelectionBackColorCmd.Location = New System.Drawing.Point(16, 19)
		Me.GridSelectionBackColorCmd.Name = "GridSelectionBackColorCmd"
		Me.GridSelectionBackColorCmd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GridSelectionBackColorCmd.Size = New System.Drawing.Size(112, 20)
		Me.GridSelectionBackColorCmd.TabIndex = 45
		Me.GridSelectionBackColorCmd.Text = " Fond Sélection"
		Me.GridSelectionBackColorCmd.UseVisualStyleBackColor = False
		'
		'TabPageKeys
		'
		Me.TabPageKeys.Controls.Add(Me.ZoneRaccourcisToutesGrilles)
		Me.TabPageKeys.Controls.Add(Me.ZoneRaccourcisJoueurs)
		Me.TabPageKeys.Controls.Add(Me.ZoneRaccourcisAppariements)
		Me.TabPageKeys.Controls.Add(Me.ZoneRaccourcisPermanents)
		Me.TabPageKeys.Location = New System.Drawing.Point(4, 22)
		Me.TabPageKeys.Name = "TabPageKeys"
		Me.TabPageKeys.Size = New System.Drawing.Size(352, 302)
		Me.TabPageKeys.TabIndex = 2
		Me.TabPageKeys.Text = "Raccourcis"
		'
		'ZoneRaccourcisToutesGrilles
		'
		Me.ZoneRaccourcisToutesGrilles.Controls.Add(Me.Modifier)
		Me.ZoneRaccourcisToutesGrilles.Controls.Add(Me.Coller)
		Me.ZoneRaccourcisToutesGrilles.Controls.Add(Me.Copier)
		Me.ZoneRaccourcisToutesGrilles.Controls.Add(Me.Label43)
		Me.ZoneRaccourcisToutesGrilles.Controls.Add(Me.Label40)
		Me.ZoneRaccourcisToutesGrilles.Controls.Add(Me.Label39)
		Me.ZoneRaccourcisToutesGrilles.Location = New System.Drawing.Point(232, 188)
		Me.ZoneRaccourcisToutesGrilles.Name = "ZoneRaccourcisToutesGrilles"
		Me.ZoneRaccourcisToutesGrilles.Size = New System.Drawing.Size(112, 112)
		Me.ZoneRaccourcisToutesGrilles.TabIndex = 3
		Me.ZoneRaccourcisToutesGrilles.TabStop = False
		Me.ZoneRaccourcisToutesGrilles.Text = "Toutes les Grilles"
		Me.ToolTip.SetToolTip(Me.ZoneRaccourcisToutesGrilles, "Lettres, Chiffres ou pavé numérique")
		'
		'Modifier
		'
		Me.Modifier.BackColor = System.Drawing.SystemColors.Control
		Me.Modifier.Cursor = System.Windows.Forms.Cursors.Default
		Me.Modifier.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Modifier.Location = New System.Drawing.Point(64, 64)
		Me.Modifier.Name = "Modifier"
		Me.Modifier.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Modifier.Size = New System.Drawing.Size(41, 20)
		Me.Modifier.TabIndex = 63
		Me.Modifier.UseVisualStyleBackColor = False
		'
		'Coller
		'
		Me.Coller.BackColor = System.Drawing.SystemColors.Control
		Me.Coller.Cursor = System.Windows.Forms.Cursors.Default
		Me.Coller.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Coller.Location = New System.Drawing.Point(64, 40)
		Me.Coller.Name = "Coller"
		Me.Coller.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Coller.Size = New System.Drawing.Size(41, 20)
		Me.Coller.TabIndex = 62
		Me.Coller.UseVisualStyleBackColor = False
		'
		'Copier
		'
		Me.Copier.BackColor = System.Drawing.SystemColors.Control
		Me.Copier.Cursor = System.Windows.Forms.Cursors.Default
		Me.Copier.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Copier.Location = New System.Drawing.Point(64, 16)
		Me.Copier.Name = "Copier"
		Me.Copier.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Copier.Size = New System.Drawing.Size(41, 20)
		Me.Copier.TabIndex = 61
		Me.Copier.UseVisualStyleBackColor = False
		'
		'Label43
		'
		Me.Label43.Location = New System.Drawing.Point(12, 66)
		Me.Label43.Name = "Label43"
		Me.Label43.Size = New System.Drawing.Size(52, 16)
		Me.Label43.TabIndex = 59
		Me.Label43.Text = "Modifier :"
		Me.Label43.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label40
		'
		Me.Label40.Location = New System.Drawing.Point(12, 42)
		Me.Label40.Name = "Label40"
		Me.Label40.Size = New System.Drawing.Size(52, 16)
		Me.Label40.TabIndex = 58
		Me.Label40.Text = "Coller :"
		Me.Label40.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label39
		'
		Me.Label39.Location = New System.Drawing.Point(12, 18)
		Me.Label39.Name = "Label39"
		Me.Label39.Size = New System.Drawing.Size(52, 16)
		Me.Label39.TabIndex = 57
		Me.Label39.Text = "Copier :"
		Me.Label39.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'ZoneRaccourcisJoueurs
		'
		Me.ZoneRaccourcisJoueurs.Controls.Add(Me.Supprimer)
		Me.ZoneRaccourcisJoueurs.Controls.Add(Me.Ecrire)
		Me.ZoneRaccourcisJoueurs.Controls.Add(Me.ApparierNoir)
		Me.ZoneRaccourcisJoueurs.Controls.Add(Me.ApparierBlanc)
		Me.ZoneRaccourcisJoueurs.Controls.Add(Me.Label38)
		Me.ZoneRaccourcisJoueurs.Controls.Add(Me.Label37)
		Me.ZoneRaccourcisJoueurs.Controls.Add(Me.Label36)
		Me.ZoneRaccourcisJoueurs.Controls.Add(Me.Label35)
		Me.ZoneRaccourcisJoueurs.Controls.Add(Me.Rappeler)
		Me.ZoneRaccourcisJoueurs.Controls.Add(Me.Forfait)
		Me.ZoneRaccourcisJoueurs.Controls.Add(Me.ApparierExempt)
		Me.ZoneRaccourcisJoueurs.Controls.Add(Me.Ajouter)
		Me.ZoneRaccourcisJoueurs.Controls.Add(Me.Label34)
		Me.ZoneRaccourcisJoueurs.Controls.Add(Me.Label33)
		Me.ZoneRaccourcisJoueurs.Controls.Add(Me.Label32)
		Me.ZoneRaccourcisJoueurs.Controls.Add(Me.Label31)
		Me.ZoneRaccourcisJoueurs.Location = New System.Drawing.Point(4, 188)
		Me.ZoneRaccourcisJoueurs.Name = "ZoneRaccourcisJoueurs"
		Me.ZoneRaccourcisJoueurs.Size = New System.Drawing.Size(224, 112)
		Me.ZoneRaccourcisJoueurs.TabIndex = 2
		Me.ZoneRaccourcisJoueurs.TabStop = False
		Me.ZoneRaccourcisJoueurs.Text = "Grille des Joueurs"
		Me.ToolTip.SetToolTip(Me.ZoneRaccourcisJoueurs, "Lettres, Chiffres ou pavé numérique")
		'
		'Supprimer
		'
		Me.Supprimer.BackColor = System.Drawing.SystemColors.Control
		Me.Supprimer.Cursor = System.Windows.Forms.Cursors.Default
		Me.Supprimer.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Supprimer.Location = New System.Drawing.Point(176, 88)
		Me.Supprimer.Name = "Supprimer"
		Me.Supprimer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Supprimer.Size = New System.Drawing.Size(41, 20)
		Me.Supprimer.TabIndex = 63
		Me.Supprimer.UseVisualStyleBackColor = False
		'
		'Ecrire
		'
		Me.Ecrire.BackColor = System.Drawing.SystemColors.Control
		Me.Ecrire.Cursor = System.Windows.Forms.Cursors.Default
		Me.Ecrire.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Ecrire.Location = New System.Drawing.Point(176, 64)
		Me.Ecrire.Name = "Ecrire"
		Me.Ecrire.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Ecrire.Size = New System.Drawing.Size(41, 20)
		Me.Ecrire.TabIndex = 62
		Me.Ecrire.UseVisualStyleBackColor = False
		'
		'ApparierNoir
		'
		Me.ApparierNoir.BackColor = System.Drawing.SystemColors.Control
		Me.ApparierNoir.Cursor = System.Windows.Forms.Cursors.Default
		Me.ApparierNoir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ApparierNoir.Location = New System.Drawing.Point(176, 40)
		Me.ApparierNoir.Name = "ApparierNoir"
		Me.ApparierNoir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ApparierNoir.Size = New System.Drawing.Size(41, 20)
		Me.ApparierNoir.TabIndex = 61
		Me.ApparierNoir.UseVisualStyleBackColor = False
		'
		'ApparierBlanc
		'
		Me.ApparierBlanc.BackColor = System.Drawing.SystemColors.Control
		Me.ApparierBlanc.Cursor = System.Windows.Forms.Cursors.Default
		Me.ApparierBlanc.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ApparierBlanc.Location = New System.Drawing.Point(176, 16)
		Me.ApparierBlanc.Name = "ApparierBlanc"
		Me.ApparierBlanc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ApparierBlanc.Size = New System.Drawing.Size(41, 20)
		Me.ApparierBlanc.TabIndex = 60
		Me.ApparierBlanc.UseVisualStyleBackColor = False
		'
		'Label38
		'
		Me.Label38.Location = New System.Drawing.Point(104, 90)
		Me.Label38.Name = "Label38"
		Me.Label38.Size = New System.Drawing.Size(72, 16)
		Me.Label38.TabIndex = 59
		Me.Label38.Text = "Supprimer :"
		Me.Label38.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label37
		'
		Me.Label37.Location = New System.Drawing.Point(104, 66)
		Me.Label37.Name = "Label37"
		Me.Label37.Size = New System.Drawing.Size(72, 16)
		Me.Label37.TabIndex = 58
		Me.Label37.Text = "Inscrire :"
		Me.Label37.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label36
		'
		Me.Label36.Location = New System.Drawing.Point(104, 42)
		Me.Label36.Name = "Label36"
		Me.Label36.Size = New System.Drawing.Size(72, 16)
		Me.Label36.TabIndex = 57
		Me.Label36.Text = "App. Noirs :"
		Me.Label36.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label35
		'
		Me.Label35.Location = New System.Drawing.Point(104, 18)
		Me.Label35.Name = "Label35"
		Me.Label35.Size = New System.Drawing.Size(72, 16)
		Me.Label35.TabIndex = 56
		Me.Label35.Text = "App. Blancs :"
		Me.Label35.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Rappeler
		'
		Me.Rappeler.BackColor = System.Drawing.SystemColors.Control
		Me.Rappeler.Cursor = System.Windows.Forms.Cursors.Default
		Me.Rappeler.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Rappeler.Location = New System.Drawing.Point(60, 88)
		Me.Rappeler.Name = "Rappeler"
		Me.Rappeler.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Rappeler.Size = New System.Drawing.Size(41, 20)
		Me.Rappeler.TabIndex = 55
		Me.Rappeler.UseVisualStyleBackColor = False
		'
		'Forfait
		'
		Me.Forfait.BackColor = System.Drawing.SystemColors.Control
		Me.Forfait.Cursor = System.Windows.Forms.Cursors.Default
		Me.Forfait.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Forfait.Location = New System.Drawing.Point(60, 64)
		Me.Forfait.Name = "Forfait"
		Me.Forfait.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Forfait.Size = New System.Drawing.Size(41, 20)
		Me.Forfait.TabIndex = 54
		Me.Forfait.UseVisualStyleBackColor = False
		'
		'ApparierExempt
		'
		Me.ApparierExempt.BackColor = System.Drawing.SystemColors.Control
		Me.ApparierExempt.Cursor = System.Windows.Forms.Cursors.Default
		Me.ApparierExempt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ApparierExempt.Location = New System.Drawing.Point(60, 40)
		Me.ApparierExempt.Name = "ApparierExempt"
		Me.ApparierExempt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ApparierExempt.Size = New System.Drawing.Size(41, 20)
		Me.ApparierExempt.TabIndex = 53
		Me.ApparierExempt.UseVisualStyleBackColor = False
		'
		'Ajouter
		'
		Me.Ajouter.BackColor = System.Drawing.SystemColors.Control
		Me.Ajouter.Cursor = System.Windows.Forms.Cursors.Default
		Me.Ajouter.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Ajouter.Location = New System.Drawing.Point(60, 16)
		Me.Ajouter.Name = "Ajouter"
		Me.Ajouter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Ajouter.Size = New System.Drawing.Size(41, 20)
		Me.Ajouter.TabIndex = 52
		Me.Ajouter.UseVisualStyleBackColor = False
		'
		'Label34
		'
		Me.Label34.Location = New System.Drawing.Point(4, 90)
		Me.Label34.Name = "Label34"
		Me.Label34.Size = New System.Drawing.Size(56, 16)
		Me.Label34.TabIndex = 5
		Me.Label34.Text = "Rappeler :"
		Me.Label34.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label33
		'
		Me.Label33.Location = New System.Drawing.Point(4, 66)
		Me.Label33.Name = "Label33"
		Me.Label33.Size = New System.Drawing.Size(56, 16)
		Me.Label33.TabIndex = 4
		Me.Label33.Text = "Forfait :"
		Me.Label33.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label32
		'
		Me.Label32.Location = New System.Drawing.Point(4, 42)
		Me.Label32.Name = "Label32"
		Me.Label32.Size = New System.Drawing.Size(56, 16)
		Me.Label32.TabIndex = 3
		Me.Label32.Text = "Exempt :"
		Me.Label32.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label31
		'
		Me.Label31.Location = New System.Drawing.Point(4, 18)
		Me.Label31.Name = "Label31"
		Me.Label31.Size = New System.Drawing.Size(56, 16)
		Me.Label31.TabIndex = 2
		Me.Label31.Text = "Ajouter :"
		Me.Label31.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'ZoneRaccourcisAppariements
		'
		Me.ZoneRaccourcisAppariements.Controls.Add(Me.ResDoubleForfait)
		Me.ZoneRaccourcisAppariements.Controls.Add(Me.ResNulleForfait)
		Me.ZoneRaccourcisAppariements.Controls.Add(Me.ResDefaiteForfait)
		Me.ZoneRaccourcisAppariements.Controls.Add(Me.Label30)
		Me.ZoneRaccourcisAppariements.Controls.Add(Me.Label29)
		Me.ZoneRaccourcisAppariements.Controls.Add(Me.Label28)
		Me.ZoneRaccourcisAppariements.Controls.Add(Me.ResDesapparier)
		Me.ZoneRaccourcisAppariements.Controls.Add(Me.Label27)
		Me.ZoneRaccourcisAppariements.Controls.Add(Me.ResPermuter)
		Me.ZoneRaccourcisAppariements.Controls.Add(Me.Label26)
		Me.ZoneRaccourcisAppariements.Controls.Add(Me.ResGainForfait)
		Me.ZoneRaccourcisAppariements.Controls.Add(Me.Label25)
		Me.ZoneRaccourcisAppariements.Controls.Add(Me.ResNulle)
		Me.ZoneRaccourcisAppariements.Controls.Add(Me.Label24)
		Me.ZoneRaccourcisAppariements.Controls.Add(Me.ResDefaite)
		Me.ZoneRaccourcisAppariements.Controls.Add(Me.Label23)
		Me.ZoneRaccourcisAppariements.Controls.Add(Me.ResGain)
		Me.ZoneRaccourcisAppariements.Controls.Add(Me.ResNone)
		Me.ZoneRaccourcisAppariements.Controls.Add(Me.Label22)
		Me.ZoneRaccourcisAppariements.Controls.Add(Me.Label21)
		Me.ZoneRaccourcisAppariements.Location = New System.Drawing.Point(4, 72)
		Me.ZoneRaccourcisAppariements.Name = "ZoneRaccourcisAppariements"
		Me.ZoneRaccourcisAppariements.Size = New System.Drawing.Size(340, 112)
		Me.ZoneRaccourcisAppariements.TabIndex = 1
		Me.ZoneRaccourcisAppariements.TabStop = False
		Me.ZoneRaccourcisAppariements.Text = "Grille des Appariements"
		Me.ToolTip.SetToolTip(Me.ZoneRaccourcisAppariements, "Lettres, Chiffres ou pavé numérique")
		'
		'ResDoubleForfait
		'
		Me.ResDoubleForfait.BackColor = System.Drawing.SystemColors.Control
		Me.ResDoubleForfait.Cursor = System.Windows.Forms.Cursors.Default
		Me.ResDoubleForfait.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ResDoubleForfait.Location = New System.Drawing.Point(180, 88)
		Me.ResDoubleForfait.Name = "ResDoubleForfait"
		Me.ResDoubleForfait.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ResDoubleForfait.Size = New System.Drawing.Size(41, 20)
		Me.ResDoubleForfait.TabIndex = 63
		Me.ResDoubleForfait.UseVisualStyleBackColor = False
		'
		'ResNulleForfait
		'
		Me.ResNulleForfait.BackColor = System.Drawing.SystemColors.Control
		Me.ResNulleForfait.Cursor = System.Windows.Forms.Cursors.Default
		Me.ResNulleForfait.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ResNulleForfait.Location = New System.Drawing.Point(180, 64)
		Me.ResNulleForfait.Name = "ResNulleForfait"
		Me.ResNulleForfait.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ResNulleForfait.Size = New System.Drawing.Size(41, 20)
		Me.ResNulleForfait.TabIndex = 62
		Me.ResNulleForfait.UseVisualStyleBackColor = False
		'
		'ResDefaiteForfait
		'
		Me.ResDefaiteForfait.BackColor = System.Drawing.SystemColors.Control
		Me.ResDefaiteForfait.Cursor = System.Windows.Forms.Cursors.Default
		Me.ResDefaiteForfait.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ResDefaiteForfait.Location = New System.Drawing.Point(180, 40)
		Me.ResDefaiteForfait.Name = "ResDefaiteForfait"
		Me.ResDefaiteForfait.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ResDefaiteForfait.Size = New System.Drawing.Size(41, 20)
		Me.ResDefaiteForfait.TabIndex = 61
		Me.ResDefaiteForfait.UseVisualStyleBackColor = False
		'
		'Label30
		'
		Me.Label30.Location = New System.Drawing.Point(104, 90)
		Me.Label30.Name = "Label30"
		Me.Label30.Size = New System.Drawing.Size(80, 16)
		Me.Label30.TabIndex = 60
		Me.Label30.Text = "Double forfait :"
		Me.Label30.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label29
		'
		Me.Label29.Location = New System.Drawing.Point(112, 66)
		Me.Label29.Name = "Label29"
		Me.Label29.Size = New System.Drawing.Size(72, 16)
		Me.Label29.TabIndex = 59
		Me.Label29.Text = "Nulle Forfait :"
		Me.Label29.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label28
		'
		Me.Label28.Location = New System.Drawing.Point(104, 42)
		Me.Label28.Name = "Label28"
		Me.Label28.Size = New System.Drawing.Size(80, 16)
		Me.Label28.TabIndex = 58
		Me.Label28.Text = "Perte Forfait :"
		Me.Label28.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'ResDesapparier
		'
		Me.ResDesapparier.BackColor = System.Drawing.SystemColors.Control
		Me.ResDesapparier.Cursor = System.Windows.Forms.Cursors.Default
		Me.ResDesapparier.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ResDesapparier.Location = New System.Drawing.Point(292, 40)
		Me.ResDesapparier.Name = "ResDesapparier"
		Me.ResDesapparier.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ResDesapparier.Size = New System.Drawing.Size(41, 20)
		Me.ResDesapparier.TabIndex = 57
		Me.ResDesapparier.UseVisualStyleBackColor = False
		'
		'Label27
		'
		Me.Label27.Location = New System.Drawing.Point(222, 42)
		Me.Label27.Name = "Label27"
		Me.Label27.Size = New System.Drawing.Size(74, 16)
		Me.Label27.TabIndex = 56
		Me.Label27.Text = "Désapparier :"
		Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'ResPermuter
		'
		Me.ResPermuter.BackColor = System.Drawing.SystemColors.Control
		Me.ResPermuter.Cursor = System.Windows.Forms.Cursors.Default
		Me.ResPermuter.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ResPermuter.Location = New System.Drawing.Point(292, 16)
		Me.ResPermuter.Name = "ResPermuter"
		Me.ResPermuter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ResPermuter.Size = New System.Drawing.Size(41, 20)
		Me.ResPermuter.TabIndex = 55
		Me.ResPermuter.UseVisualStyleBackColor = False
		'
		'Label26
		'
		Me.Label26.Location = New System.Drawing.Point(236, 18)
		Me.Label26.Name = "Label26"
		Me.Label26.Size = New System.Drawing.Size(60, 16)
		Me.Label26.TabIndex = 54
		Me.Label26.Text = "Permuter :"
		Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'ResGainForfait
		'
		Me.ResGainForfait.BackColor = System.Drawing.SystemColors.Control
		Me.ResGainForfait.Cursor = System.Windows.Forms.Cursors.Default
		Me.ResGainForfait.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ResGainForfait.Location = New System.Drawing.Point(180, 16)
		Me.ResGainForfait.Name = "ResGainForfait"
		Me.ResGainForfait.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ResGainForfait.Size = New System.Drawing.Size(41, 20)
		Me.ResGainForfait.TabIndex = 53
		Me.ResGainForfait.UseVisualStyleBackColor = False
		'
		'Label25
		'
		Me.Label25.Location = New System.Drawing.Point(112, 18)
		Me.Label25.Name = "Label25"
		Me.Label25.Size = New System.Drawing.Size(72, 16)
		Me.Label25.TabIndex = 52
		Me.Label25.Text = "Gain Forfait :"
		Me.Label25.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'ResNulle
		'
		Me.ResNulle.BackColor = System.Drawing.SystemColors.Control
		Me.ResNulle.Cursor = System.Windows.Forms.Cursors.Default
		Me.ResNulle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ResNulle.Location = New System.Drawing.Point(60, 88)
		Me.ResNulle.Name = "ResNulle"
		Me.ResNulle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ResNulle.Size = New System.Drawing.Size(41, 20)
		Me.ResNulle.TabIndex = 51
		Me.ResNulle.UseVisualStyleBackColor = False
		'
		'Label24
		'
		Me.Label24.Location = New System.Drawing.Point(12, 90)
		Me.Label24.Name = "Label24"
		Me.Label24.Size = New System.Drawing.Size(48, 16)
		Me.Label24.TabIndex = 50
		Me.Label24.Text = "Nulle :"
		Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'ResDefaite
		'
		Me.ResDefaite.BackColor = System.Drawing.SystemColors.Control
		Me.ResDefaite.Cursor = System.Windows.Forms.Cursors.Default
		Me.ResDefaite.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ResDefaite.Location = New System.Drawing.Point(60, 64)
		Me.ResDefaite.Name = "ResDefaite"
		Me.ResDefaite.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ResDefaite.Size = New System.Drawing.Size(41, 20)
		Me.ResDefaite.TabIndex = 49
		Me.ResDefaite.UseVisualStyleBackColor = False
		'
		'Label23
		'
		Me.Label23.Location = New System.Drawing.Point(12, 66)
		Me.Label23.Name = "Label23"
		Me.Label23.Size = New System.Drawing.Size(48, 16)
		Me.Label23.TabIndex = 48
		Me.Label23.Text = "Défaite :"
		Me.Label23.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'ResGain
		'
		Me.ResGain.BackColor = System.Drawing.SystemColors.Control
		Me.ResGain.Cursor = System.Windows.Forms.Cursors.Default
		Me.ResGain.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ResGain.Location = New System.Drawing.Point(60, 40)
		Me.ResGain.Name = "ResGain"
		Me.ResGain.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ResGain.Size = New System.Drawing.Size(41, 20)
		Me.ResGain.TabIndex = 47
		Me.ResGain.UseVisualStyleBackColor = False
		'
		'ResNone
		'
		Me.ResNone.BackColor = System.Drawing.SystemColors.Control
		Me.ResNone.Cursor = System.Windows.Forms.Cursors.Default
		Me.ResNone.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ResNone.Location = New System.Drawing.Point(60, 16)
		Me.ResNone.Name = "ResNone"
		Me.ResNone.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ResNone.Size = New System.Drawing.Size(41, 20)
		Me.ResNone.TabIndex = 46
		Me.ResNone.UseVisualStyleBackColor = False
		'
		'Label22
		'
		Me.Label22.Location = New System.Drawing.Point(16, 42)
		Me.Label22.Name = "Label22"
		Me.Label22.Size = New System.Drawing.Size(44, 16)
		Me.Label22.TabIndex = 2
		Me.Label22.Text = "Gain :"
		Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label21
		'
		Me.Label21.Location = New System.Drawing.Point(4, 18)
		Me.Label21.Name = "Label21"
		Me.Label21.Size = New System.Drawing.Size(56, 16)
		Me.Label21.TabIndex = 1
		Me.Label21.Text = "Sans res :"
		Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'ZoneRaccourcisPermanents
		'
		Me.ZoneRaccourcisPermanents.Controls.Add(Me.Actualiser)
		Me.ZoneRaccourcisPermanents.Controls.Add(Me.ChercherJoueur)
		Me.ZoneRaccourcisPermanents.Controls.Add(Me.BaseClub)
		Me.ZoneRaccourcisPermanents.Controls.Add(Me.Label20)
		Me.ZoneRaccourcisPermanents.Controls.Add(Me.Label19)
		Me.ZoneRaccourcisPermanents.Controls.Add(Me.Label16)
		Me.ZoneRaccourcisPermanents.Controls.Add(Me.CreerJoueur)
		Me.ZoneRaccourcisPermanents.Controls.Add(Me.BaseJoueur)
		Me.ZoneRaccourcisPermanents.Controls.Add(Me.Label18)
		Me.ZoneRaccourcisPermanents.Controls.Add(Me.Label17)
		Me.ZoneRaccourcisPermanents.Location = New System.Drawing.Point(4, 0)
		Me.ZoneRaccourcisPermanents.Name = "ZoneRaccourcisPermanents"
		Me.ZoneRaccourcisPermanents.Size = New System.Drawing.Size(340, 68)
		Me.ZoneRaccourcisPermanents.TabIndex = 0
		Me.ZoneRaccourcisPermanents.TabStop = False
		Me.ZoneRaccourcisPermanents.Text = "Permanents"
		Me.ToolTip.SetToolTip(Me.ZoneRaccourcisPermanents, "Choisir entre F3 et F12")
		'
		'Actualiser
		'
		Me.Actualiser.BackColor = System.Drawing.SystemColors.Control
		Me.Actualiser.Cursor = System.Windows.Forms.Cursors.Default
		Me.Actualiser.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Actualiser.Location = New System.Drawing.Point(292, 16)
		Me.Actualiser.Name = "Actualiser"
		Me.Actualiser.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Actualiser.Size = New System.Drawing.Size(41, 20)
		Me.Actualiser.TabIndex = 52
		Me.Actualiser.UseVisualStyleBackColor = False
		'
		'ChercherJoueur
		'
		Me.ChercherJoueur.BackColor = System.Drawing.SystemColors.Control
		Me.ChercherJoueur.Cursor = System.Windows.Forms.Cursors.Default
		Me.ChercherJoueur.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ChercherJoueur.Location = New System.Drawing.Point(192, 40)
		Me.ChercherJoueur.Name = "ChercherJoueur"
		Me.ChercherJoueur.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ChercherJoueur.Size = New System.Drawing.Size(41, 20)
		Me.ChercherJoueur.TabIndex = 51
		Me.ChercherJoueur.UseVisualStyleBackColor = False
		'
		'BaseClub
		'
		Me.BaseClub.BackColor = System.Drawing.SystemColors.Control
		Me.BaseClub.Cursor = System.Windows.Forms.Cursors.Default
		Me.BaseClub.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BaseClub.Location = New System.Drawing.Point(192, 16)
		Me.BaseClub.Name = "BaseClub"
		Me.BaseClub.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BaseClub.Size = New System.Drawing.Size(41, 20)
		Me.BaseClub.TabIndex = 50
		Me.BaseClub.UseVisualStyleBackColor = False
		'
		'Label20
		'
		Me.Label20.Location = New System.Drawing.Point(236, 18)
		Me.Label20.Name = "Label20"
		Me.Label20.Size = New System.Drawing.Size(60, 16)
		Me.Label20.TabIndex = 49
		Me.Label20.Text = "Actualiser :"
		Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label19
		'
		Me.Label19.Location = New System.Drawing.Point(124, 42)
		Me.Label19.Name = "Label19"
		Me.Label19.Size = New System.Drawing.Size(68, 16)
		Me.Label19.TabIndex = 48
		Me.Label19.Text = "Chercher :"
		Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label16
		'
		Me.Label16.Location = New System.Drawing.Point(124, 18)
		Me.Label16.Name = "Label16"
		Me.Label16.Size = New System.Drawing.Size(68, 16)
		Me.Label16.TabIndex = 47
		Me.Label16.Text = "Base Clubs :"
		Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'CreerJoueur
		'
		Me.CreerJoueur.BackColor = System.Drawing.SystemColors.Control
		Me.CreerJoueur.Cursor = System.Windows.Forms.Cursors.Default
		Me.CreerJoueur.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CreerJoueur.Location = New System.Drawing.Point(84, 40)
		Me.CreerJoueur.Name = "CreerJoueur"
		Me.CreerJoueur.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CreerJoueur.Size = New System.Drawing.Size(41, 20)
		Me.CreerJoueur.TabIndex = 46
		Me.CreerJoueur.UseVisualStyleBackColor = False
		'
		'BaseJoueur
		'
		Me.BaseJoueur.BackColor = System.Drawing.SystemColors.Control
		Me.BaseJoueur.Cursor = System.Windows.Forms.Cursors.Default
		Me.BaseJoueur.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BaseJoueur.Location = New System.Drawing.Point(84, 16)
		Me.BaseJoueur.Name = "BaseJoueur"
		Me.BaseJoueur.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BaseJoueur.Size = New System.Drawing.Size(41, 20)
		Me.BaseJoueur.TabIndex = 45
		Me.BaseJoueur.UseVisualStyleBackColor = False
		'
		'Label18
		'
		Me.Label18.Location = New System.Drawing.Point(8, 42)
		Me.Label18.Name = "Label18"
		Me.Label18.Size = New System.Drawing.Size(80, 16)
		Me.Label18.TabIndex = 1
		Me.Label18.Text = "Créer Joueur :"
		Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label17
		'
		Me.Label17.Location = New System.Drawing.Point(8, 18)
		Me.Label17.Name = "Label17"
		Me.Label17.Size = New System.Drawing.Size(80, 16)
		Me.Label17.TabIndex = 0
		Me.Label17.Text = "Base Joueurs :"
		Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'CmdUndo
		'
		Me.CmdUndo.BackColor = System.Drawing.SystemColors.Control
		Me.CmdUndo.Cursor = System.Windows.Forms.Cursors.Default
		Me.CmdUndo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CmdUndo.Image = CType(resources.GetObject("CmdUndo.Image"), System.Drawing.Image)
		Me.CmdUndo.Location = New System.Drawing.Point(40, 328)
		Me.CmdUndo.Name = "CmdUndo"
		Me.CmdUndo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CmdUndo.Size = New System.Drawing.Size(34, 34)
		Me.CmdUndo.TabIndex = 39
		Me.CmdUndo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.CmdUndo.UseVisualStyleBackColor = False
		'
		'CmdOk
		'
		Me.CmdOk.BackColor = System.Drawing.SystemColors.Control
		Me.CmdOk.Cursor = System.Windows.Forms.Cursors.Default
		Me.CmdOk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CmdOk.Image = CType(resources.GetObject("CmdOk.Image"), System.Drawing.Image)
		Me.CmdOk.Location = New System.Drawing.Point(0, 328)
		Me.CmdOk.Name = "CmdOk"
		Me.CmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CmdOk.Size = New System.Drawing.Size(34, 34)
		Me.CmdOk.TabIndex = 38
		Me.CmdOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.CmdOk.UseVisualStyleBackColor = False
		'
		'Helper
		'
		Me.Helper.HelpNamespace = "Papi.chm"
		'
		'ZFormOptions
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(360, 361)
		Me.Controls.Add(Me.CmdUndo)
		Me.Controls.Add(Me.CmdOk)
		Me.Controls.Add(Me.TabOptions)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Helper.SetHelpKeyword(Me, "DiversOptions.htm")
		Me.Helper.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "ZFormOptions"
		Me.Helper.SetShowHelp(Me, True)
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Papi - Options"
		Me.TabOptions.ResumeLayout(False)
		Me.TabPageMeP.ResumeLayout(False)
		Me.GroupNetStyles.ResumeLayout(False)
		Me.GroupNetStyles.PerformLayout()
		CType(Me.BorderSize, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Frame1.ResumeLayout(False)
		CType(Me.EtiketNbrLines, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.EtiketNbrCols, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TabPageInternet.ResumeLayout(False)
		Me.GroupeFtp.ResumeLayout(False)
		Me.GroupeFtp.PerformLayout()
		Me.GroupeWebBase.ResumeLayout(False)
		Me.GroupeWebBase.PerformLayout()
		Me.TabPageColors.ResumeLayout(False)
		Me.ZoneCouleurs.ResumeLayout(False)
		Me.TabPageKeys.ResumeLayout(False)
		Me.ZoneRaccourcisToutesGrilles.ResumeLayout(False)
		Me.ZoneRaccourcisJoueurs.ResumeLayout(False)
		Me.ZoneRaccourcisAppariements.ResumeLayout(False)
		Me.ZoneRaccourcisPermanents.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region
End Class
