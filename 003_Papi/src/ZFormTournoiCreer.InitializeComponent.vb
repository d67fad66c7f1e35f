Option Strict Off
Option Explicit On 

Partial Public Class ZFormTournoiCreer
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabTournoi = New System.Windows.Forms.TabControl()
        Me.TabGeneralites = New System.Windows.Forms.TabPage()
        Me.TabHoraires = New System.Windows.Forms.TabPage()
        Me.TabPrix = New System.Windows.Forms.TabPage()
        Me.TabPrixElo = New System.Windows.Forms.TabPage()
        Me.TabPrixAge = New System.Windows.Forms.TabPage()
        Me.TabClassement = New System.Windows.Forms.TabPage()
        Me.LbNom = New System.Windows.Forms.Label()
        Me.LbType = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.Label127 = New System.Windows.Forms.Label()
        Me.Label128 = New System.Windows.Forms.Label()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.Label130 = New System.Windows.Forms.Label()
        Me.Label131 = New System.Windows.Forms.Label()
        Me.Label132 = New System.Windows.Forms.Label()
        Me.Label133 = New System.Windows.Forms.Label()
        Me.Label134 = New System.Windows.Forms.Label()
        Me.Label135 = New System.Windows.Forms.Label()
        Me.Label136 = New System.Windows.Forms.Label()
        Me.Label137 = New System.Windows.Forms.Label()
        Me.Label138 = New System.Windows.Forms.Label()
        Me.Label139 = New System.Windows.Forms.Label()
        Me.Label140 = New System.Windows.Forms.Label()
        Me.Label141 = New System.Windows.Forms.Label()
        Me.Label142 = New System.Windows.Forms.Label()
        Me.Label143 = New System.Windows.Forms.Label()
        Me.Label144 = New System.Windows.Forms.Label()
        Me.Label145 = New System.Windows.Forms.Label()
        Me.Label146 = New System.Windows.Forms.Label()
        Me.Label147 = New System.Windows.Forms.Label()
        Me.Label148 = New System.Windows.Forms.Label()
        Me.Label149 = New System.Windows.Forms.Label()
        Me.Label150 = New System.Windows.Forms.Label()
        Me.Label151 = New System.Windows.Forms.Label()
        Me.Label152 = New System.Windows.Forms.Label()
        Me.Label153 = New System.Windows.Forms.Label()
        Me.Label154 = New System.Windows.Forms.Label()
        Me.Label155 = New System.Windows.Forms.Label()
        Me.Label156 = New System.Windows.Forms.Label()
        Me.Label157 = New System.Windows.Forms.Label()
        Me.Label158 = New System.Windows.Forms.Label()
        Me.Label159 = New System.Windows.Forms.Label()
        Me.Label160 = New System.Windows.Forms.Label()
        Me.Label161 = New System.Windows.Forms.Label()
        Me.Label162 = New System.Windows.Forms.Label()
        Me.Label163 = New System.Windows.Forms.Label()
        Me.Label164 = New System.Windows.Forms.Label()
        Me.Label165 = New System.Windows.Forms.Label()
        Me.Label166 = New System.Windows.Forms.Label()
        Me.CmdSave = New System.Windows.Forms.Button()
        Me.CmdClose = New System.Windows.Forms.Button()
        Me.Label167 = New System.Windows.Forms.Label()
        Me.TextNom = New System.Windows.Forms.TextBox()
        Me.ComboTournoiType = New System.Windows.Forms.ComboBox()
        Me.ComboPairingType = New System.Windows.Forms.ComboBox()
        Me.TextLieu = New System.Windows.Forms.TextBox()
        Me.TextArbitre = New System.Windows.Forms.TextBox()
        Me.TextDateDebut = New System.Windows.Forms.TextBox()
        Me.TextDateFin = New System.Windows.Forms.TextBox()
        Me.ComboDep1 = New System.Windows.Forms.ComboBox()
        Me.ComboDep2 = New System.Windows.Forms.ComboBox()
        Me.ComboDep3 = New System.Windows.Forms.ComboBox()
        Me.ComboFormatSaisie = New System.Windows.Forms.ComboBox()
        Me.ComboEloType = New System.Windows.Forms.ComboBox()
        Me.ComboProtection = New System.Windows.Forms.ComboBox()
        Me.UpDownNbrRondes = New System.Windows.Forms.NumericUpDown()
        Me.TextVersion = New System.Windows.Forms.TextBox()
        Me.TextUser = New System.Windows.Forms.TextBox()
        Me.TextHomologation = New System.Windows.Forms.TextBox()
        Me.TextPrixTotal = New System.Windows.Forms.TextBox()
        Me.TextPrixClub03 = New System.Windows.Forms.TextBox()
        Me.TextPrixClub02 = New System.Windows.Forms.TextBox()
        Me.TextPrixClub01 = New System.Windows.Forms.TextBox()
        Me.TextPrixLigue03 = New System.Windows.Forms.TextBox()
        Me.TextPrixLigue02 = New System.Windows.Forms.TextBox()
        Me.TextPrixLigue01 = New System.Windows.Forms.TextBox()
        Me.TextPrixFrancais03 = New System.Windows.Forms.TextBox()
        Me.TextPrixFrancais02 = New System.Windows.Forms.TextBox()
        Me.TextPrixFrancais01 = New System.Windows.Forms.TextBox()
        Me.TextPrixFeminin03 = New System.Windows.Forms.TextBox()
        Me.TextPrixFeminin02 = New System.Windows.Forms.TextBox()
        Me.TextPrixFeminin01 = New System.Windows.Forms.TextBox()
        Me.TextPrixGeneral20 = New System.Windows.Forms.TextBox()
        Me.TextPrixGeneral19 = New System.Windows.Forms.TextBox()
        Me.TextPrixGeneral18 = New System.Windows.Forms.TextBox()
        Me.TextPrixGeneral17 = New System.Windows.Forms.TextBox()
        Me.TextPrixGeneral16 = New System.Windows.Forms.TextBox()
        Me.TextPrixGeneral15 = New System.Windows.Forms.TextBox()
        Me.TextPrixGeneral14 = New System.Windows.Forms.TextBox()
        Me.TextPrixGeneral13 = New System.Windows.Forms.TextBox()
        Me.TextPrixGeneral10 = New System.Windows.Forms.TextBox()
        Me.TextPrixGeneral12 = New System.Windows.Forms.TextBox()
        Me.TextPrixGeneral11 = New System.Windows.Forms.TextBox()
        Me.TextPrixEloNC03 = New System.Windows.Forms.TextBox()
        Me.TextPrixEloNC02 = New System.Windows.Forms.TextBox()
        Me.TextPrixEloNC01 = New System.Windows.Forms.TextBox()
        Me.TextInscriptionDateMajoration = New System.Windows.Forms.TextBox()
        Me.TextInscriptionTitre = New System.Windows.Forms.TextBox()
        Me.TextInscriptionJeune = New System.Windows.Forms.TextBox()
        Me.TextInscriptionDefaut = New System.Windows.Forms.TextBox()
        Me.TextPrixPoussin03 = New System.Windows.Forms.TextBox()
        Me.TextPrixPupille03 = New System.Windows.Forms.TextBox()
        Me.TextPrixBenjamin03 = New System.Windows.Forms.TextBox()
        Me.TextPrixMinime03 = New System.Windows.Forms.TextBox()
        Me.TextPrixCadet03 = New System.Windows.Forms.TextBox()
        Me.TextPrixJunior03 = New System.Windows.Forms.TextBox()
        Me.TextPrixVeteran03 = New System.Windows.Forms.TextBox()
        Me.TextPrixPoussin02 = New System.Windows.Forms.TextBox()
        Me.TextPrixPupille02 = New System.Windows.Forms.TextBox()
        Me.TextPrixBenjamin02 = New System.Windows.Forms.TextBox()
        Me.TextPrixMinime02 = New System.Windows.Forms.TextBox()
        Me.TextPrixCadet02 = New System.Windows.Forms.TextBox()
        Me.TextPrixPoussin01 = New System.Windows.Forms.TextBox()
        Me.TextPrixPupille01 = New System.Windows.Forms.TextBox()
        Me.TextPrixBenjamin01 = New System.Windows.Forms.TextBox()
        Me.TextPrixMinime01 = New System.Windows.Forms.TextBox()
        Me.TextPrixCadet01 = New System.Windows.Forms.TextBox()
        Me.TextPrixJunior02 = New System.Windows.Forms.TextBox()
        Me.TextPrixJunior01 = New System.Windows.Forms.TextBox()
        Me.TextPrixVeteran02 = New System.Windows.Forms.TextBox()
        Me.TextPrixVeteran01 = New System.Windows.Forms.TextBox()
        Me.TextDateRd24 = New System.Windows.Forms.TextBox()
        Me.TextDateRd23 = New System.Windows.Forms.TextBox()
        Me.TextDateRd22 = New System.Windows.Forms.TextBox()
        Me.TextDateRd12 = New System.Windows.Forms.TextBox()
        Me.TextDateRd11 = New System.Windows.Forms.TextBox()
        Me.TextDateRd10 = New System.Windows.Forms.TextBox()
        Me.TextDateRd21 = New System.Windows.Forms.TextBox()
        Me.TextDateRd20 = New System.Windows.Forms.TextBox()
        Me.TextDateRd19 = New System.Windows.Forms.TextBox()
        Me.TextDateRd18 = New System.Windows.Forms.TextBox()
        Me.TextDateRd17 = New System.Windows.Forms.TextBox()
        Me.TextDateRd16 = New System.Windows.Forms.TextBox()
        Me.TextDateRd15 = New System.Windows.Forms.TextBox()
        Me.TextDateRd14 = New System.Windows.Forms.TextBox()
        Me.TextDateRd13 = New System.Windows.Forms.TextBox()
        Me.ComboLigueMethode = New System.Windows.Forms.ComboBox()
        Me.ComboClubMethode = New System.Windows.Forms.ComboBox()
        Me.SaveFile = New System.Windows.Forms.SaveFileDialog()
        Me.FTPFileName = New System.Windows.Forms.TextBox()
        Me.FTPDirectory = New System.Windows.Forms.TextBox()
        Me.FTPPassword = New System.Windows.Forms.TextBox()
        Me.TextDateRd09 = New System.Windows.Forms.TextBox()
        Me.TextDateRd08 = New System.Windows.Forms.TextBox()
        Me.TextDateRd07 = New System.Windows.Forms.TextBox()
        Me.TextDateRd06 = New System.Windows.Forms.TextBox()
        Me.TextDateRd05 = New System.Windows.Forms.TextBox()
        Me.TextDateRd04 = New System.Windows.Forms.TextBox()
        Me.TextDateRd03 = New System.Windows.Forms.TextBox()
        Me.TextDateRd02 = New System.Windows.Forms.TextBox()
        Me.TextDateRd01 = New System.Windows.Forms.TextBox()
        Me.ComboPrixCumul = New System.Windows.Forms.ComboBox()
        Me.ComboPrixClub = New System.Windows.Forms.ComboBox()
        Me.ComboPrixLigue = New System.Windows.Forms.ComboBox()
        Me.TextPrixGeneral09 = New System.Windows.Forms.TextBox()
        Me.TextPrixGeneral08 = New System.Windows.Forms.TextBox()
        Me.TextPrixGeneral07 = New System.Windows.Forms.TextBox()
        Me.TextPrixGeneral06 = New System.Windows.Forms.TextBox()
        Me.TextPrixGeneral05 = New System.Windows.Forms.TextBox()
        Me.TextPrixGeneral04 = New System.Windows.Forms.TextBox()
        Me.TextPrixGeneral03 = New System.Windows.Forms.TextBox()
        Me.TextPrixGeneral02 = New System.Windows.Forms.TextBox()
        Me.ComboPrixPartage = New System.Windows.Forms.ComboBox()
        Me.TextPrixGeneral01 = New System.Windows.Forms.TextBox()
        Me.ComboPrixEloCumul = New System.Windows.Forms.ComboBox()
        Me.TextPrixElo10Maxi = New System.Windows.Forms.TextBox()
        Me.TextPrixElo9Maxi = New System.Windows.Forms.TextBox()
        Me.TextPrixElo8Maxi = New System.Windows.Forms.TextBox()
        Me.TextPrixElo7Maxi = New System.Windows.Forms.TextBox()
        Me.TextPrixElo6Maxi = New System.Windows.Forms.TextBox()
        Me.TextPrixElo5Maxi = New System.Windows.Forms.TextBox()
        Me.TextPrixElo4Maxi = New System.Windows.Forms.TextBox()
        Me.TextPrixElo3Maxi = New System.Windows.Forms.TextBox()
        Me.TextPrixElo10Mini = New System.Windows.Forms.TextBox()
        Me.TextPrixElo9Mini = New System.Windows.Forms.TextBox()
        Me.TextPrixElo8Mini = New System.Windows.Forms.TextBox()
        Me.TextPrixElo7Mini = New System.Windows.Forms.TextBox()
        Me.TextPrixElo6Mini = New System.Windows.Forms.TextBox()
        Me.TextPrixElo5Mini = New System.Windows.Forms.TextBox()
        Me.TextPrixElo4Mini = New System.Windows.Forms.TextBox()
        Me.TextPrixElo3Mini = New System.Windows.Forms.TextBox()
        Me.TextPrixElo2Maxi = New System.Windows.Forms.TextBox()
        Me.TextPrixElo2Mini = New System.Windows.Forms.TextBox()
        Me.TextPrixElo1Maxi = New System.Windows.Forms.TextBox()
        Me.TextPrixElo1Mini = New System.Windows.Forms.TextBox()
        Me.TextPrixElo1003 = New System.Windows.Forms.TextBox()
        Me.TextPrixElo903 = New System.Windows.Forms.TextBox()
        Me.TextPrixElo803 = New System.Windows.Forms.TextBox()
        Me.TextPrixElo703 = New System.Windows.Forms.TextBox()
        Me.TextPrixElo603 = New System.Windows.Forms.TextBox()
        Me.TextPrixElo503 = New System.Windows.Forms.TextBox()
        Me.TextPrixElo403 = New System.Windows.Forms.TextBox()
        Me.TextPrixElo303 = New System.Windows.Forms.TextBox()
        Me.TextPrixElo203 = New System.Windows.Forms.TextBox()
        Me.TextPrixElo103 = New System.Windows.Forms.TextBox()
        Me.TextPrixElo1002 = New System.Windows.Forms.TextBox()
        Me.TextPrixElo902 = New System.Windows.Forms.TextBox()
        Me.TextPrixElo802 = New System.Windows.Forms.TextBox()
        Me.TextPrixElo702 = New System.Windows.Forms.TextBox()
        Me.TextPrixElo602 = New System.Windows.Forms.TextBox()
        Me.TextPrixElo502 = New System.Windows.Forms.TextBox()
        Me.TextPrixElo402 = New System.Windows.Forms.TextBox()
        Me.TextPrixElo302 = New System.Windows.Forms.TextBox()
        Me.TextPrixElo1001 = New System.Windows.Forms.TextBox()
        Me.TextPrixElo901 = New System.Windows.Forms.TextBox()
        Me.TextPrixElo801 = New System.Windows.Forms.TextBox()
        Me.TextPrixElo701 = New System.Windows.Forms.TextBox()
        Me.TextPrixElo601 = New System.Windows.Forms.TextBox()
        Me.TextPrixElo501 = New System.Windows.Forms.TextBox()
        Me.TextPrixElo401 = New System.Windows.Forms.TextBox()
        Me.TextPrixElo301 = New System.Windows.Forms.TextBox()
        Me.TextPrixElo202 = New System.Windows.Forms.TextBox()
        Me.TextPrixElo201 = New System.Windows.Forms.TextBox()
        Me.TextPrixElo102 = New System.Windows.Forms.TextBox()
        Me.TextPrixElo101 = New System.Windows.Forms.TextBox()
        Me.TextInscriptionMajoreeTitre = New System.Windows.Forms.TextBox()
        Me.TextInscriptionMajoreeJeune = New System.Windows.Forms.TextBox()
        Me.TextInscriptionMajoreeDefaut = New System.Windows.Forms.TextBox()
        Me.ComboPrixCatInferieur = New System.Windows.Forms.ComboBox()
        Me.ComboPrixCatCumul = New System.Windows.Forms.ComboBox()
        Me.UpDownLiguePlaceMaxi = New System.Windows.Forms.NumericUpDown()
        Me.FTPLogin = New System.Windows.Forms.TextBox()
        Me.FTPURL = New System.Windows.Forms.TextBox()
        Me.UpDownClubPlaceMaxi = New System.Windows.Forms.NumericUpDown()
        Me.UpDownLigueNbrJoueurs = New System.Windows.Forms.NumericUpDown()
        Me.UpDownClubNbrJoueurs = New System.Windows.Forms.NumericUpDown()
        Me.Label168 = New System.Windows.Forms.Label()
        Me.TextCadence = New System.Windows.Forms.TextBox()
        Me.LabelCadence = New System.Windows.Forms.Label()
        Me.ComboDecomptePoints = New System.Windows.Forms.ComboBox()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Helper = New System.Windows.Forms.HelpProvider()
        Me.TabTournoi.SuspendLayout()
        Me.TabGeneralites.SuspendLayout()
        CType(Me.UpDownNbrRondes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPrixAge.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabPrixElo.SuspendLayout()
        Me.TabPrix.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabHoraires.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.TabClassement.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        CType(Me.UpDownLiguePlaceMaxi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpDownLigueNbrJoueurs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.UpDownClubPlaceMaxi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpDownClubNbrJoueurs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabTournoi
        '
        Me.TabTournoi.Controls.Add(Me.TabGeneralites)
        Me.TabTournoi.Controls.Add(Me.TabPrixAge)
        Me.TabTournoi.Controls.Add(Me.TabPrixElo)
        Me.TabTournoi.Controls.Add(Me.TabPrix)
        Me.TabTournoi.Controls.Add(Me.TabHoraires)
        Me.TabTournoi.Controls.Add(Me.TabClassement)
        Me.TabTournoi.Location = New System.Drawing.Point(0, 0)
        Me.TabTournoi.Name = "TabTournoi"
        Me.TabTournoi.SelectedIndex = 0
        Me.TabTournoi.Size = New System.Drawing.Size(408, 328)
        Me.TabTournoi.TabIndex = 2
        '
        'TabGeneralites
        '
        Me.TabGeneralites.Controls.Add(Me.TextHomologation)
        Me.TabGeneralites.Controls.Add(Me.Label15)
        Me.TabGeneralites.Controls.Add(Me.TextUser)
        Me.TabGeneralites.Controls.Add(Me.TextVersion)
        Me.TabGeneralites.Controls.Add(Me.Label14)
        Me.TabGeneralites.Controls.Add(Me.Label13)
        Me.TabGeneralites.Controls.Add(Me.UpDownNbrRondes)
        Me.TabGeneralites.Controls.Add(Me.Label12)
        Me.TabGeneralites.Controls.Add(Me.ComboProtection)
        Me.TabGeneralites.Controls.Add(Me.ComboEloType)
        Me.TabGeneralites.Controls.Add(Me.ComboFormatSaisie)
        Me.TabGeneralites.Controls.Add(Me.ComboDep3)
        Me.TabGeneralites.Controls.Add(Me.ComboDep2)
        Me.TabGeneralites.Controls.Add(Me.ComboDep1)
        Me.TabGeneralites.Controls.Add(Me.TextDateFin)
        Me.TabGeneralites.Controls.Add(Me.Label11)
        Me.TabGeneralites.Controls.Add(Me.TextDateDebut)
        Me.TabGeneralites.Controls.Add(Me.TextArbitre)
        Me.TabGeneralites.Controls.Add(Me.TextLieu)
        Me.TabGeneralites.Controls.Add(Me.ComboPairingType)
        Me.TabGeneralites.Controls.Add(Me.ComboTournoiType)
        Me.TabGeneralites.Controls.Add(Me.TextNom)
        Me.TabGeneralites.Controls.Add(Me.Label10)
        Me.TabGeneralites.Controls.Add(Me.Label9)
        Me.TabGeneralites.Controls.Add(Me.Label8)
        Me.TabGeneralites.Controls.Add(Me.Label7)
        Me.TabGeneralites.Controls.Add(Me.Label6)
        Me.TabGeneralites.Controls.Add(Me.Label5)
        Me.TabGeneralites.Controls.Add(Me.Label1)
        Me.TabGeneralites.Controls.Add(Me.Label4)
        Me.TabGeneralites.Controls.Add(Me.Label3)
        Me.TabGeneralites.Controls.Add(Me.Label2)
        Me.TabGeneralites.Controls.Add(Me.LbType)
        Me.TabGeneralites.Controls.Add(Me.LbNom)
        Me.TabGeneralites.Controls.Add(Me.LabelCadence)
        Me.TabGeneralites.Controls.Add(Me.TextCadence)
        Me.TabGeneralites.Location = New System.Drawing.Point(4, 22)
        Me.TabGeneralites.Name = "TabGeneralites"
        Me.TabGeneralites.Size = New System.Drawing.Size(400, 302)
        Me.TabGeneralites.TabIndex = 0
        Me.TabGeneralites.Text = "Généralités"
        Me.TabGeneralites.UseVisualStyleBackColor = True
        '
        'TextHomologation
        '
        Me.TextHomologation.Location = New System.Drawing.Point(344, 226)
        Me.TextHomologation.Name = "TextHomologation"
        Me.TextHomologation.Size = New System.Drawing.Size(48, 20)
        Me.TextHomologation.TabIndex = 14
        Me.TextHomologation.TabStop = False
        Me.TextHomologation.Tag = "1"
        Me.ToolTip.SetToolTip(Me.TextHomologation, "Numéro d'homologation NORLAREL")
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(248, 228)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(96, 16)
        Me.Label15.TabIndex = 32
        Me.Label15.Text = "Homologation :"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextUser
        '
        Me.TextUser.BackColor = System.Drawing.SystemColors.Window
        Me.TextUser.Enabled = False
        Me.TextUser.Location = New System.Drawing.Point(344, 274)
        Me.TextUser.Name = "TextUser"
        Me.TextUser.Size = New System.Drawing.Size(48, 20)
        Me.TextUser.TabIndex = 15
        Me.TextUser.TabStop = False
        Me.TextUser.Tag = "1"
        Me.ToolTip.SetToolTip(Me.TextUser, "Licence de l'utilisateur")
        '
        'TextVersion
        '
        Me.TextVersion.BackColor = System.Drawing.SystemColors.Window
        Me.TextVersion.Enabled = False
        Me.TextVersion.Location = New System.Drawing.Point(344, 250)
        Me.TextVersion.Name = "TextVersion"
        Me.TextVersion.Size = New System.Drawing.Size(48, 20)
        Me.TextVersion.TabIndex = 30
        Me.TextVersion.TabStop = False
        Me.TextVersion.Tag = "1"
        Me.TextVersion.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip.SetToolTip(Me.TextVersion, "Version de Papi qui a créé le Tournoi")
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(269, 276)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(72, 16)
        Me.Label14.TabIndex = 29
        Me.Label14.Text = "Utilisateur :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(248, 252)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(96, 16)
        Me.Label13.TabIndex = 28
        Me.Label13.Text = "Format de fichier :"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UpDownNbrRondes
        '
        Me.UpDownNbrRondes.Location = New System.Drawing.Point(296, 34)
        Me.UpDownNbrRondes.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.UpDownNbrRondes.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.UpDownNbrRondes.Name = "UpDownNbrRondes"
        Me.UpDownNbrRondes.Size = New System.Drawing.Size(40, 20)
        Me.UpDownNbrRondes.TabIndex = 2
        Me.UpDownNbrRondes.Tag = "1"
        Me.UpDownNbrRondes.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.UpDownNbrRondes.Value = New Decimal(New Integer() {7, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(232, 36)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 16)
        Me.Label12.TabIndex = 26
        Me.Label12.Text = "Rondes :"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboProtection
        '
        Me.ComboProtection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboProtection.Location = New System.Drawing.Point(112, 274)
        Me.ComboProtection.Name = "ComboProtection"
        Me.ComboProtection.Size = New System.Drawing.Size(128, 21)
        Me.ComboProtection.TabIndex = 13
        Me.ComboProtection.Tag = "4"
        Me.ToolTip.SetToolTip(Me.ComboProtection, "Illégal pour les tournois homologués")
        '
        'ComboEloType
        '
        Me.ComboEloType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboEloType.Location = New System.Drawing.Point(112, 250)
        Me.ComboEloType.Name = "ComboEloType"
        Me.ComboEloType.Size = New System.Drawing.Size(128, 21)
        Me.ComboEloType.TabIndex = 12
        Me.ComboEloType.Tag = "1"
        Me.ToolTip.SetToolTip(Me.ComboEloType, "Classemenent Elo ou Rapide")
        '
        'ComboFormatSaisie
        '
        Me.ComboFormatSaisie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboFormatSaisie.Location = New System.Drawing.Point(112, 226)
        Me.ComboFormatSaisie.Name = "ComboFormatSaisie"
        Me.ComboFormatSaisie.Size = New System.Drawing.Size(128, 21)
        Me.ComboFormatSaisie.TabIndex = 11
        Me.ComboFormatSaisie.Tag = "1"
        Me.ToolTip.SetToolTip(Me.ComboFormatSaisie, "Evite certains champs lors de la création de joueurs")
        '
        'ComboDep3
        '
        Me.ComboDep3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboDep3.Location = New System.Drawing.Point(112, 202)
        Me.ComboDep3.Name = "ComboDep3"
        Me.ComboDep3.Size = New System.Drawing.Size(128, 21)
        Me.ComboDep3.TabIndex = 10
        Me.ComboDep3.Tag = "3"
        Me.ToolTip.SetToolTip(Me.ComboDep3, "Troisième départage (facultatif)")
        '
        'ComboDep2
        '
        Me.ComboDep2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboDep2.Location = New System.Drawing.Point(112, 178)
        Me.ComboDep2.Name = "ComboDep2"
        Me.ComboDep2.Size = New System.Drawing.Size(128, 21)
        Me.ComboDep2.TabIndex = 9
        Me.ComboDep2.Tag = "3"
        Me.ToolTip.SetToolTip(Me.ComboDep2, "Deuxième départage (facultatif)")
        '
        'ComboDep1
        '
        Me.ComboDep1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboDep1.Location = New System.Drawing.Point(112, 154)
        Me.ComboDep1.Name = "ComboDep1"
        Me.ComboDep1.Size = New System.Drawing.Size(128, 21)
        Me.ComboDep1.TabIndex = 8
        Me.ComboDep1.Tag = "3"
        Me.ToolTip.SetToolTip(Me.ComboDep1, "Départage pour le classement (indispensable)")
        '
        'TextDateFin
        '
        Me.TextDateFin.Location = New System.Drawing.Point(264, 130)
        Me.TextDateFin.Name = "TextDateFin"
        Me.TextDateFin.Size = New System.Drawing.Size(72, 20)
        Me.TextDateFin.TabIndex = 7
        Me.TextDateFin.Tag = "1"
        Me.TextDateFin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip.SetToolTip(Me.TextDateFin, "Date de fin du Tournoi (jj/mm/aaaa) indispensable")
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(192, 132)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(72, 16)
        Me.Label11.TabIndex = 18
        Me.Label11.Text = "Date de fin :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextDateDebut
        '
        Me.TextDateDebut.Location = New System.Drawing.Point(112, 130)
        Me.TextDateDebut.Name = "TextDateDebut"
        Me.TextDateDebut.Size = New System.Drawing.Size(72, 20)
        Me.TextDateDebut.TabIndex = 6
        Me.TextDateDebut.Tag = "1"
        Me.TextDateDebut.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip.SetToolTip(Me.TextDateDebut, "Date de début du Tournoi (jj/mm/aaaa) indispensable")
        '
        'TextArbitre
        '
        Me.TextArbitre.Location = New System.Drawing.Point(112, 106)
        Me.TextArbitre.Name = "TextArbitre"
        Me.TextArbitre.Size = New System.Drawing.Size(280, 20)
        Me.TextArbitre.TabIndex = 5
        Me.TextArbitre.Tag = "1"
        Me.ToolTip.SetToolTip(Me.TextArbitre, "Arbitre du tournoi (facultatif)")
        '
        'TextLieu
        '
        Me.TextLieu.Location = New System.Drawing.Point(112, 82)
        Me.TextLieu.Name = "TextLieu"
        Me.TextLieu.Size = New System.Drawing.Size(280, 20)
        Me.TextLieu.TabIndex = 4
        Me.TextLieu.Tag = "1"
        Me.ToolTip.SetToolTip(Me.TextLieu, "Lieu du Tournoi (indispensable)")
        '
        'ComboPairingType
        '
        Me.ComboPairingType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPairingType.Location = New System.Drawing.Point(112, 58)
        Me.ComboPairingType.Name = "ComboPairingType"
        Me.ComboPairingType.Size = New System.Drawing.Size(104, 21)
        Me.ComboPairingType.TabIndex = 3
        Me.ComboPairingType.Tag = "1"
        Me.ToolTip.SetToolTip(Me.ComboPairingType, "Méthode d'appariement (indispensable)")
        '
        'ComboTournoiType
        '
        Me.ComboTournoiType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboTournoiType.Location = New System.Drawing.Point(112, 34)
        Me.ComboTournoiType.Name = "ComboTournoiType"
        Me.ComboTournoiType.Size = New System.Drawing.Size(120, 21)
        Me.ComboTournoiType.TabIndex = 1
        Me.ComboTournoiType.Tag = "1"
        Me.ToolTip.SetToolTip(Me.ComboTournoiType, "Type de Tournoi (indispensable)")
        '
        'TextNom
        '
        Me.TextNom.Location = New System.Drawing.Point(112, 10)
        Me.TextNom.Name = "TextNom"
        Me.TextNom.Size = New System.Drawing.Size(280, 20)
        Me.TextNom.TabIndex = 0
        Me.TextNom.Tag = "1"
        Me.ToolTip.SetToolTip(Me.TextNom, "Nom du Tournoi")
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(12, 276)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 16)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "Protection :"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 252)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(104, 16)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Classement utilisé :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 228)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(104, 16)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "Format de saisie :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 204)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(104, 16)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Départage 3 :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 180)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(104, 16)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Départage 2 :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 156)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 16)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Départage 1 :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 132)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Date de début :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 108)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 16)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Arbitre :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 16)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Lieu :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Appariements"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LbType
        '
        Me.LbType.Location = New System.Drawing.Point(8, 36)
        Me.LbType.Name = "LbType"
        Me.LbType.Size = New System.Drawing.Size(104, 16)
        Me.LbType.TabIndex = 1
        Me.LbType.Text = "Type :"
        Me.LbType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LbNom
        '
        Me.LbNom.Location = New System.Drawing.Point(8, 12)
        Me.LbNom.Name = "LbNom"
        Me.LbNom.Size = New System.Drawing.Size(104, 16)
        Me.LbNom.TabIndex = 0
        Me.LbNom.Text = "Nom :"
        Me.LbNom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'TabPrix
        '
        Me.TabPrix.Controls.Add(Me.ComboPrixCumul)
        Me.TabPrix.Controls.Add(Me.Label63)
        Me.TabPrix.Controls.Add(Me.GroupBox5)
        Me.TabPrix.Controls.Add(Me.GroupBox4)
        Me.TabPrix.Controls.Add(Me.GroupBox3)
        Me.TabPrix.Controls.Add(Me.GroupBox2)
        Me.TabPrix.Controls.Add(Me.GroupBox1)
        Me.TabPrix.Location = New System.Drawing.Point(4, 22)
        Me.TabPrix.Name = "TabPrix"
        Me.TabPrix.Size = New System.Drawing.Size(400, 302)
        Me.TabPrix.TabIndex = 2
        Me.TabPrix.Text = "Prix"
        Me.TabPrix.UseVisualStyleBackColor = True
        '
        'ComboPrixCumul
        '
        Me.ComboPrixCumul.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPrixCumul.Location = New System.Drawing.Point(288, 272)
        Me.ComboPrixCumul.Name = "ComboPrixCumul"
        Me.ComboPrixCumul.Size = New System.Drawing.Size(104, 21)
        Me.ComboPrixCumul.TabIndex = 2
        Me.ComboPrixCumul.Tag = "1"
        Me.ToolTip.SetToolTip(Me.ComboPrixCumul, "S'applique aux prix spéciaux uniquement")
        '
        'Label63
        '
        Me.Label63.Location = New System.Drawing.Point(196, 272)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(88, 16)
        Me.Label63.TabIndex = 22
        Me.Label63.Text = "Cumul des prix :"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.ComboPrixClub)
        Me.GroupBox5.Controls.Add(Me.TextPrixClub03)
        Me.GroupBox5.Controls.Add(Me.Label67)
        Me.GroupBox5.Controls.Add(Me.TextPrixClub02)
        Me.GroupBox5.Controls.Add(Me.Label68)
        Me.GroupBox5.Controls.Add(Me.TextPrixClub01)
        Me.GroupBox5.Controls.Add(Me.Label69)
        Me.GroupBox5.Location = New System.Drawing.Point(188, 192)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(208, 72)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Prix par Club"
        '
        'ComboPrixClub
        '
        Me.ComboPrixClub.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPrixClub.Location = New System.Drawing.Point(8, 18)
        Me.ComboPrixClub.Name = "ComboPrixClub"
        Me.ComboPrixClub.Size = New System.Drawing.Size(192, 21)
        Me.ComboPrixClub.TabIndex = 0
        Me.ComboPrixClub.Tag = "1"
        '
        'TextPrixClub03
        '
        Me.TextPrixClub03.Location = New System.Drawing.Point(157, 44)
        Me.TextPrixClub03.Name = "TextPrixClub03"
        Me.TextPrixClub03.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixClub03.TabIndex = 3
        Me.TextPrixClub03.Tag = "1"
        Me.TextPrixClub03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label67
        '
        Me.Label67.Location = New System.Drawing.Point(139, 46)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(16, 16)
        Me.Label67.TabIndex = 29
        Me.Label67.Text = "3."
        Me.Label67.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextPrixClub02
        '
        Me.TextPrixClub02.Location = New System.Drawing.Point(89, 44)
        Me.TextPrixClub02.Name = "TextPrixClub02"
        Me.TextPrixClub02.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixClub02.TabIndex = 2
        Me.TextPrixClub02.Tag = "1"
        Me.TextPrixClub02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label68
        '
        Me.Label68.Location = New System.Drawing.Point(71, 46)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(16, 16)
        Me.Label68.TabIndex = 27
        Me.Label68.Text = "2."
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextPrixClub01
        '
        Me.TextPrixClub01.Location = New System.Drawing.Point(22, 44)
        Me.TextPrixClub01.Name = "TextPrixClub01"
        Me.TextPrixClub01.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixClub01.TabIndex = 1
        Me.TextPrixClub01.Tag = "1"
        Me.TextPrixClub01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label69
        '
        Me.Label69.Location = New System.Drawing.Point(6, 46)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(15, 16)
        Me.Label69.TabIndex = 25
        Me.Label69.Text = "1."
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.ComboPrixLigue)
        Me.GroupBox4.Controls.Add(Me.TextPrixLigue03)
        Me.GroupBox4.Controls.Add(Me.Label64)
        Me.GroupBox4.Controls.Add(Me.TextPrixLigue02)
        Me.GroupBox4.Controls.Add(Me.Label65)
        Me.GroupBox4.Controls.Add(Me.TextPrixLigue01)
        Me.GroupBox4.Controls.Add(Me.Label66)
        Me.GroupBox4.Location = New System.Drawing.Point(188, 112)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(208, 72)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Prix par Ligue"
        '
        'ComboPrixLigue
        '
        Me.ComboPrixLigue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPrixLigue.Location = New System.Drawing.Point(8, 18)
        Me.ComboPrixLigue.Name = "ComboPrixLigue"
        Me.ComboPrixLigue.Size = New System.Drawing.Size(64, 21)
        Me.ComboPrixLigue.TabIndex = 0
        Me.ComboPrixLigue.Tag = "1"
        '
        'TextPrixLigue03
        '
        Me.TextPrixLigue03.Location = New System.Drawing.Point(157, 44)
        Me.TextPrixLigue03.Name = "TextPrixLigue03"
        Me.TextPrixLigue03.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixLigue03.TabIndex = 3
        Me.TextPrixLigue03.Tag = "1"
        Me.TextPrixLigue03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label64
        '
        Me.Label64.Location = New System.Drawing.Point(139, 46)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(16, 16)
        Me.Label64.TabIndex = 22
        Me.Label64.Text = "3."
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextPrixLigue02
        '
        Me.TextPrixLigue02.Location = New System.Drawing.Point(89, 44)
        Me.TextPrixLigue02.Name = "TextPrixLigue02"
        Me.TextPrixLigue02.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixLigue02.TabIndex = 2
        Me.TextPrixLigue02.Tag = "1"
        Me.TextPrixLigue02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label65
        '
        Me.Label65.Location = New System.Drawing.Point(71, 46)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(16, 16)
        Me.Label65.TabIndex = 20
        Me.Label65.Text = "2."
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextPrixLigue01
        '
        Me.TextPrixLigue01.Location = New System.Drawing.Point(22, 44)
        Me.TextPrixLigue01.Name = "TextPrixLigue01"
        Me.TextPrixLigue01.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixLigue01.TabIndex = 1
        Me.TextPrixLigue01.Tag = "1"
        Me.TextPrixLigue01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label66
        '
        Me.Label66.Location = New System.Drawing.Point(6, 46)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(15, 16)
        Me.Label66.TabIndex = 18
        Me.Label66.Text = "1."
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TextPrixFrancais03)
        Me.GroupBox3.Controls.Add(Me.Label60)
        Me.GroupBox3.Controls.Add(Me.TextPrixFrancais02)
        Me.GroupBox3.Controls.Add(Me.Label61)
        Me.GroupBox3.Controls.Add(Me.TextPrixFrancais01)
        Me.GroupBox3.Controls.Add(Me.Label62)
        Me.GroupBox3.Location = New System.Drawing.Point(188, 58)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(208, 48)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Prix Français"
        '
        'TextPrixFrancais03
        '
        Me.TextPrixFrancais03.Location = New System.Drawing.Point(157, 19)
        Me.TextPrixFrancais03.Name = "TextPrixFrancais03"
        Me.TextPrixFrancais03.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixFrancais03.TabIndex = 2
        Me.TextPrixFrancais03.Tag = "1"
        Me.TextPrixFrancais03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label60
        '
        Me.Label60.Location = New System.Drawing.Point(139, 21)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(16, 16)
        Me.Label60.TabIndex = 16
        Me.Label60.Text = "3."
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextPrixFrancais02
        '
        Me.TextPrixFrancais02.Location = New System.Drawing.Point(89, 19)
        Me.TextPrixFrancais02.Name = "TextPrixFrancais02"
        Me.TextPrixFrancais02.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixFrancais02.TabIndex = 1
        Me.TextPrixFrancais02.Tag = "1"
        Me.TextPrixFrancais02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label61
        '
        Me.Label61.Location = New System.Drawing.Point(71, 21)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(16, 16)
        Me.Label61.TabIndex = 14
        Me.Label61.Text = "2."
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextPrixFrancais01
        '
        Me.TextPrixFrancais01.Location = New System.Drawing.Point(22, 19)
        Me.TextPrixFrancais01.Name = "TextPrixFrancais01"
        Me.TextPrixFrancais01.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixFrancais01.TabIndex = 0
        Me.TextPrixFrancais01.Tag = "1"
        Me.TextPrixFrancais01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label62
        '
        Me.Label62.Location = New System.Drawing.Point(6, 21)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(15, 16)
        Me.Label62.TabIndex = 12
        Me.Label62.Text = "1."
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TextPrixFeminin03)
        Me.GroupBox2.Controls.Add(Me.Label59)
        Me.GroupBox2.Controls.Add(Me.TextPrixFeminin02)
        Me.GroupBox2.Controls.Add(Me.Label58)
        Me.GroupBox2.Controls.Add(Me.TextPrixFeminin01)
        Me.GroupBox2.Controls.Add(Me.Label57)
        Me.GroupBox2.Location = New System.Drawing.Point(188, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(208, 44)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Prix Féminin"
        '
        'TextPrixFeminin03
        '
        Me.TextPrixFeminin03.Location = New System.Drawing.Point(156, 17)
        Me.TextPrixFeminin03.Name = "TextPrixFeminin03"
        Me.TextPrixFeminin03.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixFeminin03.TabIndex = 2
        Me.TextPrixFeminin03.Tag = "1"
        Me.TextPrixFeminin03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label59
        '
        Me.Label59.Location = New System.Drawing.Point(138, 19)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(16, 16)
        Me.Label59.TabIndex = 10
        Me.Label59.Text = "3."
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextPrixFeminin02
        '
        Me.TextPrixFeminin02.Location = New System.Drawing.Point(88, 17)
        Me.TextPrixFeminin02.Name = "TextPrixFeminin02"
        Me.TextPrixFeminin02.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixFeminin02.TabIndex = 1
        Me.TextPrixFeminin02.Tag = "1"
        Me.TextPrixFeminin02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label58
        '
        Me.Label58.Location = New System.Drawing.Point(70, 19)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(16, 16)
        Me.Label58.TabIndex = 8
        Me.Label58.Text = "2."
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextPrixFeminin01
        '
        Me.TextPrixFeminin01.Location = New System.Drawing.Point(21, 17)
        Me.TextPrixFeminin01.Name = "TextPrixFeminin01"
        Me.TextPrixFeminin01.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixFeminin01.TabIndex = 0
        Me.TextPrixFeminin01.Tag = "1"
        Me.TextPrixFeminin01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub

#End Region

End Class
