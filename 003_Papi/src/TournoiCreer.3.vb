Imports System.Data.OleDb
Imports Papi.ConstantesPapi
Imports Papi.Common
Imports Xceed.Grid
Imports Papi.ModuleWeb
Imports Papi.ModuleCreationBDD

Partial Public Class TournoiCreer
    Inherits System.Windows.Forms.Form

#Region "Code généré par le Concepteur Windows Form "


    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart2()
        '
        'Label153
        '
        Me.Label153.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InscriptionMajoreeDefaut
        '
        Me.InscriptionMajoreeDefaut.Location = New System.Drawing.Point(76, 61)
        Me.InscriptionMajoreeDefaut.Name = "InscriptionMajoreeDefaut"
        Me.InscriptionMajoreeDefaut.Size = New System.Drawing.Size(36, 20)
        Me.InscriptionMajoreeDefaut.TabIndex = 1
        Me.InscriptionMajoreeDefaut.Tag = "1"
        Me.InscriptionMajoreeDefaut.Text = ""
        Me.InscriptionMajoreeDefaut.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label154
        '
        Me.Label154.Location = New System.Drawing.Point(9, 63)
        Me.Label154.Name = "Label154"
        Me.Label154.Size = New System.Drawing.Size(64, 16)
        Me.Label154.TabIndex = 116
        Me.Label154.Text = "Par défaut :"
        Me.Label154.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.InscriptionTitre)
        Me.GroupBox7.Controls.Add(Me.Label151)
        Me.GroupBox7.Controls.Add(Me.InscriptionJeune)
        Me.GroupBox7.Controls.Add(Me.Label150)
        Me.GroupBox7.Controls.Add(Me.InscriptionDefaut)
        Me.GroupBox7.Controls.Add(Me.Label149)
        Me.GroupBox7.Location = New System.Drawing.Point(272, 8)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(120, 120)
        Me.GroupBox7.TabIndex = 1
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Droits d'inscription"
        Me.ToolTip.SetToolTip(Me.GroupBox7, "Permet de renseigner le montant du à l'inscription des joueurs")
        '
        'InscriptionTitre
        '
        Me.InscriptionTitre.Location = New System.Drawing.Point(76, 82)
        Me.InscriptionTitre.Name = "InscriptionTitre"
        Me.InscriptionTitre.Size = New System.Drawing.Size(36, 20)
        Me.InscriptionTitre.TabIndex = 2
        Me.InscriptionTitre.Tag = "1"
        Me.InscriptionTitre.Text = ""
        Me.InscriptionTitre.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        'InscriptionJeune
        '
        Me.InscriptionJeune.Location = New System.Drawing.Point(76, 54)
        Me.InscriptionJeune.Name = "InscriptionJeune"
        Me.InscriptionJeune.Size = New System.Drawing.Size(36, 20)
        Me.InscriptionJeune.TabIndex = 1
        Me.InscriptionJeune.Tag = "1"
        Me.InscriptionJeune.Text = ""
        Me.InscriptionJeune.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label150
        '
        Me.Label150.Location = New System.Drawing.Point(8, 56)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(64, 16)
        Me.Label150.TabIndex = 112
        Me.Label150.Text = "Jeunes :"
        Me.Label150.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InscriptionDefaut
        '
        Me.InscriptionDefaut.Location = New System.Drawing.Point(76, 26)
        Me.InscriptionDefaut.Name = "InscriptionDefaut"
        Me.InscriptionDefaut.Size = New System.Drawing.Size(36, 20)
        Me.InscriptionDefaut.TabIndex = 0
        Me.InscriptionDefaut.Tag = "1"
        Me.InscriptionDefaut.Text = ""
        Me.InscriptionDefaut.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label149
        '
        Me.Label149.Location = New System.Drawing.Point(10, 28)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(64, 16)
        Me.Label149.TabIndex = 110
        Me.Label149.Text = "Par défaut :"
        Me.Label149.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.PrixCatInferieur)
        Me.GroupBox6.Controls.Add(Me.Label148)
        Me.GroupBox6.Controls.Add(Me.PrixCatCumul)
        Me.GroupBox6.Controls.Add(Me.Label147)
        Me.GroupBox6.Controls.Add(Me.Label146)
        Me.GroupBox6.Controls.Add(Me.Label145)
        Me.GroupBox6.Controls.Add(Me.Label144)
        Me.GroupBox6.Controls.Add(Me.Label143)
        Me.GroupBox6.Controls.Add(Me.Label142)
        Me.GroupBox6.Controls.Add(Me.Label141)
        Me.GroupBox6.Controls.Add(Me.Label140)
        Me.GroupBox6.Controls.Add(Me.PrixPoussin3)
        Me.GroupBox6.Controls.Add(Me.PrixPupille3)
        Me.GroupBox6.Controls.Add(Me.PrixBenjamin3)
        Me.GroupBox6.Controls.Add(Me.PrixMinime3)
        Me.GroupBox6.Controls.Add(Me.PrixCadet3)
        Me.GroupBox6.Controls.Add(Me.PrixJunior3)
        Me.GroupBox6.Controls.Add(Me.PrixVeteran3)
        Me.GroupBox6.Controls.Add(Me.Label119)
        Me.GroupBox6.Controls.Add(Me.Label120)
        Me.GroupBox6.Controls.Add(Me.Label121)
        Me.GroupBox6.Controls.Add(Me.Label122)
        Me.GroupBox6.Controls.Add(Me.Label123)
        Me.GroupBox6.Controls.Add(Me.Label124)
        Me.GroupBox6.Controls.Add(Me.Label125)
        Me.GroupBox6.Controls.Add(Me.PrixPoussin2)
        Me.GroupBox6.Controls.Add(Me.PrixPupille2)
        Me.GroupBox6.Controls.Add(Me.PrixBenjamin2)
        Me.GroupBox6.Controls.Add(Me.PrixMinime2)
        Me.GroupBox6.Controls.Add(Me.PrixCadet2)
        Me.GroupBox6.Controls.Add(Me.PrixPoussin1)
        Me.GroupBox6.Controls.Add(Me.PrixPupille1)
        Me.GroupBox6.Controls.Add(Me.PrixBenjamin1)
        Me.GroupBox6.Controls.Add(Me.PrixMinime1)
        Me.GroupBox6.Controls.Add(Me.PrixCadet1)
        Me.GroupBox6.Controls.Add(Me.PrixJunior2)
        Me.GroupBox6.Controls.Add(Me.PrixJunior1)
        Me.GroupBox6.Controls.Add(Me.PrixVeteran2)
        Me.GroupBox6.Controls.Add(Me.Label126)
        Me.GroupBox6.Controls.Add(Me.Label127)
        Me.GroupBox6.Controls.Add(Me.Label128)
        Me.GroupBox6.Controls.Add(Me.Label129)
        Me.GroupBox6.Controls.Add(Me.Label130)
        Me.GroupBox6.Controls.Add(Me.Label131)
        Me.GroupBox6.Controls.Add(Me.Label132)
        Me.GroupBox6.Controls.Add(Me.Label133)
        Me.GroupBox6.Controls.Add(Me.Label134)
        Me.GroupBox6.Controls.Add(Me.Label135)
        Me.GroupBox6.Controls.Add(Me.Label136)
        Me.GroupBox6.Controls.Add(Me.Label137)
        Me.GroupBox6.Controls.Add(Me.Label138)
        Me.GroupBox6.Controls.Add(Me.PrixVeteran1)
        Me.GroupBox6.Controls.Add(Me.Label139)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(256, 288)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Prix par catégorie d'âge"
        '
        'PrixCatInferieur
        '
        Me.PrixCatInferieur.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PrixCatInferieur.Items.AddRange(New Object() {"NON", "OUI"})
        Me.PrixCatInferieur.Location = New System.Drawing.Point(144, 256)
        Me.PrixCatInferieur.Name = "PrixCatInferieur"
        Me.PrixCatInferieur.Size = New System.Drawing.Size(48, 21)
        Me.PrixCatInferieur.TabIndex = 22
        Me.PrixCatInferieur.Tag = "1"
        '
        'Label148
        '
        Me.Label148.Location = New System.Drawing.Point(8, 256)
        Me.Label148.Name = "Label148"
        Me.Label148.Size = New System.Drawing.Size(128, 16)
        Me.Label148.TabIndex = 159
        Me.Label148.Text = "Inclure cat. inférieures :"
        Me.Label148.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PrixCatCumul
        '
        Me.PrixCatCumul.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PrixCatCumul.Items.AddRange(New Object() {"Non Cumulables", "Cumulables"})
        Me.PrixCatCumul.Location = New System.Drawing.Point(144, 224)
        Me.PrixCatCumul.Name = "PrixCatCumul"
        Me.PrixCatCumul.Size = New System.Drawing.Size(104, 21)
        Me.PrixCatCumul.TabIndex = 21
        Me.PrixCatCumul.Tag = "1"
        Me.ToolTip.SetToolTip(Me.PrixCatCumul, "S'applique aux prix à l'âge uniquement")
        '
        'Label147
        '
        Me.Label147.Location = New System.Drawing.Point(32, 224)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(104, 16)
        Me.Label147.TabIndex = 157
        Me.Label147.Text = "Cumul des prix :"
        Me.Label147.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label146
        '
        Me.Label146.Location = New System.Drawing.Point(8, 28)
        Me.Label146.Name = "Label146"
        Me.Label146.Size = New System.Drawing.Size(64, 16)
        Me.Label146.TabIndex = 156
        Me.Label146.Text = "Vétérans :"
        Me.Label146.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label145
        '
        Me.Label145.Location = New System.Drawing.Point(8, 196)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(64, 16)
        Me.Label145.TabIndex = 155
        Me.Label145.Text = "Poussins :"
        Me.Label145.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label144
        '
        Me.Label144.Location = New System.Drawing.Point(8, 168)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(64, 16)
        Me.Label144.TabIndex = 154
        Me.Label144.Text = "Pupilles :"
        Me.Label144.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label143
        '
        Me.Label143.Location = New System.Drawing.Point(8, 140)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(64, 16)
        Me.Label143.TabIndex = 153
        Me.Label143.Text = "Benjamins :"
        Me.Label143.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label142
        '
        Me.Label142.Location = New System.Drawing.Point(8, 112)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(64, 16)
        Me.Label142.TabIndex = 152
        Me.Label142.Text = "Minimes :"
        Me.Label142.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label141
        '
        Me.Label141.Location = New System.Drawing.Point(8, 84)
        Me.Label141.Name = "Label141"
        Me.Label141.Size = New System.Drawing.Size(64, 16)
        Me.Label141.TabIndex = 151
        Me.Label141.Text = "Cadets :"
        Me.Label141.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label140
        '
        Me.Label140.Location = New System.Drawing.Point(8, 56)
        Me.Label140.Name = "Label140"
        Me.Label140.Size = New System.Drawing.Size(64, 16)
        Me.Label140.TabIndex = 150
        Me.Label140.Text = "Juniors :"
        Me.Label140.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PrixPoussin3
        '
        Me.PrixPoussin3.Location = New System.Drawing.Point(208, 194)
        Me.PrixPoussin3.Name = "PrixPoussin3"
        Me.PrixPoussin3.Size = New System.Drawing.Size(40, 20)
        Me.PrixPoussin3.TabIndex = 20
        Me.PrixPoussin3.Tag = "1"
        Me.PrixPoussin3.Text = ""
        Me.PrixPoussin3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixPupille3
        '
        Me.PrixPupille3.Location = New System.Drawing.Point(208, 166)
        Me.PrixPupille3.Name = "PrixPupille3"
        Me.PrixPupille3.Size = New System.Drawing.Size(40, 20)
        Me.PrixPupille3.TabIndex = 17
        Me.PrixPupille3.Tag = "1"
        Me.PrixPupille3.Text = ""
        Me.PrixPupille3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixBenjamin3
        '
        Me.PrixBenjamin3.Location = New System.Drawing.Point(208, 138)
        Me.PrixBenjamin3.Name = "PrixBenjamin3"
        Me.PrixBenjamin3.Size = New System.Drawing.Size(40, 20)
        Me.PrixBenjamin3.TabIndex = 14
        Me.PrixBenjamin3.Tag = "1"
        Me.PrixBenjamin3.Text = ""
        Me.PrixBenjamin3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixMinime3
        '
        Me.PrixMinime3.Location = New System.Drawing.Point(208, 110)
        Me.PrixMinime3.Name = "PrixMinime3"
        Me.PrixMinime3.Size = New System.Drawing.Size(40, 20)
        Me.PrixMinime3.TabIndex = 11
        Me.PrixMinime3.Tag = "1"
        Me.PrixMinime3.Text = ""
        Me.PrixMinime3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixCadet3
        '
        Me.PrixCadet3.Location = New System.Drawing.Point(208, 82)
        Me.PrixCadet3.Name = "PrixCadet3"
        Me.PrixCadet3.Size = New System.Drawing.Size(40, 20)
        Me.PrixCadet3.TabIndex = 8
        Me.PrixCadet3.Tag = "1"
        Me.PrixCadet3.Text = ""
        Me.PrixCadet3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixJunior3
        '
        Me.PrixJunior3.Location = New System.Drawing.Point(208, 54)
        Me.PrixJunior3.Name = "PrixJunior3"
        Me.PrixJunior3.Size = New System.Drawing.Size(40, 20)
        Me.PrixJunior3.TabIndex = 5
        Me.PrixJunior3.Tag = "1"
        Me.PrixJunior3.Text = ""
        Me.PrixJunior3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixVeteran3
        '
        Me.PrixVeteran3.Location = New System.Drawing.Point(208, 26)
        Me.PrixVeteran3.Name = "PrixVeteran3"
        Me.PrixVeteran3.Size = New System.Drawing.Size(40, 20)
        Me.PrixVeteran3.TabIndex = 2
        Me.PrixVeteran3.Tag = "1"
        Me.PrixVeteran3.Text = ""
        Me.PrixVeteran3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label119
        '
        Me.Label119.Location = New System.Drawing.Point(187, 196)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(16, 16)
        Me.Label119.TabIndex = 142
        Me.Label119.Text = "3."
        Me.Label119.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label120
        '
        Me.Label120.Location = New System.Drawing.Point(187, 168)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(16, 16)
        Me.Label120.TabIndex = 141
        Me.Label120.Text = "3."
        Me.Label120.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label121
        '
        Me.Label121.Location = New System.Drawing.Point(187, 140)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(16, 16)
        Me.Label121.TabIndex = 140
        Me.Label121.Text = "3."
        Me.Label121.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label122
        '
        Me.Label122.Location = New System.Drawing.Point(187, 112)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(16, 16)
        Me.Label122.TabIndex = 139
        Me.Label122.Text = "3."
        Me.Label122.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label123
        '
        Me.Label123.Location = New System.Drawing.Point(187, 84)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(16, 16)
        Me.Label123.TabIndex = 138
        Me.Label123.Text = "3."
        Me.Label123.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label124
        '
        Me.Label124.Location = New System.Drawing.Point(187, 56)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(16, 16)
        Me.Label124.TabIndex = 137
        Me.Label124.Text = "3."
        Me.Label124.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label125
        '
        Me.Label125.Location = New System.Drawing.Point(187, 28)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(16, 16)
        Me.Label125.TabIndex = 136
        Me.Label125.Text = "3."
        Me.Label125.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PrixPoussin2
        '
        Me.PrixPoussin2.Location = New System.Drawing.Point(148, 194)
        Me.PrixPoussin2.Name = "PrixPoussin2"
        Me.PrixPoussin2.Size = New System.Drawing.Size(36, 20)
        Me.PrixPoussin2.TabIndex = 19
        Me.PrixPoussin2.Tag = "1"
        Me.PrixPoussin2.Text = ""
        Me.PrixPoussin2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixPupille2
        '
        Me.PrixPupille2.Location = New System.Drawing.Point(148, 166)
        Me.PrixPupille2.Name = "PrixPupille2"
        Me.PrixPupille2.Size = New System.Drawing.Size(36, 20)
        Me.PrixPupille2.TabIndex = 16
        Me.PrixPupille2.Tag = "1"
        Me.PrixPupille2.Text = ""
        Me.PrixPupille2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixBenjamin2
        '
        Me.PrixBenjamin2.Location = New System.Drawing.Point(148, 138)
        Me.PrixBenjamin2.Name = "PrixBenjamin2"
        Me.PrixBenjamin2.Size = New System.Drawing.Size(36, 20)
        Me.PrixBenjamin2.TabIndex = 13
        Me.PrixBenjamin2.Tag = "1"
        Me.PrixBenjamin2.Text = ""
        Me.PrixBenjamin2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixMinime2
        '
        Me.PrixMinime2.Location = New System.Drawing.Point(148, 110)
        Me.PrixMinime2.Name = "PrixMinime2"
        Me.PrixMinime2.Size = New System.Drawing.Size(36, 20)
        Me.PrixMinime2.TabIndex = 10
        Me.PrixMinime2.Tag = "1"
        Me.PrixMinime2.Text = ""
        Me.PrixMinime2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixCadet2
        '
        Me.PrixCadet2.Location = New System.Drawing.Point(148, 82)
        Me.PrixCadet2.Name = "PrixCadet2"
        Me.PrixCadet2.Size = New System.Drawing.Size(36, 20)
        Me.PrixCadet2.TabIndex = 7
        Me.PrixCadet2.Tag = "1"
        Me.PrixCadet2.Text = ""
        Me.PrixCadet2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixPoussin1
        '
        Me.PrixPoussin1.Location = New System.Drawing.Point(88, 194)
        Me.PrixPoussin1.Name = "PrixPoussin1"
        Me.PrixPoussin1.Size = New System.Drawing.Size(36, 20)
        Me.PrixPoussin1.TabIndex = 18
        Me.PrixPoussin1.Tag = "1"
        Me.PrixPoussin1.Text = ""
        Me.PrixPoussin1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixPupille1
        '
        Me.PrixPupille1.Location = New System.Drawing.Point(88, 166)
        Me.PrixPupille1.Name = "PrixPupille1"
        Me.PrixPupille1.Size = New System.Drawing.Size(36, 20)
        Me.PrixPupille1.TabIndex = 15
        Me.PrixPupille1.Tag = "1"
        Me.PrixPupille1.Text = ""
        Me.PrixPupille1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixBenjamin1
        '
        Me.PrixBenjamin1.Location = New System.Drawing.Point(88, 138)
        Me.PrixBenjamin1.Name = "PrixBenjamin1"
        Me.PrixBenjamin1.Size = New System.Drawing.Size(36, 20)
        Me.PrixBenjamin1.TabIndex = 12
        Me.PrixBenjamin1.Tag = "1"
        Me.PrixBenjamin1.Text = ""
        Me.PrixBenjamin1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixMinime1
        '
        Me.PrixMinime1.Location = New System.Drawing.Point(88, 110)
        Me.PrixMinime1.Name = "PrixMinime1"
        Me.PrixMinime1.Size = New System.Drawing.Size(36, 20)
        Me.PrixMinime1.TabIndex = 9
        Me.PrixMinime1.Tag = "1"
        Me.PrixMinime1.Text = ""
        Me.PrixMinime1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixCadet1
        '
        Me.PrixCadet1.Location = New System.Drawing.Point(88, 82)
        Me.PrixCadet1.Name = "PrixCadet1"
        Me.PrixCadet1.Size = New System.Drawing.Size(36, 20)
        Me.PrixCadet1.TabIndex = 6
        Me.PrixCadet1.Tag = "1"
        Me.PrixCadet1.Text = ""
        Me.PrixCadet1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixJunior2
        '
        Me.PrixJunior2.Location = New System.Drawing.Point(148, 54)
        Me.PrixJunior2.Name = "PrixJunior2"
        Me.PrixJunior2.Size = New System.Drawing.Size(36, 20)
        Me.PrixJunior2.TabIndex = 4
        Me.PrixJunior2.Tag = "1"
        Me.PrixJunior2.Text = ""
        Me.PrixJunior2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixJunior1
        '
        Me.PrixJunior1.Location = New System.Drawing.Point(88, 54)
        Me.PrixJunior1.Name = "PrixJunior1"
        Me.PrixJunior1.Size = New System.Drawing.Size(36, 20)
        Me.PrixJunior1.TabIndex = 3
        Me.PrixJunior1.Tag = "1"
        Me.PrixJunior1.Text = ""
        Me.PrixJunior1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixVeteran2
        '
        Me.PrixVeteran2.Location = New System.Drawing.Point(148, 26)
        Me.PrixVeteran2.Name = "PrixVeteran2"
        Me.PrixVeteran2.Size = New System.Drawing.Size(36, 20)
        Me.PrixVeteran2.TabIndex = 1
        Me.PrixVeteran2.Tag = "1"
        Me.PrixVeteran2.Text = ""
        Me.PrixVeteran2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label126
        '
        Me.Label126.Location = New System.Drawing.Point(127, 196)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(16, 16)
        Me.Label126.TabIndex = 122
        Me.Label126.Text = "2."
        Me.Label126.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label127
        '
        Me.Label127.Location = New System.Drawing.Point(127, 168)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(16, 16)
        Me.Label127.TabIndex = 121
        Me.Label127.Text = "2."
        Me.Label127.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label128
        '
        Me.Label128.Location = New System.Drawing.Point(127, 140)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(16, 16)
        Me.Label128.TabIndex = 120
        Me.Label128.Text = "2."
        Me.Label128.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label129
        '
        Me.Label129.Location = New System.Drawing.Point(127, 112)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(16, 16)
        Me.Label129.TabIndex = 119
        Me.Label129.Text = "2."
        Me.Label129.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label130
        '
        Me.Label130.Location = New System.Drawing.Point(127, 84)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(16, 16)
        Me.Label130.TabIndex = 118
        Me.Label130.Text = "2."
        Me.Label130.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label131
        '
        Me.Label131.Location = New System.Drawing.Point(127, 56)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(16, 16)
        Me.Label131.TabIndex = 117
        Me.Label131.Text = "2."
        Me.Label131.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label132
        '
        Me.Label132.Location = New System.Drawing.Point(127, 28)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(16, 16)
        Me.Label132.TabIndex = 116
        Me.Label132.Text = "2."
        Me.Label132.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label133
        '
        Me.Label133.Location = New System.Drawing.Point(67, 196)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(16, 16)
        Me.Label133.TabIndex = 115
        Me.Label133.Text = "1."
        Me.Label133.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label134
        '
        Me.Label134.Location = New System.Drawing.Point(67, 168)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(16, 16)
        Me.Label134.TabIndex = 114
        Me.Label134.Text = "1."
        Me.Label134.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label135
        '
        Me.Label135.Location = New System.Drawing.Point(67, 140)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(16, 16)
        Me.Label135.TabIndex = 113
        Me.Label135.Text = "1."
        Me.Label135.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label136
        '
        Me.Label136.Location = New System.Drawing.Point(67, 112)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(16, 16)
        Me.Label136.TabIndex = 112
        Me.Label136.Text = "1."
        Me.Label136.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label137
        '
        Me.Label137.Location = New System.Drawing.Point(67, 84)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(16, 16)
        Me.Label137.TabIndex = 111
        Me.Label137.Text = "1."
        Me.Label137.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label138
        '
        Me.Label138.Location = New System.Drawing.Point(67, 56)
        Me.Label138.Name = "Label138"
        Me.Label138.Size = New System.Drawing.Size(16, 16)
        Me.Label138.TabIndex = 110
        Me.Label138.Text = "1."
        Me.Label138.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PrixVeteran1
        '
        Me.PrixVeteran1.Location = New System.Drawing.Point(88, 26)
        Me.PrixVeteran1.Name = "PrixVeteran1"
        Me.PrixVeteran1.Size = New System.Drawing.Size(36, 20)
        Me.PrixVeteran1.TabIndex = 0
        Me.PrixVeteran1.Tag = "1"
        Me.PrixVeteran1.Text = ""
        Me.PrixVeteran1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label139
        '
        Me.Label139.Location = New System.Drawing.Point(67, 28)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(16, 16)
        Me.Label139.TabIndex = 108
        Me.Label139.Text = "1."
        Me.Label139.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPrixElo
        '
        Me.TabPrixElo.Controls.Add(Me.Label118)
        Me.TabPrixElo.Controls.Add(Me.PrixEloCumul)
        Me.TabPrixElo.Controls.Add(Me.Label114)
        Me.TabPrixElo.Controls.Add(Me.PrixNC3)
        Me.TabPrixElo.Controls.Add(Me.Label115)
        Me.TabPrixElo.Controls.Add(Me.PrixNC2)
        Me.TabPrixElo.Controls.Add(Me.PrixNC1)
        Me.TabPrixElo.Controls.Add(Me.Label116)
        Me.TabPrixElo.Controls.Add(Me.Label117)
        Me.TabPrixElo.Controls.Add(Me.PrixElo10Maxi)
        Me.TabPrixElo.Controls.Add(Me.PrixElo9Maxi)
        Me.TabPrixElo.Controls.Add(Me.PrixElo8Maxi)
        Me.TabPrixElo.Controls.Add(Me.PrixElo7Maxi)
        Me.TabPrixElo.Controls.Add(Me.PrixElo6Maxi)
        Me.TabPrixElo.Controls.Add(Me.PrixElo5Maxi)
        Me.TabPrixElo.Controls.Add(Me.PrixElo4Maxi)
        Me.TabPrixElo.Controls.Add(Me.PrixElo3Maxi)
        Me.TabPrixElo.Controls.Add(Me.Label113)
        Me.TabPrixElo.Controls.Add(Me.Label112)
        Me.TabPrixElo.Controls.Add(Me.Label111)
        Me.TabPrixElo.Controls.Add(Me.Label110)
        Me.TabPrixElo.Controls.Add(Me.Label109)
        Me.TabPrixElo.Controls.Add(Me.Label108)
        Me.TabPrixElo.Controls.Add(Me.Label107)
        Me.TabPrixElo.Controls.Add(Me.Label106)
        Me.TabPrixElo.Controls.Add(Me.PrixElo10Mini)
        Me.TabPrixElo.Controls.Add(Me.PrixElo9Mini)
        Me.TabPrixElo.Controls.Add(Me.PrixElo8Mini)
        Me.TabPrixElo.Controls.Add(Me.PrixElo7Mini)
        Me.TabPrixElo.Controls.Add(Me.PrixElo6Mini)
        Me.TabPrixElo.Controls.Add(Me.PrixElo5Mini)
        Me.TabPrixElo.Controls.Add(Me.PrixElo4Mini)
        Me.TabPrixElo.Controls.Add(Me.PrixElo3Mini)
        Me.TabPrixElo.Controls.Add(Me.PrixElo2Maxi)
        Me.TabPrixElo.Controls.Add(Me.Label105)
        Me.TabPrixElo.Controls.Add(Me.PrixElo2Mini)
        Me.TabPrixElo.Controls.Add(Me.PrixElo1Maxi)
        Me.TabPrixElo.Controls.Add(Me.Label104)
        Me.TabPrixElo.Controls.Add(Me.PrixElo1Mini)
        Me.TabPrixElo.Controls.Add(Me.PrixElo103)
        Me.TabPrixElo.Controls.Add(Me.PrixElo93)
        Me.TabPrixElo.Controls.Add(Me.PrixElo83)
        Me.TabPrixElo.Controls.Add(Me.PrixElo73)
        Me.TabPrixElo.Controls.Add(Me.PrixElo63)
        Me.TabPrixElo.Controls.Add(Me.PrixElo53)
        Me.TabPrixElo.Controls.Add(Me.PrixElo43)
        Me.TabPrixElo.Controls.Add(Me.PrixElo33)
        Me.TabPrixElo.Controls.Add(Me.PrixElo23)
        Me.TabPrixElo.Controls.Add(Me.PrixElo13)
        Me.TabPrixElo.Controls.Add(Me.Label94)
        Me.TabPrixElo.Controls.Add(Me.Label95)
        Me.TabPrixElo.Controls.Add(Me.Label96)
        Me.TabPrixElo.Controls.Add(Me.Label97)
        Me.TabPrixElo.Controls.Add(Me.Label98)
        Me.TabPrixElo.Controls.Add(Me.Label99)
        Me.TabPrixElo.Controls.Add(Me.Label100)
        Me.TabPrixElo.Controls.Add(Me.Label101)
        Me.TabPrixElo.Controls.Add(Me.Label102)
        Me.TabPrixElo.Controls.Add(Me.Label103)
        Me.TabPrixElo.Controls.Add(Me.PrixElo102)
        Me.TabPrixElo.Controls.Add(Me.PrixElo92)
        Me.TabPrixElo.Controls.Add(Me.PrixElo82)
        Me.TabPrixElo.Controls.Add(Me.PrixElo72)
        Me.TabPrixElo.Controls.Add(Me.PrixElo62)
        Me.TabPrixElo.Controls.Add(Me.PrixElo52)
        Me.TabPrixElo.Controls.Add(Me.PrixElo42)
        Me.TabPrixElo.Controls.Add(Me.PrixElo32)
        Me.TabPrixElo.Controls.Add(Me.PrixElo101)
        Me.TabPrixElo.Controls.Add(Me.PrixElo91)
        Me.TabPrixElo.Controls.Add(Me.PrixElo81)
        Me.TabPrixElo.Controls.Add(Me.PrixElo71)
        Me.TabPrixElo.Controls.Add(Me.PrixElo61)
        Me.TabPrixElo.Controls.Add(Me.PrixElo51)
        Me.TabPrixElo.Controls.Add(Me.PrixElo41)
        Me.TabPrixElo.Controls.Add(Me.PrixElo31)
        Me.TabPrixElo.Controls.Add(Me.PrixElo22)
        Me.TabPrixElo.Controls.Add(Me.PrixElo21)
        Me.TabPrixElo.Controls.Add(Me.PrixElo12)
        Me.TabPrixElo.Controls.Add(Me.Label74)
        Me.TabPrixElo.Controls.Add(Me.Label75)
        Me.TabPrixElo.Controls.Add(Me.Label76)
        Me.TabPrixElo.Controls.Add(Me.Label77)
        Me.TabPrixElo.Controls.Add(Me.Label78)
        Me.TabPrixElo.Controls.Add(Me.Label79)
        Me.TabPrixElo.Controls.Add(Me.Label80)
        Me.TabPrixElo.Controls.Add(Me.Label81)
        Me.TabPrixElo.Controls.Add(Me.Label82)
        Me.TabPrixElo.Controls.Add(Me.Label83)
        Me.TabPrixElo.Controls.Add(Me.Label84)
        Me.TabPrixElo.Controls.Add(Me.Label85)
        Me.TabPrixElo.Controls.Add(Me.Label86)
        Me.TabPrixElo.Controls.Add(Me.Label87)
        Me.TabPrixElo.Controls.Add(Me.Label88)
        Me.TabPrixElo.Controls.Add(Me.Label89)
        Me.TabPrixElo.Controls.Add(Me.Label90)
        Me.TabPrixElo.Controls.Add(Me.Label91)
        Me.TabPrixElo.Controls.Add(Me.Label92)
        Me.TabPrixElo.Controls.Add(Me.PrixElo11)
        Me.TabPrixElo.Controls.Add(Me.Label93)
        Me.TabPrixElo.Location = New System.Drawing.Point(4, 22)
        Me.TabPrixElo.Name = "TabPrixElo"
        Me.TabPrixElo.Size = New System.Drawing.Size(400, 302)
        Me.TabPrixElo.TabIndex = 3
        Me.TabPrixElo.Text = "Prix Elo"
        '
        'Label118
        '
        Me.Label118.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label118.Location = New System.Drawing.Point(8, 10)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(131, 16)
        Me.Label118.TabIndex = 150
        Me.Label118.Text = "Cumul des prix :"
        Me.Label118.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PrixEloCumul
        '
        Me.PrixEloCumul.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PrixEloCumul.Items.AddRange(New Object() {"Non Cumulables", "Cumulables"})
        Me.PrixEloCumul.Location = New System.Drawing.Point(144, 8)
        Me.PrixEloCumul.Name = "PrixEloCumul"
        Me.PrixEloCumul.Size = New System.Drawing.Size(104, 21)
        Me.PrixEloCumul.TabIndex = 0
        Me.PrixEloCumul.Tag = "1"
        Me.ToolTip.SetToolTip(Me.PrixEloCumul, "S'applique aux prix elo uniquement")
        '
        'Label114
        '
        Me.Label114.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label114.Location = New System.Drawing.Point(45, 275)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(131, 16)
        Me.Label114.TabIndex = 148
        Me.Label114.Text = "Non classés :"
        Me.Label114.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PrixNC3
        '
        Me.PrixNC3.Location = New System.Drawing.Point(347, 275)
        Me.PrixNC3.Name = "PrixNC3"
        Me.PrixNC3.Size = New System.Drawing.Size(46, 20)
        Me.PrixNC3.TabIndex = 53
        Me.PrixNC3.Tag = "1"
        Me.PrixNC3.Text = ""
        Me.PrixNC3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label115
        '
        Me.Label115.Location = New System.Drawing.Point(326, 277)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(16, 16)
        Me.Label115.TabIndex = 145
        Me.Label115.Text = "3."
        Me.Label115.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PrixNC2
        '
        Me.PrixNC2.Location = New System.Drawing.Point(271, 275)
        Me.PrixNC2.Name = "PrixNC2"
        Me.PrixNC2.Size = New System.Drawing.Size(46, 20)
        Me.PrixNC2.TabIndex = 52
        Me.PrixNC2.Tag = "1"
        Me.PrixNC2.Text = ""
        Me.PrixNC2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixNC1
        '
        Me.PrixNC1.Location = New System.Drawing.Point(199, 275)
        Me.PrixNC1.Name = "PrixNC1"
        Me.PrixNC1.Size = New System.Drawing.Size(46, 20)
        Me.PrixNC1.TabIndex = 51
        Me.PrixNC1.Tag = "1"
        Me.PrixNC1.Text = ""
        Me.PrixNC1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label116
        '
        Me.Label116.Location = New System.Drawing.Point(250, 277)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(16, 16)
        Me.Label116.TabIndex = 142
    End Sub
#End Region

End Class
