Partial Public Class ZFormTournoiCreer
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        '
        'TextPrixVeteran01
        '
        Me.TextPrixVeteran01.Size = New System.Drawing.Size(36, 20)
        Me.TextPrixVeteran01.TabIndex = 0
        Me.TextPrixVeteran01.Tag = "1"
        Me.TextPrixVeteran01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        Me.TabPrixElo.Controls.Add(Me.ComboPrixEloCumul)
        Me.TabPrixElo.Controls.Add(Me.Label114)
        Me.TabPrixElo.Controls.Add(Me.TextPrixEloNC03)
        Me.TabPrixElo.Controls.Add(Me.Label115)
        Me.TabPrixElo.Controls.Add(Me.TextPrixEloNC02)
        Me.TabPrixElo.Controls.Add(Me.TextPrixEloNC01)
        Me.TabPrixElo.Controls.Add(Me.Label116)
        Me.TabPrixElo.Controls.Add(Me.Label117)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo10Maxi)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo9Maxi)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo8Maxi)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo7Maxi)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo6Maxi)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo5Maxi)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo4Maxi)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo3Maxi)
        Me.TabPrixElo.Controls.Add(Me.Label113)
        Me.TabPrixElo.Controls.Add(Me.Label112)
        Me.TabPrixElo.Controls.Add(Me.Label111)
        Me.TabPrixElo.Controls.Add(Me.Label110)
        Me.TabPrixElo.Controls.Add(Me.Label109)
        Me.TabPrixElo.Controls.Add(Me.Label108)
        Me.TabPrixElo.Controls.Add(Me.Label107)
        Me.TabPrixElo.Controls.Add(Me.Label106)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo10Mini)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo9Mini)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo8Mini)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo7Mini)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo6Mini)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo5Mini)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo4Mini)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo3Mini)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo2Maxi)
        Me.TabPrixElo.Controls.Add(Me.Label105)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo2Mini)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo1Maxi)
        Me.TabPrixElo.Controls.Add(Me.Label104)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo1Mini)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo1003)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo903)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo803)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo703)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo603)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo503)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo403)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo303)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo203)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo103)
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
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo1002)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo902)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo802)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo702)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo602)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo502)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo402)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo302)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo1001)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo901)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo801)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo701)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo601)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo501)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo401)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo301)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo202)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo201)
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo102)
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
        Me.TabPrixElo.Controls.Add(Me.TextPrixElo101)
        Me.TabPrixElo.Controls.Add(Me.Label93)
        Me.TabPrixElo.Location = New System.Drawing.Point(4, 22)
        Me.TabPrixElo.Name = "TabPrixElo"
        Me.TabPrixElo.Size = New System.Drawing.Size(400, 302)
        Me.TabPrixElo.TabIndex = 3
        Me.TabPrixElo.Text = "Prix Elo"
        Me.TabPrixElo.UseVisualStyleBackColor = True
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
        'ComboPrixEloCumul
        '
        Me.ComboPrixEloCumul.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPrixEloCumul.Location = New System.Drawing.Point(144, 8)
        Me.ComboPrixEloCumul.Name = "ComboPrixEloCumul"
        Me.ComboPrixEloCumul.Size = New System.Drawing.Size(104, 21)
        Me.ComboPrixEloCumul.TabIndex = 0
        Me.ComboPrixEloCumul.Tag = "1"
        Me.ToolTip.SetToolTip(Me.ComboPrixEloCumul, "S'applique aux prix elo uniquement")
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
        'TextPrixEloNC03
        '
        Me.TextPrixEloNC03.AcceptsTab = True
        Me.TextPrixEloNC03.Location = New System.Drawing.Point(347, 275)
        Me.TextPrixEloNC03.Name = "TextPrixEloNC03"
        Me.TextPrixEloNC03.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixEloNC03.TabIndex = 53
        Me.TextPrixEloNC03.Tag = "1"
        Me.TextPrixEloNC03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        'TextPrixEloNC02
        '
        Me.TextPrixEloNC02.Location = New System.Drawing.Point(271, 275)
        Me.TextPrixEloNC02.Name = "TextPrixEloNC02"
        Me.TextPrixEloNC02.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixEloNC02.TabIndex = 52
        Me.TextPrixEloNC02.Tag = "1"
        Me.TextPrixEloNC02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixEloNC01
        '
        Me.TextPrixEloNC01.AcceptsReturn = True
        Me.TextPrixEloNC01.Location = New System.Drawing.Point(199, 275)
        Me.TextPrixEloNC01.Name = "TextPrixEloNC01"
        Me.TextPrixEloNC01.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixEloNC01.TabIndex = 51
        Me.TextPrixEloNC01.Tag = "1"
        Me.TextPrixEloNC01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label116
        '
        Me.Label116.Location = New System.Drawing.Point(250, 277)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(16, 16)
        Me.Label116.TabIndex = 142
        Me.Label116.Text = "2."
        Me.Label116.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label117
        '
        Me.Label117.Location = New System.Drawing.Point(178, 277)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(16, 16)
        Me.Label117.TabIndex = 141
        Me.Label117.Text = "1."
        Me.Label117.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextPrixElo10Maxi
        '
        Me.TextPrixElo10Maxi.AcceptsTab = True
        Me.TextPrixElo10Maxi.Location = New System.Drawing.Point(142, 251)
        Me.TextPrixElo10Maxi.Name = "TextPrixElo10Maxi"
        Me.TextPrixElo10Maxi.Size = New System.Drawing.Size(32, 20)
        Me.TextPrixElo10Maxi.TabIndex = 47
        Me.TextPrixElo10Maxi.Tag = "1"
        Me.TextPrixElo10Maxi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo9Maxi
        '
        Me.TextPrixElo9Maxi.Location = New System.Drawing.Point(142, 227)
        Me.TextPrixElo9Maxi.Name = "TextPrixElo9Maxi"
        Me.TextPrixElo9Maxi.Size = New System.Drawing.Size(32, 20)
        Me.TextPrixElo9Maxi.TabIndex = 42
        Me.TextPrixElo9Maxi.Tag = "1"
        Me.TextPrixElo9Maxi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo8Maxi
        '
        Me.TextPrixElo8Maxi.AcceptsReturn = True
        Me.TextPrixElo8Maxi.Location = New System.Drawing.Point(142, 203)
        Me.TextPrixElo8Maxi.Name = "TextPrixElo8Maxi"
        Me.TextPrixElo8Maxi.Size = New System.Drawing.Size(32, 20)
        Me.TextPrixElo8Maxi.TabIndex = 37
        Me.TextPrixElo8Maxi.Tag = "1"
        Me.TextPrixElo8Maxi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo7Maxi
        '
        Me.TextPrixElo7Maxi.AcceptsTab = True
        Me.TextPrixElo7Maxi.Location = New System.Drawing.Point(142, 179)
        Me.TextPrixElo7Maxi.Name = "TextPrixElo7Maxi"
        Me.TextPrixElo7Maxi.Size = New System.Drawing.Size(32, 20)
        Me.TextPrixElo7Maxi.TabIndex = 32
        Me.TextPrixElo7Maxi.Tag = "1"
        Me.TextPrixElo7Maxi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo6Maxi
        '
        Me.TextPrixElo6Maxi.AcceptsReturn = True
        Me.TextPrixElo6Maxi.Location = New System.Drawing.Point(142, 155)
        Me.TextPrixElo6Maxi.Name = "TextPrixElo6Maxi"
        Me.TextPrixElo6Maxi.Size = New System.Drawing.Size(32, 20)
        Me.TextPrixElo6Maxi.TabIndex = 27
        Me.TextPrixElo6Maxi.Tag = "1"
        Me.TextPrixElo6Maxi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo5Maxi
        '
        Me.TextPrixElo5Maxi.Location = New System.Drawing.Point(142, 131)
        Me.TextPrixElo5Maxi.Name = "TextPrixElo5Maxi"
        Me.TextPrixElo5Maxi.Size = New System.Drawing.Size(32, 20)
        Me.TextPrixElo5Maxi.TabIndex = 22
        Me.TextPrixElo5Maxi.Tag = "1"
        Me.TextPrixElo5Maxi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo4Maxi
        '
        Me.TextPrixElo4Maxi.Location = New System.Drawing.Point(142, 107)
        Me.TextPrixElo4Maxi.Name = "TextPrixElo4Maxi"
        Me.TextPrixElo4Maxi.Size = New System.Drawing.Size(32, 20)
        Me.TextPrixElo4Maxi.TabIndex = 17
        Me.TextPrixElo4Maxi.Tag = "1"
        Me.TextPrixElo4Maxi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo3Maxi
        '
        Me.TextPrixElo3Maxi.AcceptsReturn = True
        Me.TextPrixElo3Maxi.Location = New System.Drawing.Point(142, 83)
        Me.TextPrixElo3Maxi.Name = "TextPrixElo3Maxi"
        Me.TextPrixElo3Maxi.Size = New System.Drawing.Size(32, 20)
        Me.TextPrixElo3Maxi.TabIndex = 12
        Me.TextPrixElo3Maxi.Tag = "1"
        Me.TextPrixElo3Maxi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label113
        '
        Me.Label113.Location = New System.Drawing.Point(45, 251)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(94, 16)
        Me.Label113.TabIndex = 132
        Me.Label113.Text = "<= Tranche 10 <="
        Me.Label113.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label112
        '
        Me.Label112.Location = New System.Drawing.Point(48, 227)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(88, 16)
        Me.Label112.TabIndex = 131
        Me.Label112.Text = "<= Tranche 9 <="
        Me.Label112.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label111
        '
        Me.Label111.Location = New System.Drawing.Point(48, 203)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(88, 16)
        Me.Label111.TabIndex = 130
        Me.Label111.Text = "<= Tranche 8 <="
        Me.Label111.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label110
        '
        Me.Label110.Location = New System.Drawing.Point(48, 179)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(88, 16)
        Me.Label110.TabIndex = 129
        Me.Label110.Text = "<= Tranche 7 <="
        Me.Label110.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label109
        '
        Me.Label109.Location = New System.Drawing.Point(48, 155)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(88, 16)
        Me.Label109.TabIndex = 128
        Me.Label109.Text = "<= Tranche 6 <="
        Me.Label109.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label108
        '
        Me.Label108.Location = New System.Drawing.Point(48, 131)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(88, 16)
        Me.Label108.TabIndex = 127
        Me.Label108.Text = "<= Tranche 5 <="
        Me.Label108.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label107
        '
        Me.Label107.Location = New System.Drawing.Point(48, 107)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(88, 16)
        Me.Label107.TabIndex = 126
        Me.Label107.Text = "<= Tranche 4 <="
        Me.Label107.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label106
        '
        Me.Label106.Location = New System.Drawing.Point(48, 83)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(88, 16)
        Me.Label106.TabIndex = 125
        Me.Label106.Text = "<= Tranche 3 <="
        Me.Label106.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextPrixElo10Mini
        '
        Me.TextPrixElo10Mini.Location = New System.Drawing.Point(8, 251)
        Me.TextPrixElo10Mini.Name = "TextPrixElo10Mini"
        Me.TextPrixElo10Mini.Size = New System.Drawing.Size(32, 20)
        Me.TextPrixElo10Mini.TabIndex = 46
        Me.TextPrixElo10Mini.Tag = "1"
        Me.TextPrixElo10Mini.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo9Mini
        '
        Me.TextPrixElo9Mini.Location = New System.Drawing.Point(8, 227)
        Me.TextPrixElo9Mini.Name = "TextPrixElo9Mini"
        Me.TextPrixElo9Mini.Size = New System.Drawing.Size(32, 20)
        Me.TextPrixElo9Mini.TabIndex = 41
        Me.TextPrixElo9Mini.Tag = "1"
        Me.TextPrixElo9Mini.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo8Mini
        '
        Me.TextPrixElo8Mini.AcceptsTab = True
        Me.TextPrixElo8Mini.Location = New System.Drawing.Point(8, 203)
        Me.TextPrixElo8Mini.Name = "TextPrixElo8Mini"
        Me.TextPrixElo8Mini.Size = New System.Drawing.Size(32, 20)
        Me.TextPrixElo8Mini.TabIndex = 36
        Me.TextPrixElo8Mini.Tag = "1"
        Me.TextPrixElo8Mini.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo7Mini
        '
        Me.TextPrixElo7Mini.Location = New System.Drawing.Point(8, 179)
        Me.TextPrixElo7Mini.Name = "TextPrixElo7Mini"
        Me.TextPrixElo7Mini.Size = New System.Drawing.Size(32, 20)
        Me.TextPrixElo7Mini.TabIndex = 31
        Me.TextPrixElo7Mini.Tag = "1"
        Me.TextPrixElo7Mini.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo6Mini
        '
        Me.TextPrixElo6Mini.Location = New System.Drawing.Point(8, 155)
        Me.TextPrixElo6Mini.Name = "TextPrixElo6Mini"
        Me.TextPrixElo6Mini.Size = New System.Drawing.Size(32, 20)
        Me.TextPrixElo6Mini.TabIndex = 26
        Me.TextPrixElo6Mini.Tag = "1"
        Me.TextPrixElo6Mini.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo5Mini
        '
        Me.TextPrixElo5Mini.Location = New System.Drawing.Point(8, 131)
        Me.TextPrixElo5Mini.Name = "TextPrixElo5Mini"
        Me.TextPrixElo5Mini.Size = New System.Drawing.Size(32, 20)
        Me.TextPrixElo5Mini.TabIndex = 21
        Me.TextPrixElo5Mini.Tag = "1"
        Me.TextPrixElo5Mini.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo4Mini
        '
        Me.TextPrixElo4Mini.Location = New System.Drawing.Point(8, 107)
        Me.TextPrixElo4Mini.Name = "TextPrixElo4Mini"
        Me.TextPrixElo4Mini.Size = New System.Drawing.Size(32, 20)
        Me.TextPrixElo4Mini.TabIndex = 16
        Me.TextPrixElo4Mini.Tag = "1"
        Me.TextPrixElo4Mini.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo3Mini
        '
        Me.TextPrixElo3Mini.Location = New System.Drawing.Point(8, 83)
        Me.TextPrixElo3Mini.Name = "TextPrixElo3Mini"
        Me.TextPrixElo3Mini.Size = New System.Drawing.Size(32, 20)
        Me.TextPrixElo3Mini.TabIndex = 11
        Me.TextPrixElo3Mini.Tag = "1"
        Me.TextPrixElo3Mini.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo2Maxi
        '
        Me.TextPrixElo2Maxi.Location = New System.Drawing.Point(142, 59)
        Me.TextPrixElo2Maxi.Name = "TextPrixElo2Maxi"
        Me.TextPrixElo2Maxi.Size = New System.Drawing.Size(32, 20)
        Me.TextPrixElo2Maxi.TabIndex = 7
        Me.TextPrixElo2Maxi.Tag = "1"
        Me.TextPrixElo2Maxi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label105
        '
        Me.Label105.Location = New System.Drawing.Point(48, 61)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(88, 16)
        Me.Label105.TabIndex = 115
        Me.Label105.Text = "<= Tranche 2 <="
        Me.Label105.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextPrixElo2Mini
        '
        Me.TextPrixElo2Mini.Location = New System.Drawing.Point(8, 59)
        Me.TextPrixElo2Mini.Name = "TextPrixElo2Mini"
        Me.TextPrixElo2Mini.Size = New System.Drawing.Size(32, 20)
        Me.TextPrixElo2Mini.TabIndex = 6
        Me.TextPrixElo2Mini.Tag = "1"
        Me.TextPrixElo2Mini.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo1Maxi
        '
        Me.TextPrixElo1Maxi.Location = New System.Drawing.Point(142, 35)
        Me.TextPrixElo1Maxi.Name = "TextPrixElo1Maxi"
        Me.TextPrixElo1Maxi.Size = New System.Drawing.Size(32, 20)
        Me.TextPrixElo1Maxi.TabIndex = 2
        Me.TextPrixElo1Maxi.Tag = "1"
        Me.TextPrixElo1Maxi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label104
        '
        Me.Label104.Location = New System.Drawing.Point(48, 37)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(88, 16)
        Me.Label104.TabIndex = 112
        Me.Label104.Text = "<= Tranche 1 <="
        Me.Label104.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextPrixElo1Mini
        '
        Me.TextPrixElo1Mini.AcceptsTab = True
        Me.TextPrixElo1Mini.Location = New System.Drawing.Point(8, 35)
        Me.TextPrixElo1Mini.Name = "TextPrixElo1Mini"
        Me.TextPrixElo1Mini.Size = New System.Drawing.Size(32, 20)
        Me.TextPrixElo1Mini.TabIndex = 1
        Me.TextPrixElo1Mini.Tag = "1"
        Me.TextPrixElo1Mini.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo1003
        '
        Me.TextPrixElo1003.Location = New System.Drawing.Point(347, 251)
        Me.TextPrixElo1003.Name = "TextPrixElo1003"
        Me.TextPrixElo1003.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixElo1003.TabIndex = 50
        Me.TextPrixElo1003.Tag = "1"
        Me.TextPrixElo1003.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo903
        '
        Me.TextPrixElo903.Location = New System.Drawing.Point(347, 227)
        Me.TextPrixElo903.Name = "TextPrixElo903"
        Me.TextPrixElo903.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixElo903.TabIndex = 45
        Me.TextPrixElo903.Tag = "1"
        Me.TextPrixElo903.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo803
        '
        Me.TextPrixElo803.Location = New System.Drawing.Point(347, 203)
        Me.TextPrixElo803.Name = "TextPrixElo803"
        Me.TextPrixElo803.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixElo803.TabIndex = 40
        Me.TextPrixElo803.Tag = "1"
        Me.TextPrixElo803.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo703
        '
        Me.TextPrixElo703.AcceptsTab = True
        Me.TextPrixElo703.Location = New System.Drawing.Point(347, 179)
        Me.TextPrixElo703.Name = "TextPrixElo703"
        Me.TextPrixElo703.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixElo703.TabIndex = 35
        Me.TextPrixElo703.Tag = "1"
        Me.TextPrixElo703.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo603
        '
        Me.TextPrixElo603.AcceptsTab = True
        Me.TextPrixElo603.Location = New System.Drawing.Point(347, 155)
        Me.TextPrixElo603.Name = "TextPrixElo603"
        Me.TextPrixElo603.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixElo603.TabIndex = 30
        Me.TextPrixElo603.Tag = "1"
        Me.TextPrixElo603.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo503
        '
        Me.TextPrixElo503.Location = New System.Drawing.Point(347, 131)
        Me.TextPrixElo503.Name = "TextPrixElo503"
        Me.TextPrixElo503.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixElo503.TabIndex = 25
        Me.TextPrixElo503.Tag = "1"
        Me.TextPrixElo503.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo403
        '
        Me.TextPrixElo403.Location = New System.Drawing.Point(347, 107)
        Me.TextPrixElo403.Name = "TextPrixElo403"
        Me.TextPrixElo403.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixElo403.TabIndex = 20
        Me.TextPrixElo403.Tag = "1"
        Me.TextPrixElo403.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo303
        '
        Me.TextPrixElo303.AcceptsTab = True
        Me.TextPrixElo303.Location = New System.Drawing.Point(347, 83)
        Me.TextPrixElo303.Name = "TextPrixElo303"
        Me.TextPrixElo303.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixElo303.TabIndex = 15
        Me.TextPrixElo303.Tag = "1"
        Me.TextPrixElo303.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo203
        '
        Me.TextPrixElo203.Location = New System.Drawing.Point(347, 59)
        Me.TextPrixElo203.Name = "TextPrixElo203"
        Me.TextPrixElo203.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixElo203.TabIndex = 10
        Me.TextPrixElo203.Tag = "1"
        Me.TextPrixElo203.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo103
        '
        Me.TextPrixElo103.Location = New System.Drawing.Point(347, 35)
        Me.TextPrixElo103.Name = "TextPrixElo103"
        Me.TextPrixElo103.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixElo103.TabIndex = 5
        Me.TextPrixElo103.Tag = "1"
        Me.TextPrixElo103.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label94
        '
        Me.Label94.Location = New System.Drawing.Point(326, 253)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(16, 16)
        Me.Label94.TabIndex = 100
        Me.Label94.Text = "3."
        Me.Label94.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label95
        '
        Me.Label95.Location = New System.Drawing.Point(326, 229)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(16, 16)
        Me.Label95.TabIndex = 99
        Me.Label95.Text = "3."
        Me.Label95.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label96
        '
        Me.Label96.Location = New System.Drawing.Point(326, 205)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(16, 16)
        Me.Label96.TabIndex = 98
        Me.Label96.Text = "3."
        Me.Label96.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label97
        '
        Me.Label97.Location = New System.Drawing.Point(326, 181)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(16, 16)
        Me.Label97.TabIndex = 97
        Me.Label97.Text = "3."
        Me.Label97.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label98
        '
        Me.Label98.Location = New System.Drawing.Point(326, 157)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(16, 16)
        Me.Label98.TabIndex = 96
        Me.Label98.Text = "3."
        Me.Label98.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label99
        '
        Me.Label99.Location = New System.Drawing.Point(326, 133)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(16, 16)
        Me.Label99.TabIndex = 95
        Me.Label99.Text = "3."
        Me.Label99.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label100
        '
        Me.Label100.Location = New System.Drawing.Point(326, 109)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(16, 16)
        Me.Label100.TabIndex = 94
        Me.Label100.Text = "3."
        Me.Label100.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label101
        '
        Me.Label101.Location = New System.Drawing.Point(326, 85)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(16, 16)
        Me.Label101.TabIndex = 93
        Me.Label101.Text = "3."
        Me.Label101.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label102
        '
        Me.Label102.Location = New System.Drawing.Point(326, 61)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(16, 16)
        Me.Label102.TabIndex = 92
        Me.Label102.Text = "3."
        Me.Label102.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label103
        '
        Me.Label103.Location = New System.Drawing.Point(326, 37)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(16, 16)
        Me.Label103.TabIndex = 91
        Me.Label103.Text = "3."
        Me.Label103.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextPrixElo1002
        '
        Me.TextPrixElo1002.Location = New System.Drawing.Point(271, 251)
        Me.TextPrixElo1002.Name = "TextPrixElo1002"
        Me.TextPrixElo1002.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixElo1002.TabIndex = 49
        Me.TextPrixElo1002.Tag = "1"
        Me.TextPrixElo1002.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo902
        '
        Me.TextPrixElo902.Location = New System.Drawing.Point(271, 227)
        Me.TextPrixElo902.Name = "TextPrixElo902"
        Me.TextPrixElo902.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixElo902.TabIndex = 44
        Me.TextPrixElo902.Tag = "1"
        Me.TextPrixElo902.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo802
        '
        Me.TextPrixElo802.Location = New System.Drawing.Point(271, 203)
        Me.TextPrixElo802.Name = "TextPrixElo802"
        Me.TextPrixElo802.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixElo802.TabIndex = 39
        Me.TextPrixElo802.Tag = "1"
        Me.TextPrixElo802.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo702
        '
        Me.TextPrixElo702.Location = New System.Drawing.Point(271, 179)
        Me.TextPrixElo702.Name = "TextPrixElo702"
        Me.TextPrixElo702.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixElo702.TabIndex = 34
        Me.TextPrixElo702.Tag = "1"
        Me.TextPrixElo702.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo602
        '
        Me.TextPrixElo602.Location = New System.Drawing.Point(271, 155)
        Me.TextPrixElo602.Name = "TextPrixElo602"
        Me.TextPrixElo602.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixElo602.TabIndex = 29
        Me.TextPrixElo602.Tag = "1"
        Me.TextPrixElo602.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo502
        '
        Me.TextPrixElo502.Location = New System.Drawing.Point(271, 131)
        Me.TextPrixElo502.Name = "TextPrixElo502"
        Me.TextPrixElo502.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixElo502.TabIndex = 24
        Me.TextPrixElo502.Tag = "1"
        Me.TextPrixElo502.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo402
        '
        Me.TextPrixElo402.Location = New System.Drawing.Point(271, 107)
        Me.TextPrixElo402.Name = "TextPrixElo402"
        Me.TextPrixElo402.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixElo402.TabIndex = 19
        Me.TextPrixElo402.Tag = "1"
        Me.TextPrixElo402.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo302
        '
        Me.TextPrixElo302.Location = New System.Drawing.Point(271, 83)
        Me.TextPrixElo302.Name = "TextPrixElo302"
        Me.TextPrixElo302.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixElo302.TabIndex = 14
        Me.TextPrixElo302.Tag = "1"
        Me.TextPrixElo302.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo1001
        '
        Me.TextPrixElo1001.Location = New System.Drawing.Point(199, 251)
        Me.TextPrixElo1001.Name = "TextPrixElo1001"
        Me.TextPrixElo1001.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixElo1001.TabIndex = 48
        Me.TextPrixElo1001.Tag = "1"
        Me.TextPrixElo1001.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo901
        '
        Me.TextPrixElo901.Location = New System.Drawing.Point(199, 227)
        Me.TextPrixElo901.Name = "TextPrixElo901"
        Me.TextPrixElo901.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixElo901.TabIndex = 43
        Me.TextPrixElo901.Tag = "1"
        Me.TextPrixElo901.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo801
        '
        Me.TextPrixElo801.Location = New System.Drawing.Point(199, 203)
        Me.TextPrixElo801.Name = "TextPrixElo801"
        Me.TextPrixElo801.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixElo801.TabIndex = 38
        Me.TextPrixElo801.Tag = "1"
        Me.TextPrixElo801.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo701
        '
        Me.TextPrixElo701.Location = New System.Drawing.Point(199, 179)
        Me.TextPrixElo701.Name = "TextPrixElo701"
        Me.TextPrixElo701.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixElo701.TabIndex = 33
        Me.TextPrixElo701.Tag = "1"
        Me.TextPrixElo701.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo601
        '
        Me.TextPrixElo601.AcceptsReturn = True
        Me.TextPrixElo601.Location = New System.Drawing.Point(199, 155)
        Me.TextPrixElo601.Name = "TextPrixElo601"
        Me.TextPrixElo601.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixElo601.TabIndex = 28
        Me.TextPrixElo601.Tag = "1"
        Me.TextPrixElo601.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo501
        '
        Me.TextPrixElo501.Location = New System.Drawing.Point(199, 131)
        Me.TextPrixElo501.Name = "TextPrixElo501"
        Me.TextPrixElo501.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixElo501.TabIndex = 23
        Me.TextPrixElo501.Tag = "1"
        Me.TextPrixElo501.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo401
        '
        Me.TextPrixElo401.Location = New System.Drawing.Point(199, 107)
        Me.TextPrixElo401.Name = "TextPrixElo401"
        Me.TextPrixElo401.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixElo401.TabIndex = 18
        Me.TextPrixElo401.Tag = "1"
        Me.TextPrixElo401.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo301
        '
        Me.TextPrixElo301.Location = New System.Drawing.Point(199, 83)
        Me.TextPrixElo301.Name = "TextPrixElo301"
        Me.TextPrixElo301.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixElo301.TabIndex = 13
        Me.TextPrixElo301.Tag = "1"
        Me.TextPrixElo301.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo202
        '
        Me.TextPrixElo202.Location = New System.Drawing.Point(271, 59)
        Me.TextPrixElo202.Name = "TextPrixElo202"
        Me.TextPrixElo202.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixElo202.TabIndex = 9
        Me.TextPrixElo202.Tag = "1"
        Me.TextPrixElo202.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo201
        '
        Me.TextPrixElo201.Location = New System.Drawing.Point(199, 59)
        Me.TextPrixElo201.Name = "TextPrixElo201"
        Me.TextPrixElo201.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixElo201.TabIndex = 8
        Me.TextPrixElo201.Tag = "1"
        Me.TextPrixElo201.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextPrixElo102
        '
        Me.TextPrixElo102.AcceptsTab = True
        Me.TextPrixElo102.Location = New System.Drawing.Point(271, 35)
        Me.TextPrixElo102.Name = "TextPrixElo102"
        Me.TextPrixElo102.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixElo102.TabIndex = 4
        Me.TextPrixElo102.Tag = "1"
        Me.TextPrixElo102.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label74
        '
        Me.Label74.Location = New System.Drawing.Point(250, 253)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(16, 16)
        Me.Label74.TabIndex = 71
        Me.Label74.Text = "2."
        Me.Label74.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label75
        '
        Me.Label75.Location = New System.Drawing.Point(250, 229)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(16, 16)
        Me.Label75.TabIndex = 70
        Me.Label75.Text = "2."
        Me.Label75.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label76
        '
        Me.Label76.Location = New System.Drawing.Point(250, 205)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(16, 16)
        Me.Label76.TabIndex = 69
        Me.Label76.Text = "2."
        Me.Label76.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label77
        '
        Me.Label77.Location = New System.Drawing.Point(250, 181)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(16, 16)
        Me.Label77.TabIndex = 68
        Me.Label77.Text = "2."
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label78
        '
        Me.Label78.Location = New System.Drawing.Point(250, 157)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(16, 16)
        Me.Label78.TabIndex = 67
        Me.Label78.Text = "2."
        Me.Label78.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label79
        '
        Me.Label79.Location = New System.Drawing.Point(250, 133)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(16, 16)
        Me.Label79.TabIndex = 66
        Me.Label79.Text = "2."
        Me.Label79.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label80
        '
        Me.Label80.Location = New System.Drawing.Point(250, 109)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(16, 16)
        Me.Label80.TabIndex = 65
        Me.Label80.Text = "2."
        Me.Label80.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label81
        '
        Me.Label81.Location = New System.Drawing.Point(250, 85)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(16, 16)
        Me.Label81.TabIndex = 64
        Me.Label81.Text = "2."
        Me.Label81.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label82
        '
        Me.Label82.Location = New System.Drawing.Point(250, 61)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(16, 16)
        Me.Label82.TabIndex = 63
        Me.Label82.Text = "2."
        Me.Label82.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label83
        '
        Me.Label83.Location = New System.Drawing.Point(250, 37)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(16, 16)
        Me.Label83.TabIndex = 62
        Me.Label83.Text = "2."
        Me.Label83.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label84
        '
        Me.Label84.Location = New System.Drawing.Point(178, 253)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(16, 16)
        Me.Label84.TabIndex = 61
        Me.Label84.Text = "1."
        Me.Label84.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label85
        '
        Me.Label85.Location = New System.Drawing.Point(178, 229)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(16, 16)
        Me.Label85.TabIndex = 60
        Me.Label85.Text = "1."
        Me.Label85.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label86
        '
        Me.Label86.Location = New System.Drawing.Point(178, 205)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(16, 16)
        Me.Label86.TabIndex = 59
        Me.Label86.Text = "1."
        Me.Label86.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label87
        '
        Me.Label87.Location = New System.Drawing.Point(178, 181)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(16, 16)
        Me.Label87.TabIndex = 58
        Me.Label87.Text = "1."
        Me.Label87.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label88
        '
        Me.Label88.Location = New System.Drawing.Point(178, 157)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(16, 16)
        Me.Label88.TabIndex = 57
        Me.Label88.Text = "1."
        Me.Label88.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label89
        '
        Me.Label89.Location = New System.Drawing.Point(178, 133)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(16, 16)
        Me.Label89.TabIndex = 56
        Me.Label89.Text = "1."
        Me.Label89.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label90
        '
        Me.Label90.Location = New System.Drawing.Point(178, 109)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(16, 16)
        Me.Label90.TabIndex = 55
        Me.Label90.Text = "1."
        Me.Label90.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label91
        '
        Me.Label91.Location = New System.Drawing.Point(178, 85)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(16, 16)
        Me.Label91.TabIndex = 54
        Me.Label91.Text = "1."
        Me.Label91.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label92
        '
        Me.Label92.Location = New System.Drawing.Point(178, 61)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(16, 16)
        Me.Label92.TabIndex = 53
        Me.Label92.Text = "1."
        Me.Label92.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextPrixElo101
        '
        Me.TextPrixElo101.Location = New System.Drawing.Point(199, 35)
        Me.TextPrixElo101.Name = "TextPrixElo101"
        Me.TextPrixElo101.Size = New System.Drawing.Size(46, 20)
        Me.TextPrixElo101.TabIndex = 3
        Me.TextPrixElo101.Tag = "1"
        Me.TextPrixElo101.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label93
        '
        Me.Label93.Location = New System.Drawing.Point(178, 37)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(16, 16)
        Me.Label93.TabIndex = 51
        Me.Label93.Text = "1."
        Me.Label93.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabHoraires
        '
        Me.TabHoraires.Controls.Add(Me.GroupBox12)
        Me.TabHoraires.Location = New System.Drawing.Point(4, 22)
        Me.TabHoraires.Name = "TabHoraires"
        Me.TabHoraires.Size = New System.Drawing.Size(400, 302)
        Me.TabHoraires.TabIndex = 1
        Me.TabHoraires.Text = "Horaires"
        Me.TabHoraires.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.TextDateRd24)
        Me.GroupBox12.Controls.Add(Me.TextDateRd23)
        Me.GroupBox12.Controls.Add(Me.TextDateRd22)
        Me.GroupBox12.Controls.Add(Me.TextDateRd12)
        Me.GroupBox12.Controls.Add(Me.TextDateRd11)
        Me.GroupBox12.Controls.Add(Me.TextDateRd10)
        Me.GroupBox12.Controls.Add(Me.Label73)
        Me.GroupBox12.Controls.Add(Me.Label72)
        Me.GroupBox12.Controls.Add(Me.Label71)
        Me.GroupBox12.Controls.Add(Me.Label70)
        Me.GroupBox12.Controls.Add(Me.Label35)
        Me.GroupBox12.Controls.Add(Me.Label34)
        Me.GroupBox12.Controls.Add(Me.TextDateRd21)
        Me.GroupBox12.Controls.Add(Me.Label32)
        Me.GroupBox12.Controls.Add(Me.TextDateRd09)
        Me.GroupBox12.Controls.Add(Me.Label33)
        Me.GroupBox12.Controls.Add(Me.TextDateRd20)
        Me.GroupBox12.Controls.Add(Me.Label30)
        Me.GroupBox12.Controls.Add(Me.TextDateRd08)
        Me.GroupBox12.Controls.Add(Me.Label31)
        Me.GroupBox12.Controls.Add(Me.TextDateRd19)
        Me.GroupBox12.Controls.Add(Me.Label28)
        Me.GroupBox12.Controls.Add(Me.TextDateRd07)
        Me.GroupBox12.Controls.Add(Me.Label29)
        Me.GroupBox12.Controls.Add(Me.TextDateRd18)
        Me.GroupBox12.Controls.Add(Me.Label26)
        Me.GroupBox12.Controls.Add(Me.TextDateRd06)
        Me.GroupBox12.Controls.Add(Me.Label27)
        Me.GroupBox12.Controls.Add(Me.TextDateRd17)
        Me.GroupBox12.Controls.Add(Me.Label24)
        Me.GroupBox12.Controls.Add(Me.TextDateRd05)
        Me.GroupBox12.Controls.Add(Me.Label25)
        Me.GroupBox12.Controls.Add(Me.TextDateRd16)
        Me.GroupBox12.Controls.Add(Me.Label22)
        Me.GroupBox12.Controls.Add(Me.TextDateRd04)
        Me.GroupBox12.Controls.Add(Me.Label23)
        Me.GroupBox12.Controls.Add(Me.TextDateRd15)
        Me.GroupBox12.Controls.Add(Me.Label20)
        Me.GroupBox12.Controls.Add(Me.TextDateRd03)
        Me.GroupBox12.Controls.Add(Me.Label21)
        Me.GroupBox12.Controls.Add(Me.TextDateRd14)
        Me.GroupBox12.Controls.Add(Me.Label18)
        Me.GroupBox12.Controls.Add(Me.TextDateRd02)
        Me.GroupBox12.Controls.Add(Me.Label19)
        Me.GroupBox12.Controls.Add(Me.TextDateRd13)
        Me.GroupBox12.Controls.Add(Me.Label17)
        Me.GroupBox12.Controls.Add(Me.TextDateRd01)
        Me.GroupBox12.Controls.Add(Me.Label16)
        Me.GroupBox12.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(384, 288)
        Me.GroupBox12.TabIndex = 0
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Horaires des rondes"
        '
        'TextDateRd24
        '
        Me.TextDateRd24.Location = New System.Drawing.Point(264, 262)
        Me.TextDateRd24.Name = "TextDateRd24"
        Me.TextDateRd24.Size = New System.Drawing.Size(104, 20)
        Me.TextDateRd24.TabIndex = 23
        Me.TextDateRd24.Tag = "1"
        Me.TextDateRd24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextDateRd23
        '
        Me.TextDateRd23.Location = New System.Drawing.Point(264, 240)
        Me.TextDateRd23.Name = "TextDateRd23"
        Me.TextDateRd23.Size = New System.Drawing.Size(104, 20)
        Me.TextDateRd23.TabIndex = 22
        Me.TextDateRd23.Tag = "1"
        Me.TextDateRd23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextDateRd22
        '
        Me.TextDateRd22.Location = New System.Drawing.Point(264, 218)
        Me.TextDateRd22.Name = "TextDateRd22"
        Me.TextDateRd22.Size = New System.Drawing.Size(104, 20)
        Me.TextDateRd22.TabIndex = 21
        Me.TextDateRd22.Tag = "1"
        Me.TextDateRd22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextDateRd12
        '
        Me.TextDateRd12.Location = New System.Drawing.Point(84, 262)
        Me.TextDateRd12.Name = "TextDateRd12"
        Me.TextDateRd12.Size = New System.Drawing.Size(104, 20)
        Me.TextDateRd12.TabIndex = 11
        Me.TextDateRd12.Tag = "1"
        Me.TextDateRd12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextDateRd11
        '
        Me.TextDateRd11.Location = New System.Drawing.Point(84, 240)
        Me.TextDateRd11.Name = "TextDateRd11"
        Me.TextDateRd11.Size = New System.Drawing.Size(104, 20)
        Me.TextDateRd11.TabIndex = 10
        Me.TextDateRd11.Tag = "1"
        Me.TextDateRd11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextDateRd10
        '
        Me.TextDateRd10.Location = New System.Drawing.Point(84, 218)
        Me.TextDateRd10.Name = "TextDateRd10"
    End Sub
End Class
