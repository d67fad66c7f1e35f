Partial Public Class TournoiCreer
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par Windows Form Designer
    'Peut être modifiée à l'aide du Windows Form Designer.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
        '
        'Label116
        '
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
        'PrixElo10Maxi
        '
        Me.PrixElo10Maxi.Location = New System.Drawing.Point(142, 251)
        Me.PrixElo10Maxi.Name = "PrixElo10Maxi"
        Me.PrixElo10Maxi.Size = New System.Drawing.Size(32, 20)
        Me.PrixElo10Maxi.TabIndex = 47
        Me.PrixElo10Maxi.Tag = "1"
        Me.PrixElo10Maxi.Text = ""
        Me.PrixElo10Maxi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo9Maxi
        '
        Me.PrixElo9Maxi.Location = New System.Drawing.Point(142, 227)
        Me.PrixElo9Maxi.Name = "PrixElo9Maxi"
        Me.PrixElo9Maxi.Size = New System.Drawing.Size(32, 20)
        Me.PrixElo9Maxi.TabIndex = 42
        Me.PrixElo9Maxi.Tag = "1"
        Me.PrixElo9Maxi.Text = ""
        Me.PrixElo9Maxi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo8Maxi
        '
        Me.PrixElo8Maxi.Location = New System.Drawing.Point(142, 203)
        Me.PrixElo8Maxi.Name = "PrixElo8Maxi"
        Me.PrixElo8Maxi.Size = New System.Drawing.Size(32, 20)
        Me.PrixElo8Maxi.TabIndex = 37
        Me.PrixElo8Maxi.Tag = "1"
        Me.PrixElo8Maxi.Text = ""
        Me.PrixElo8Maxi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo7Maxi
        '
        Me.PrixElo7Maxi.Location = New System.Drawing.Point(142, 179)
        Me.PrixElo7Maxi.Name = "PrixElo7Maxi"
        Me.PrixElo7Maxi.Size = New System.Drawing.Size(32, 20)
        Me.PrixElo7Maxi.TabIndex = 32
        Me.PrixElo7Maxi.Tag = "1"
        Me.PrixElo7Maxi.Text = ""
        Me.PrixElo7Maxi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo6Maxi
        '
        Me.PrixElo6Maxi.Location = New System.Drawing.Point(142, 155)
        Me.PrixElo6Maxi.Name = "PrixElo6Maxi"
        Me.PrixElo6Maxi.Size = New System.Drawing.Size(32, 20)
        Me.PrixElo6Maxi.TabIndex = 27
        Me.PrixElo6Maxi.Tag = "1"
        Me.PrixElo6Maxi.Text = ""
        Me.PrixElo6Maxi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo5Maxi
        '
        Me.PrixElo5Maxi.Location = New System.Drawing.Point(142, 131)
        Me.PrixElo5Maxi.Name = "PrixElo5Maxi"
        Me.PrixElo5Maxi.Size = New System.Drawing.Size(32, 20)
        Me.PrixElo5Maxi.TabIndex = 22
        Me.PrixElo5Maxi.Tag = "1"
        Me.PrixElo5Maxi.Text = ""
        Me.PrixElo5Maxi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo4Maxi
        '
        Me.PrixElo4Maxi.Location = New System.Drawing.Point(142, 107)
        Me.PrixElo4Maxi.Name = "PrixElo4Maxi"
        Me.PrixElo4Maxi.Size = New System.Drawing.Size(32, 20)
        Me.PrixElo4Maxi.TabIndex = 17
        Me.PrixElo4Maxi.Tag = "1"
        Me.PrixElo4Maxi.Text = ""
        Me.PrixElo4Maxi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo3Maxi
        '
        Me.PrixElo3Maxi.Location = New System.Drawing.Point(142, 83)
        Me.PrixElo3Maxi.Name = "PrixElo3Maxi"
        Me.PrixElo3Maxi.Size = New System.Drawing.Size(32, 20)
        Me.PrixElo3Maxi.TabIndex = 12
        Me.PrixElo3Maxi.Tag = "1"
        Me.PrixElo3Maxi.Text = ""
        Me.PrixElo3Maxi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        'PrixElo10Mini
        '
        Me.PrixElo10Mini.Location = New System.Drawing.Point(8, 251)
        Me.PrixElo10Mini.Name = "PrixElo10Mini"
        Me.PrixElo10Mini.Size = New System.Drawing.Size(32, 20)
        Me.PrixElo10Mini.TabIndex = 46
        Me.PrixElo10Mini.Tag = "1"
        Me.PrixElo10Mini.Text = ""
        Me.PrixElo10Mini.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo9Mini
        '
        Me.PrixElo9Mini.Location = New System.Drawing.Point(8, 227)
        Me.PrixElo9Mini.Name = "PrixElo9Mini"
        Me.PrixElo9Mini.Size = New System.Drawing.Size(32, 20)
        Me.PrixElo9Mini.TabIndex = 41
        Me.PrixElo9Mini.Tag = "1"
        Me.PrixElo9Mini.Text = ""
        Me.PrixElo9Mini.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo8Mini
        '
        Me.PrixElo8Mini.Location = New System.Drawing.Point(8, 203)
        Me.PrixElo8Mini.Name = "PrixElo8Mini"
        Me.PrixElo8Mini.Size = New System.Drawing.Size(32, 20)
        Me.PrixElo8Mini.TabIndex = 36
        Me.PrixElo8Mini.Tag = "1"
        Me.PrixElo8Mini.Text = ""
        Me.PrixElo8Mini.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo7Mini
        '
        Me.PrixElo7Mini.Location = New System.Drawing.Point(8, 179)
        Me.PrixElo7Mini.Name = "PrixElo7Mini"
        Me.PrixElo7Mini.Size = New System.Drawing.Size(32, 20)
        Me.PrixElo7Mini.TabIndex = 31
        Me.PrixElo7Mini.Tag = "1"
        Me.PrixElo7Mini.Text = ""
        Me.PrixElo7Mini.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo6Mini
        '
        Me.PrixElo6Mini.Location = New System.Drawing.Point(8, 155)
        Me.PrixElo6Mini.Name = "PrixElo6Mini"
        Me.PrixElo6Mini.Size = New System.Drawing.Size(32, 20)
        Me.PrixElo6Mini.TabIndex = 26
        Me.PrixElo6Mini.Tag = "1"
        Me.PrixElo6Mini.Text = ""
        Me.PrixElo6Mini.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo5Mini
        '
        Me.PrixElo5Mini.Location = New System.Drawing.Point(8, 131)
        Me.PrixElo5Mini.Name = "PrixElo5Mini"
        Me.PrixElo5Mini.Size = New System.Drawing.Size(32, 20)
        Me.PrixElo5Mini.TabIndex = 21
        Me.PrixElo5Mini.Tag = "1"
        Me.PrixElo5Mini.Text = ""
        Me.PrixElo5Mini.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo4Mini
        '
        Me.PrixElo4Mini.Location = New System.Drawing.Point(8, 107)
        Me.PrixElo4Mini.Name = "PrixElo4Mini"
        Me.PrixElo4Mini.Size = New System.Drawing.Size(32, 20)
        Me.PrixElo4Mini.TabIndex = 16
        Me.PrixElo4Mini.Tag = "1"
        Me.PrixElo4Mini.Text = ""
        Me.PrixElo4Mini.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo3Mini
        '
        Me.PrixElo3Mini.Location = New System.Drawing.Point(8, 83)
        Me.PrixElo3Mini.Name = "PrixElo3Mini"
        Me.PrixElo3Mini.Size = New System.Drawing.Size(32, 20)
        Me.PrixElo3Mini.TabIndex = 11
        Me.PrixElo3Mini.Tag = "1"
        Me.PrixElo3Mini.Text = ""
        Me.PrixElo3Mini.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo2Maxi
        '
        Me.PrixElo2Maxi.Location = New System.Drawing.Point(142, 59)
        Me.PrixElo2Maxi.Name = "PrixElo2Maxi"
        Me.PrixElo2Maxi.Size = New System.Drawing.Size(32, 20)
        Me.PrixElo2Maxi.TabIndex = 7
        Me.PrixElo2Maxi.Tag = "1"
        Me.PrixElo2Maxi.Text = ""
        Me.PrixElo2Maxi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        'PrixElo2Mini
        '
        Me.PrixElo2Mini.Location = New System.Drawing.Point(8, 59)
        Me.PrixElo2Mini.Name = "PrixElo2Mini"
        Me.PrixElo2Mini.Size = New System.Drawing.Size(32, 20)
        Me.PrixElo2Mini.TabIndex = 6
        Me.PrixElo2Mini.Tag = "1"
        Me.PrixElo2Mini.Text = ""
        Me.PrixElo2Mini.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo1Maxi
        '
        Me.PrixElo1Maxi.Location = New System.Drawing.Point(142, 35)
        Me.PrixElo1Maxi.Name = "PrixElo1Maxi"
        Me.PrixElo1Maxi.Size = New System.Drawing.Size(32, 20)
        Me.PrixElo1Maxi.TabIndex = 2
        Me.PrixElo1Maxi.Tag = "1"
        Me.PrixElo1Maxi.Text = ""
        Me.PrixElo1Maxi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        'PrixElo1Mini
        '
        Me.PrixElo1Mini.Location = New System.Drawing.Point(8, 35)
        Me.PrixElo1Mini.Name = "PrixElo1Mini"
        Me.PrixElo1Mini.Size = New System.Drawing.Size(32, 20)
        Me.PrixElo1Mini.TabIndex = 1
        Me.PrixElo1Mini.Tag = "1"
        Me.PrixElo1Mini.Text = ""
        Me.PrixElo1Mini.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo103
        '
        Me.PrixElo103.Location = New System.Drawing.Point(347, 251)
        Me.PrixElo103.Name = "PrixElo103"
        Me.PrixElo103.Size = New System.Drawing.Size(46, 20)
        Me.PrixElo103.TabIndex = 50
        Me.PrixElo103.Tag = "1"
        Me.PrixElo103.Text = ""
        Me.PrixElo103.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo93
        '
        Me.PrixElo93.Location = New System.Drawing.Point(347, 227)
        Me.PrixElo93.Name = "PrixElo93"
        Me.PrixElo93.Size = New System.Drawing.Size(46, 20)
        Me.PrixElo93.TabIndex = 45
        Me.PrixElo93.Tag = "1"
        Me.PrixElo93.Text = ""
        Me.PrixElo93.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo83
        '
        Me.PrixElo83.Location = New System.Drawing.Point(347, 203)
        Me.PrixElo83.Name = "PrixElo83"
        Me.PrixElo83.Size = New System.Drawing.Size(46, 20)
        Me.PrixElo83.TabIndex = 40
        Me.PrixElo83.Tag = "1"
        Me.PrixElo83.Text = ""
        Me.PrixElo83.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo73
        '
        Me.PrixElo73.Location = New System.Drawing.Point(347, 179)
        Me.PrixElo73.Name = "PrixElo73"
        Me.PrixElo73.Size = New System.Drawing.Size(46, 20)
        Me.PrixElo73.TabIndex = 35
        Me.PrixElo73.Tag = "1"
        Me.PrixElo73.Text = ""
        Me.PrixElo73.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo63
        '
        Me.PrixElo63.Location = New System.Drawing.Point(347, 155)
        Me.PrixElo63.Name = "PrixElo63"
        Me.PrixElo63.Size = New System.Drawing.Size(46, 20)
        Me.PrixElo63.TabIndex = 30
        Me.PrixElo63.Tag = "1"
        Me.PrixElo63.Text = ""
        Me.PrixElo63.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo53
        '
        Me.PrixElo53.Location = New System.Drawing.Point(347, 131)
        Me.PrixElo53.Name = "PrixElo53"
        Me.PrixElo53.Size = New System.Drawing.Size(46, 20)
        Me.PrixElo53.TabIndex = 25
        Me.PrixElo53.Tag = "1"
        Me.PrixElo53.Text = ""
        Me.PrixElo53.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo43
        '
        Me.PrixElo43.Location = New System.Drawing.Point(347, 107)
        Me.PrixElo43.Name = "PrixElo43"
        Me.PrixElo43.Size = New System.Drawing.Size(46, 20)
        Me.PrixElo43.TabIndex = 20
        Me.PrixElo43.Tag = "1"
        Me.PrixElo43.Text = ""
        Me.PrixElo43.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo33
        '
        Me.PrixElo33.Location = New System.Drawing.Point(347, 83)
        Me.PrixElo33.Name = "PrixElo33"
        Me.PrixElo33.Size = New System.Drawing.Size(46, 20)
        Me.PrixElo33.TabIndex = 15
        Me.PrixElo33.Tag = "1"
        Me.PrixElo33.Text = ""
        Me.PrixElo33.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo23
        '
        Me.PrixElo23.Location = New System.Drawing.Point(347, 59)
        Me.PrixElo23.Name = "PrixElo23"
        Me.PrixElo23.Size = New System.Drawing.Size(46, 20)
        Me.PrixElo23.TabIndex = 10
        Me.PrixElo23.Tag = "1"
        Me.PrixElo23.Text = ""
        Me.PrixElo23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo13
        '
        Me.PrixElo13.Location = New System.Drawing.Point(347, 35)
        Me.PrixElo13.Name = "PrixElo13"
        Me.PrixElo13.Size = New System.Drawing.Size(46, 20)
        Me.PrixElo13.TabIndex = 5
        Me.PrixElo13.Tag = "1"
        Me.PrixElo13.Text = ""
        Me.PrixElo13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        'PrixElo102
        '
        Me.PrixElo102.Location = New System.Drawing.Point(271, 251)
        Me.PrixElo102.Name = "PrixElo102"
        Me.PrixElo102.Size = New System.Drawing.Size(46, 20)
        Me.PrixElo102.TabIndex = 49
        Me.PrixElo102.Tag = "1"
        Me.PrixElo102.Text = ""
        Me.PrixElo102.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo92
        '
        Me.PrixElo92.Location = New System.Drawing.Point(271, 227)
        Me.PrixElo92.Name = "PrixElo92"
        Me.PrixElo92.Size = New System.Drawing.Size(46, 20)
        Me.PrixElo92.TabIndex = 44
        Me.PrixElo92.Tag = "1"
        Me.PrixElo92.Text = ""
        Me.PrixElo92.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo82
        '
        Me.PrixElo82.Location = New System.Drawing.Point(271, 203)
        Me.PrixElo82.Name = "PrixElo82"
        Me.PrixElo82.Size = New System.Drawing.Size(46, 20)
        Me.PrixElo82.TabIndex = 39
        Me.PrixElo82.Tag = "1"
        Me.PrixElo82.Text = ""
        Me.PrixElo82.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo72
        '
        Me.PrixElo72.Location = New System.Drawing.Point(271, 179)
        Me.PrixElo72.Name = "PrixElo72"
        Me.PrixElo72.Size = New System.Drawing.Size(46, 20)
        Me.PrixElo72.TabIndex = 34
        Me.PrixElo72.Tag = "1"
        Me.PrixElo72.Text = ""
        Me.PrixElo72.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo62
        '
        Me.PrixElo62.Location = New System.Drawing.Point(271, 155)
        Me.PrixElo62.Name = "PrixElo62"
        Me.PrixElo62.Size = New System.Drawing.Size(46, 20)
        Me.PrixElo62.TabIndex = 29
        Me.PrixElo62.Tag = "1"
        Me.PrixElo62.Text = ""
        Me.PrixElo62.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo52
        '
        Me.PrixElo52.Location = New System.Drawing.Point(271, 131)
        Me.PrixElo52.Name = "PrixElo52"
        Me.PrixElo52.Size = New System.Drawing.Size(46, 20)
        Me.PrixElo52.TabIndex = 24
        Me.PrixElo52.Tag = "1"
        Me.PrixElo52.Text = ""
        Me.PrixElo52.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo42
        '
        Me.PrixElo42.Location = New System.Drawing.Point(271, 107)
        Me.PrixElo42.Name = "PrixElo42"
        Me.PrixElo42.Size = New System.Drawing.Size(46, 20)
        Me.PrixElo42.TabIndex = 19
        Me.PrixElo42.Tag = "1"
        Me.PrixElo42.Text = ""
        Me.PrixElo42.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo32
        '
        Me.PrixElo32.Location = New System.Drawing.Point(271, 83)
        Me.PrixElo32.Name = "PrixElo32"
        Me.PrixElo32.Size = New System.Drawing.Size(46, 20)
        Me.PrixElo32.TabIndex = 14
        Me.PrixElo32.Tag = "1"
        Me.PrixElo32.Text = ""
        Me.PrixElo32.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo101
        '
        Me.PrixElo101.Location = New System.Drawing.Point(199, 251)
        Me.PrixElo101.Name = "PrixElo101"
        Me.PrixElo101.Size = New System.Drawing.Size(46, 20)
        Me.PrixElo101.TabIndex = 48
        Me.PrixElo101.Tag = "1"
        Me.PrixElo101.Text = ""
        Me.PrixElo101.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo91
        '
        Me.PrixElo91.Location = New System.Drawing.Point(199, 227)
        Me.PrixElo91.Name = "PrixElo91"
        Me.PrixElo91.Size = New System.Drawing.Size(46, 20)
        Me.PrixElo91.TabIndex = 43
        Me.PrixElo91.Tag = "1"
        Me.PrixElo91.Text = ""
        Me.PrixElo91.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo81
        '
        Me.PrixElo81.Location = New System.Drawing.Point(199, 203)
        Me.PrixElo81.Name = "PrixElo81"
        Me.PrixElo81.Size = New System.Drawing.Size(46, 20)
        Me.PrixElo81.TabIndex = 38
        Me.PrixElo81.Tag = "1"
        Me.PrixElo81.Text = ""
        Me.PrixElo81.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo71
        '
        Me.PrixElo71.Location = New System.Drawing.Point(199, 179)
        Me.PrixElo71.Name = "PrixElo71"
        Me.PrixElo71.Size = New System.Drawing.Size(46, 20)
        Me.PrixElo71.TabIndex = 33
        Me.PrixElo71.Tag = "1"
        Me.PrixElo71.Text = ""
        Me.PrixElo71.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo61
        '
        Me.PrixElo61.Location = New System.Drawing.Point(199, 155)
        Me.PrixElo61.Name = "PrixElo61"
        Me.PrixElo61.Size = New System.Drawing.Size(46, 20)
        Me.PrixElo61.TabIndex = 28
        Me.PrixElo61.Tag = "1"
        Me.PrixElo61.Text = ""
        Me.PrixElo61.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo51
        '
        Me.PrixElo51.Location = New System.Drawing.Point(199, 131)
        Me.PrixElo51.Name = "PrixElo51"
        Me.PrixElo51.Size = New System.Drawing.Size(46, 20)
        Me.PrixElo51.TabIndex = 23
        Me.PrixElo51.Tag = "1"
        Me.PrixElo51.Text = ""
        Me.PrixElo51.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo41
        '
        Me.PrixElo41.Location = New System.Drawing.Point(199, 107)
        Me.PrixElo41.Name = "PrixElo41"
        Me.PrixElo41.Size = New System.Drawing.Size(46, 20)
        Me.PrixElo41.TabIndex = 18
        Me.PrixElo41.Tag = "1"
        Me.PrixElo41.Text = ""
        Me.PrixElo41.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo31
        '
        Me.PrixElo31.Location = New System.Drawing.Point(199, 83)
        Me.PrixElo31.Name = "PrixElo31"
        Me.PrixElo31.Size = New System.Drawing.Size(46, 20)
        Me.PrixElo31.TabIndex = 13
        Me.PrixElo31.Tag = "1"
        Me.PrixElo31.Text = ""
        Me.PrixElo31.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo22
        '
        Me.PrixElo22.Location = New System.Drawing.Point(271, 59)
        Me.PrixElo22.Name = "PrixElo22"
        Me.PrixElo22.Size = New System.Drawing.Size(46, 20)
        Me.PrixElo22.TabIndex = 9
        Me.PrixElo22.Tag = "1"
        Me.PrixElo22.Text = ""
        Me.PrixElo22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo21
        '
        Me.PrixElo21.Location = New System.Drawing.Point(199, 59)
        Me.PrixElo21.Name = "PrixElo21"
        Me.PrixElo21.Size = New System.Drawing.Size(46, 20)
        Me.PrixElo21.TabIndex = 8
        Me.PrixElo21.Tag = "1"
        Me.PrixElo21.Text = ""
        Me.PrixElo21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrixElo12
        '
        Me.PrixElo12.Location = New System.Drawing.Point(271, 35)
        Me.PrixElo12.Name = "PrixElo12"
        Me.PrixElo12.Size = New System.Drawing.Size(46, 20)
        Me.PrixElo12.TabIndex = 4
        Me.PrixElo12.Tag = "1"
        Me.PrixElo12.Text = ""
        Me.PrixElo12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        'PrixElo11
        '
        Me.PrixElo11.Location = New System.Drawing.Point(199, 35)
        Me.PrixElo11.Name = "PrixElo11"
        Me.PrixElo11.Size = New System.Drawing.Size(46, 20)
        Me.PrixElo11.TabIndex = 3
        Me.PrixElo11.Tag = "1"
        Me.PrixElo11.Text = ""
        Me.PrixElo11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        'TabPrix
        '
        Me.TabPrix.Controls.Add(Me.PrixSpeciauxCumul)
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
        '
        'PrixSpeciauxCumul
        '
        Me.PrixSpeciauxCumul.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PrixSpeciauxCumul.Items.AddRange(New Object() {"Non Cumulables", "Cumulables"})
        Me.PrixSpeciauxCumul.Location = New System.Drawing.Point(288, 272)
        Me.PrixSpeciauxCumul.Name = "PrixSpeciauxCumul"
        Me.PrixSpeciauxCumul.Size = New System.Drawing.Size(104, 21)
        Me.PrixSpeciauxCumul.TabIndex = 2
        Me.PrixSpeciauxCumul.Tag = "1"
        Me.ToolTip.SetToolTip(Me.PrixSpeciauxCumul, "S'applique aux prix spéciaux uniquement")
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
        Me.GroupBox5.Controls.Add(Me.PrixClubChoisi)
        Me.GroupBox5.Controls.Add(Me.PrixClub3)
        Me.GroupBox5.Controls.Add(Me.Label67)
        Me.GroupBox5.Controls.Add(Me.PrixClub2)
        Me.GroupBox5.Controls.Add(Me.Label68)
        Me.GroupBox5.Controls.Add(Me.PrixClub1)
        Me.GroupBox5.Controls.Add(Me.Label69)
        Me.GroupBox5.Location = New System.Drawing.Point(188, 192)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(208, 72)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Prix par Club"
        '
        'PrixClubChoisi
        '
        Me.PrixClubChoisi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PrixClubChoisi.Location = New System.Drawing.Point(8, 18)
        Me.PrixClubChoisi.Name = "PrixClubChoisi"
        Me.PrixClubChoisi.Size = New System.Drawing.Size(192, 21)
        Me.PrixClubChoisi.TabIndex = 0
        Me.PrixClubChoisi.Tag = "1"
        '
        'PrixClub3
        '
        Me.PrixClub3.Location = New System.Drawing.Point(157, 44)
        Me.PrixClub3.Name = "PrixClub3"
        Me.PrixClub3.Size = New System.Drawing.Size(46, 20)
        Me.PrixClub3.TabIndex = 3
        Me.PrixClub3.Tag = "1"
        Me.PrixClub3.Text = ""
        Me.PrixClub3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label67
        '
        Me.Label67.Location = New System.Drawing.Point(139, 46)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(16, 16)
        Me.Label67.TabIndex = 29
    End Sub
End Class
