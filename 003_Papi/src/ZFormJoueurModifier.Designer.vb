<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ZFormJoueurModifier
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabJoueur As System.Windows.Forms.TabControl
    Friend WithEvents TabGeneralites As System.Windows.Forms.TabPage
    Friend WithEvents TabTournoi As System.Windows.Forms.TabPage
    Friend WithEvents TabInscription As System.Windows.Forms.TabPage
    Friend WithEvents LabelRef As System.Windows.Forms.Label
    Friend WithEvents LabelNrNORLAREL As System.Windows.Forms.Label
    Friend WithEvents LabelNom As System.Windows.Forms.Label
    Friend WithEvents LabelPrenom As System.Windows.Forms.Label
    Friend WithEvents LabelFederation As System.Windows.Forms.Label
    Friend WithEvents LabelSexe As System.Windows.Forms.Label
    Friend WithEvents LabelCat As System.Windows.Forms.Label
    Friend WithEvents LabelFide As System.Windows.Forms.Label
    Friend WithEvents LabelAffType As System.Windows.Forms.Label
    Friend WithEvents LabelFideTitre As System.Windows.Forms.Label
    Friend WithEvents LabelFideCode As System.Windows.Forms.Label
    Friend WithEvents LabelClub As System.Windows.Forms.Label
    Friend WithEvents LabelLigue As System.Windows.Forms.Label
    Friend WithEvents TextRef As System.Windows.Forms.TextBox
    Friend WithEvents LabelRefNORLAREL As System.Windows.Forms.Label
    Friend WithEvents TextRefNORLAREL As System.Windows.Forms.TextBox
    Friend WithEvents TextNrNORLAREL As System.Windows.Forms.TextBox
    Friend WithEvents TextNom As System.Windows.Forms.TextBox
    Friend WithEvents TextPrenom As System.Windows.Forms.TextBox
    Friend WithEvents ComboFederation As System.Windows.Forms.ComboBox
    Friend WithEvents ComboSexe As System.Windows.Forms.ComboBox
    Friend WithEvents ComboCat As System.Windows.Forms.ComboBox
    Friend WithEvents ComboFide As System.Windows.Forms.ComboBox
    Friend WithEvents NumericElo As System.Windows.Forms.NumericUpDown
    Friend WithEvents TextFideCode As System.Windows.Forms.TextBox
    Friend WithEvents ComboFideTitre As System.Windows.Forms.ComboBox
    Friend WithEvents ComboAffType As System.Windows.Forms.ComboBox
    Friend WithEvents TextClub As System.Windows.Forms.TextBox
    Friend WithEvents ComboLigue As System.Windows.Forms.ComboBox
    Friend WithEvents LabelInscriptionRegle As System.Windows.Forms.Label
    Friend WithEvents LabelInscriptionDu As System.Windows.Forms.Label
    Friend WithEvents LabelPointage As System.Windows.Forms.Label
    Friend WithEvents LabelAdresse As System.Windows.Forms.Label
    Friend WithEvents LabelCP As System.Windows.Forms.Label
    Friend WithEvents LabelTel As System.Windows.Forms.Label
    Friend WithEvents LabelEMail As System.Windows.Forms.Label
    Friend WithEvents LabelCommentaire As System.Windows.Forms.Label
    Friend WithEvents ZoneTournoi As System.Windows.Forms.Panel
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents CmdClose As System.Windows.Forms.Button
    Friend WithEvents TextCommentaire As System.Windows.Forms.TextBox
    Friend WithEvents TextEMail As System.Windows.Forms.TextBox
    Friend WithEvents TextTel As System.Windows.Forms.TextBox
    Friend WithEvents TextCP As System.Windows.Forms.TextBox
    Friend WithEvents TextAdresse As System.Windows.Forms.TextBox
    Friend WithEvents CheckPointe As System.Windows.Forms.CheckBox
    Friend WithEvents TextInscriptionDu As System.Windows.Forms.TextBox
    Friend WithEvents TextInscriptionRegle As System.Windows.Forms.TextBox
    Friend WithEvents LabelNeLe As System.Windows.Forms.Label
    Friend WithEvents TextNeLe As System.Windows.Forms.TextBox
    Friend WithEvents NumericRapide As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelTableFixe As System.Windows.Forms.Label
    Friend WithEvents TextTableFixe As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents PictureFlag As System.Windows.Forms.PictureBox
    Friend WithEvents ComboRapideFide As System.Windows.Forms.ComboBox
    Friend WithEvents LabelRapideFide As System.Windows.Forms.Label
    Friend WithEvents NumericBlitz As System.Windows.Forms.NumericUpDown
    Friend WithEvents ComboBlitzFide As System.Windows.Forms.ComboBox
    Friend WithEvents LabelBlitzFide As System.Windows.Forms.Label
    Friend WithEvents MenuCtxAdv As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuCtxAdvForfait As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxAdvRetour As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxAdvBye As System.Windows.Forms.MenuItem
    Friend WithEvents MenuJoueur As System.Windows.Forms.MainMenu
    Friend WithEvents MenuFiche As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFicheAppariement As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFicheResultats As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFicheFIDE As System.Windows.Forms.MenuItem
    Friend WithEvents MenuEtude As System.Windows.Forms.MenuItem
    Friend WithEvents MenuEtudeMI As System.Windows.Forms.MenuItem
    Friend WithEvents MenuEtudeGM As System.Windows.Forms.MenuItem
    Friend WithEvents MenuEtudeMIF As System.Windows.Forms.MenuItem
    Friend WithEvents MenuNormes As System.Windows.Forms.MenuItem
    Friend WithEvents MenuNormeMI As System.Windows.Forms.MenuItem
    Friend WithEvents MenuNormeGM As System.Windows.Forms.MenuItem
    Friend WithEvents MenuNormeMIF As System.Windows.Forms.MenuItem
    Friend WithEvents MenuNormeGMF As System.Windows.Forms.MenuItem
    Friend WithEvents MenuEtudeGMF As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ZFormJoueurModifier))
        Me.TabJoueur = New System.Windows.Forms.TabControl
        Me.TabGeneralites = New System.Windows.Forms.TabPage
        Me.NumericBlitz = New System.Windows.Forms.NumericUpDown
        Me.ComboBlitzFide = New System.Windows.Forms.ComboBox
        Me.LabelBlitzFide = New System.Windows.Forms.Label
        Me.ComboRapideFide = New System.Windows.Forms.ComboBox
        Me.LabelRapideFide = New System.Windows.Forms.Label
        Me.PictureFlag = New System.Windows.Forms.PictureBox
        Me.TextTableFixe = New System.Windows.Forms.TextBox
        Me.LabelTableFixe = New System.Windows.Forms.Label
        Me.NumericRapide = New System.Windows.Forms.NumericUpDown
        Me.TextNeLe = New System.Windows.Forms.TextBox
        Me.LabelNeLe = New System.Windows.Forms.Label
        Me.ComboLigue = New System.Windows.Forms.ComboBox
        Me.TextClub = New System.Windows.Forms.TextBox
        Me.ComboAffType = New System.Windows.Forms.ComboBox
        Me.ComboFideTitre = New System.Windows.Forms.ComboBox
        Me.TextFideCode = New System.Windows.Forms.TextBox
        Me.NumericElo = New System.Windows.Forms.NumericUpDown
        Me.ComboFide = New System.Windows.Forms.ComboBox
        Me.ComboCat = New System.Windows.Forms.ComboBox
        Me.ComboSexe = New System.Windows.Forms.ComboBox
        Me.ComboFederation = New System.Windows.Forms.ComboBox
        Me.TextPrenom = New System.Windows.Forms.TextBox
        Me.TextNom = New System.Windows.Forms.TextBox
        Me.TextNrNORLAREL = New System.Windows.Forms.TextBox
        Me.TextRefNORLAREL = New System.Windows.Forms.TextBox
        Me.LabelRefNORLAREL = New System.Windows.Forms.Label
        Me.TextRef = New System.Windows.Forms.TextBox
        Me.LabelLigue = New System.Windows.Forms.Label
        Me.LabelClub = New System.Windows.Forms.Label
        Me.LabelAffType = New System.Windows.Forms.Label
        Me.LabelFideTitre = New System.Windows.Forms.Label
        Me.LabelFideCode = New System.Windows.Forms.Label
        Me.LabelFide = New System.Windows.Forms.Label
        Me.LabelCat = New System.Windows.Forms.Label
        Me.LabelSexe = New System.Windows.Forms.Label
        Me.LabelFederation = New System.Windows.Forms.Label
        Me.LabelPrenom = New System.Windows.Forms.Label
        Me.LabelNom = New System.Windows.Forms.Label
        Me.LabelNrNORLAREL = New System.Windows.Forms.Label
        Me.LabelRef = New System.Windows.Forms.Label
        Me.TabInscription = New System.Windows.Forms.TabPage
        Me.TextCommentaire = New System.Windows.Forms.TextBox
        Me.TextEMail = New System.Windows.Forms.TextBox
        Me.TextTel = New System.Windows.Forms.TextBox
        Me.TextCP = New System.Windows.Forms.TextBox
        Me.TextAdresse = New System.Windows.Forms.TextBox
        Me.CheckPointe = New System.Windows.Forms.CheckBox
        Me.TextInscriptionDu = New System.Windows.Forms.TextBox
        Me.TextInscriptionRegle = New System.Windows.Forms.TextBox
        Me.LabelCommentaire = New System.Windows.Forms.Label
        Me.LabelEMail = New System.Windows.Forms.Label
        Me.LabelTel = New System.Windows.Forms.Label
        Me.LabelCP = New System.Windows.Forms.Label
        Me.LabelAdresse = New System.Windows.Forms.Label
        Me.LabelPointage = New System.Windows.Forms.Label
        Me.LabelInscriptionDu = New System.Windows.Forms.Label
        Me.LabelInscriptionRegle = New System.Windows.Forms.Label
        Me.TabTournoi = New System.Windows.Forms.TabPage
        Me.ZoneTournoi = New System.Windows.Forms.Panel
        Me.CmdSave = New System.Windows.Forms.Button
        Me.CmdClose = New System.Windows.Forms.Button
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Helper = New System.Windows.Forms.HelpProvider
        Me.MenuCtxAdv = New System.Windows.Forms.ContextMenu
        Me.MenuCtxAdvForfait = New System.Windows.Forms.MenuItem
        Me.MenuCtxAdvRetour = New System.Windows.Forms.MenuItem
        Me.MenuCtxAdvBye = New System.Windows.Forms.MenuItem
        Me.MenuJoueur = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuFiche = New System.Windows.Forms.MenuItem
        Me.MenuFicheAppariement = New System.Windows.Forms.MenuItem
        Me.MenuFicheResultats = New System.Windows.Forms.MenuItem
        Me.MenuFicheFIDE = New System.Windows.Forms.MenuItem
        Me.MenuEtude = New System.Windows.Forms.MenuItem
        Me.MenuEtudeMI = New System.Windows.Forms.MenuItem
        Me.MenuEtudeGM = New System.Windows.Forms.MenuItem
        Me.MenuEtudeMIF = New System.Windows.Forms.MenuItem
        Me.MenuEtudeGMF = New System.Windows.Forms.MenuItem
        Me.MenuNormes = New System.Windows.Forms.MenuItem
        Me.MenuNormeMI = New System.Windows.Forms.MenuItem
        Me.MenuNormeGM = New System.Windows.Forms.MenuItem
        Me.MenuNormeMIF = New System.Windows.Forms.MenuItem
        Me.MenuNormeGMF = New System.Windows.Forms.MenuItem
        Me.TabJoueur.SuspendLayout()
        Me.TabGeneralites.SuspendLayout()
        CType(Me.NumericBlitz, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericRapide, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericElo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabInscription.SuspendLayout()
        Me.TabTournoi.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabJoueur
        '
        Me.TabJoueur.Controls.Add(Me.TabGeneralites)
        Me.TabJoueur.Controls.Add(Me.TabInscription)
        Me.TabJoueur.Controls.Add(Me.TabTournoi)
        Me.TabJoueur.Location = New System.Drawing.Point(0, 0)
        Me.TabJoueur.Name = "TabJoueur"
        Me.TabJoueur.SelectedIndex = 0
        Me.TabJoueur.Size = New System.Drawing.Size(337, 376)
        Me.TabJoueur.TabIndex = 0
        '
        'TabGeneralites
        '
        Me.TabGeneralites.Controls.Add(Me.NumericBlitz)
        Me.TabGeneralites.Controls.Add(Me.ComboBlitzFide)
        Me.TabGeneralites.Controls.Add(Me.LabelBlitzFide)
        Me.TabGeneralites.Controls.Add(Me.ComboRapideFide)
        Me.TabGeneralites.Controls.Add(Me.LabelRapideFide)
        Me.TabGeneralites.Controls.Add(Me.PictureFlag)
        Me.TabGeneralites.Controls.Add(Me.TextTableFixe)
        Me.TabGeneralites.Controls.Add(Me.LabelTableFixe)
        Me.TabGeneralites.Controls.Add(Me.NumericRapide)
        Me.TabGeneralites.Controls.Add(Me.TextNeLe)
        Me.TabGeneralites.Controls.Add(Me.LabelNeLe)
        Me.TabGeneralites.Controls.Add(Me.ComboLigue)
        Me.TabGeneralites.Controls.Add(Me.TextClub)
        Me.TabGeneralites.Controls.Add(Me.ComboAffType)
        Me.TabGeneralites.Controls.Add(Me.ComboFideTitre)
        Me.TabGeneralites.Controls.Add(Me.TextFideCode)
        Me.TabGeneralites.Controls.Add(Me.NumericElo)
        Me.TabGeneralites.Controls.Add(Me.ComboFide)
        Me.TabGeneralites.Controls.Add(Me.ComboCat)
        Me.TabGeneralites.Controls.Add(Me.ComboSexe)
        Me.TabGeneralites.Controls.Add(Me.ComboFederation)
        Me.TabGeneralites.Controls.Add(Me.TextPrenom)
        Me.TabGeneralites.Controls.Add(Me.TextNom)
        Me.TabGeneralites.Controls.Add(Me.TextNrNORLAREL)
        Me.TabGeneralites.Controls.Add(Me.TextRefNORLAREL)
        Me.TabGeneralites.Controls.Add(Me.LabelRefNORLAREL)
        Me.TabGeneralites.Controls.Add(Me.TextRef)
        Me.TabGeneralites.Controls.Add(Me.LabelLigue)
        Me.TabGeneralites.Controls.Add(Me.LabelClub)
        Me.TabGeneralites.Controls.Add(Me.LabelAffType)
        Me.TabGeneralites.Controls.Add(Me.LabelFideTitre)
        Me.TabGeneralites.Controls.Add(Me.LabelFideCode)
        Me.TabGeneralites.Controls.Add(Me.LabelFide)
        Me.TabGeneralites.Controls.Add(Me.LabelCat)
        Me.TabGeneralites.Controls.Add(Me.LabelSexe)
        Me.TabGeneralites.Controls.Add(Me.LabelFederation)
        Me.TabGeneralites.Controls.Add(Me.LabelPrenom)
        Me.TabGeneralites.Controls.Add(Me.LabelNom)
        Me.TabGeneralites.Controls.Add(Me.LabelNrNORLAREL)
        Me.TabGeneralites.Controls.Add(Me.LabelRef)
        Me.TabGeneralites.Location = New System.Drawing.Point(4, 22)
        Me.TabGeneralites.Name = "TabGeneralites"
        Me.TabGeneralites.Size = New System.Drawing.Size(329, 350)
        Me.TabGeneralites.TabIndex = 0
        Me.TabGeneralites.Text = "Généralités"
        Me.TabGeneralites.UseVisualStyleBackColor = True
        '
        'NumericBlitz
        '
        Me.NumericBlitz.Location = New System.Drawing.Point(173, 225)
        Me.NumericBlitz.Maximum = New Decimal(New Integer() {3000, 0, 0, 0})
        Me.NumericBlitz.Name = "NumericBlitz"
        Me.NumericBlitz.Size = New System.Drawing.Size(52, 20)
        Me.NumericBlitz.TabIndex = 13
        Me.NumericBlitz.Tag = "11"
        Me.NumericBlitz.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ComboBlitzFide
        '
        Me.ComboBlitzFide.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBlitzFide.Location = New System.Drawing.Point(84, 224)
        Me.ComboBlitzFide.Name = "ComboBlitzFide"
        Me.ComboBlitzFide.Size = New System.Drawing.Size(86, 21)
        Me.ComboBlitzFide.TabIndex = 12
        Me.ComboBlitzFide.Tag = "11"
        Me.ToolTip.SetToolTip(Me.ComboBlitzFide, "E: estimé N: National F: Fide")
        '
        'LabelBlitzFide
        '
        Me.LabelBlitzFide.Location = New System.Drawing.Point(3, 226)
        Me.LabelBlitzFide.Name = "LabelBlitzFide"
        Me.LabelBlitzFide.Size = New System.Drawing.Size(77, 16)
        Me.LabelBlitzFide.TabIndex = 39
        Me.LabelBlitzFide.Text = "Blitz :"
        Me.LabelBlitzFide.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboRapideFide
        '
        Me.ComboRapideFide.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboRapideFide.Location = New System.Drawing.Point(84, 199)
        Me.ComboRapideFide.Name = "ComboRapideFide"
        Me.ComboRapideFide.Size = New System.Drawing.Size(86, 21)
        Me.ComboRapideFide.TabIndex = 10
        Me.ComboRapideFide.Tag = "10"
        Me.ToolTip.SetToolTip(Me.ComboRapideFide, "E: estimé N: National F: Fide")
        '
        'LabelRapideFide
        '
        Me.LabelRapideFide.Location = New System.Drawing.Point(2, 200)
        Me.LabelRapideFide.Name = "LabelRapideFide"
        Me.LabelRapideFide.Size = New System.Drawing.Size(77, 16)
        Me.LabelRapideFide.TabIndex = 37
        Me.LabelRapideFide.Text = "Rapide :"
        Me.LabelRapideFide.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureFlag
        '
        Me.PictureFlag.Location = New System.Drawing.Point(222, 32)
        Me.PictureFlag.Name = "PictureFlag"
        Me.PictureFlag.Size = New System.Drawing.Size(100, 66)
        Me.PictureFlag.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureFlag.TabIndex = 36
        Me.PictureFlag.TabStop = False
        '
        'TextTableFixe
        '
        Me.TextTableFixe.Location = New System.Drawing.Point(285, 275)
        Me.TextTableFixe.Name = "TextTableFixe"
        Me.TextTableFixe.Size = New System.Drawing.Size(37, 20)
        Me.TextTableFixe.TabIndex = 16
        Me.TextTableFixe.TabStop = False
        Me.TextTableFixe.Tag = "11"
        Me.TextTableFixe.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelTableFixe
        '
        Me.LabelTableFixe.Location = New System.Drawing.Point(215, 275)
        Me.LabelTableFixe.Name = "LabelTableFixe"
        Me.LabelTableFixe.Size = New System.Drawing.Size(66, 18)
        Me.LabelTableFixe.TabIndex = 35
        Me.LabelTableFixe.Text = "Table Fixe :"
        Me.LabelTableFixe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NumericRapide
        '
        Me.NumericRapide.Location = New System.Drawing.Point(174, 200)
        Me.NumericRapide.Maximum = New Decimal(New Integer() {3000, 0, 0, 0})
        Me.NumericRapide.Name = "NumericRapide"
        Me.NumericRapide.Size = New System.Drawing.Size(52, 20)
        Me.NumericRapide.TabIndex = 11
        Me.NumericRapide.Tag = "11"
        Me.NumericRapide.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextNeLe
        '
        Me.TextNeLe.Location = New System.Drawing.Point(254, 126)
        Me.TextNeLe.MaxLength = 10
        Me.TextNeLe.Name = "TextNeLe"
        Me.TextNeLe.Size = New System.Drawing.Size(68, 20)
        Me.TextNeLe.TabIndex = 5
        Me.TextNeLe.Tag = "11"
        Me.ToolTip.SetToolTip(Me.TextNeLe, "Format jj/mm/aaaa")
        '
        'LabelNeLe
        '
        Me.LabelNeLe.Location = New System.Drawing.Point(210, 128)
        Me.LabelNeLe.Name = "LabelNeLe"
        Me.LabelNeLe.Size = New System.Drawing.Size(40, 16)
        Me.LabelNeLe.TabIndex = 31
        Me.LabelNeLe.Text = "Né le :"
        Me.LabelNeLe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboLigue
        '
        Me.ComboLigue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboLigue.Location = New System.Drawing.Point(84, 322)
        Me.ComboLigue.Name = "ComboLigue"
        Me.ComboLigue.Size = New System.Drawing.Size(238, 21)
        Me.ComboLigue.TabIndex = 18
        Me.ComboLigue.Tag = "11"
        '
        'TextClub
        '
        Me.TextClub.Location = New System.Drawing.Point(84, 298)
        Me.TextClub.MaxLength = 80
        Me.TextClub.Name = "TextClub"
        Me.TextClub.Size = New System.Drawing.Size(238, 20)
        Me.TextClub.TabIndex = 17
        Me.TextClub.Tag = "11"
        Me.ToolTip.SetToolTip(Me.TextClub, "Utiliser le Formulaire de recherche de Club puis [E] pour écrire le club ")
        '
        'ComboAffType
        '
        Me.ComboAffType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboAffType.Location = New System.Drawing.Point(84, 274)
        Me.ComboAffType.Name = "ComboAffType"
        Me.ComboAffType.Size = New System.Drawing.Size(132, 21)
        Me.ComboAffType.TabIndex = 15
        Me.ComboAffType.Tag = "11"
        '
        'ComboFideTitre
        '
        Me.ComboFideTitre.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboFideTitre.Location = New System.Drawing.Point(84, 250)
        Me.ComboFideTitre.Name = "ComboFideTitre"
        Me.ComboFideTitre.Size = New System.Drawing.Size(132, 21)
        Me.ComboFideTitre.TabIndex = 14
        Me.ComboFideTitre.Tag = "11"
        '
        'TextFideCode
        '
        Me.TextFideCode.Location = New System.Drawing.Point(254, 150)
        Me.TextFideCode.MaxLength = 10
        Me.TextFideCode.Name = "TextFideCode"
        Me.TextFideCode.Size = New System.Drawing.Size(68, 20)
        Me.TextFideCode.TabIndex = 7
        Me.TextFideCode.Tag = "11"
        Me.ToolTip.SetToolTip(Me.TextFideCode, "Code Fide (doit être unique ou vide)")
        '
        'NumericElo
        '
        Me.NumericElo.Location = New System.Drawing.Point(174, 175)
        Me.NumericElo.Maximum = New Decimal(New Integer() {3000, 0, 0, 0})
        Me.NumericElo.Name = "NumericElo"
        Me.NumericElo.Size = New System.Drawing.Size(52, 20)
        Me.NumericElo.TabIndex = 9
        Me.NumericElo.Tag = "11"
        Me.NumericElo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ComboFide
        '
        Me.ComboFide.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboFide.Location = New System.Drawing.Point(84, 174)
        Me.ComboFide.Name = "ComboFide"
        Me.ComboFide.Size = New System.Drawing.Size(86, 21)
        Me.ComboFide.TabIndex = 8
        Me.ComboFide.Tag = "11"
        Me.ToolTip.SetToolTip(Me.ComboFide, "E: estimé N: National F: Fide")
        '
        'ComboCat
        '
        Me.ComboCat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboCat.Location = New System.Drawing.Point(84, 150)
        Me.ComboCat.Name = "ComboCat"
        Me.ComboCat.Size = New System.Drawing.Size(86, 21)
        Me.ComboCat.TabIndex = 6
        Me.ComboCat.Tag = "11"
        '
        'ComboSexe
        '
        Me.ComboSexe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboSexe.Location = New System.Drawing.Point(84, 126)
        Me.ComboSexe.Name = "ComboSexe"
        Me.ComboSexe.Size = New System.Drawing.Size(86, 21)
        Me.ComboSexe.TabIndex = 4
        Me.ComboSexe.Tag = "11"
        '
        'ComboFederation
        '
        Me.ComboFederation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboFederation.Location = New System.Drawing.Point(84, 102)
        Me.ComboFederation.Name = "ComboFederation"
        Me.ComboFederation.Size = New System.Drawing.Size(238, 21)
        Me.ComboFederation.TabIndex = 3
        Me.ComboFederation.Tag = "11"
        Me.ToolTip.SetToolTip(Me.ComboFederation, "Fédération Fide du Joueur")
        '
        'TextPrenom
        '
        Me.TextPrenom.AcceptsReturn = True
        Me.TextPrenom.Location = New System.Drawing.Point(84, 78)
        Me.TextPrenom.MaxLength = 20
        Me.TextPrenom.Name = "TextPrenom"
        Me.TextPrenom.Size = New System.Drawing.Size(120, 20)
        Me.TextPrenom.TabIndex = 2
        Me.TextPrenom.Tag = "11"
        Me.ToolTip.SetToolTip(Me.TextPrenom, "Prénom 20 caractères maxi")
        '
        'TextNom
        '
        Me.TextNom.Location = New System.Drawing.Point(84, 54)
        Me.TextNom.MaxLength = 20
        Me.TextNom.Name = "TextNom"
        Me.TextNom.Size = New System.Drawing.Size(120, 20)
        Me.TextNom.TabIndex = 1
        Me.TextNom.Tag = "11"
        Me.ToolTip.SetToolTip(Me.TextNom, "Nom, 20 caractères maxi")
        '
        'TextNrNORLAREL
        '
        Me.TextNrNORLAREL.Location = New System.Drawing.Point(84, 30)
        Me.TextNrNORLAREL.MaxLength = 6
        Me.TextNrNORLAREL.Name = "TextNrNORLAREL"
        Me.TextNrNORLAREL.Size = New System.Drawing.Size(52, 20)
        Me.TextNrNORLAREL.TabIndex = 0
        Me.TextNrNORLAREL.Tag = "11"
        Me.ToolTip.SetToolTip(Me.TextNrNORLAREL, "Code NORLAREL (doit être unique ou vide)")
        '
        'TextRefNORLAREL
        '
        Me.TextRefNORLAREL.Enabled = False
        Me.TextRefNORLAREL.Location = New System.Drawing.Point(230, 6)
        Me.TextRefNORLAREL.Name = "TextRefNORLAREL"
        Me.TextRefNORLAREL.Size = New System.Drawing.Size(92, 20)
        Me.TextRefNORLAREL.TabIndex = 19
        Me.TextRefNORLAREL.TabStop = False
        Me.TextRefNORLAREL.Tag = "11"
        Me.TextRefNORLAREL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelRefNORLAREL
        '
        Me.LabelRefNORLAREL.Location = New System.Drawing.Point(172, 8)
        Me.LabelRefNORLAREL.Name = "LabelRefNORLAREL"
        Me.LabelRefNORLAREL.Size = New System.Drawing.Size(56, 16)
        Me.LabelRefNORLAREL.TabIndex = 16
        Me.LabelRefNORLAREL.Text = "Réf base :"
        Me.LabelRefNORLAREL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip.SetToolTip(Me.LabelRefNORLAREL, "Ne modifier qu'en cas de nécéssité absolue (Ctrl + R)")
        '
        'TextRef
        '
        Me.TextRef.Enabled = False
        Me.TextRef.Location = New System.Drawing.Point(84, 6)
        Me.TextRef.Name = "TextRef"
        Me.TextRef.Size = New System.Drawing.Size(52, 20)
        Me.TextRef.TabIndex = 18
        Me.TextRef.TabStop = False
        Me.TextRef.Tag = "10"
        Me.TextRef.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelLigue
        '
        Me.LabelLigue.Location = New System.Drawing.Point(8, 324)
        Me.LabelLigue.Name = "LabelLigue"
        Me.LabelLigue.Size = New System.Drawing.Size(72, 16)
        Me.LabelLigue.TabIndex = 14
        Me.LabelLigue.Text = "Ligue :"
        Me.LabelLigue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelClub
        '
        Me.LabelClub.Location = New System.Drawing.Point(8, 300)
        Me.LabelClub.Name = "LabelClub"
        Me.LabelClub.Size = New System.Drawing.Size(72, 16)
        Me.LabelClub.TabIndex = 13
        Me.LabelClub.Text = "Club :"
        Me.LabelClub.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelAffType
        '
        Me.LabelAffType.Location = New System.Drawing.Point(8, 276)
        Me.LabelAffType.Name = "LabelAffType"
        Me.LabelAffType.Size = New System.Drawing.Size(72, 16)
        Me.LabelAffType.TabIndex = 12
        Me.LabelAffType.Text = "Licence :"
        Me.LabelAffType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelFideTitre
        '
        Me.LabelFideTitre.Location = New System.Drawing.Point(8, 252)
        Me.LabelFideTitre.Name = "LabelFideTitre"
        Me.LabelFideTitre.Size = New System.Drawing.Size(72, 16)
        Me.LabelFideTitre.TabIndex = 11
        Me.LabelFideTitre.Text = "Titre :"
        Me.LabelFideTitre.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelFideCode
        '
        Me.LabelFideCode.Location = New System.Drawing.Point(183, 152)
        Me.LabelFideCode.Name = "LabelFideCode"
        Me.LabelFideCode.Size = New System.Drawing.Size(64, 18)
        Me.LabelFideCode.TabIndex = 10
        Me.LabelFideCode.Text = "Fide Id :"
        Me.LabelFideCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelFide
        '
        Me.LabelFide.Location = New System.Drawing.Point(8, 176)
        Me.LabelFide.Name = "LabelFide"
        Me.LabelFide.Size = New System.Drawing.Size(72, 16)
        Me.LabelFide.TabIndex = 8
        Me.LabelFide.Text = "Elo :"
        Me.LabelFide.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelCat
        '
        Me.LabelCat.Location = New System.Drawing.Point(8, 152)
        Me.LabelCat.Name = "LabelCat"
        Me.LabelCat.Size = New System.Drawing.Size(72, 16)
        Me.LabelCat.TabIndex = 7
        Me.LabelCat.Text = "Cat :"
        Me.LabelCat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelSexe
        '
        Me.LabelSexe.Location = New System.Drawing.Point(8, 128)
        Me.LabelSexe.Name = "LabelSexe"
        Me.LabelSexe.Size = New System.Drawing.Size(72, 16)
        Me.LabelSexe.TabIndex = 6
        Me.LabelSexe.Text = "Sexe :"
        Me.LabelSexe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelFederation
        '
        Me.LabelFederation.Location = New System.Drawing.Point(8, 104)
        Me.LabelFederation.Name = "LabelFederation"
        Me.LabelFederation.Size = New System.Drawing.Size(72, 16)
        Me.LabelFederation.TabIndex = 5
        Me.LabelFederation.Text = "Fédération :"
        Me.LabelFederation.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelPrenom
        '
        Me.LabelPrenom.Location = New System.Drawing.Point(8, 80)
        Me.LabelPrenom.Name = "LabelPrenom"
        Me.LabelPrenom.Size = New System.Drawing.Size(72, 16)
        Me.LabelPrenom.TabIndex = 4
        Me.LabelPrenom.Text = "Prénom :"
        Me.LabelPrenom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelNom
        '
        Me.LabelNom.Location = New System.Drawing.Point(8, 56)
        Me.LabelNom.Name = "LabelNom"
        Me.LabelNom.Size = New System.Drawing.Size(72, 16)
        Me.LabelNom.TabIndex = 3
        Me.LabelNom.Text = "Nom :"
        Me.LabelNom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelNrNORLAREL
        '
        Me.LabelNrNORLAREL.Location = New System.Drawing.Point(8, 32)
        Me.LabelNrNORLAREL.Name = "LabelNrNORLAREL"
        Me.LabelNrNORLAREL.Size = New System.Drawing.Size(72, 16)
        Me.LabelNrNORLAREL.TabIndex = 2
        Me.LabelNrNORLAREL.Text = "Code NORLAREL :"
        Me.LabelNrNORLAREL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelRef
        '
        Me.LabelRef.Location = New System.Drawing.Point(8, 8)
        Me.LabelRef.Name = "LabelRef"
        Me.LabelRef.Size = New System.Drawing.Size(72, 16)
        Me.LabelRef.TabIndex = 1
        Me.LabelRef.Text = "Référence :"
        Me.LabelRef.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabInscription
        '
        Me.TabInscription.Controls.Add(Me.TextCommentaire)
        Me.TabInscription.Controls.Add(Me.TextEMail)
        Me.TabInscription.Controls.Add(Me.TextTel)
        Me.TabInscription.Controls.Add(Me.TextCP)
        Me.TabInscription.Controls.Add(Me.TextAdresse)
        Me.TabInscription.Controls.Add(Me.CheckPointe)
        Me.TabInscription.Controls.Add(Me.TextInscriptionDu)
        Me.TabInscription.Controls.Add(Me.TextInscriptionRegle)
        Me.TabInscription.Controls.Add(Me.LabelCommentaire)
        Me.TabInscription.Controls.Add(Me.LabelEMail)
        Me.TabInscription.Controls.Add(Me.LabelTel)
        Me.TabInscription.Controls.Add(Me.LabelCP)
        Me.TabInscription.Controls.Add(Me.LabelAdresse)
        Me.TabInscription.Controls.Add(Me.LabelPointage)
        Me.TabInscription.Controls.Add(Me.LabelInscriptionDu)
        Me.TabInscription.Controls.Add(Me.LabelInscriptionRegle)
        Me.TabInscription.Location = New System.Drawing.Point(4, 22)
        Me.TabInscription.Name = "TabInscription"
        Me.TabInscription.Size = New System.Drawing.Size(329, 350)
        Me.TabInscription.TabIndex = 2
        Me.TabInscription.Text = "Inscription"
        Me.TabInscription.UseVisualStyleBackColor = True
        '
        'TextCommentaire
        '
        Me.TextCommentaire.Location = New System.Drawing.Point(96, 228)
        Me.TextCommentaire.Multiline = True
        Me.TextCommentaire.Name = "TextCommentaire"
        Me.TextCommentaire.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextCommentaire.Size = New System.Drawing.Size(226, 60)
        Me.TextCommentaire.TabIndex = 7
        Me.TextCommentaire.Tag = "11"
        '
        'TextEMail
        '
        Me.TextEMail.Location = New System.Drawing.Point(94, 200)
        Me.TextEMail.MaxLength = 50
        Me.TextEMail.Name = "TextEMail"
        Me.TextEMail.Size = New System.Drawing.Size(228, 20)
        Me.TextEMail.TabIndex = 6
        Me.TextEMail.Tag = "11"
        '
        'TextTel
        '
        Me.TextTel.Location = New System.Drawing.Point(96, 176)
        Me.TextTel.MaxLength = 20
        Me.TextTel.Name = "TextTel"
        Me.TextTel.Size = New System.Drawing.Size(92, 20)
        Me.TextTel.TabIndex = 5
        Me.TextTel.Tag = "11"
        '
        'TextCP
        '
        Me.TextCP.Location = New System.Drawing.Point(96, 152)
        Me.TextCP.MaxLength = 36
        Me.TextCP.Name = "TextCP"
        Me.TextCP.Size = New System.Drawing.Size(226, 20)
        Me.TextCP.TabIndex = 4
        Me.TextCP.Tag = "11"
        '
        'TextAdresse
        '
        Me.TextAdresse.Location = New System.Drawing.Point(96, 86)
        Me.TextAdresse.MaxLength = 96
        Me.TextAdresse.Multiline = True
        Me.TextAdresse.Name = "TextAdresse"
        Me.TextAdresse.Size = New System.Drawing.Size(226, 60)
        Me.TextAdresse.TabIndex = 3
        Me.TextAdresse.Tag = "11"
        '
        'CheckPointe
        '
        Me.CheckPointe.Location = New System.Drawing.Point(96, 60)
        Me.CheckPointe.Name = "CheckPointe"
        Me.CheckPointe.Size = New System.Drawing.Size(12, 24)
        Me.CheckPointe.TabIndex = 2
        Me.CheckPointe.Tag = "11"
        '
        'TextInscriptionDu
        '
        Me.TextInscriptionDu.Location = New System.Drawing.Point(96, 38)
        Me.TextInscriptionDu.MaxLength = 4
        Me.TextInscriptionDu.Name = "TextInscriptionDu"
        Me.TextInscriptionDu.Size = New System.Drawing.Size(52, 20)
        Me.TextInscriptionDu.TabIndex = 1
        Me.TextInscriptionDu.Tag = "11"
        Me.TextInscriptionDu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextInscriptionRegle
        '
        Me.TextInscriptionRegle.Location = New System.Drawing.Point(96, 14)
        Me.TextInscriptionRegle.MaxLength = 4
        Me.TextInscriptionRegle.Name = "TextInscriptionRegle"
        Me.TextInscriptionRegle.Size = New System.Drawing.Size(52, 20)
        Me.TextInscriptionRegle.TabIndex = 0
        Me.TextInscriptionRegle.Tag = "11"
        Me.TextInscriptionRegle.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelCommentaire
        '
        Me.LabelCommentaire.Location = New System.Drawing.Point(12, 226)
        Me.LabelCommentaire.Name = "LabelCommentaire"
        Me.LabelCommentaire.Size = New System.Drawing.Size(80, 16)
        Me.LabelCommentaire.TabIndex = 9
        Me.LabelCommentaire.Text = "Commentaire :"
        Me.LabelCommentaire.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelEMail
        '
        Me.LabelEMail.Location = New System.Drawing.Point(12, 202)
        Me.LabelEMail.Name = "LabelEMail"
        Me.LabelEMail.Size = New System.Drawing.Size(80, 16)
        Me.LabelEMail.TabIndex = 8
        Me.LabelEMail.Text = "EMail :"
        Me.LabelEMail.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelTel
        '
        Me.LabelTel.Location = New System.Drawing.Point(8, 178)
        Me.LabelTel.Name = "LabelTel"
        Me.LabelTel.Size = New System.Drawing.Size(84, 16)
        Me.LabelTel.TabIndex = 7
        Me.LabelTel.Text = "Téléphone :"
        Me.LabelTel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelCP
        '
        Me.LabelCP.Location = New System.Drawing.Point(8, 154)
        Me.LabelCP.Name = "LabelCP"
        Me.LabelCP.Size = New System.Drawing.Size(84, 16)
        Me.LabelCP.TabIndex = 6
        Me.LabelCP.Text = "Code Postal :"
        Me.LabelCP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelAdresse
        '
        Me.LabelAdresse.Location = New System.Drawing.Point(8, 88)
        Me.LabelAdresse.Name = "LabelAdresse"
        Me.LabelAdresse.Size = New System.Drawing.Size(84, 16)
        Me.LabelAdresse.TabIndex = 5
        Me.LabelAdresse.Text = "Adresse :"
        Me.LabelAdresse.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelPointage
        '
        Me.LabelPointage.Location = New System.Drawing.Point(8, 64)
        Me.LabelPointage.Name = "LabelPointage"
        Me.LabelPointage.Size = New System.Drawing.Size(84, 16)
        Me.LabelPointage.TabIndex = 4
        Me.LabelPointage.Text = "Pointage :"
        Me.LabelPointage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelInscriptionDu
        '
        Me.LabelInscriptionDu.Location = New System.Drawing.Point(8, 40)
        Me.LabelInscriptionDu.Name = "LabelInscriptionDu"
        Me.LabelInscriptionDu.Size = New System.Drawing.Size(84, 16)
        Me.LabelInscriptionDu.TabIndex = 3
        Me.LabelInscriptionDu.Text = "Du :"
        Me.LabelInscriptionDu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelInscriptionRegle
        '
        Me.LabelInscriptionRegle.Location = New System.Drawing.Point(8, 16)
        Me.LabelInscriptionRegle.Name = "LabelInscriptionRegle"
        Me.LabelInscriptionRegle.Size = New System.Drawing.Size(84, 16)
        Me.LabelInscriptionRegle.TabIndex = 2
        Me.LabelInscriptionRegle.Text = "Réglé :"
        Me.LabelInscriptionRegle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabTournoi
        '
        Me.TabTournoi.Controls.Add(Me.ZoneTournoi)
        Me.TabTournoi.Location = New System.Drawing.Point(4, 22)
        Me.TabTournoi.Name = "TabTournoi"
        Me.TabTournoi.Size = New System.Drawing.Size(329, 350)
        Me.TabTournoi.TabIndex = 1
        Me.TabTournoi.Text = "Tournoi"
        Me.TabTournoi.UseVisualStyleBackColor = True
        '
        'ZoneTournoi
        '
        Me.ZoneTournoi.Location = New System.Drawing.Point(8, 8)
        Me.ZoneTournoi.Name = "ZoneTournoi"
        Me.ZoneTournoi.Size = New System.Drawing.Size(318, 328)
        Me.ZoneTournoi.TabIndex = 0
        Me.ToolTip.SetToolTip(Me.ZoneTournoi, "F ou R pour Forfait ou Rappeler")
        '
        'CmdSave
        '
        Me.CmdSave.Image = CType(resources.GetObject("CmdSave.Image"), System.Drawing.Image)
        Me.CmdSave.Location = New System.Drawing.Point(4, 378)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(34, 34)
        Me.CmdSave.TabIndex = 1
        '
        'CmdClose
        '
        Me.CmdClose.Image = CType(resources.GetObject("CmdClose.Image"), System.Drawing.Image)
        Me.CmdClose.Location = New System.Drawing.Point(44, 378)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(34, 34)
        Me.CmdClose.TabIndex = 2
        '
        'Helper
        '
        Me.Helper.HelpNamespace = "Papi.chm"
        '
        'MenuCtxAdv
        '
        Me.MenuCtxAdv.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuCtxAdvForfait, Me.MenuCtxAdvRetour, Me.MenuCtxAdvBye})
        '
        'MenuCtxAdvForfait
        '
        Me.MenuCtxAdvForfait.Index = 0
        Me.MenuCtxAdvForfait.Text = "Forfait rde en cours"
        '
        'MenuCtxAdvRetour
        '
        Me.MenuCtxAdvRetour.Index = 1
        Me.MenuCtxAdvRetour.Text = "Retour rde en cours"
        '
        'MenuCtxAdvBye
        '
        Me.MenuCtxAdvBye.Index = 2
        Me.MenuCtxAdvBye.Text = "Bye rde en cours [=]"
        '
        'MenuJoueur
        '
        Me.MenuJoueur.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuFiche, Me.MenuEtude, Me.MenuNormes})
        '
        'MenuFiche
        '
        Me.MenuFiche.Index = 0
        Me.MenuFiche.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuFicheAppariement, Me.MenuFicheResultats, Me.MenuFicheFIDE})
        Me.MenuFiche.MergeOrder = 1
        Me.MenuFiche.MergeType = System.Windows.Forms.MenuMerge.MergeItems
        Me.MenuFiche.Text = "&Fiche"
        '
        'MenuFicheAppariement
        '
        Me.MenuFicheAppariement.Index = 0
        Me.MenuFicheAppariement.MergeOrder = 4
        Me.MenuFicheAppariement.Text = "&Appariements"
        '
        'MenuFicheResultats
        '
        Me.MenuFicheResultats.Index = 1
        Me.MenuFicheResultats.MergeOrder = 5
        Me.MenuFicheResultats.Text = "&Résultats"
        '
        'MenuFicheFIDE
        '
        Me.MenuFicheFIDE.Index = 2
        Me.MenuFicheFIDE.MergeOrder = 11
        Me.MenuFicheFIDE.Text = "&FIDE"
        '
        'MenuEtude
        '
        Me.MenuEtude.Index = 1
        Me.MenuEtude.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuEtudeMI, Me.MenuEtudeGM, Me.MenuEtudeMIF, Me.MenuEtudeGMF})
        Me.MenuEtude.MergeOrder = 2
        Me.MenuEtude.Text = "&Etude de Normes"
        '
        'MenuEtudeMI
        '
        Me.MenuEtudeMI.Index = 0
        Me.MenuEtudeMI.Text = "&Maître International"
        '
        'MenuEtudeGM
        '
        Me.MenuEtudeGM.Index = 1
        Me.MenuEtudeGM.Text = "&Grand Maître"
        '
        'MenuEtudeMIF
        '
        Me.MenuEtudeMIF.Index = 2
        Me.MenuEtudeMIF.Text = "Maître &International Féminin"
        '
        'MenuEtudeGMF
        '
        Me.MenuEtudeGMF.Index = 3
        Me.MenuEtudeGMF.Text = "Grand Maître &Féminin"
        '
        'MenuNormes
        '
        Me.MenuNormes.Index = 2
        Me.MenuNormes.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuNormeMI, Me.MenuNormeGM, Me.MenuNormeMIF, Me.MenuNormeGMF})
        Me.MenuNormes.MergeOrder = 3
        Me.MenuNormes.Text = "&Normes"
        '
        'MenuNormeMI
        '
        Me.MenuNormeMI.Index = 0
        Me.MenuNormeMI.MergeOrder = 1
        Me.MenuNormeMI.Text = "&Maïtre International"
        '
        'MenuNormeGM
        '
        Me.MenuNormeGM.Index = 1
        Me.MenuNormeGM.MergeOrder = 2
        Me.MenuNormeGM.Text = "&Grand Maître"
        '
        'MenuNormeMIF
        '
        Me.MenuNormeMIF.Index = 2
        Me.MenuNormeMIF.MergeOrder = 3
        Me.MenuNormeMIF.Text = "&MI Féminin"
        '
        'MenuNormeGMF
        '
        Me.MenuNormeGMF.Index = 3
        Me.MenuNormeGMF.MergeOrder = 11
        Me.MenuNormeGMF.Text = "GM&I Féminin"
        '
        'ZFormJoueurModifier
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(339, 415)
        Me.Controls.Add(Me.CmdClose)
        Me.Controls.Add(Me.CmdSave)
        Me.Controls.Add(Me.TabJoueur)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Helper.SetHelpKeyword(Me, "InscriptionNouveau.htm")
        Me.Helper.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Menu = Me.MenuJoueur
        Me.MinimizeBox = False
        Me.Name = "ZFormJoueurModifier"
        Me.Helper.SetShowHelp(Me, True)
        Me.Text = "JoueurModifier"
        Me.TabJoueur.ResumeLayout(False)
        Me.TabGeneralites.ResumeLayout(False)
        Me.TabGeneralites.PerformLayout()
        CType(Me.NumericBlitz, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureFlag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericRapide, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericElo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabInscription.ResumeLayout(False)
        Me.TabInscription.PerformLayout()
        Me.TabTournoi.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Helper As System.Windows.Forms.HelpProvider
End Class
