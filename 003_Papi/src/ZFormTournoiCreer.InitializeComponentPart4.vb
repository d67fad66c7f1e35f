Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Imports PapiObjets
Partial Class ZFormTournoiCreer
    Inherits System.Windows.Forms.Form

#Region "Procedure InitializeComponent"
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ZFormTournoiCreer))
        Me.TextDateRd10.Size = New System.Drawing.Size(104, 20)
        Me.TextDateRd10.TabIndex = 9
        Me.TextDateRd10.Tag = "1"
        Me.TextDateRd10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label73.Location = New System.Drawing.Point(196, 264)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(64, 16)
        Me.Label73.TabIndex = 43
        Me.Label73.Text = "Ronde 24 :"
        Me.Label73.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label72.Location = New System.Drawing.Point(196, 242)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(64, 16)
        Me.Label72.TabIndex = 42
        Me.Label72.Text = "Ronde 23 :"
        Me.Label72.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label71.Location = New System.Drawing.Point(196, 220)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(64, 16)
        Me.Label71.TabIndex = 41
        Me.Label71.Text = "Ronde 22 :"
        Me.Label71.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label70.Location = New System.Drawing.Point(16, 264)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(64, 16)
        Me.Label70.TabIndex = 40
        Me.Label70.Text = "Ronde 12 :"
        Me.Label70.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label35.Location = New System.Drawing.Point(16, 242)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(64, 16)
        Me.Label35.TabIndex = 39
        Me.Label35.Text = "Ronde 11 :"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label34.Location = New System.Drawing.Point(16, 220)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(64, 16)
        Me.Label34.TabIndex = 38
        Me.Label34.Text = "Ronde 10 :"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TextDateRd21.Location = New System.Drawing.Point(264, 194)
        Me.TextDateRd21.Name = "TextDateRd21"
        Me.TextDateRd21.Size = New System.Drawing.Size(104, 20)
        Me.TextDateRd21.TabIndex = 20
        Me.TextDateRd21.Tag = "1"
        Me.TextDateRd21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label32.Location = New System.Drawing.Point(196, 196)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(64, 16)
        Me.Label32.TabIndex = 36
        Me.Label32.Text = "Ronde 21 :"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TextDateRd09.Location = New System.Drawing.Point(84, 194)
        Me.TextDateRd09.Name = "TextDateRd09"
        Me.TextDateRd09.Size = New System.Drawing.Size(104, 20)
        Me.TextDateRd09.TabIndex = 8
        Me.TextDateRd09.Tag = "1"
        Me.TextDateRd09.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label33.Location = New System.Drawing.Point(16, 196)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(64, 16)
        Me.Label33.TabIndex = 34
        Me.Label33.Text = "Ronde 9 :"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TextDateRd20.Location = New System.Drawing.Point(264, 172)
        Me.TextDateRd20.Name = "TextDateRd20"
        Me.TextDateRd20.Size = New System.Drawing.Size(104, 20)
        Me.TextDateRd20.TabIndex = 19
        Me.TextDateRd20.Tag = "1"
        Me.TextDateRd20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label30.Location = New System.Drawing.Point(196, 174)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(64, 16)
        Me.Label30.TabIndex = 32
        Me.Label30.Text = "Ronde 20 :"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TextDateRd08.Location = New System.Drawing.Point(84, 172)
        Me.TextDateRd08.Name = "TextDateRd08"
        Me.TextDateRd08.Size = New System.Drawing.Size(104, 20)
        Me.TextDateRd08.TabIndex = 7
        Me.TextDateRd08.Tag = "1"
        Me.TextDateRd08.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label31.Location = New System.Drawing.Point(16, 174)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(64, 16)
        Me.Label31.TabIndex = 30
        Me.Label31.Text = "Ronde 8 :"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TextDateRd19.Location = New System.Drawing.Point(264, 150)
        Me.TextDateRd19.Name = "TextDateRd19"
        Me.TextDateRd19.Size = New System.Drawing.Size(104, 20)
        Me.TextDateRd19.TabIndex = 18
        Me.TextDateRd19.Tag = "1"
        Me.TextDateRd19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label28.Location = New System.Drawing.Point(196, 152)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(64, 16)
        Me.Label28.TabIndex = 28
        Me.Label28.Text = "Ronde 19 :"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TextDateRd07.Location = New System.Drawing.Point(84, 150)
        Me.TextDateRd07.Name = "TextDateRd07"
        Me.TextDateRd07.Size = New System.Drawing.Size(104, 20)
        Me.TextDateRd07.TabIndex = 6
        Me.TextDateRd07.Tag = "1"
        Me.TextDateRd07.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label29.Location = New System.Drawing.Point(16, 152)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(64, 16)
        Me.Label29.TabIndex = 26
        Me.Label29.Text = "Ronde 7 :"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TextDateRd18.Location = New System.Drawing.Point(264, 128)
        Me.TextDateRd18.Name = "TextDateRd18"
        Me.TextDateRd18.Size = New System.Drawing.Size(104, 20)
        Me.TextDateRd18.TabIndex = 17
        Me.TextDateRd18.Tag = "1"
        Me.TextDateRd18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label26.Location = New System.Drawing.Point(196, 130)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(64, 16)
        Me.Label26.TabIndex = 24
        Me.Label26.Text = "Ronde 18 :"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TextDateRd06.Location = New System.Drawing.Point(84, 128)
        Me.TextDateRd06.Name = "TextDateRd06"
        Me.TextDateRd06.Size = New System.Drawing.Size(104, 20)
        Me.TextDateRd06.TabIndex = 5
        Me.TextDateRd06.Tag = "1"
        Me.TextDateRd06.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label27.Location = New System.Drawing.Point(16, 130)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(64, 16)
        Me.Label27.TabIndex = 22
        Me.Label27.Text = "Ronde 6 :"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TextDateRd17.Location = New System.Drawing.Point(264, 106)
        Me.TextDateRd17.Name = "TextDateRd17"
        Me.TextDateRd17.Size = New System.Drawing.Size(104, 20)
        Me.TextDateRd17.TabIndex = 16
        Me.TextDateRd17.Tag = "1"
        Me.TextDateRd17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label24.Location = New System.Drawing.Point(196, 108)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(64, 16)
        Me.Label24.TabIndex = 20
        Me.Label24.Text = "Ronde 17 :"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TextDateRd05.Location = New System.Drawing.Point(84, 106)
        Me.TextDateRd05.Name = "TextDateRd05"
        Me.TextDateRd05.Size = New System.Drawing.Size(104, 20)
        Me.TextDateRd05.TabIndex = 4
        Me.TextDateRd05.Tag = "1"
        Me.TextDateRd05.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label25.Location = New System.Drawing.Point(16, 108)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(64, 16)
        Me.Label25.TabIndex = 18
        Me.Label25.Text = "Ronde 5 :"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TextDateRd16.Location = New System.Drawing.Point(264, 84)
        Me.TextDateRd16.Name = "TextDateRd16"
        Me.TextDateRd16.Size = New System.Drawing.Size(104, 20)
        Me.TextDateRd16.TabIndex = 15
        Me.TextDateRd16.Tag = "1"
        Me.TextDateRd16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label22.Location = New System.Drawing.Point(196, 86)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(64, 16)
        Me.Label22.TabIndex = 16
        Me.Label22.Text = "Ronde 16 :"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TextDateRd04.AcceptsReturn = True
        Me.TextDateRd04.Location = New System.Drawing.Point(84, 84)
        Me.TextDateRd04.Name = "TextDateRd04"
        Me.TextDateRd04.Size = New System.Drawing.Size(104, 20)
        Me.TextDateRd04.TabIndex = 3
        Me.TextDateRd04.Tag = "1"
        Me.TextDateRd04.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label23.Location = New System.Drawing.Point(16, 86)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(64, 16)
        Me.Label23.TabIndex = 14
        Me.Label23.Text = "Ronde 4 :"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TextDateRd15.Location = New System.Drawing.Point(264, 62)
        Me.TextDateRd15.Name = "TextDateRd15"
        Me.TextDateRd15.Size = New System.Drawing.Size(104, 20)
        Me.TextDateRd15.TabIndex = 14
        Me.TextDateRd15.Tag = "1"
        Me.TextDateRd15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label20.Location = New System.Drawing.Point(196, 64)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(64, 16)
        Me.Label20.TabIndex = 12
        Me.Label20.Text = "Ronde 15 :"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TextDateRd03.Location = New System.Drawing.Point(84, 62)
        Me.TextDateRd03.Name = "TextDateRd03"
        Me.TextDateRd03.Size = New System.Drawing.Size(104, 20)
        Me.TextDateRd03.TabIndex = 2
        Me.TextDateRd03.Tag = "1"
        Me.TextDateRd03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label21.Location = New System.Drawing.Point(16, 64)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(64, 16)
        Me.Label21.TabIndex = 10
        Me.Label21.Text = "Ronde 3 :"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TextDateRd14.Location = New System.Drawing.Point(264, 40)
        Me.TextDateRd14.Name = "TextDateRd14"
        Me.TextDateRd14.Size = New System.Drawing.Size(104, 20)
        Me.TextDateRd14.TabIndex = 13
        Me.TextDateRd14.Tag = "1"
        Me.TextDateRd14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label18.Location = New System.Drawing.Point(196, 42)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(64, 16)
        Me.Label18.TabIndex = 8
        Me.Label18.Text = "Ronde 14 :"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TextDateRd02.Location = New System.Drawing.Point(84, 40)
        Me.TextDateRd02.Name = "TextDateRd02"
        Me.TextDateRd02.Size = New System.Drawing.Size(104, 20)
        Me.TextDateRd02.TabIndex = 1
        Me.TextDateRd02.Tag = "1"
        Me.TextDateRd02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label19.Location = New System.Drawing.Point(16, 42)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(64, 16)
        Me.Label19.TabIndex = 6
        Me.Label19.Text = "Ronde 2 :"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TextDateRd13.AcceptsTab = True
        Me.TextDateRd13.Location = New System.Drawing.Point(264, 18)
        Me.TextDateRd13.Name = "TextDateRd13"
        Me.TextDateRd13.Size = New System.Drawing.Size(104, 20)
        Me.TextDateRd13.TabIndex = 12
        Me.TextDateRd13.Tag = "1"
        Me.TextDateRd13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label17.Location = New System.Drawing.Point(196, 20)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(64, 16)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = "Ronde 13 :"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TextDateRd01.AcceptsReturn = True
        Me.TextDateRd01.Location = New System.Drawing.Point(84, 18)
        Me.TextDateRd01.Name = "TextDateRd01"
        Me.TextDateRd01.Size = New System.Drawing.Size(104, 20)
        Me.TextDateRd01.TabIndex = 0
        Me.TextDateRd01.Tag = "1"
        Me.TextDateRd01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label16.Location = New System.Drawing.Point(16, 20)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(64, 16)
        Me.Label16.TabIndex = 1
        Me.Label16.Text = "Ronde 1 :"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabClassement
        '
        Me.TabClassement.Controls.Add(Me.ComboDecomptePoints)
        Me.TabClassement.Controls.Add(Me.Label168)
        Me.TabClassement.Controls.Add(Me.GroupBox11)
        Me.TabClassement.Controls.Add(Me.GroupBox10)
        Me.TabClassement.Controls.Add(Me.GroupBox9)
        Me.TabClassement.Location = New System.Drawing.Point(4, 22)
        Me.TabClassement.Name = "TabClassement"
        Me.TabClassement.Size = New System.Drawing.Size(400, 302)
        Me.TabClassement.TabIndex = 5
        Me.TabClassement.Text = "Classement"
        Me.TabClassement.UseVisualStyleBackColor = True
        '
        'ComboDecomptePoints
        '
        Me.ComboDecomptePoints.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboDecomptePoints.Items.AddRange(New Object() {"NON", "OUI"})
        Me.ComboDecomptePoints.Location = New System.Drawing.Point(148, 128)
        Me.ComboDecomptePoints.Name = "ComboDecomptePoints"
        Me.ComboDecomptePoints.Size = New System.Drawing.Size(48, 21)
        Me.ComboDecomptePoints.TabIndex = 164
        Me.ComboDecomptePoints.Tag = "1"
        '
        'Label168
        '
        Me.Label168.Location = New System.Drawing.Point(22, 132)
        Me.Label168.Name = "Label168"
        Me.Label168.Size = New System.Drawing.Size(116, 16)
        Me.Label168.TabIndex = 163
        Me.Label168.Text = "Victoire à 3 points  :"
        Me.Label168.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.UpDownLiguePlaceMaxi)
        Me.GroupBox11.Controls.Add(Me.UpDownLigueNbrJoueurs)
        Me.GroupBox11.Controls.Add(Me.Label164)
        Me.GroupBox11.Controls.Add(Me.Label165)
        Me.GroupBox11.Controls.Add(Me.ComboLigueMethode)
        Me.GroupBox11.Controls.Add(Me.Label166)
        Me.GroupBox11.Location = New System.Drawing.Point(204, 8)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(188, 112)
        Me.GroupBox11.TabIndex = 1
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Classement par Ligue"
        Me.ToolTip.SetToolTip(Me.GroupBox11, "Méthode utilisée pour le classement par Ligue")
        '
        'UpDownLiguePlaceMaxi
        '
        Me.UpDownLiguePlaceMaxi.Location = New System.Drawing.Point(84, 83)
        Me.UpDownLiguePlaceMaxi.Name = "UpDownLiguePlaceMaxi"
        Me.UpDownLiguePlaceMaxi.Size = New System.Drawing.Size(40, 20)
        Me.UpDownLiguePlaceMaxi.TabIndex = 2
        Me.UpDownLiguePlaceMaxi.Tag = "1"
        Me.UpDownLiguePlaceMaxi.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'UpDownLigueNbrJoueurs
        '
        Me.UpDownLigueNbrJoueurs.Location = New System.Drawing.Point(84, 55)
        Me.UpDownLigueNbrJoueurs.Name = "UpDownLigueNbrJoueurs"
        Me.UpDownLigueNbrJoueurs.Size = New System.Drawing.Size(40, 20)
        Me.UpDownLigueNbrJoueurs.TabIndex = 1
        Me.UpDownLigueNbrJoueurs.Tag = "1"
        Me.UpDownLigueNbrJoueurs.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label164
        '
        Me.Label164.Location = New System.Drawing.Point(4, 83)
        Me.Label164.Name = "Label164"
        Me.Label164.Size = New System.Drawing.Size(80, 16)
        Me.Label164.TabIndex = 168
        Me.Label164.Text = "Place maxi :"
        Me.Label164.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label165
        '
        Me.Label165.Location = New System.Drawing.Point(4, 55)
        Me.Label165.Name = "Label165"
        Me.Label165.Size = New System.Drawing.Size(80, 16)
        Me.Label165.TabIndex = 167
        Me.Label165.Text = "Nbre Joueurs :"
        Me.Label165.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboLigueMethode
        '
        Me.ComboLigueMethode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboLigueMethode.Location = New System.Drawing.Point(64, 25)
        Me.ComboLigueMethode.Name = "ComboLigueMethode"
        Me.ComboLigueMethode.Size = New System.Drawing.Size(112, 21)
        Me.ComboLigueMethode.TabIndex = 0
        Me.ComboLigueMethode.Tag = "1"
        '
        'Label166
        '
        Me.Label166.Location = New System.Drawing.Point(8, 24)
        Me.Label166.Name = "Label166"
        Me.Label166.Size = New System.Drawing.Size(56, 16)
        Me.Label166.TabIndex = 165
        Me.Label166.Text = "Méthode :"
        Me.Label166.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.FTPFileName)
        Me.GroupBox10.Controls.Add(Me.FTPDirectory)
        Me.GroupBox10.Controls.Add(Me.FTPPassword)
        Me.GroupBox10.Controls.Add(Me.FTPLogin)
        Me.GroupBox10.Controls.Add(Me.FTPURL)
        Me.GroupBox10.Controls.Add(Me.Label163)
        Me.GroupBox10.Controls.Add(Me.Label162)
        Me.GroupBox10.Controls.Add(Me.Label161)
        Me.GroupBox10.Controls.Add(Me.Label160)
        Me.GroupBox10.Controls.Add(Me.Label159)
        Me.GroupBox10.Location = New System.Drawing.Point(8, 156)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(384, 140)
        Me.GroupBox10.TabIndex = 2
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Transfert FTP automatique"
        '
        'FTPFileName
        '
        Me.FTPFileName.Location = New System.Drawing.Point(96, 114)
        Me.FTPFileName.Name = "FTPFileName"
        Me.FTPFileName.Size = New System.Drawing.Size(280, 20)
        Me.FTPFileName.TabIndex = 4
        Me.FTPFileName.Tag = "1"
        Me.ToolTip.SetToolTip(Me.FTPFileName, "Nom de base sans espace utilisé sur le serveur Ex: OpenEte2003")
        '
        'FTPDirectory
        '
        Me.FTPDirectory.Location = New System.Drawing.Point(96, 90)
        Me.FTPDirectory.Name = "FTPDirectory"
        Me.FTPDirectory.Size = New System.Drawing.Size(280, 20)
        Me.FTPDirectory.TabIndex = 3
        Me.FTPDirectory.Tag = "1"
        Me.ToolTip.SetToolTip(Me.FTPDirectory, "Répertoire sur le serveur Ex: Tournois/2003")
        '
        'FTPPassword
        '
        Me.FTPPassword.Location = New System.Drawing.Point(96, 66)
        Me.FTPPassword.Name = "FTPPassword"
        Me.FTPPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.FTPPassword.Size = New System.Drawing.Size(280, 20)
        Me.FTPPassword.TabIndex = 2
        Me.FTPPassword.Tag = "1"
        Me.ToolTip.SetToolTip(Me.FTPPassword, "Mot de passe FTP")
        '
        'FTPLogin
        '
        Me.FTPLogin.Location = New System.Drawing.Point(96, 42)
        Me.FTPLogin.Name = "FTPLogin"
        Me.FTPLogin.Size = New System.Drawing.Size(280, 20)
        Me.FTPLogin.TabIndex = 1
        Me.FTPLogin.Tag = "1"
        Me.ToolTip.SetToolTip(Me.FTPLogin, "Login FTP")
        '
        'FTPURL
        '
        Me.FTPURL.Location = New System.Drawing.Point(96, 18)
        Me.FTPURL.Name = "FTPURL"
        Me.FTPURL.Size = New System.Drawing.Size(280, 20)
        Me.FTPURL.TabIndex = 0
        Me.FTPURL.Tag = "1"
        Me.ToolTip.SetToolTip(Me.FTPURL, "Adresse du serveur Ex: www.montournoi.com")
        '
        'Label163
        '
        Me.Label163.Location = New System.Drawing.Point(8, 116)
        Me.Label163.Name = "Label163"
        Me.Label163.Size = New System.Drawing.Size(80, 16)
        Me.Label163.TabIndex = 166
        Me.Label163.Text = "Nom de base :"
        Me.Label163.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label162
        '
        Me.Label162.Location = New System.Drawing.Point(8, 92)
        Me.Label162.Name = "Label162"
        Me.Label162.Size = New System.Drawing.Size(80, 16)
        Me.Label162.TabIndex = 165
        Me.Label162.Text = "Répertoire :"
        Me.Label162.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label161
        '
        Me.Label161.Location = New System.Drawing.Point(8, 68)
        Me.Label161.Name = "Label161"
        Me.Label161.Size = New System.Drawing.Size(80, 16)
        Me.Label161.TabIndex = 164
        Me.Label161.Text = "Password :"
        Me.Label161.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label160
        '
        Me.Label160.Location = New System.Drawing.Point(8, 44)
        Me.Label160.Name = "Label160"
        Me.Label160.Size = New System.Drawing.Size(80, 16)
        Me.Label160.TabIndex = 163
        Me.Label160.Text = "Login :"
        Me.Label160.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label159
        '
        Me.Label159.Location = New System.Drawing.Point(8, 20)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.Size(80, 16)
        Me.Label159.TabIndex = 162
        Me.Label159.Text = "Adresse :"
        Me.Label159.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.UpDownClubPlaceMaxi)
        Me.GroupBox9.Controls.Add(Me.UpDownClubNbrJoueurs)
        Me.GroupBox9.Controls.Add(Me.Label158)
        Me.GroupBox9.Controls.Add(Me.Label157)
        Me.GroupBox9.Controls.Add(Me.ComboClubMethode)
        Me.GroupBox9.Controls.Add(Me.Label156)
        Me.GroupBox9.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(188, 112)
        Me.GroupBox9.TabIndex = 0
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Classement par Club"
        Me.ToolTip.SetToolTip(Me.GroupBox9, "Méthode pour réaliser le classement par club")
        '
        'UpDownClubPlaceMaxi
        '
        Me.UpDownClubPlaceMaxi.Location = New System.Drawing.Point(88, 82)
        Me.UpDownClubPlaceMaxi.Name = "UpDownClubPlaceMaxi"
        Me.UpDownClubPlaceMaxi.Size = New System.Drawing.Size(40, 20)
        Me.UpDownClubPlaceMaxi.TabIndex = 2
        Me.UpDownClubPlaceMaxi.Tag = "1"
        Me.UpDownClubPlaceMaxi.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'UpDownClubNbrJoueurs
        '
        Me.UpDownClubNbrJoueurs.Location = New System.Drawing.Point(88, 54)
        Me.UpDownClubNbrJoueurs.Name = "UpDownClubNbrJoueurs"
        Me.UpDownClubNbrJoueurs.Size = New System.Drawing.Size(40, 20)
        Me.UpDownClubNbrJoueurs.TabIndex = 1
        Me.UpDownClubNbrJoueurs.Tag = "1"
        Me.UpDownClubNbrJoueurs.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label158
        '
        Me.Label158.Location = New System.Drawing.Point(8, 82)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.Size(80, 16)
        Me.Label158.TabIndex = 162
        Me.Label158.Text = "Place maxi :"
        Me.Label158.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label157
        '
        Me.Label157.Location = New System.Drawing.Point(8, 54)
        Me.Label157.Name = "Label157"
        Me.Label157.Size = New System.Drawing.Size(80, 16)
        Me.Label157.TabIndex = 161
        Me.Label157.Text = "Nbre Joueurs :"
        Me.Label157.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboClubMethode
        '
        Me.ComboClubMethode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboClubMethode.Location = New System.Drawing.Point(72, 24)
        Me.ComboClubMethode.Name = "ComboClubMethode"
        Me.ComboClubMethode.Size = New System.Drawing.Size(112, 21)
        Me.ComboClubMethode.TabIndex = 0
        Me.ComboClubMethode.Tag = "1"
        '
        'Label156
        '
        Me.Label156.Location = New System.Drawing.Point(16, 24)
        Me.Label156.Name = "Label156"
        Me.Label156.Size = New System.Drawing.Size(56, 16)
        Me.Label156.TabIndex = 159
        Me.Label156.Text = "Méthode :"
        Me.Label156.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmdSave
        '
        Me.CmdSave.Image = CType(resources.GetObject("CmdSave.Image"), System.Drawing.Image)
        Me.CmdSave.Location = New System.Drawing.Point(0, 328)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(34, 34)
        Me.CmdSave.TabIndex = 0
        '
        'CmdClose
        '
        Me.CmdClose.Image = CType(resources.GetObject("CmdClose.Image"), System.Drawing.Image)
        Me.CmdClose.Location = New System.Drawing.Point(48, 328)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(34, 34)
        Me.CmdClose.TabIndex = 1
        '
        'Label167
        '
        Me.Label167.Location = New System.Drawing.Point(240, 336)
        Me.Label167.Name = "Label167"
        Me.Label167.Size = New System.Drawing.Size(80, 16)
        Me.Label167.TabIndex = 167
        Me.Label167.Text = "Total des Prix :"
        Me.Label167.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextPrixTotal
        '
        Me.TextPrixTotal.BackColor = System.Drawing.SystemColors.Menu
        Me.TextPrixTotal.Location = New System.Drawing.Point(320, 334)
        Me.TextPrixTotal.Name = "TextPrixTotal"
        Me.TextPrixTotal.Size = New System.Drawing.Size(80, 20)
        Me.TextPrixTotal.TabIndex = 168
        Me.TextPrixTotal.TabStop = False
        Me.TextPrixTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip.SetToolTip(Me.TextPrixTotal, "Montant total des prix distribués")
        '
        'SaveFile
        '
        Me.SaveFile.FileName = "doc1"
        '
        'Helper
        '
        Me.Helper.HelpNamespace = "Papi.chm"
        '
        'LabelCadence
        '
        Me.LabelCadence.Location = New System.Drawing.Point(218, 60)
        Me.LabelCadence.Name = "LabelCadence"
        Me.LabelCadence.Size = New System.Drawing.Size(56, 16)
        Me.LabelCadence.TabIndex = 33
        Me.LabelCadence.Text = "Cadence :"
        Me.LabelCadence.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextCadence
        '
        Me.TextCadence.AcceptsReturn = True
        Me.TextCadence.Location = New System.Drawing.Point(277, 58)
        Me.TextCadence.Name = "TextCadence"
        Me.TextCadence.Size = New System.Drawing.Size(115, 20)
        Me.TextCadence.TabIndex = 34
        Me.TextCadence.TabStop = False
        Me.TextCadence.Tag = "1"
        Me.ToolTip.SetToolTip(Me.TextCadence, "Numéro d'homologation NORLAREL")
        '
        'ZFormTournoiCreer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(408, 363)
        Me.Controls.Add(Me.TextPrixTotal)
        Me.Controls.Add(Me.Label167)
        Me.Controls.Add(Me.CmdClose)
        Me.Controls.Add(Me.CmdSave)
        Me.Controls.Add(Me.TabTournoi)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Helper.SetHelpKeyword(Me, "TournoisIndispensables.htm")
        Me.Helper.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ZFormTournoiCreer"
        Me.Helper.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "TournoiCreer"
        Me.TabTournoi.ResumeLayout(False)
        Me.TabGeneralites.ResumeLayout(False)
        Me.TabGeneralites.PerformLayout()
        CType(Me.UpDownNbrRondes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPrix.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPrixAge.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.TabPrixElo.ResumeLayout(False)
        Me.TabPrixElo.PerformLayout()
        Me.TabHoraires.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.TabClassement.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        CType(Me.UpDownLiguePlaceMaxi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDownLigueNbrJoueurs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        CType(Me.UpDownClubPlaceMaxi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDownClubNbrJoueurs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
