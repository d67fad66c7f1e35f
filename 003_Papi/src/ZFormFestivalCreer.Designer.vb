Partial Class ZFormFestivalCreer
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
    Friend WithEvents TextNom As System.Windows.Forms.TextBox
    Friend WithEvents LbNom As System.Windows.Forms.Label
    Friend WithEvents ComboTypeFestival As System.Windows.Forms.ComboBox
    Friend WithEvents LbType As System.Windows.Forms.Label
    Friend WithEvents ComboEloType As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents UpDownNbrRondes As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupClassIndividuel As System.Windows.Forms.GroupBox
    Friend WithEvents GroupClassClub As System.Windows.Forms.GroupBox
    Friend WithEvents GroupClassLigue As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents TextInscriptionTitre As System.Windows.Forms.TextBox
    Friend WithEvents Label151 As System.Windows.Forms.Label
    Friend WithEvents TextInscriptionJeune As System.Windows.Forms.TextBox
    Friend WithEvents Label150 As System.Windows.Forms.Label
    Friend WithEvents TextInscriptionDefaut As System.Windows.Forms.TextBox
    Friend WithEvents Label149 As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents TextInscriptionDateMajoration As System.Windows.Forms.TextBox
    Friend WithEvents Label155 As System.Windows.Forms.Label
    Friend WithEvents TextInscriptionMajoreeTitre As System.Windows.Forms.TextBox
    Friend WithEvents Label152 As System.Windows.Forms.Label
    Friend WithEvents TextInscriptionMajoreeJeune As System.Windows.Forms.TextBox
    Friend WithEvents Label153 As System.Windows.Forms.Label
    Friend WithEvents TextInscriptionMajoreeDefaut As System.Windows.Forms.TextBox
    Friend WithEvents Label154 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents CmdClose As System.Windows.Forms.Button
    Friend WithEvents ComboIndividuelMethode As System.Windows.Forms.ComboBox
    Friend WithEvents ComboClubMethode As System.Windows.Forms.ComboBox
    Friend WithEvents UpDownIndividuelNbrTournois As System.Windows.Forms.NumericUpDown
    Friend WithEvents UpDownIndividuelPlaceMaxi As System.Windows.Forms.NumericUpDown
    Friend WithEvents UpDownIndividuelBonus1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents UpDownIndividuelBonus2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents UpDownIndividuelBonus3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents UpDownClubNbrJoueurs As System.Windows.Forms.NumericUpDown
    Friend WithEvents UpDownLiguePlaceMaxi As System.Windows.Forms.NumericUpDown
    Friend WithEvents UpDownLigueNbrJoueurs As System.Windows.Forms.NumericUpDown
    Friend WithEvents ComboLigueMethode As System.Windows.Forms.ComboBox
    Friend WithEvents TextVersion As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TextUser As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents SaveFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents UpDownClubPlaceMaxi As System.Windows.Forms.NumericUpDown
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents Helper As System.Windows.Forms.HelpProvider
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ZFormFestivalCreer))
        Me.TextNom = New System.Windows.Forms.TextBox()
        Me.LbNom = New System.Windows.Forms.Label()
        Me.ComboTypeFestival = New System.Windows.Forms.ComboBox()
        Me.LbType = New System.Windows.Forms.Label()
        Me.ComboEloType = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.UpDownNbrRondes = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupClassIndividuel = New System.Windows.Forms.GroupBox()
        Me.UpDownIndividuelBonus3 = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.UpDownIndividuelBonus2 = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.UpDownIndividuelBonus1 = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.UpDownIndividuelPlaceMaxi = New System.Windows.Forms.NumericUpDown()
        Me.UpDownIndividuelNbrTournois = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboIndividuelMethode = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupClassClub = New System.Windows.Forms.GroupBox()
        Me.UpDownClubPlaceMaxi = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.UpDownClubNbrJoueurs = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ComboClubMethode = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupClassLigue = New System.Windows.Forms.GroupBox()
        Me.UpDownLiguePlaceMaxi = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.UpDownLigueNbrJoueurs = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ComboLigueMethode = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.TextInscriptionTitre = New System.Windows.Forms.TextBox()
        Me.Label151 = New System.Windows.Forms.Label()
        Me.TextInscriptionJeune = New System.Windows.Forms.TextBox()
        Me.Label150 = New System.Windows.Forms.Label()
        Me.TextInscriptionDefaut = New System.Windows.Forms.TextBox()
        Me.Label149 = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.TextInscriptionDateMajoration = New System.Windows.Forms.TextBox()
        Me.Label155 = New System.Windows.Forms.Label()
        Me.TextInscriptionMajoreeTitre = New System.Windows.Forms.TextBox()
        Me.Label152 = New System.Windows.Forms.Label()
        Me.TextInscriptionMajoreeJeune = New System.Windows.Forms.TextBox()
        Me.Label153 = New System.Windows.Forms.Label()
        Me.TextInscriptionMajoreeDefaut = New System.Windows.Forms.TextBox()
        Me.Label154 = New System.Windows.Forms.Label()
        Me.CmdSave = New System.Windows.Forms.Button()
        Me.CmdClose = New System.Windows.Forms.Button()
        Me.TextVersion = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextUser = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.SaveFile = New System.Windows.Forms.SaveFileDialog()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Helper = New System.Windows.Forms.HelpProvider()
        CType(Me.UpDownNbrRondes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupClassIndividuel.SuspendLayout()
        CType(Me.UpDownIndividuelBonus3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpDownIndividuelBonus2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpDownIndividuelBonus1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpDownIndividuelPlaceMaxi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpDownIndividuelNbrTournois, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupClassClub.SuspendLayout()
        CType(Me.UpDownClubPlaceMaxi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpDownClubNbrJoueurs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupClassLigue.SuspendLayout()
        CType(Me.UpDownLiguePlaceMaxi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpDownLigueNbrJoueurs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextNom
        '
        Me.TextNom.Location = New System.Drawing.Point(54, 10)
        Me.TextNom.Name = "TextNom"
        Me.TextNom.Size = New System.Drawing.Size(330, 20)
        Me.TextNom.TabIndex = 2
        Me.TextNom.Tag = "1"
        Me.ToolTip.SetToolTip(Me.TextNom, "Nom du Festival")
        '
        'LbNom
        '
        Me.LbNom.Location = New System.Drawing.Point(10, 12)
        Me.LbNom.Name = "LbNom"
        Me.LbNom.Size = New System.Drawing.Size(40, 16)
        Me.LbNom.TabIndex = 1
        Me.LbNom.Text = "Nom :"
        Me.LbNom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboTypeFestival
        '
        Me.ComboTypeFestival.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboTypeFestival.Items.AddRange(New Object() {"Festival", "Grand-Prix"})
        Me.ComboTypeFestival.Location = New System.Drawing.Point(54, 36)
        Me.ComboTypeFestival.Name = "ComboTypeFestival"
        Me.ComboTypeFestival.Size = New System.Drawing.Size(88, 21)
        Me.ComboTypeFestival.TabIndex = 4
        Me.ComboTypeFestival.Tag = "1"
        Me.ToolTip.SetToolTip(Me.ComboTypeFestival, "Festival ou Grand-Prix")
        '
        'LbType
        '
        Me.LbType.Location = New System.Drawing.Point(10, 38)
        Me.LbType.Name = "LbType"
        Me.LbType.Size = New System.Drawing.Size(40, 16)
        Me.LbType.TabIndex = 3
        Me.LbType.Text = "Type :"
        Me.LbType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboEloType
        '
        Me.ComboEloType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboEloType.Items.AddRange(New Object() {"Elo", "Rapide"})
        Me.ComboEloType.Location = New System.Drawing.Point(214, 36)
        Me.ComboEloType.Name = "ComboEloType"
        Me.ComboEloType.Size = New System.Drawing.Size(70, 21)
        Me.ComboEloType.TabIndex = 14
        Me.ComboEloType.Tag = "1"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(146, 38)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(70, 16)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "Classement :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UpDownNbrRondes
        '
        Me.UpDownNbrRondes.Location = New System.Drawing.Point(347, 36)
        Me.UpDownNbrRondes.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.UpDownNbrRondes.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.UpDownNbrRondes.Name = "UpDownNbrRondes"
        Me.UpDownNbrRondes.Size = New System.Drawing.Size(40, 20)
        Me.UpDownNbrRondes.TabIndex = 27
        Me.UpDownNbrRondes.Tag = "1"
        Me.UpDownNbrRondes.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.UpDownNbrRondes.Value = New Decimal(New Integer() {7, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(294, 38)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(52, 16)
        Me.Label12.TabIndex = 28
        Me.Label12.Text = "Rondes :"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupClassIndividuel
        '
        Me.GroupClassIndividuel.Controls.Add(Me.UpDownIndividuelBonus3)
        Me.GroupClassIndividuel.Controls.Add(Me.Label8)
        Me.GroupClassIndividuel.Controls.Add(Me.UpDownIndividuelBonus2)
        Me.GroupClassIndividuel.Controls.Add(Me.Label7)
        Me.GroupClassIndividuel.Controls.Add(Me.UpDownIndividuelBonus1)
        Me.GroupClassIndividuel.Controls.Add(Me.Label6)
        Me.GroupClassIndividuel.Controls.Add(Me.Label5)
        Me.GroupClassIndividuel.Controls.Add(Me.UpDownIndividuelPlaceMaxi)
        Me.GroupClassIndividuel.Controls.Add(Me.UpDownIndividuelNbrTournois)
        Me.GroupClassIndividuel.Controls.Add(Me.Label4)
        Me.GroupClassIndividuel.Controls.Add(Me.Label3)
        Me.GroupClassIndividuel.Controls.Add(Me.ComboIndividuelMethode)
        Me.GroupClassIndividuel.Controls.Add(Me.Label1)
        Me.GroupClassIndividuel.Location = New System.Drawing.Point(8, 64)
        Me.GroupClassIndividuel.Name = "GroupClassIndividuel"
        Me.GroupClassIndividuel.Size = New System.Drawing.Size(236, 116)
        Me.GroupClassIndividuel.TabIndex = 29
        Me.GroupClassIndividuel.TabStop = False
        Me.GroupClassIndividuel.Text = "Classement Individuel"
        Me.ToolTip.SetToolTip(Me.GroupClassIndividuel, "Methode utilisée pour le Classement d'un Grand-Prix")
        '
        'UpDownIndividuelBonus3
        '
        Me.UpDownIndividuelBonus3.Location = New System.Drawing.Point(196, 90)
        Me.UpDownIndividuelBonus3.Name = "UpDownIndividuelBonus3"
        Me.UpDownIndividuelBonus3.Size = New System.Drawing.Size(36, 20)
        Me.UpDownIndividuelBonus3.TabIndex = 17
        Me.UpDownIndividuelBonus3.Tag = "1"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(176, 92)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(16, 16)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "3."
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UpDownIndividuelBonus2
        '
        Me.UpDownIndividuelBonus2.Location = New System.Drawing.Point(196, 68)
        Me.UpDownIndividuelBonus2.Name = "UpDownIndividuelBonus2"
        Me.UpDownIndividuelBonus2.Size = New System.Drawing.Size(36, 20)
        Me.UpDownIndividuelBonus2.TabIndex = 15
        Me.UpDownIndividuelBonus2.Tag = "1"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(176, 70)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(16, 16)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "2."
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UpDownIndividuelBonus1
        '
        Me.UpDownIndividuelBonus1.Location = New System.Drawing.Point(196, 46)
        Me.UpDownIndividuelBonus1.Name = "UpDownIndividuelBonus1"
        Me.UpDownIndividuelBonus1.Size = New System.Drawing.Size(36, 20)
        Me.UpDownIndividuelBonus1.TabIndex = 13
        Me.UpDownIndividuelBonus1.Tag = "1"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(176, 48)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(16, 16)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "1."
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(124, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 16)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Bonus :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UpDownIndividuelPlaceMaxi
        '
        Me.UpDownIndividuelPlaceMaxi.Location = New System.Drawing.Point(112, 90)
        Me.UpDownIndividuelPlaceMaxi.Name = "UpDownIndividuelPlaceMaxi"
        Me.UpDownIndividuelPlaceMaxi.Size = New System.Drawing.Size(36, 20)
        Me.UpDownIndividuelPlaceMaxi.TabIndex = 10
        Me.UpDownIndividuelPlaceMaxi.Tag = "1"
        '
        'UpDownIndividuelNbrTournois
        '
        Me.UpDownIndividuelNbrTournois.Location = New System.Drawing.Point(112, 68)
        Me.UpDownIndividuelNbrTournois.Name = "UpDownIndividuelNbrTournois"
        Me.UpDownIndividuelNbrTournois.Size = New System.Drawing.Size(36, 20)
        Me.UpDownIndividuelNbrTournois.TabIndex = 9
        Me.UpDownIndividuelNbrTournois.Tag = "1"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 94)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 16)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Place maxi :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 16)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Meilleurs tournois :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboIndividuelMethode
        '
        Me.ComboIndividuelMethode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboIndividuelMethode.Items.AddRange(New Object() {"Somme des Points", "A la Place", "Dans les x Premiers"})
        Me.ComboIndividuelMethode.Location = New System.Drawing.Point(72, 20)
        Me.ComboIndividuelMethode.Name = "ComboIndividuelMethode"
        Me.ComboIndividuelMethode.Size = New System.Drawing.Size(160, 21)
        Me.ComboIndividuelMethode.TabIndex = 6
        Me.ComboIndividuelMethode.Tag = "1"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Méthode :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupClassClub
        '
        Me.GroupClassClub.Controls.Add(Me.UpDownClubPlaceMaxi)
        Me.GroupClassClub.Controls.Add(Me.Label11)
        Me.GroupClassClub.Controls.Add(Me.UpDownClubNbrJoueurs)
        Me.GroupClassClub.Controls.Add(Me.Label10)
        Me.GroupClassClub.Controls.Add(Me.ComboClubMethode)
        Me.GroupClassClub.Controls.Add(Me.Label2)
        Me.GroupClassClub.Location = New System.Drawing.Point(8, 188)
        Me.GroupClassClub.Name = "GroupClassClub"
        Me.GroupClassClub.Size = New System.Drawing.Size(236, 68)
        Me.GroupClassClub.TabIndex = 30
        Me.GroupClassClub.TabStop = False
        Me.GroupClassClub.Text = "Classement par Club"
        Me.ToolTip.SetToolTip(Me.GroupClassClub, "Méthode utilisée pour le classement par Club")
        '
        'UpDownClubPlaceMaxi
        '
        Me.UpDownClubPlaceMaxi.Location = New System.Drawing.Point(196, 45)
        Me.UpDownClubPlaceMaxi.Name = "UpDownClubPlaceMaxi"
        Me.UpDownClubPlaceMaxi.Size = New System.Drawing.Size(36, 20)
        Me.UpDownClubPlaceMaxi.TabIndex = 13
        Me.UpDownClubPlaceMaxi.Tag = "1"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(124, 46)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(68, 16)
        Me.Label11.TabIndex = 12
        Me.Label11.Text = "Place maxi :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UpDownClubNbrJoueurs
        '
        Me.UpDownClubNbrJoueurs.Location = New System.Drawing.Point(84, 44)
        Me.UpDownClubNbrJoueurs.Name = "UpDownClubNbrJoueurs"
        Me.UpDownClubNbrJoueurs.Size = New System.Drawing.Size(36, 20)
        Me.UpDownClubNbrJoueurs.TabIndex = 11
        Me.UpDownClubNbrJoueurs.Tag = "1"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 46)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 16)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "Nbr Joueurs :"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboClubMethode
        '
        Me.ComboClubMethode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboClubMethode.Location = New System.Drawing.Point(84, 18)
        Me.ComboClubMethode.Name = "ComboClubMethode"
        Me.ComboClubMethode.Size = New System.Drawing.Size(148, 21)
        Me.ComboClubMethode.TabIndex = 8
        Me.ComboClubMethode.Tag = "1"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(22, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Méthode :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupClassLigue
        '
        Me.GroupClassLigue.Controls.Add(Me.UpDownLiguePlaceMaxi)
        Me.GroupClassLigue.Controls.Add(Me.Label13)
        Me.GroupClassLigue.Controls.Add(Me.UpDownLigueNbrJoueurs)
        Me.GroupClassLigue.Controls.Add(Me.Label14)
        Me.GroupClassLigue.Controls.Add(Me.ComboLigueMethode)
        Me.GroupClassLigue.Controls.Add(Me.Label15)
        Me.GroupClassLigue.Location = New System.Drawing.Point(8, 264)
        Me.GroupClassLigue.Name = "GroupClassLigue"
        Me.GroupClassLigue.Size = New System.Drawing.Size(236, 72)
        Me.GroupClassLigue.TabIndex = 31
        Me.GroupClassLigue.TabStop = False
        Me.GroupClassLigue.Text = "Classement par Ligue"
        Me.ToolTip.SetToolTip(Me.GroupClassLigue, "Méthode utilisée pour le classement par Ligue")
        '
        'UpDownLiguePlaceMaxi
        '
        Me.UpDownLiguePlaceMaxi.Location = New System.Drawing.Point(194, 46)
        Me.UpDownLiguePlaceMaxi.Name = "UpDownLiguePlaceMaxi"
        Me.UpDownLiguePlaceMaxi.Size = New System.Drawing.Size(36, 20)
        Me.UpDownLiguePlaceMaxi.TabIndex = 19
        Me.UpDownLiguePlaceMaxi.Tag = "1"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(122, 47)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(68, 16)
        Me.Label13.TabIndex = 18
        Me.Label13.Text = "Place maxi :"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UpDownLigueNbrJoueurs
        '
        Me.UpDownLigueNbrJoueurs.Location = New System.Drawing.Point(82, 45)
        Me.UpDownLigueNbrJoueurs.Name = "UpDownLigueNbrJoueurs"
        Me.UpDownLigueNbrJoueurs.Size = New System.Drawing.Size(36, 20)
        Me.UpDownLigueNbrJoueurs.TabIndex = 17
        Me.UpDownLigueNbrJoueurs.Tag = "1"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(6, 47)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(72, 16)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "Nbr Joueurs :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboLigueMethode
        '
        Me.ComboLigueMethode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboLigueMethode.Location = New System.Drawing.Point(82, 19)
        Me.ComboLigueMethode.Name = "ComboLigueMethode"
        Me.ComboLigueMethode.Size = New System.Drawing.Size(150, 21)
        Me.ComboLigueMethode.TabIndex = 15
        Me.ComboLigueMethode.Tag = "1"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(20, 19)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 16)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Méthode :"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.TextInscriptionTitre)
        Me.GroupBox7.Controls.Add(Me.Label151)
        Me.GroupBox7.Controls.Add(Me.TextInscriptionJeune)
        Me.GroupBox7.Controls.Add(Me.Label150)
        Me.GroupBox7.Controls.Add(Me.TextInscriptionDefaut)
        Me.GroupBox7.Controls.Add(Me.Label149)
        Me.GroupBox7.Location = New System.Drawing.Point(252, 64)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(136, 116)
        Me.GroupBox7.TabIndex = 32
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Droits d'inscription"
        Me.ToolTip.SetToolTip(Me.GroupBox7, "Permet de renseigner le montant du à l'inscription des joueurs")
        '
        'TextInscriptionTitre
        '
        Me.TextInscriptionTitre.Location = New System.Drawing.Point(76, 82)
        Me.TextInscriptionTitre.Name = "TextInscriptionTitre"
        Me.TextInscriptionTitre.Size = New System.Drawing.Size(52, 20)
        Me.TextInscriptionTitre.TabIndex = 2
        Me.TextInscriptionTitre.Tag = "1"
        Me.TextInscriptionTitre.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label151
        '
        Me.Label151.Location = New System.Drawing.Point(8, 84)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.Size(64, 16)
        Me.Label151.TabIndex = 114
        Me.Label151.Text = "Titrés :"
        Me.Label151.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextInscriptionJeune
        '
        Me.TextInscriptionJeune.Location = New System.Drawing.Point(76, 52)
        Me.TextInscriptionJeune.Name = "TextInscriptionJeune"
        Me.TextInscriptionJeune.Size = New System.Drawing.Size(52, 20)
        Me.TextInscriptionJeune.TabIndex = 1
        Me.TextInscriptionJeune.Tag = "1"
        Me.TextInscriptionJeune.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label150
        '
        Me.Label150.Location = New System.Drawing.Point(8, 54)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(64, 16)
        Me.Label150.TabIndex = 112
        Me.Label150.Text = "Jeunes :"
        Me.Label150.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextInscriptionDefaut
        '
        Me.TextInscriptionDefaut.Location = New System.Drawing.Point(76, 22)
        Me.TextInscriptionDefaut.Name = "TextInscriptionDefaut"
        Me.TextInscriptionDefaut.Size = New System.Drawing.Size(52, 20)
        Me.TextInscriptionDefaut.TabIndex = 0
        Me.TextInscriptionDefaut.Tag = "1"
        Me.TextInscriptionDefaut.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label149
        '
        Me.Label149.Location = New System.Drawing.Point(10, 24)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(64, 16)
        Me.Label149.TabIndex = 110
        Me.Label149.Text = "Par défaut :"
        Me.Label149.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.TextInscriptionDateMajoration)
        Me.GroupBox8.Controls.Add(Me.Label155)
        Me.GroupBox8.Controls.Add(Me.TextInscriptionMajoreeTitre)
        Me.GroupBox8.Controls.Add(Me.Label152)
        Me.GroupBox8.Controls.Add(Me.TextInscriptionMajoreeJeune)
        Me.GroupBox8.Controls.Add(Me.Label153)
        Me.GroupBox8.Controls.Add(Me.TextInscriptionMajoreeDefaut)
        Me.GroupBox8.Controls.Add(Me.Label154)
        Me.GroupBox8.Location = New System.Drawing.Point(252, 188)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(136, 148)
        Me.GroupBox8.TabIndex = 33
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Droits majorés"
        Me.ToolTip.SetToolTip(Me.GroupBox8, "Permet de renseigner le montant du à l'inscription des joueurs")
        '
        'TextInscriptionDateMajoration
        '
        Me.TextInscriptionDateMajoration.Location = New System.Drawing.Point(64, 24)
        Me.TextInscriptionDateMajoration.Name = "TextInscriptionDateMajoration"
        Me.TextInscriptionDateMajoration.Size = New System.Drawing.Size(64, 20)
        Me.TextInscriptionDateMajoration.TabIndex = 0
        Me.TextInscriptionDateMajoration.Tag = "1"
        Me.TextInscriptionDateMajoration.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label155
        '
        Me.Label155.Location = New System.Drawing.Point(8, 24)
        Me.Label155.Name = "Label155"
        Me.Label155.Size = New System.Drawing.Size(56, 16)
        Me.Label155.TabIndex = 122
        Me.Label155.Text = "Aprés le :"
        Me.Label155.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextInscriptionMajoreeTitre
        '
        Me.TextInscriptionMajoreeTitre.AcceptsTab = True
        Me.TextInscriptionMajoreeTitre.Location = New System.Drawing.Point(75, 117)
        Me.TextInscriptionMajoreeTitre.Name = "TextInscriptionMajoreeTitre"
        Me.TextInscriptionMajoreeTitre.Size = New System.Drawing.Size(53, 20)
        Me.TextInscriptionMajoreeTitre.TabIndex = 3
        Me.TextInscriptionMajoreeTitre.Tag = "1"
        Me.TextInscriptionMajoreeTitre.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label152
        '
        Me.Label152.Location = New System.Drawing.Point(7, 119)
        Me.Label152.Name = "Label152"
        Me.Label152.Size = New System.Drawing.Size(64, 16)
        Me.Label152.TabIndex = 120
        Me.Label152.Text = "Titrés :"
        Me.Label152.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextInscriptionMajoreeJeune
        '
        Me.TextInscriptionMajoreeJeune.Location = New System.Drawing.Point(75, 87)
        Me.TextInscriptionMajoreeJeune.Name = "TextInscriptionMajoreeJeune"
        Me.TextInscriptionMajoreeJeune.Size = New System.Drawing.Size(53, 20)
        Me.TextInscriptionMajoreeJeune.TabIndex = 2
        Me.TextInscriptionMajoreeJeune.Tag = "1"
        Me.TextInscriptionMajoreeJeune.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label153
        '
        Me.Label153.Location = New System.Drawing.Point(7, 89)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(64, 16)
        Me.Label153.TabIndex = 118
        Me.Label153.Text = "Jeunes :"
        Me.Label153.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextInscriptionMajoreeDefaut
        '
        Me.TextInscriptionMajoreeDefaut.Location = New System.Drawing.Point(76, 57)
        Me.TextInscriptionMajoreeDefaut.Name = "TextInscriptionMajoreeDefaut"
        Me.TextInscriptionMajoreeDefaut.Size = New System.Drawing.Size(52, 20)
        Me.TextInscriptionMajoreeDefaut.TabIndex = 1
        Me.TextInscriptionMajoreeDefaut.Tag = "1"
        Me.TextInscriptionMajoreeDefaut.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label154
        '
        Me.Label154.Location = New System.Drawing.Point(9, 59)
        Me.Label154.Name = "Label154"
        Me.Label154.Size = New System.Drawing.Size(64, 16)
        Me.Label154.TabIndex = 116
        Me.Label154.Text = "Par défaut :"
        Me.Label154.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmdSave
        '
        Me.CmdSave.Image = CType(resources.GetObject("CmdSave.Image"), System.Drawing.Image)
        Me.CmdSave.Location = New System.Drawing.Point(8, 340)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(34, 34)
        Me.CmdSave.TabIndex = 34
        '
        'CmdClose
        '
        Me.CmdClose.Image = CType(resources.GetObject("CmdClose.Image"), System.Drawing.Image)
        Me.CmdClose.Location = New System.Drawing.Point(48, 340)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(34, 34)
        Me.CmdClose.TabIndex = 35
        '
        'TextVersion
        '
        Me.TextVersion.BackColor = System.Drawing.SystemColors.Window
        Me.TextVersion.Enabled = False
        Me.TextVersion.Location = New System.Drawing.Point(196, 346)
        Me.TextVersion.Name = "TextVersion"
        Me.TextVersion.Size = New System.Drawing.Size(48, 20)
        Me.TextVersion.TabIndex = 37
        Me.TextVersion.TabStop = False
        Me.TextVersion.Tag = "1"
        Me.TextVersion.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(100, 348)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(96, 16)
        Me.Label16.TabIndex = 36
        Me.Label16.Text = "Format de fichier :"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextUser
        '
        Me.TextUser.BackColor = System.Drawing.SystemColors.Window
        Me.TextUser.Enabled = False
        Me.TextUser.Location = New System.Drawing.Point(336, 346)
        Me.TextUser.Name = "TextUser"
        Me.TextUser.Size = New System.Drawing.Size(48, 20)
        Me.TextUser.TabIndex = 38
        Me.TextUser.TabStop = False
        Me.TextUser.Tag = "1"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(260, 348)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(72, 16)
        Me.Label17.TabIndex = 39
        Me.Label17.Text = "Utilisateur :"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SaveFile
        '
        Me.SaveFile.FileName = "doc1"
        '
        'Helper
        '
        Me.Helper.HelpNamespace = "Papi.chm"
        '
        'ZFormFestivalCreer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(390, 375)
        Me.Controls.Add(Me.TextUser)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.TextVersion)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.CmdClose)
        Me.Controls.Add(Me.CmdSave)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupClassLigue)
        Me.Controls.Add(Me.GroupClassClub)
        Me.Controls.Add(Me.GroupClassIndividuel)
        Me.Controls.Add(Me.UpDownNbrRondes)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.ComboEloType)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.ComboTypeFestival)
        Me.Controls.Add(Me.LbType)
        Me.Controls.Add(Me.TextNom)
        Me.Controls.Add(Me.LbNom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Helper.SetHelpKeyword(Me, "FestivalCreation.htm")
        Me.Helper.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TableOfContents)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "ZFormFestivalCreer"
        Me.Helper.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FestivalCreer"
        CType(Me.UpDownNbrRondes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupClassIndividuel.ResumeLayout(False)
        CType(Me.UpDownIndividuelBonus3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDownIndividuelBonus2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDownIndividuelBonus1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDownIndividuelPlaceMaxi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDownIndividuelNbrTournois, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupClassClub.ResumeLayout(False)
        CType(Me.UpDownClubPlaceMaxi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDownClubNbrJoueurs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupClassLigue.ResumeLayout(False)
        CType(Me.UpDownLiguePlaceMaxi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDownLigueNbrJoueurs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
