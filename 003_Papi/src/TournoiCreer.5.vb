Option Strict Off
Option Explicit On 


Imports ADODB
Imports Microsoft.VisualBasic
Imports DAO

Partial Public Class TournoiCreer
    Inherits System.Windows.Forms.Form

#Region "Code généré par le Concepteur Windows Form "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(TournoiCreer))
        '
        'DateRd21
        '
        Me.DateRd21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(196, 196)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(64, 16)
        Me.Label32.TabIndex = 36
        Me.Label32.Text = "Ronde 21 :"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DateRd9
        '
        Me.DateRd9.Location = New System.Drawing.Point(84, 194)
        Me.DateRd9.Name = "DateRd9"
        Me.DateRd9.Size = New System.Drawing.Size(104, 20)
        Me.DateRd9.TabIndex = 8
        Me.DateRd9.Tag = "1"
        Me.DateRd9.Text = ""
        Me.DateRd9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(16, 196)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(64, 16)
        Me.Label33.TabIndex = 34
        Me.Label33.Text = "Ronde 9 :"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DateRd20
        '
        Me.DateRd20.Location = New System.Drawing.Point(264, 172)
        Me.DateRd20.Name = "DateRd20"
        Me.DateRd20.Size = New System.Drawing.Size(104, 20)
        Me.DateRd20.TabIndex = 19
        Me.DateRd20.Tag = "1"
        Me.DateRd20.Text = ""
        Me.DateRd20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(196, 174)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(64, 16)
        Me.Label30.TabIndex = 32
        Me.Label30.Text = "Ronde 20 :"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DateRd8
        '
        Me.DateRd8.Location = New System.Drawing.Point(84, 172)
        Me.DateRd8.Name = "DateRd8"
        Me.DateRd8.Size = New System.Drawing.Size(104, 20)
        Me.DateRd8.TabIndex = 7
        Me.DateRd8.Tag = "1"
        Me.DateRd8.Text = ""
        Me.DateRd8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(16, 174)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(64, 16)
        Me.Label31.TabIndex = 30
        Me.Label31.Text = "Ronde 8 :"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DateRd19
        '
        Me.DateRd19.Location = New System.Drawing.Point(264, 150)
        Me.DateRd19.Name = "DateRd19"
        Me.DateRd19.Size = New System.Drawing.Size(104, 20)
        Me.DateRd19.TabIndex = 18
        Me.DateRd19.Tag = "1"
        Me.DateRd19.Text = ""
        Me.DateRd19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(196, 152)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(64, 16)
        Me.Label28.TabIndex = 28
        Me.Label28.Text = "Ronde 19 :"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DateRd7
        '
        Me.DateRd7.Location = New System.Drawing.Point(84, 150)
        Me.DateRd7.Name = "DateRd7"
        Me.DateRd7.Size = New System.Drawing.Size(104, 20)
        Me.DateRd7.TabIndex = 6
        Me.DateRd7.Tag = "1"
        Me.DateRd7.Text = ""
        Me.DateRd7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(16, 152)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(64, 16)
        Me.Label29.TabIndex = 26
        Me.Label29.Text = "Ronde 7 :"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DateRd18
        '
        Me.DateRd18.Location = New System.Drawing.Point(264, 128)
        Me.DateRd18.Name = "DateRd18"
        Me.DateRd18.Size = New System.Drawing.Size(104, 20)
        Me.DateRd18.TabIndex = 17
        Me.DateRd18.Tag = "1"
        Me.DateRd18.Text = ""
        Me.DateRd18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(196, 130)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(64, 16)
        Me.Label26.TabIndex = 24
        Me.Label26.Text = "Ronde 18 :"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DateRd6
        '
        Me.DateRd6.Location = New System.Drawing.Point(84, 128)
        Me.DateRd6.Name = "DateRd6"
        Me.DateRd6.Size = New System.Drawing.Size(104, 20)
        Me.DateRd6.TabIndex = 5
        Me.DateRd6.Tag = "1"
        Me.DateRd6.Text = ""
        Me.DateRd6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(16, 130)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(64, 16)
        Me.Label27.TabIndex = 22
        Me.Label27.Text = "Ronde 6 :"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DateRd17
        '
        Me.DateRd17.Location = New System.Drawing.Point(264, 106)
        Me.DateRd17.Name = "DateRd17"
        Me.DateRd17.Size = New System.Drawing.Size(104, 20)
        Me.DateRd17.TabIndex = 16
        Me.DateRd17.Tag = "1"
        Me.DateRd17.Text = ""
        Me.DateRd17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(196, 108)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(64, 16)
        Me.Label24.TabIndex = 20
        Me.Label24.Text = "Ronde 17 :"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DateRd5
        '
        Me.DateRd5.Location = New System.Drawing.Point(84, 106)
        Me.DateRd5.Name = "DateRd5"
        Me.DateRd5.Size = New System.Drawing.Size(104, 20)
        Me.DateRd5.TabIndex = 4
        Me.DateRd5.Tag = "1"
        Me.DateRd5.Text = ""
        Me.DateRd5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(16, 108)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(64, 16)
        Me.Label25.TabIndex = 18
        Me.Label25.Text = "Ronde 5 :"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DateRd16
        '
        Me.DateRd16.Location = New System.Drawing.Point(264, 84)
        Me.DateRd16.Name = "DateRd16"
        Me.DateRd16.Size = New System.Drawing.Size(104, 20)
        Me.DateRd16.TabIndex = 15
        Me.DateRd16.Tag = "1"
        Me.DateRd16.Text = ""
        Me.DateRd16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(196, 86)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(64, 16)
        Me.Label22.TabIndex = 16
        Me.Label22.Text = "Ronde 16 :"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DateRd4
        '
        Me.DateRd4.Location = New System.Drawing.Point(84, 84)
        Me.DateRd4.Name = "DateRd4"
        Me.DateRd4.Size = New System.Drawing.Size(104, 20)
        Me.DateRd4.TabIndex = 3
        Me.DateRd4.Tag = "1"
        Me.DateRd4.Text = ""
        Me.DateRd4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(16, 86)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(64, 16)
        Me.Label23.TabIndex = 14
        Me.Label23.Text = "Ronde 4 :"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DateRd15
        '
        Me.DateRd15.Location = New System.Drawing.Point(264, 62)
        Me.DateRd15.Name = "DateRd15"
        Me.DateRd15.Size = New System.Drawing.Size(104, 20)
        Me.DateRd15.TabIndex = 14
        Me.DateRd15.Tag = "1"
        Me.DateRd15.Text = ""
        Me.DateRd15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(196, 64)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(64, 16)
        Me.Label20.TabIndex = 12
        Me.Label20.Text = "Ronde 15 :"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DateRd3
        '
        Me.DateRd3.Location = New System.Drawing.Point(84, 62)
        Me.DateRd3.Name = "DateRd3"
        Me.DateRd3.Size = New System.Drawing.Size(104, 20)
        Me.DateRd3.TabIndex = 2
        Me.DateRd3.Tag = "1"
        Me.DateRd3.Text = ""
        Me.DateRd3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(16, 64)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(64, 16)
        Me.Label21.TabIndex = 10
        Me.Label21.Text = "Ronde 3 :"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DateRd14
        '
        Me.DateRd14.Location = New System.Drawing.Point(264, 40)
        Me.DateRd14.Name = "DateRd14"
        Me.DateRd14.Size = New System.Drawing.Size(104, 20)
        Me.DateRd14.TabIndex = 13
        Me.DateRd14.Tag = "1"
        Me.DateRd14.Text = ""
        Me.DateRd14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(196, 42)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(64, 16)
        Me.Label18.TabIndex = 8
        Me.Label18.Text = "Ronde 14 :"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DateRd2
        '
        Me.DateRd2.Location = New System.Drawing.Point(84, 40)
        Me.DateRd2.Name = "DateRd2"
        Me.DateRd2.Size = New System.Drawing.Size(104, 20)
        Me.DateRd2.TabIndex = 1
        Me.DateRd2.Tag = "1"
        Me.DateRd2.Text = ""
        Me.DateRd2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(16, 42)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(64, 16)
        Me.Label19.TabIndex = 6
        Me.Label19.Text = "Ronde 2 :"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DateRd13
        '
        Me.DateRd13.Location = New System.Drawing.Point(264, 18)
        Me.DateRd13.Name = "DateRd13"
        Me.DateRd13.Size = New System.Drawing.Size(104, 20)
        Me.DateRd13.TabIndex = 12
        Me.DateRd13.Tag = "1"
        Me.DateRd13.Text = ""
        Me.DateRd13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(196, 20)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(64, 16)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = "Ronde 13 :"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DateRd1
        '
        Me.DateRd1.Location = New System.Drawing.Point(84, 18)
        Me.DateRd1.Name = "DateRd1"
        Me.DateRd1.Size = New System.Drawing.Size(104, 20)
        Me.DateRd1.TabIndex = 0
        Me.DateRd1.Tag = "1"
        Me.DateRd1.Text = ""
        Me.DateRd1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(16, 20)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(64, 16)
        Me.Label16.TabIndex = 1
        Me.Label16.Text = "Ronde 1 :"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabClassement
        '
        Me.TabClassement.Controls.Add(Me.DecomptePoints)
        Me.TabClassement.Controls.Add(Me.Label168)
        Me.TabClassement.Controls.Add(Me.GroupBox11)
        Me.TabClassement.Controls.Add(Me.GroupBox10)
        Me.TabClassement.Controls.Add(Me.GroupBox9)
        Me.TabClassement.Location = New System.Drawing.Point(4, 22)
        Me.TabClassement.Name = "TabClassement"
        Me.TabClassement.Size = New System.Drawing.Size(400, 302)
        Me.TabClassement.TabIndex = 5
        Me.TabClassement.Text = "Classement"
        '
        'DecomptePoints
        '
        Me.DecomptePoints.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DecomptePoints.Items.AddRange(New Object() {"NON", "OUI"})
        Me.DecomptePoints.Location = New System.Drawing.Point(148, 128)
        Me.DecomptePoints.Name = "DecomptePoints"
        Me.DecomptePoints.Size = New System.Drawing.Size(48, 21)
        Me.DecomptePoints.TabIndex = 164
        Me.DecomptePoints.Tag = "1"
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
        Me.GroupBox11.Controls.Add(Me.ClassementLiguePlaceMaxi)
        Me.GroupBox11.Controls.Add(Me.ClassementLigueNbrMini)
        Me.GroupBox11.Controls.Add(Me.Label164)
        Me.GroupBox11.Controls.Add(Me.Label165)
        Me.GroupBox11.Controls.Add(Me.ClassementLigueMethode)
        Me.GroupBox11.Controls.Add(Me.Label166)
        Me.GroupBox11.Location = New System.Drawing.Point(204, 8)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(188, 112)
        Me.GroupBox11.TabIndex = 1
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Classement par Ligue"
        Me.ToolTip.SetToolTip(Me.GroupBox11, "Méthode utilisée pour le classement par Ligue")
        '
        'ClassementLiguePlaceMaxi
        '
        Me.ClassementLiguePlaceMaxi.Location = New System.Drawing.Point(84, 83)
        Me.ClassementLiguePlaceMaxi.Name = "ClassementLiguePlaceMaxi"
        Me.ClassementLiguePlaceMaxi.Size = New System.Drawing.Size(40, 20)
        Me.ClassementLiguePlaceMaxi.TabIndex = 2
        Me.ClassementLiguePlaceMaxi.Tag = "1"
        Me.ClassementLiguePlaceMaxi.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ClassementLigueNbrMini
        '
        Me.ClassementLigueNbrMini.Location = New System.Drawing.Point(84, 55)
        Me.ClassementLigueNbrMini.Name = "ClassementLigueNbrMini"
        Me.ClassementLigueNbrMini.Size = New System.Drawing.Size(40, 20)
        Me.ClassementLigueNbrMini.TabIndex = 1
        Me.ClassementLigueNbrMini.Tag = "1"
        Me.ClassementLigueNbrMini.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        'ClassementLigueMethode
        '
        Me.ClassementLigueMethode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ClassementLigueMethode.Items.AddRange(New Object() {"Somme des Points", "Moyenne des Points", "A la Place", "Dans les x Premiers"})
        Me.ClassementLigueMethode.Location = New System.Drawing.Point(64, 25)
        Me.ClassementLigueMethode.Name = "ClassementLigueMethode"
        Me.ClassementLigueMethode.Size = New System.Drawing.Size(112, 21)
        Me.ClassementLigueMethode.TabIndex = 0
        Me.ClassementLigueMethode.Tag = "1"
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
        Me.FTPFileName.Text = ""
        Me.ToolTip.SetToolTip(Me.FTPFileName, "Nom de base sans espace utilisé sur le serveur Ex: OpenEte2003")
        '
        'FTPDirectory
        '
        Me.FTPDirectory.Location = New System.Drawing.Point(96, 90)
        Me.FTPDirectory.Name = "FTPDirectory"
        Me.FTPDirectory.Size = New System.Drawing.Size(280, 20)
        Me.FTPDirectory.TabIndex = 3
        Me.FTPDirectory.Tag = "1"
        Me.FTPDirectory.Text = ""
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
        Me.FTPPassword.Text = ""
        Me.ToolTip.SetToolTip(Me.FTPPassword, "Mot de passe FTP")
        '
        'FTPLogin
        '
        Me.FTPLogin.Location = New System.Drawing.Point(96, 42)
        Me.FTPLogin.Name = "FTPLogin"
        Me.FTPLogin.Size = New System.Drawing.Size(280, 20)
        Me.FTPLogin.TabIndex = 1
        Me.FTPLogin.Tag = "1"
        Me.FTPLogin.Text = ""
        Me.ToolTip.SetToolTip(Me.FTPLogin, "Login FTP")
        '
        'FTPURL
        '
        Me.FTPURL.Location = New System.Drawing.Point(96, 18)
        Me.FTPURL.Name = "FTPURL"
        Me.FTPURL.Size = New System.Drawing.Size(280, 20)
        Me.FTPURL.TabIndex = 0
        Me.FTPURL.Tag = "1"
        Me.FTPURL.Text = ""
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
        Me.GroupBox9.Controls.Add(Me.ClassementClubPlaceMaxi)
        Me.GroupBox9.Controls.Add(Me.ClassementClubNbrMini)
        Me.GroupBox9.Controls.Add(Me.Label158)
        Me.GroupBox9.Controls.Add(Me.Label157)
        Me.GroupBox9.Controls.Add(Me.ClassementClubMethode)
        Me.GroupBox9.Controls.Add(Me.Label156)
        Me.GroupBox9.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(188, 112)
        Me.GroupBox9.TabIndex = 0
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Classement par Club"
        Me.ToolTip.SetToolTip(Me.GroupBox9, "Méthode pour réaliser le classement par club")
        '
        'ClassementClubPlaceMaxi
        '
        Me.ClassementClubPlaceMaxi.Location = New System.Drawing.Point(88, 82)
        Me.ClassementClubPlaceMaxi.Name = "ClassementClubPlaceMaxi"
        Me.ClassementClubPlaceMaxi.Size = New System.Drawing.Size(40, 20)
        Me.ClassementClubPlaceMaxi.TabIndex = 2
        Me.ClassementClubPlaceMaxi.Tag = "1"
        Me.ClassementClubPlaceMaxi.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ClassementClubNbrMini
        '
        Me.ClassementClubNbrMini.Location = New System.Drawing.Point(88, 54)
        Me.ClassementClubNbrMini.Name = "ClassementClubNbrMini"
        Me.ClassementClubNbrMini.Size = New System.Drawing.Size(40, 20)
        Me.ClassementClubNbrMini.TabIndex = 1
        Me.ClassementClubNbrMini.Tag = "1"
        Me.ClassementClubNbrMini.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        'ClassementClubMethode
        '
        Me.ClassementClubMethode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ClassementClubMethode.Items.AddRange(New Object() {"Somme des Points", "Moyenne des Points", "A la Place", "Dans les x Premiers"})
        Me.ClassementClubMethode.Location = New System.Drawing.Point(72, 24)
        Me.ClassementClubMethode.Name = "ClassementClubMethode"
        Me.ClassementClubMethode.Size = New System.Drawing.Size(112, 21)
        Me.ClassementClubMethode.TabIndex = 0
        Me.ClassementClubMethode.Tag = "1"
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
        'PrixTotal
        '
        Me.PrixTotal.BackColor = System.Drawing.SystemColors.Menu
        Me.PrixTotal.Location = New System.Drawing.Point(320, 334)
        Me.PrixTotal.Name = "PrixTotal"
        Me.PrixTotal.Size = New System.Drawing.Size(80, 20)
        Me.PrixTotal.TabIndex = 168
        Me.PrixTotal.TabStop = False
        Me.PrixTotal.Text = ""
        Me.PrixTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip.SetToolTip(Me.PrixTotal, "Montant total des prix distribués")
        '
        'SaveFile
        '
        Me.SaveFile.FileName = "doc1"
        '
        'Helper
        '
        Me.Helper.HelpNamespace = "Papi.chm"
        '
        'TournoiCreer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(408, 363)
        Me.Controls.Add(Me.PrixTotal)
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
        Me.Name = "TournoiCreer"
        Me.Helper.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "TournoiCreer"
        Me.TabTournoi.ResumeLayout(False)
        Me.TabGeneralites.ResumeLayout(False)
        CType(Me.NbrRondes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPrixAge.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.TabPrixElo.ResumeLayout(False)
        Me.TabPrix.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabHoraires.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.TabClassement.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        CType(Me.ClassementLiguePlaceMaxi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClassementLigueNbrMini, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        CType(Me.ClassementClubPlaceMaxi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClassementClubNbrMini, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
