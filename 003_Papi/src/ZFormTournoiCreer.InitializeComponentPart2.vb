Partial Public Class ZFormTournoiCreer
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart2()
        '
        'Label57
        '
        Me.Label57.Location = New System.Drawing.Point(5, 19)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(15, 16)
        Me.Label57.TabIndex = 6
        Me.Label57.Text = "1."
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextPrixGeneral20)
        Me.GroupBox1.Controls.Add(Me.TextPrixGeneral19)
        Me.GroupBox1.Controls.Add(Me.TextPrixGeneral18)
        Me.GroupBox1.Controls.Add(Me.TextPrixGeneral17)
        Me.GroupBox1.Controls.Add(Me.TextPrixGeneral16)
        Me.GroupBox1.Controls.Add(Me.TextPrixGeneral15)
        Me.GroupBox1.Controls.Add(Me.TextPrixGeneral14)
        Me.GroupBox1.Controls.Add(Me.TextPrixGeneral13)
        Me.GroupBox1.Controls.Add(Me.TextPrixGeneral10)
        Me.GroupBox1.Controls.Add(Me.TextPrixGeneral09)
        Me.GroupBox1.Controls.Add(Me.TextPrixGeneral08)
        Me.GroupBox1.Controls.Add(Me.TextPrixGeneral07)
        Me.GroupBox1.Controls.Add(Me.TextPrixGeneral06)
        Me.GroupBox1.Controls.Add(Me.TextPrixGeneral05)
        Me.GroupBox1.Controls.Add(Me.TextPrixGeneral04)
        Me.GroupBox1.Controls.Add(Me.TextPrixGeneral03)
        Me.GroupBox1.Controls.Add(Me.TextPrixGeneral12)
        Me.GroupBox1.Controls.Add(Me.TextPrixGeneral02)
        Me.GroupBox1.Controls.Add(Me.TextPrixGeneral11)
        Me.GroupBox1.Controls.Add(Me.Label47)
        Me.GroupBox1.Controls.Add(Me.Label48)
        Me.GroupBox1.Controls.Add(Me.Label49)
        Me.GroupBox1.Controls.Add(Me.Label50)
        Me.GroupBox1.Controls.Add(Me.Label51)
        Me.GroupBox1.Controls.Add(Me.Label52)
        Me.GroupBox1.Controls.Add(Me.Label53)
        Me.GroupBox1.Controls.Add(Me.Label54)
        Me.GroupBox1.Controls.Add(Me.Label55)
        Me.GroupBox1.Controls.Add(Me.Label56)
        Me.GroupBox1.Controls.Add(Me.ComboPrixPartage)
        Me.GroupBox1.Controls.Add(Me.Label46)
        Me.GroupBox1.Controls.Add(Me.Label45)
        Me.GroupBox1.Controls.Add(Me.Label44)
        Me.GroupBox1.Controls.Add(Me.Label43)
        Me.GroupBox1.Controls.Add(Me.Label42)
        Me.GroupBox1.Controls.Add(Me.Label41)
        Me.GroupBox1.Controls.Add(Me.Label40)
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.Label38)
        Me.GroupBox1.Controls.Add(Me.Label37)
        Me.GroupBox1.Controls.Add(Me.TextPrixGeneral01)
        Me.GroupBox1.Controls.Add(Me.Label36)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(176, 288)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Prix Généraux"
        '
        'TextPrixGeneral20
        '
        Me.TextPrixGeneral20.Location = New System.Drawing.Point(120, 234)
        Me.TextPrixGeneral20.Name = "TextPrixGeneral20"
        Me.TextPrixGeneral20.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixGeneral20.TabIndex = 19
        Me.TextPrixGeneral20.Tag = "1"
        Me.TextPrixGeneral20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixGeneral19
        '
        Me.TextPrixGeneral19.Location = New System.Drawing.Point(120, 210)
        Me.TextPrixGeneral19.Name = "TextPrixGeneral19"
        Me.TextPrixGeneral19.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixGeneral19.TabIndex = 18
        Me.TextPrixGeneral19.Tag = "1"
        Me.TextPrixGeneral19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixGeneral18
        '
        Me.TextPrixGeneral18.Location = New System.Drawing.Point(120, 186)
        Me.TextPrixGeneral18.Name = "TextPrixGeneral18"
        Me.TextPrixGeneral18.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixGeneral18.TabIndex = 17
        Me.TextPrixGeneral18.Tag = "1"
        Me.TextPrixGeneral18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixGeneral17
        '
        Me.TextPrixGeneral17.Location = New System.Drawing.Point(120, 162)
        Me.TextPrixGeneral17.Name = "TextPrixGeneral17"
        Me.TextPrixGeneral17.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixGeneral17.TabIndex = 16
        Me.TextPrixGeneral17.Tag = "1"
        Me.TextPrixGeneral17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixGeneral16
        '
        Me.TextPrixGeneral16.Location = New System.Drawing.Point(120, 138)
        Me.TextPrixGeneral16.Name = "TextPrixGeneral16"
        Me.TextPrixGeneral16.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixGeneral16.TabIndex = 15
        Me.TextPrixGeneral16.Tag = "1"
        Me.TextPrixGeneral16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixGeneral15
        '
        Me.TextPrixGeneral15.Location = New System.Drawing.Point(120, 114)
        Me.TextPrixGeneral15.Name = "TextPrixGeneral15"
        Me.TextPrixGeneral15.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixGeneral15.TabIndex = 14
        Me.TextPrixGeneral15.Tag = "1"
        Me.TextPrixGeneral15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixGeneral14
        '
        Me.TextPrixGeneral14.Location = New System.Drawing.Point(120, 90)
        Me.TextPrixGeneral14.Name = "TextPrixGeneral14"
        Me.TextPrixGeneral14.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixGeneral14.TabIndex = 13
        Me.TextPrixGeneral14.Tag = "1"
        Me.TextPrixGeneral14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixGeneral13
        '
        Me.TextPrixGeneral13.AcceptsReturn = True
        Me.TextPrixGeneral13.Location = New System.Drawing.Point(120, 66)
        Me.TextPrixGeneral13.Name = "TextPrixGeneral13"
        Me.TextPrixGeneral13.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixGeneral13.TabIndex = 12
        Me.TextPrixGeneral13.Tag = "1"
        Me.TextPrixGeneral13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixGeneral10
        '
        Me.TextPrixGeneral10.Location = New System.Drawing.Point(40, 234)
        Me.TextPrixGeneral10.Name = "TextPrixGeneral10"
        Me.TextPrixGeneral10.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixGeneral10.TabIndex = 9
        Me.TextPrixGeneral10.Tag = "1"
        Me.TextPrixGeneral10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixGeneral09
        '
        Me.TextPrixGeneral09.Location = New System.Drawing.Point(40, 210)
        Me.TextPrixGeneral09.Name = "TextPrixGeneral09"
        Me.TextPrixGeneral09.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixGeneral09.TabIndex = 8
        Me.TextPrixGeneral09.Tag = "1"
        Me.TextPrixGeneral09.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixGeneral08
        '
        Me.TextPrixGeneral08.AcceptsReturn = True
        Me.TextPrixGeneral08.Location = New System.Drawing.Point(40, 186)
        Me.TextPrixGeneral08.Name = "TextPrixGeneral08"
        Me.TextPrixGeneral08.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixGeneral08.TabIndex = 7
        Me.TextPrixGeneral08.Tag = "1"
        Me.TextPrixGeneral08.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixGeneral07
        '
        Me.TextPrixGeneral07.Location = New System.Drawing.Point(40, 162)
        Me.TextPrixGeneral07.Name = "TextPrixGeneral07"
        Me.TextPrixGeneral07.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixGeneral07.TabIndex = 6
        Me.TextPrixGeneral07.Tag = "1"
        Me.TextPrixGeneral07.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixGeneral06
        '
        Me.TextPrixGeneral06.Location = New System.Drawing.Point(40, 138)
        Me.TextPrixGeneral06.Name = "TextPrixGeneral06"
        Me.TextPrixGeneral06.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixGeneral06.TabIndex = 5
        Me.TextPrixGeneral06.Tag = "1"
        Me.TextPrixGeneral06.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixGeneral05
        '
        Me.TextPrixGeneral05.Location = New System.Drawing.Point(40, 114)
        Me.TextPrixGeneral05.Name = "TextPrixGeneral05"
        Me.TextPrixGeneral05.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixGeneral05.TabIndex = 4
        Me.TextPrixGeneral05.Tag = "1"
        Me.TextPrixGeneral05.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixGeneral04
        '
        Me.TextPrixGeneral04.Location = New System.Drawing.Point(40, 90)
        Me.TextPrixGeneral04.Name = "TextPrixGeneral04"
        Me.TextPrixGeneral04.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixGeneral04.TabIndex = 3
        Me.TextPrixGeneral04.Tag = "1"
        Me.TextPrixGeneral04.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixGeneral03
        '
        Me.TextPrixGeneral03.Location = New System.Drawing.Point(40, 66)
        Me.TextPrixGeneral03.Name = "TextPrixGeneral03"
        Me.TextPrixGeneral03.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixGeneral03.TabIndex = 2
        Me.TextPrixGeneral03.Tag = "1"
        Me.TextPrixGeneral03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixGeneral12
        '
        Me.TextPrixGeneral12.Location = New System.Drawing.Point(120, 42)
        Me.TextPrixGeneral12.Name = "TextPrixGeneral12"
        Me.TextPrixGeneral12.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixGeneral12.TabIndex = 11
        Me.TextPrixGeneral12.Tag = "1"
        Me.TextPrixGeneral12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixGeneral02
        '
        Me.TextPrixGeneral02.Location = New System.Drawing.Point(40, 42)
        Me.TextPrixGeneral02.Name = "TextPrixGeneral02"
        Me.TextPrixGeneral02.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixGeneral02.TabIndex = 1
        Me.TextPrixGeneral02.Tag = "1"
        Me.TextPrixGeneral02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixGeneral11
        '
        Me.TextPrixGeneral11.Location = New System.Drawing.Point(120, 18)
        Me.TextPrixGeneral11.Name = "TextPrixGeneral11"
        Me.TextPrixGeneral11.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixGeneral11.TabIndex = 10
        Me.TextPrixGeneral11.Tag = "1"
        Me.TextPrixGeneral11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(91, 236)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(24, 16)
        Me.Label47.TabIndex = 31
        Me.Label47.Text = "20."
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label48
        '
        Me.Label48.Location = New System.Drawing.Point(91, 212)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(24, 16)
        Me.Label48.TabIndex = 30
        Me.Label48.Text = "19."
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label49
        '
        Me.Label49.Location = New System.Drawing.Point(91, 188)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(24, 16)
        Me.Label49.TabIndex = 29
        Me.Label49.Text = "18."
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label50
        '
        Me.Label50.Location = New System.Drawing.Point(91, 164)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(24, 16)
        Me.Label50.TabIndex = 28
        Me.Label50.Text = "17."
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label51
        '
        Me.Label51.Location = New System.Drawing.Point(91, 140)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(24, 16)
        Me.Label51.TabIndex = 27
        Me.Label51.Text = "16."
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label52
        '
        Me.Label52.Location = New System.Drawing.Point(91, 116)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(24, 16)
        Me.Label52.TabIndex = 26
        Me.Label52.Text = "15."
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label53
        '
        Me.Label53.Location = New System.Drawing.Point(91, 92)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(24, 16)
        Me.Label53.TabIndex = 25
        Me.Label53.Text = "14."
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label54
        '
        Me.Label54.Location = New System.Drawing.Point(91, 68)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(24, 16)
        Me.Label54.TabIndex = 24
        Me.Label54.Text = "13."
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label55
        '
        Me.Label55.Location = New System.Drawing.Point(91, 44)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(24, 16)
        Me.Label55.TabIndex = 23
        Me.Label55.Text = "12."
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label56
        '
        Me.Label56.Location = New System.Drawing.Point(91, 20)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(24, 16)
        Me.Label56.TabIndex = 22
        Me.Label56.Text = "11."
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboPrixPartage
        '
        Me.ComboPrixPartage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPrixPartage.Location = New System.Drawing.Point(80, 260)
        Me.ComboPrixPartage.Name = "ComboPrixPartage"
        Me.ComboPrixPartage.Size = New System.Drawing.Size(88, 21)
        Me.ComboPrixPartage.TabIndex = 21
        Me.ComboPrixPartage.Tag = "1"
        Me.ToolTip.SetToolTip(Me.ComboPrixPartage, "S'applique aux prix généraux seulement")
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(8, 262)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(72, 16)
        Me.Label46.TabIndex = 15
        Me.Label46.Text = "Attribution :"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(8, 236)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(24, 16)
        Me.Label45.TabIndex = 14
        Me.Label45.Text = "10."
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(8, 212)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(24, 16)
        Me.Label44.TabIndex = 13
        Me.Label44.Text = "9."
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(8, 188)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(24, 16)
        Me.Label43.TabIndex = 12
        Me.Label43.Text = "8."
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(8, 164)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(24, 16)
        Me.Label42.TabIndex = 11
        Me.Label42.Text = "7."
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(8, 140)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(24, 16)
        Me.Label41.TabIndex = 10
        Me.Label41.Text = "6."
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(8, 116)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(24, 16)
        Me.Label40.TabIndex = 9
        Me.Label40.Text = "5."
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(8, 92)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(24, 16)
        Me.Label39.TabIndex = 8
        Me.Label39.Text = "4."
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(8, 68)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(24, 16)
        Me.Label38.TabIndex = 7
        Me.Label38.Text = "3."
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(8, 44)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(24, 16)
        Me.Label37.TabIndex = 6
        Me.Label37.Text = "2."
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextPrixGeneral01
        '
        Me.TextPrixGeneral01.AcceptsTab = True
        Me.TextPrixGeneral01.Location = New System.Drawing.Point(40, 18)
        Me.TextPrixGeneral01.Name = "TextPrixGeneral01"
        Me.TextPrixGeneral01.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixGeneral01.TabIndex = 0
        Me.TextPrixGeneral01.Tag = "1"
        Me.TextPrixGeneral01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(8, 20)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(24, 16)
        Me.Label36.TabIndex = 4
        Me.Label36.Text = "1."
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.TabPrixAge.UseVisualStyleBackColor = True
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
        Me.GroupBox8.Location = New System.Drawing.Point(272, 144)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(120, 152)
        Me.GroupBox8.TabIndex = 2
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Droits majorés"
        Me.ToolTip.SetToolTip(Me.GroupBox8, "Permet de renseigner le montant du à l'inscription des joueurs")
        '
        'TextInscriptionDateMajoration
        '
        Me.TextInscriptionDateMajoration.AcceptsReturn = True
        Me.TextInscriptionDateMajoration.Location = New System.Drawing.Point(64, 32)
        Me.TextInscriptionDateMajoration.Name = "TextInscriptionDateMajoration"
        Me.TextInscriptionDateMajoration.Size = New System.Drawing.Size(48, 20)
        Me.TextInscriptionDateMajoration.TabIndex = 0
        Me.TextInscriptionDateMajoration.Tag = "1"
        Me.TextInscriptionDateMajoration.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        'TextInscriptionMajoreeTitre
        '
        Me.TextInscriptionMajoreeTitre.Location = New System.Drawing.Point(75, 117)
        Me.TextInscriptionMajoreeTitre.Name = "TextInscriptionMajoreeTitre"
        Me.TextInscriptionMajoreeTitre.Size = New System.Drawing.Size(36, 20)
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
        Me.TextInscriptionMajoreeJeune.Location = New System.Drawing.Point(75, 89)
        Me.TextInscriptionMajoreeJeune.Name = "TextInscriptionMajoreeJeune"
        Me.TextInscriptionMajoreeJeune.Size = New System.Drawing.Size(36, 20)
        Me.TextInscriptionMajoreeJeune.TabIndex = 2
        Me.TextInscriptionMajoreeJeune.Tag = "1"
        Me.TextInscriptionMajoreeJeune.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label153
        '
        Me.Label153.Location = New System.Drawing.Point(7, 91)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(64, 16)
        Me.Label153.TabIndex = 118
        Me.Label153.Text = "Jeunes :"
        Me.Label153.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextInscriptionMajoreeDefaut
        '
        Me.TextInscriptionMajoreeDefaut.Location = New System.Drawing.Point(76, 61)
        Me.TextInscriptionMajoreeDefaut.Name = "TextInscriptionMajoreeDefaut"
        Me.TextInscriptionMajoreeDefaut.Size = New System.Drawing.Size(36, 20)
        Me.TextInscriptionMajoreeDefaut.TabIndex = 1
        Me.TextInscriptionMajoreeDefaut.Tag = "1"
        Me.TextInscriptionMajoreeDefaut.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        Me.GroupBox7.Controls.Add(Me.TextInscriptionTitre)
        Me.GroupBox7.Controls.Add(Me.Label151)
        Me.GroupBox7.Controls.Add(Me.TextInscriptionJeune)
        Me.GroupBox7.Controls.Add(Me.Label150)
        Me.GroupBox7.Controls.Add(Me.TextInscriptionDefaut)
        Me.GroupBox7.Controls.Add(Me.Label149)
        Me.GroupBox7.Location = New System.Drawing.Point(272, 8)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(120, 120)
        Me.GroupBox7.TabIndex = 1
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Droits d'inscription"
        Me.ToolTip.SetToolTip(Me.GroupBox7, "Permet de renseigner le montant du à l'inscription des joueurs")
        '
        'TextInscriptionTitre
        '
        Me.TextInscriptionTitre.Location = New System.Drawing.Point(76, 82)
        Me.TextInscriptionTitre.Name = "TextInscriptionTitre"
        Me.TextInscriptionTitre.Size = New System.Drawing.Size(36, 20)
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
        Me.TextInscriptionJeune.AcceptsReturn = True
        Me.TextInscriptionJeune.Location = New System.Drawing.Point(76, 54)
        Me.TextInscriptionJeune.Name = "TextInscriptionJeune"
        Me.TextInscriptionJeune.Size = New System.Drawing.Size(36, 20)
        Me.TextInscriptionJeune.TabIndex = 1
        Me.TextInscriptionJeune.Tag = "1"
        Me.TextInscriptionJeune.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        'TextInscriptionDefaut
        '
        Me.TextInscriptionDefaut.Location = New System.Drawing.Point(76, 26)
        Me.TextInscriptionDefaut.Name = "TextInscriptionDefaut"
        Me.TextInscriptionDefaut.Size = New System.Drawing.Size(36, 20)
        Me.TextInscriptionDefaut.TabIndex = 0
        Me.TextInscriptionDefaut.Tag = "1"
        Me.TextInscriptionDefaut.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        Me.GroupBox6.Controls.Add(Me.ComboPrixCatInferieur)
        Me.GroupBox6.Controls.Add(Me.Label148)
        Me.GroupBox6.Controls.Add(Me.ComboPrixCatCumul)
        Me.GroupBox6.Controls.Add(Me.Label147)
        Me.GroupBox6.Controls.Add(Me.Label146)
        Me.GroupBox6.Controls.Add(Me.Label145)
        Me.GroupBox6.Controls.Add(Me.Label144)
        Me.GroupBox6.Controls.Add(Me.Label143)
        Me.GroupBox6.Controls.Add(Me.Label142)
        Me.GroupBox6.Controls.Add(Me.Label141)
        Me.GroupBox6.Controls.Add(Me.Label140)
        Me.GroupBox6.Controls.Add(Me.TextPrixPoussin03)
        Me.GroupBox6.Controls.Add(Me.TextPrixPupille03)
        Me.GroupBox6.Controls.Add(Me.TextPrixBenjamin03)
        Me.GroupBox6.Controls.Add(Me.TextPrixMinime03)
        Me.GroupBox6.Controls.Add(Me.TextPrixCadet03)
        Me.GroupBox6.Controls.Add(Me.TextPrixJunior03)
        Me.GroupBox6.Controls.Add(Me.TextPrixVeteran03)
        Me.GroupBox6.Controls.Add(Me.Label119)
        Me.GroupBox6.Controls.Add(Me.Label120)
        Me.GroupBox6.Controls.Add(Me.Label121)
        Me.GroupBox6.Controls.Add(Me.Label122)
        Me.GroupBox6.Controls.Add(Me.Label123)
        Me.GroupBox6.Controls.Add(Me.Label124)
        Me.GroupBox6.Controls.Add(Me.Label125)
        Me.GroupBox6.Controls.Add(Me.TextPrixPoussin02)
        Me.GroupBox6.Controls.Add(Me.TextPrixPupille02)
        Me.GroupBox6.Controls.Add(Me.TextPrixBenjamin02)
        Me.GroupBox6.Controls.Add(Me.TextPrixMinime02)
        Me.GroupBox6.Controls.Add(Me.TextPrixCadet02)
        Me.GroupBox6.Controls.Add(Me.TextPrixPoussin01)
        Me.GroupBox6.Controls.Add(Me.TextPrixPupille01)
        Me.GroupBox6.Controls.Add(Me.TextPrixBenjamin01)
        Me.GroupBox6.Controls.Add(Me.TextPrixMinime01)
        Me.GroupBox6.Controls.Add(Me.TextPrixCadet01)
        Me.GroupBox6.Controls.Add(Me.TextPrixJunior02)
        Me.GroupBox6.Controls.Add(Me.TextPrixJunior01)
        Me.GroupBox6.Controls.Add(Me.TextPrixVeteran02)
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
        Me.GroupBox6.Controls.Add(Me.TextPrixVeteran01)
        Me.GroupBox6.Controls.Add(Me.Label139)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(256, 288)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Prix par catégorie d'âge"
        '
        'ComboPrixCatInferieur
        '
        Me.ComboPrixCatInferieur.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPrixCatInferieur.Items.AddRange(New Object() {"NON", "OUI"})
        Me.ComboPrixCatInferieur.Location = New System.Drawing.Point(144, 256)
        Me.ComboPrixCatInferieur.Name = "ComboPrixCatInferieur"
        Me.ComboPrixCatInferieur.Size = New System.Drawing.Size(48, 21)
        Me.ComboPrixCatInferieur.TabIndex = 22
        Me.ComboPrixCatInferieur.Tag = "1"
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
        'ComboPrixCatCumul
        '
        Me.ComboPrixCatCumul.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPrixCatCumul.Location = New System.Drawing.Point(144, 224)
        Me.ComboPrixCatCumul.Name = "ComboPrixCatCumul"
        Me.ComboPrixCatCumul.Size = New System.Drawing.Size(104, 21)
        Me.ComboPrixCatCumul.TabIndex = 21
        Me.ComboPrixCatCumul.Tag = "1"
        Me.ToolTip.SetToolTip(Me.ComboPrixCatCumul, "S'applique aux prix à l'âge uniquement")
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
        'TextPrixPoussin03
        '
        Me.TextPrixPoussin03.Location = New System.Drawing.Point(208, 194)
        Me.TextPrixPoussin03.Name = "TextPrixPoussin03"
        Me.TextPrixPoussin03.Size = New System.Drawing.Size(40, 20)
        Me.TextPrixPoussin03.TabIndex = 20
        Me.TextPrixPoussin03.Tag = "1"
        Me.TextPrixPoussin03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixPupille03
        '
        Me.TextPrixPupille03.Location = New System.Drawing.Point(208, 166)
        Me.TextPrixPupille03.Name = "TextPrixPupille03"
        Me.TextPrixPupille03.Size = New System.Drawing.Size(40, 20)
        Me.TextPrixPupille03.TabIndex = 17
        Me.TextPrixPupille03.Tag = "1"
        Me.TextPrixPupille03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixBenjamin03
        '
        Me.TextPrixBenjamin03.Location = New System.Drawing.Point(208, 138)
        Me.TextPrixBenjamin03.Name = "TextPrixBenjamin03"
        Me.TextPrixBenjamin03.Size = New System.Drawing.Size(40, 20)
        Me.TextPrixBenjamin03.TabIndex = 14
        Me.TextPrixBenjamin03.Tag = "1"
        Me.TextPrixBenjamin03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixMinime03
        '
        Me.TextPrixMinime03.AcceptsTab = True
        Me.TextPrixMinime03.Location = New System.Drawing.Point(208, 110)
        Me.TextPrixMinime03.Name = "TextPrixMinime03"
        Me.TextPrixMinime03.Size = New System.Drawing.Size(40, 20)
        Me.TextPrixMinime03.TabIndex = 11
        Me.TextPrixMinime03.Tag = "1"
        Me.TextPrixMinime03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixCadet03
        '
        Me.TextPrixCadet03.Location = New System.Drawing.Point(208, 82)
        Me.TextPrixCadet03.Name = "TextPrixCadet03"
        Me.TextPrixCadet03.Size = New System.Drawing.Size(40, 20)
        Me.TextPrixCadet03.TabIndex = 8
        Me.TextPrixCadet03.Tag = "1"
        Me.TextPrixCadet03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixJunior03
        '
        Me.TextPrixJunior03.AcceptsTab = True
        Me.TextPrixJunior03.Location = New System.Drawing.Point(208, 54)
        Me.TextPrixJunior03.Name = "TextPrixJunior03"
        Me.TextPrixJunior03.Size = New System.Drawing.Size(40, 20)
        Me.TextPrixJunior03.TabIndex = 5
        Me.TextPrixJunior03.Tag = "1"
        Me.TextPrixJunior03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixVeteran03
        '
        Me.TextPrixVeteran03.Location = New System.Drawing.Point(208, 26)
        Me.TextPrixVeteran03.Name = "TextPrixVeteran03"
        Me.TextPrixVeteran03.Size = New System.Drawing.Size(40, 20)
        Me.TextPrixVeteran03.TabIndex = 2
        Me.TextPrixVeteran03.Tag = "1"
        Me.TextPrixVeteran03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        'TextPrixPoussin02
        '
        Me.TextPrixPoussin02.AcceptsTab = True
        Me.TextPrixPoussin02.Location = New System.Drawing.Point(148, 194)
        Me.TextPrixPoussin02.Name = "TextPrixPoussin02"
        Me.TextPrixPoussin02.Size = New System.Drawing.Size(36, 20)
        Me.TextPrixPoussin02.TabIndex = 19
        Me.TextPrixPoussin02.Tag = "1"
        Me.TextPrixPoussin02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixPupille02
        '
        Me.TextPrixPupille02.Location = New System.Drawing.Point(148, 166)
        Me.TextPrixPupille02.Name = "TextPrixPupille02"
        Me.TextPrixPupille02.Size = New System.Drawing.Size(36, 20)
        Me.TextPrixPupille02.TabIndex = 16
        Me.TextPrixPupille02.Tag = "1"
        Me.TextPrixPupille02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixBenjamin02
        '
        Me.TextPrixBenjamin02.Location = New System.Drawing.Point(148, 138)
        Me.TextPrixBenjamin02.Name = "TextPrixBenjamin02"
        Me.TextPrixBenjamin02.Size = New System.Drawing.Size(36, 20)
        Me.TextPrixBenjamin02.TabIndex = 13
        Me.TextPrixBenjamin02.Tag = "1"
        Me.TextPrixBenjamin02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixMinime02
        '
        Me.TextPrixMinime02.Location = New System.Drawing.Point(148, 110)
        Me.TextPrixMinime02.Name = "TextPrixMinime02"
        Me.TextPrixMinime02.Size = New System.Drawing.Size(36, 20)
        Me.TextPrixMinime02.TabIndex = 10
        Me.TextPrixMinime02.Tag = "1"
        Me.TextPrixMinime02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixCadet02
        '
        Me.TextPrixCadet02.Location = New System.Drawing.Point(148, 82)
        Me.TextPrixCadet02.Name = "TextPrixCadet02"
        Me.TextPrixCadet02.Size = New System.Drawing.Size(36, 20)
        Me.TextPrixCadet02.TabIndex = 7
        Me.TextPrixCadet02.Tag = "1"
        Me.TextPrixCadet02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixPoussin01
        '
        Me.TextPrixPoussin01.AcceptsReturn = True
        Me.TextPrixPoussin01.Location = New System.Drawing.Point(88, 194)
        Me.TextPrixPoussin01.Name = "TextPrixPoussin01"
        Me.TextPrixPoussin01.Size = New System.Drawing.Size(36, 20)
        Me.TextPrixPoussin01.TabIndex = 18
        Me.TextPrixPoussin01.Tag = "1"
        Me.TextPrixPoussin01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixPupille01
        '
        Me.TextPrixPupille01.AcceptsReturn = True
        Me.TextPrixPupille01.Location = New System.Drawing.Point(88, 166)
        Me.TextPrixPupille01.Name = "TextPrixPupille01"
        Me.TextPrixPupille01.Size = New System.Drawing.Size(36, 20)
        Me.TextPrixPupille01.TabIndex = 15
        Me.TextPrixPupille01.Tag = "1"
        Me.TextPrixPupille01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixBenjamin01
        '
        Me.TextPrixBenjamin01.AcceptsReturn = True
        Me.TextPrixBenjamin01.Location = New System.Drawing.Point(88, 138)
        Me.TextPrixBenjamin01.Name = "TextPrixBenjamin01"
        Me.TextPrixBenjamin01.Size = New System.Drawing.Size(36, 20)
        Me.TextPrixBenjamin01.TabIndex = 12
        Me.TextPrixBenjamin01.Tag = "1"
        Me.TextPrixBenjamin01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixMinime01
        '
        Me.TextPrixMinime01.Location = New System.Drawing.Point(88, 110)
        Me.TextPrixMinime01.Name = "TextPrixMinime01"
        Me.TextPrixMinime01.Size = New System.Drawing.Size(36, 20)
        Me.TextPrixMinime01.TabIndex = 9
        Me.TextPrixMinime01.Tag = "1"
        Me.TextPrixMinime01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixCadet01
        '
        Me.TextPrixCadet01.Location = New System.Drawing.Point(88, 82)
        Me.TextPrixCadet01.Name = "TextPrixCadet01"
        Me.TextPrixCadet01.Size = New System.Drawing.Size(36, 20)
        Me.TextPrixCadet01.TabIndex = 6
        Me.TextPrixCadet01.Tag = "1"
        Me.TextPrixCadet01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixJunior02
        '
        Me.TextPrixJunior02.Location = New System.Drawing.Point(148, 54)
        Me.TextPrixJunior02.Name = "TextPrixJunior02"
        Me.TextPrixJunior02.Size = New System.Drawing.Size(36, 20)
        Me.TextPrixJunior02.TabIndex = 4
        Me.TextPrixJunior02.Tag = "1"
        Me.TextPrixJunior02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixJunior01
        '
        Me.TextPrixJunior01.AcceptsReturn = True
        Me.TextPrixJunior01.Location = New System.Drawing.Point(88, 54)
        Me.TextPrixJunior01.Name = "TextPrixJunior01"
        Me.TextPrixJunior01.Size = New System.Drawing.Size(36, 20)
        Me.TextPrixJunior01.TabIndex = 3
        Me.TextPrixJunior01.Tag = "1"
        Me.TextPrixJunior01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixVeteran02
        '
        Me.TextPrixVeteran02.Location = New System.Drawing.Point(148, 26)
        Me.TextPrixVeteran02.Name = "TextPrixVeteran02"
        Me.TextPrixVeteran02.Size = New System.Drawing.Size(36, 20)
        Me.TextPrixVeteran02.TabIndex = 1
        Me.TextPrixVeteran02.Tag = "1"
        Me.TextPrixVeteran02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        'TextPrixVeteran01
        '
        Me.TextPrixVeteran01.Location = New System.Drawing.Point(88, 26)
        Me.TextPrixVeteran01.Name = "TextPrixVeteran01"
    End Sub

#End Region

End Class
