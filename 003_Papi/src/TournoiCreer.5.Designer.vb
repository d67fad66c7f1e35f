Partial Public Class TournoiCreer
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabTournoi = New System.Windows.Forms.TabControl()
        Me.TabGeneralites = New System.Windows.Forms.TabPage()
        Me.RondeActive = New System.Windows.Forms.TextBox()
        Me.EloBase2 = New System.Windows.Forms.TextBox()
        Me.EloBase1 = New System.Windows.Forms.TextBox()
        Me.Homologation = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.UserRef = New System.Windows.Forms.TextBox()
        Me.Version = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.NbrRondes = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Protection = New System.Windows.Forms.ComboBox()
        Me.ClassElo = New System.Windows.Forms.ComboBox()
        Me.FormatSaisie = New System.Windows.Forms.ComboBox()
        Me.Dep3 = New System.Windows.Forms.ComboBox()
        Me.Dep2 = New System.Windows.Forms.ComboBox()
        Me.Dep1 = New System.Windows.Forms.ComboBox()
        Me.DateFin = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.DateDebut = New System.Windows.Forms.TextBox()
        Me.Arbitre = New System.Windows.Forms.TextBox()
        Me.Lieu = New System.Windows.Forms.TextBox()
        Me.Pairing = New System.Windows.Forms.ComboBox()
        Me.Genre = New System.Windows.Forms.ComboBox()
        Me.Nom = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LbType = New System.Windows.Forms.Label()
        Me.LbNom = New System.Windows.Forms.Label()
        Me.TabPrixAge = New System.Windows.Forms.TabPage()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.InscriptionDateMajoration = New System.Windows.Forms.TextBox()
        Me.Label155 = New System.Windows.Forms.Label()
        Me.InscriptionMajoreeTitre = New System.Windows.Forms.TextBox()
        Me.Label152 = New System.Windows.Forms.Label()
        Me.InscriptionMajoreeJeune = New System.Windows.Forms.TextBox()
        Me.Label153 = New System.Windows.Forms.Label()
        Me.InscriptionMajoreeDefaut = New System.Windows.Forms.TextBox()
        Me.Label154 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.InscriptionTitre = New System.Windows.Forms.TextBox()
        Me.Label151 = New System.Windows.Forms.Label()
        Me.InscriptionJeune = New System.Windows.Forms.TextBox()
        Me.Label150 = New System.Windows.Forms.Label()
        Me.InscriptionDefaut = New System.Windows.Forms.TextBox()
        Me.Label149 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.PrixCatInferieur = New System.Windows.Forms.ComboBox()
        Me.Label148 = New System.Windows.Forms.Label()
        Me.PrixCatCumul = New System.Windows.Forms.ComboBox()
        Me.Label147 = New System.Windows.Forms.Label()
        Me.Label146 = New System.Windows.Forms.Label()
        Me.Label145 = New System.Windows.Forms.Label()
        Me.Label144 = New System.Windows.Forms.Label()
        Me.Label143 = New System.Windows.Forms.Label()
        Me.Label142 = New System.Windows.Forms.Label()
        Me.Label141 = New System.Windows.Forms.Label()
        Me.Label140 = New System.Windows.Forms.Label()
        Me.PrixPoussin3 = New System.Windows.Forms.TextBox()
        Me.PrixPupille3 = New System.Windows.Forms.TextBox()
        Me.PrixBenjamin3 = New System.Windows.Forms.TextBox()
        Me.PrixMinime3 = New System.Windows.Forms.TextBox()
        Me.PrixCadet3 = New System.Windows.Forms.TextBox()
        Me.PrixJunior3 = New System.Windows.Forms.TextBox()
        Me.PrixVeteran3 = New System.Windows.Forms.TextBox()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.PrixPoussin2 = New System.Windows.Forms.TextBox()
        Me.PrixPupille2 = New System.Windows.Forms.TextBox()
        Me.PrixBenjamin2 = New System.Windows.Forms.TextBox()
        Me.PrixMinime2 = New System.Windows.Forms.TextBox()
        Me.PrixCadet2 = New System.Windows.Forms.TextBox()
        Me.PrixPoussin1 = New System.Windows.Forms.TextBox()
        Me.PrixPupille1 = New System.Windows.Forms.TextBox()
        Me.PrixBenjamin1 = New System.Windows.Forms.TextBox()
        Me.PrixMinime1 = New System.Windows.Forms.TextBox()
        Me.PrixCadet1 = New System.Windows.Forms.TextBox()
        Me.PrixJunior2 = New System.Windows.Forms.TextBox()
        Me.PrixJunior1 = New System.Windows.Forms.TextBox()
        Me.PrixVeteran2 = New System.Windows.Forms.TextBox()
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
        Me.PrixVeteran1 = New System.Windows.Forms.TextBox()
        Me.Label139 = New System.Windows.Forms.Label()
        Me.TabPrixElo = New System.Windows.Forms.TabPage()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.PrixEloCumul = New System.Windows.Forms.ComboBox()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.PrixNC3 = New System.Windows.Forms.TextBox()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.PrixNC2 = New System.Windows.Forms.TextBox()
        Me.PrixNC1 = New System.Windows.Forms.TextBox()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.PrixElo10Maxi = New System.Windows.Forms.TextBox()
        Me.PrixElo9Maxi = New System.Windows.Forms.TextBox()
        Me.PrixElo8Maxi = New System.Windows.Forms.TextBox()
        Me.PrixElo7Maxi = New System.Windows.Forms.TextBox()
        Me.PrixElo6Maxi = New System.Windows.Forms.TextBox()
        Me.PrixElo5Maxi = New System.Windows.Forms.TextBox()
        Me.PrixElo4Maxi = New System.Windows.Forms.TextBox()
        Me.PrixElo3Maxi = New System.Windows.Forms.TextBox()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.PrixElo10Mini = New System.Windows.Forms.TextBox()
        Me.PrixElo9Mini = New System.Windows.Forms.TextBox()
        Me.PrixElo8Mini = New System.Windows.Forms.TextBox()
        Me.PrixElo7Mini = New System.Windows.Forms.TextBox()
        Me.PrixElo6Mini = New System.Windows.Forms.TextBox()
        Me.PrixElo5Mini = New System.Windows.Forms.TextBox()
        Me.PrixElo4Mini = New System.Windows.Forms.TextBox()
        Me.PrixElo3Mini = New System.Windows.Forms.TextBox()
        Me.PrixElo2Maxi = New System.Windows.Forms.TextBox()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.PrixElo2Mini = New System.Windows.Forms.TextBox()
        Me.PrixElo1Maxi = New System.Windows.Forms.TextBox()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.PrixElo1Mini = New System.Windows.Forms.TextBox()
        Me.PrixElo103 = New System.Windows.Forms.TextBox()
        Me.PrixElo93 = New System.Windows.Forms.TextBox()
        Me.PrixElo83 = New System.Windows.Forms.TextBox()
        Me.PrixElo73 = New System.Windows.Forms.TextBox()
        Me.PrixElo63 = New System.Windows.Forms.TextBox()
        Me.PrixElo53 = New System.Windows.Forms.TextBox()
        Me.PrixElo43 = New System.Windows.Forms.TextBox()
        Me.PrixElo33 = New System.Windows.Forms.TextBox()
        Me.PrixElo23 = New System.Windows.Forms.TextBox()
        Me.PrixElo13 = New System.Windows.Forms.TextBox()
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
        Me.PrixElo102 = New System.Windows.Forms.TextBox()
        Me.PrixElo92 = New System.Windows.Forms.TextBox()
        Me.PrixElo82 = New System.Windows.Forms.TextBox()
        Me.PrixElo72 = New System.Windows.Forms.TextBox()
        Me.PrixElo62 = New System.Windows.Forms.TextBox()
        Me.PrixElo52 = New System.Windows.Forms.TextBox()
        Me.PrixElo42 = New System.Windows.Forms.TextBox()
        Me.PrixElo32 = New System.Windows.Forms.TextBox()
        Me.PrixElo101 = New System.Windows.Forms.TextBox()
        Me.PrixElo91 = New System.Windows.Forms.TextBox()
        Me.PrixElo81 = New System.Windows.Forms.TextBox()
        Me.PrixElo71 = New System.Windows.Forms.TextBox()
        Me.PrixElo61 = New System.Windows.Forms.TextBox()
        Me.PrixElo51 = New System.Windows.Forms.TextBox()
        Me.PrixElo41 = New System.Windows.Forms.TextBox()
        Me.PrixElo31 = New System.Windows.Forms.TextBox()
        Me.PrixElo22 = New System.Windows.Forms.TextBox()
        Me.PrixElo21 = New System.Windows.Forms.TextBox()
        Me.PrixElo12 = New System.Windows.Forms.TextBox()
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
        Me.PrixElo11 = New System.Windows.Forms.TextBox()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.TabPrix = New System.Windows.Forms.TabPage()
        Me.PrixSpeciauxCumul = New System.Windows.Forms.ComboBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.PrixClubChoisi = New System.Windows.Forms.ComboBox()
        Me.PrixClub3 = New System.Windows.Forms.TextBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.PrixClub2 = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.PrixClub1 = New System.Windows.Forms.TextBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.PrixLigueChoisie = New System.Windows.Forms.ComboBox()
        Me.PrixLigue3 = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.PrixLigue2 = New System.Windows.Forms.TextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.PrixLigue1 = New System.Windows.Forms.TextBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.PrixFrancais3 = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.PrixFrancais2 = New System.Windows.Forms.TextBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.PrixFrancais1 = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.PrixFeminin3 = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.PrixFeminin2 = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.PrixFeminin1 = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Prix20 = New System.Windows.Forms.TextBox()
        Me.Prix19 = New System.Windows.Forms.TextBox()
        Me.Prix18 = New System.Windows.Forms.TextBox()
        Me.Prix17 = New System.Windows.Forms.TextBox()
        Me.Prix16 = New System.Windows.Forms.TextBox()
        Me.Prix15 = New System.Windows.Forms.TextBox()
        Me.Prix14 = New System.Windows.Forms.TextBox()
        Me.Prix13 = New System.Windows.Forms.TextBox()
        Me.Prix10 = New System.Windows.Forms.TextBox()
        Me.Prix9 = New System.Windows.Forms.TextBox()
        Me.Prix8 = New System.Windows.Forms.TextBox()
        Me.Prix7 = New System.Windows.Forms.TextBox()
        Me.Prix6 = New System.Windows.Forms.TextBox()
        Me.Prix5 = New System.Windows.Forms.TextBox()
        Me.Prix4 = New System.Windows.Forms.TextBox()
        Me.Prix3 = New System.Windows.Forms.TextBox()
        Me.Prix12 = New System.Windows.Forms.TextBox()
        Me.Prix2 = New System.Windows.Forms.TextBox()
        Me.Prix11 = New System.Windows.Forms.TextBox()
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
        Me.PrixAttribution = New System.Windows.Forms.ComboBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Prix1 = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.TabHoraires = New System.Windows.Forms.TabPage()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.DateRd24 = New System.Windows.Forms.TextBox()
        Me.DateRd23 = New System.Windows.Forms.TextBox()
        Me.DateRd22 = New System.Windows.Forms.TextBox()
        Me.DateRd12 = New System.Windows.Forms.TextBox()
        Me.DateRd11 = New System.Windows.Forms.TextBox()
        Me.DateRd10 = New System.Windows.Forms.TextBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.DateRd21 = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.DateRd9 = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.DateRd20 = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.DateRd8 = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.DateRd19 = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.DateRd7 = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.DateRd18 = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.DateRd6 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.DateRd17 = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.DateRd5 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.DateRd16 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.DateRd4 = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.DateRd15 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.DateRd3 = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.DateRd14 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.DateRd2 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.DateRd13 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.DateRd1 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TabClassement = New System.Windows.Forms.TabPage()
        Me.DecomptePoints = New System.Windows.Forms.ComboBox()
        Me.Label168 = New System.Windows.Forms.Label()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.ClassementLiguePlaceMaxi = New System.Windows.Forms.NumericUpDown()
        Me.ClassementLigueNbrMini = New System.Windows.Forms.NumericUpDown()
        Me.Label164 = New System.Windows.Forms.Label()
        Me.Label165 = New System.Windows.Forms.Label()
        Me.ClassementLigueMethode = New System.Windows.Forms.ComboBox()
        Me.Label166 = New System.Windows.Forms.Label()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.FTPFileName = New System.Windows.Forms.TextBox()
        Me.FTPDirectory = New System.Windows.Forms.TextBox()
        Me.FTPPassword = New System.Windows.Forms.TextBox()
        Me.FTPLogin = New System.Windows.Forms.TextBox()
        Me.FTPURL = New System.Windows.Forms.TextBox()
        Me.Label163 = New System.Windows.Forms.Label()
        Me.Label162 = New System.Windows.Forms.Label()
        Me.Label161 = New System.Windows.Forms.Label()
        Me.Label160 = New System.Windows.Forms.Label()
        Me.Label159 = New System.Windows.Forms.Label()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.ClassementClubPlaceMaxi = New System.Windows.Forms.NumericUpDown()
        Me.ClassementClubNbrMini = New System.Windows.Forms.NumericUpDown()
        Me.Label158 = New System.Windows.Forms.Label()
        Me.Label157 = New System.Windows.Forms.Label()
        Me.ClassementClubMethode = New System.Windows.Forms.ComboBox()
        Me.Label156 = New System.Windows.Forms.Label()
        Me.CmdSave = New System.Windows.Forms.Button()
        Me.CmdClose = New System.Windows.Forms.Button()
        Me.Label167 = New System.Windows.Forms.Label()
        Me.PrixTotal = New System.Windows.Forms.TextBox()
        Me.SaveFile = New System.Windows.Forms.SaveFileDialog()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Helper = New System.Windows.Forms.HelpProvider()
        Me.TabTournoi.SuspendLayout()
        Me.TabGeneralites.SuspendLayout()
        CType(Me.NbrRondes, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.ClassementLiguePlaceMaxi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClassementLigueNbrMini, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.ClassementClubPlaceMaxi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClassementClubNbrMini, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TabGeneralites.Controls.Add(Me.RondeActive)
        Me.TabGeneralites.Controls.Add(Me.EloBase2)
        Me.TabGeneralites.Controls.Add(Me.EloBase1)
        Me.TabGeneralites.Controls.Add(Me.Homologation)
        Me.TabGeneralites.Controls.Add(Me.Label15)
        Me.TabGeneralites.Controls.Add(Me.UserRef)
        Me.TabGeneralites.Controls.Add(Me.Version)
        Me.TabGeneralites.Controls.Add(Me.Label14)
        Me.TabGeneralites.Controls.Add(Me.Label13)
        Me.TabGeneralites.Controls.Add(Me.NbrRondes)
        Me.TabGeneralites.Controls.Add(Me.Label12)
        Me.TabGeneralites.Controls.Add(Me.Protection)
        Me.TabGeneralites.Controls.Add(Me.ClassElo)
        Me.TabGeneralites.Controls.Add(Me.FormatSaisie)
        Me.TabGeneralites.Controls.Add(Me.Dep3)
        Me.TabGeneralites.Controls.Add(Me.Dep2)
        Me.TabGeneralites.Controls.Add(Me.Dep1)
        Me.TabGeneralites.Controls.Add(Me.DateFin)
        Me.TabGeneralites.Controls.Add(Me.Label11)
        Me.TabGeneralites.Controls.Add(Me.DateDebut)
        Me.TabGeneralites.Controls.Add(Me.Arbitre)
        Me.TabGeneralites.Controls.Add(Me.Lieu)
        Me.TabGeneralites.Controls.Add(Me.Pairing)
        Me.TabGeneralites.Controls.Add(Me.Genre)
        Me.TabGeneralites.Controls.Add(Me.Nom)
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
        Me.TabGeneralites.Location = New System.Drawing.Point(4, 22)
        Me.TabGeneralites.Name = "TabGeneralites"
        Me.TabGeneralites.Size = New System.Drawing.Size(400, 302)
        Me.TabGeneralites.TabIndex = 0
        Me.TabGeneralites.Text = "Généralités"
        '
        'RondeActive
        '
        Me.RondeActive.Location = New System.Drawing.Point(264, 176)
        Me.RondeActive.Name = "RondeActive"
        Me.RondeActive.Size = New System.Drawing.Size(48, 20)
        Me.RondeActive.TabIndex = 35
        Me.RondeActive.TabStop = False
        Me.RondeActive.Tag = "1"
        Me.RondeActive.Text = "0"
        Me.RondeActive.Visible = False
        '
        'EloBase2
        '
        Me.EloBase2.Location = New System.Drawing.Point(320, 152)
        Me.EloBase2.Name = "EloBase2"
        Me.EloBase2.Size = New System.Drawing.Size(48, 20)
        Me.EloBase2.TabIndex = 34
        Me.EloBase2.TabStop = False
        Me.EloBase2.Tag = "1"
        Me.EloBase2.Text = "0"
        Me.EloBase2.Visible = False
        '
        'EloBase1
        '
        Me.EloBase1.Location = New System.Drawing.Point(264, 152)
        Me.EloBase1.Name = "EloBase1"
        Me.EloBase1.Size = New System.Drawing.Size(48, 20)
        Me.EloBase1.TabIndex = 33
        Me.EloBase1.TabStop = False
        Me.EloBase1.Tag = "1"
        Me.EloBase1.Text = "0"
        Me.EloBase1.Visible = False
        '
        'Homologation
        '
        Me.Homologation.Location = New System.Drawing.Point(344, 226)
        Me.Homologation.Name = "Homologation"
        Me.Homologation.Size = New System.Drawing.Size(48, 20)
        Me.Homologation.TabIndex = 14
        Me.Homologation.TabStop = False
        Me.Homologation.Tag = "1"
        Me.Homologation.Text = ""
        Me.ToolTip.SetToolTip(Me.Homologation, "Numéro d'homologation NORLAREL")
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
        'UserRef
        '
        Me.UserRef.BackColor = System.Drawing.SystemColors.Window
        Me.UserRef.Enabled = False
        Me.UserRef.Location = New System.Drawing.Point(344, 274)
        Me.UserRef.Name = "UserRef"
        Me.UserRef.Size = New System.Drawing.Size(48, 20)
        Me.UserRef.TabIndex = 15
        Me.UserRef.TabStop = False
        Me.UserRef.Tag = "1"
        Me.UserRef.Text = ""
        Me.ToolTip.SetToolTip(Me.UserRef, "Licence de l'utilisateur")
        '
        'Version
        '
        Me.Version.BackColor = System.Drawing.SystemColors.Window
        Me.Version.Enabled = False
        Me.Version.Location = New System.Drawing.Point(344, 250)
        Me.Version.Name = "Version"
        Me.Version.Size = New System.Drawing.Size(48, 20)
        Me.Version.TabIndex = 30
        Me.Version.TabStop = False
        Me.Version.Tag = "1"
        Me.Version.Text = ""
        Me.Version.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip.SetToolTip(Me.Version, "Version de Papi qui a créé le Tournoi")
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
        'NbrRondes
        '
        Me.NbrRondes.Location = New System.Drawing.Point(296, 34)
        Me.NbrRondes.Maximum = New Decimal(New Integer() {36, 0, 0, 0})
        Me.NbrRondes.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NbrRondes.Name = "NbrRondes"
        Me.NbrRondes.Size = New System.Drawing.Size(40, 20)
        Me.NbrRondes.TabIndex = 2
        Me.NbrRondes.Tag = "1"
        Me.NbrRondes.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NbrRondes.Value = New Decimal(New Integer() {7, 0, 0, 0})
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
        'Protection
        '
        Me.Protection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Protection.Location = New System.Drawing.Point(112, 274)
        Me.Protection.Name = "Protection"
        Me.Protection.Size = New System.Drawing.Size(128, 21)
        Me.Protection.TabIndex = 13
        Me.Protection.Tag = "4"
        Me.ToolTip.SetToolTip(Me.Protection, "Illégal pour les tournois homologués")
        '
        'ClassElo
        '
        Me.ClassElo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ClassElo.Items.AddRange(New Object() {"Elo", "Rapide"})
        Me.ClassElo.Location = New System.Drawing.Point(112, 250)
        Me.ClassElo.Name = "ClassElo"
        Me.ClassElo.Size = New System.Drawing.Size(128, 21)
        Me.ClassElo.TabIndex = 12
        Me.ClassElo.Tag = "1"
        Me.ToolTip.SetToolTip(Me.ClassElo, "Classemenent Elo ou Rapide")
        '
        'FormatSaisie
        '
        Me.FormatSaisie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FormatSaisie.Items.AddRange(New Object() {"International", "National"})
        Me.FormatSaisie.Location = New System.Drawing.Point(112, 226)
        Me.FormatSaisie.Name = "FormatSaisie"
        Me.FormatSaisie.Size = New System.Drawing.Size(128, 21)
        Me.FormatSaisie.TabIndex = 11
        Me.FormatSaisie.Tag = "1"
        Me.ToolTip.SetToolTip(Me.FormatSaisie, "Evite certains champs lors de la création de joueurs")
        '
        'Dep3
        '
        Me.Dep3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Dep3.Items.AddRange(New Object() {"Solkoff", "Harkness", "Brésilien", "Performance", "Cumulatif", "Kashdan", "Sonnenborn-Berger", "Nombre de Victoires"})
        Me.Dep3.Location = New System.Drawing.Point(112, 202)
        Me.Dep3.Name = "Dep3"
        Me.Dep3.Size = New System.Drawing.Size(128, 21)
        Me.Dep3.TabIndex = 10
        Me.Dep3.Tag = "3"
        Me.ToolTip.SetToolTip(Me.Dep3, "Troisième départage (facultatif)")
        '
        'Dep2
        '
        Me.Dep2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Dep2.Items.AddRange(New Object() {"Solkoff", "Harkness", "Brésilien", "Performance", "Cumulatif", "Kashdan", "Sonnenborn-Berger", "Nombre de Victoires"})
        Me.Dep2.Location = New System.Drawing.Point(112, 178)
        Me.Dep2.Name = "Dep2"
        Me.Dep2.Size = New System.Drawing.Size(128, 21)
        Me.Dep2.TabIndex = 9
        Me.Dep2.Tag = "3"
        Me.ToolTip.SetToolTip(Me.Dep2, "Deuxième départage (facultatif)")
        '
        'Dep1
        '
        Me.Dep1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Dep1.Items.AddRange(New Object() {"Solkoff", "Harkness", "Brésilien", "Performance", "Cumulatif", "Kashdan", "Sonnenborn-Berger", "Nombre de Victoires"})
        Me.Dep1.Location = New System.Drawing.Point(112, 154)
        Me.Dep1.Name = "Dep1"
        Me.Dep1.Size = New System.Drawing.Size(128, 21)
        Me.Dep1.TabIndex = 8
        Me.Dep1.Tag = "3"
        Me.ToolTip.SetToolTip(Me.Dep1, "Départage pour le classement (indispensable)")
        '
        'DateFin
        '
        Me.DateFin.Location = New System.Drawing.Point(264, 130)
        Me.DateFin.Name = "DateFin"
        Me.DateFin.Size = New System.Drawing.Size(72, 20)
        Me.DateFin.TabIndex = 7
        Me.DateFin.Tag = "1"
        Me.DateFin.Text = "1/1/2003"
        Me.DateFin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip.SetToolTip(Me.DateFin, "Date de fin du Tournoi (jj/mm/aaaa) indispensable")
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
        'DateDebut
        '
        Me.DateDebut.Location = New System.Drawing.Point(112, 130)
        Me.DateDebut.Name = "DateDebut"
        Me.DateDebut.Size = New System.Drawing.Size(72, 20)
        Me.DateDebut.TabIndex = 6
        Me.DateDebut.Tag = "1"
        Me.DateDebut.Text = "1/1/2003"
        Me.DateDebut.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip.SetToolTip(Me.DateDebut, "Date de début du Tournoi (jj/mm/aaaa) indispensable")
        '
        'Arbitre
        '
        Me.Arbitre.Location = New System.Drawing.Point(112, 106)
        Me.Arbitre.Name = "Arbitre"
        Me.Arbitre.Size = New System.Drawing.Size(280, 20)
        Me.Arbitre.TabIndex = 5
        Me.Arbitre.Tag = "1"
        Me.Arbitre.Text = ""
        Me.ToolTip.SetToolTip(Me.Arbitre, "Arbitre du tournoi (facultatif)")
        '
        'Lieu
        '
        Me.Lieu.Location = New System.Drawing.Point(112, 82)
        Me.Lieu.Name = "Lieu"
        Me.Lieu.Size = New System.Drawing.Size(280, 20)
        Me.Lieu.TabIndex = 4
        Me.Lieu.Tag = "1"
        Me.Lieu.Text = ""
        Me.ToolTip.SetToolTip(Me.Lieu, "Lieu du Tournoi (indispensable)")
        '
        'Pairing
        '
        Me.Pairing.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Pairing.Items.AddRange(New Object() {"Standard", "Haley", "Accéléré Dégressif", "Accéléré Niçois", "Berger"})
        Me.Pairing.Location = New System.Drawing.Point(112, 58)
        Me.Pairing.Name = "Pairing"
        Me.Pairing.Size = New System.Drawing.Size(120, 21)
        Me.Pairing.TabIndex = 3
        Me.Pairing.Tag = "1"
        Me.ToolTip.SetToolTip(Me.Pairing, "Méthode d'appariement (indispensable)")
        '
        'Genre
        '
        Me.Genre.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Genre.Items.AddRange(New Object() {"Suisse", "Toute Ronde"})
        Me.Genre.Location = New System.Drawing.Point(112, 34)
        Me.Genre.Name = "Genre"
        Me.Genre.Size = New System.Drawing.Size(120, 21)
        Me.Genre.TabIndex = 1
        Me.Genre.Tag = "1"
        Me.ToolTip.SetToolTip(Me.Genre, "Type de Tournoi (indispensable)")
        '
        'Nom
        '
        Me.Nom.Location = New System.Drawing.Point(112, 10)
        Me.Nom.Name = "Nom"
        Me.Nom.Size = New System.Drawing.Size(280, 20)
        Me.Nom.TabIndex = 0
        Me.Nom.Tag = "1"
        Me.Nom.Text = ""
        Me.ToolTip.SetToolTip(Me.Nom, "Nom du Tournoi")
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
        '
        'TabPrixAge
        '
        Me.TabPrixAge.Controls.Add(Me.GroupBox8)
        Me.TabPrixAge.Controls.Add(Me.GroupBox7)
        Me.TabPrixAge.Controls.Add(Me.GroupBox6)
        Me.TabPrixAge.Location = New System.Drawing.Point(4, 22)
        Me.TabPrixAge.Name = "TabPrixAge"
        Me.TabPrixAge.Size = New System.Drawing.Size(400, 302)
        Me.TabPrixAge.TabIndex = 4
        Me.TabPrixAge.Text = "Prix par âge"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.InscriptionDateMajoration)
        Me.GroupBox8.Controls.Add(Me.Label155)
        Me.GroupBox8.Controls.Add(Me.InscriptionMajoreeTitre)
        Me.GroupBox8.Controls.Add(Me.Label152)
        Me.GroupBox8.Controls.Add(Me.InscriptionMajoreeJeune)
        Me.GroupBox8.Controls.Add(Me.Label153)
        Me.GroupBox8.Controls.Add(Me.InscriptionMajoreeDefaut)
        Me.GroupBox8.Controls.Add(Me.Label154)
        Me.GroupBox8.Location = New System.Drawing.Point(272, 144)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(120, 152)
        Me.GroupBox8.TabIndex = 2
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Droits majorés"
        Me.ToolTip.SetToolTip(Me.GroupBox8, "Permet de renseigner le montant du à l'inscription des joueurs")
        '
        'InscriptionDateMajoration
        '
        Me.InscriptionDateMajoration.Location = New System.Drawing.Point(64, 32)
        Me.InscriptionDateMajoration.Name = "InscriptionDateMajoration"
        Me.InscriptionDateMajoration.Size = New System.Drawing.Size(48, 20)
        Me.InscriptionDateMajoration.TabIndex = 0
        Me.InscriptionDateMajoration.Tag = "1"
        Me.InscriptionDateMajoration.Text = ""
        Me.InscriptionDateMajoration.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label155
        '
        Me.Label155.Location = New System.Drawing.Point(8, 32)
        Me.Label155.Name = "Label155"
        Me.Label155.Size = New System.Drawing.Size(56, 16)
        Me.Label155.TabIndex = 122
        Me.Label155.Text = "Aprés le :"
        Me.Label155.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InscriptionMajoreeTitre
        '
        Me.InscriptionMajoreeTitre.Location = New System.Drawing.Point(75, 117)
        Me.InscriptionMajoreeTitre.Name = "InscriptionMajoreeTitre"
        Me.InscriptionMajoreeTitre.Size = New System.Drawing.Size(36, 20)
        Me.InscriptionMajoreeTitre.TabIndex = 3
        Me.InscriptionMajoreeTitre.Tag = "1"
        Me.InscriptionMajoreeTitre.Text = ""
        Me.InscriptionMajoreeTitre.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        'InscriptionMajoreeJeune
        '
        Me.InscriptionMajoreeJeune.Location = New System.Drawing.Point(75, 89)
        Me.InscriptionMajoreeJeune.Name = "InscriptionMajoreeJeune"
        Me.InscriptionMajoreeJeune.Size = New System.Drawing.Size(36, 20)
        Me.InscriptionMajoreeJeune.TabIndex = 2
        Me.InscriptionMajoreeJeune.Tag = "1"
        Me.InscriptionMajoreeJeune.Text = ""
        Me.InscriptionMajoreeJeune.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label153
        '
        Me.Label153.Location = New System.Drawing.Point(7, 91)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(64, 16)
        Me.Label153.TabIndex = 118
        Me.Label153.Text = "Jeunes :"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub

#End Region

End Class
