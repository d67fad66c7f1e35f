Partial Public Class TournoiCreer
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        ' 
        ' Label67
        ' 
        Label67.Text = "3."
        Label67.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' PrixClub2
        ' 
        PrixClub2.Location = New System.Drawing.Point(89, 44)
        PrixClub2.Name = "PrixClub2"
        PrixClub2.Size = New System.Drawing.Size(46, 20)
        PrixClub2.TabIndex = 2
        PrixClub2.Tag = "1"
        PrixClub2.Text = ""
        PrixClub2.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label68
        ' 
        Label68.Location = New System.Drawing.Point(71, 46)
        Label68.Name = "Label68"
        Label68.Size = New System.Drawing.Size(16, 16)
        Label68.TabIndex = 27
        Label68.Text = "2."
        Label68.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' PrixClub1
        ' 
        PrixClub1.Location = New System.Drawing.Point(22, 44)
        PrixClub1.Name = "PrixClub1"
        PrixClub1.Size = New System.Drawing.Size(46, 20)
        PrixClub1.TabIndex = 1
        PrixClub1.Tag = "1"
        PrixClub1.Text = ""
        PrixClub1.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label69
        ' 
        Label69.Location = New System.Drawing.Point(6, 46)
        Label69.Name = "Label69"
        Label69.Size = New System.Drawing.Size(15, 16)
        Label69.TabIndex = 25
        Label69.Text = "1."
        Label69.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' GroupBox4
        ' 
        GroupBox4.Controls.Add(PrixLigueChoisie)
        GroupBox4.Controls.Add(PrixLigue3)
        GroupBox4.Controls.Add(Label64)
        GroupBox4.Controls.Add(PrixLigue2)
        GroupBox4.Controls.Add(Label65)
        GroupBox4.Controls.Add(PrixLigue1)
        GroupBox4.Controls.Add(Label66)
        GroupBox4.Location = New System.Drawing.Point(188, 112)
        GroupBox4.Name = "GroupBox4"
        GroupBox4.Size = New System.Drawing.Size(208, 72)
        GroupBox4.TabIndex = 3
        GroupBox4.TabStop = False
        GroupBox4.Text = "Prix par Ligue"
        ' 
        ' PrixLigueChoisie
        ' 
        PrixLigueChoisie.DropDownStyle = ComboBoxStyle.DropDownList
        PrixLigueChoisie.Location = New System.Drawing.Point(8, 18)
        PrixLigueChoisie.Name = "PrixLigueChoisie"
        PrixLigueChoisie.Size = New System.Drawing.Size(64, 21)
        PrixLigueChoisie.TabIndex = 0
        PrixLigueChoisie.Tag = "1"
        ' 
        ' PrixLigue3
        ' 
        PrixLigue3.Location = New System.Drawing.Point(157, 44)
        PrixLigue3.Name = "PrixLigue3"
        PrixLigue3.Size = New System.Drawing.Size(46, 20)
        PrixLigue3.TabIndex = 3
        PrixLigue3.Tag = "1"
        PrixLigue3.Text = ""
        PrixLigue3.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label64
        ' 
        Label64.Location = New System.Drawing.Point(139, 46)
        Label64.Name = "Label64"
        Label64.Size = New System.Drawing.Size(16, 16)
        Label64.TabIndex = 22
        Label64.Text = "3."
        Label64.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' PrixLigue2
        ' 
        PrixLigue2.Location = New System.Drawing.Point(89, 44)
        PrixLigue2.Name = "PrixLigue2"
        PrixLigue2.Size = New System.Drawing.Size(46, 20)
        PrixLigue2.TabIndex = 2
        PrixLigue2.Tag = "1"
        PrixLigue2.Text = ""
        PrixLigue2.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label65
        ' 
        Label65.Location = New System.Drawing.Point(71, 46)
        Label65.Name = "Label65"
        Label65.Size = New System.Drawing.Size(16, 16)
        Label65.TabIndex = 20
        Label65.Text = "2."
        Label65.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' PrixLigue1
        ' 
        PrixLigue1.Location = New System.Drawing.Point(22, 44)
        PrixLigue1.Name = "PrixLigue1"
        PrixLigue1.Size = New System.Drawing.Size(46, 20)
        PrixLigue1.TabIndex = 1
        PrixLigue1.Tag = "1"
        PrixLigue1.Text = ""
        PrixLigue1.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label66
        ' 
        Label66.Location = New System.Drawing.Point(6, 46)
        Label66.Name = "Label66"
        Label66.Size = New System.Drawing.Size(15, 16)
        Label66.TabIndex = 18
        Label66.Text = "1."
        Label66.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' GroupBox3
        ' 
        GroupBox3.Controls.Add(PrixFrancais3)
        GroupBox3.Controls.Add(Label60)
        GroupBox3.Controls.Add(PrixFrancais2)
        GroupBox3.Controls.Add(Label61)
        GroupBox3.Controls.Add(PrixFrancais1)
        GroupBox3.Controls.Add(Label62)
        GroupBox3.Location = New System.Drawing.Point(188, 58)
        GroupBox3.Name = "GroupBox3"
        GroupBox3.Size = New System.Drawing.Size(208, 48)
        GroupBox3.TabIndex = 2
        GroupBox3.TabStop = False
        GroupBox3.Text = "Prix Français"
        ' 
        ' PrixFrancais3
        ' 
        PrixFrancais3.Location = New System.Drawing.Point(157, 19)
        PrixFrancais3.Name = "PrixFrancais3"
        PrixFrancais3.Size = New System.Drawing.Size(46, 20)
        PrixFrancais3.TabIndex = 2
        PrixFrancais3.Tag = "1"
        PrixFrancais3.Text = ""
        PrixFrancais3.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label60
        ' 
        Label60.Location = New System.Drawing.Point(139, 21)
        Label60.Name = "Label60"
        Label60.Size = New System.Drawing.Size(16, 16)
        Label60.TabIndex = 16
        Label60.Text = "3."
        Label60.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' PrixFrancais2
        ' 
        PrixFrancais2.Location = New System.Drawing.Point(89, 19)
        PrixFrancais2.Name = "PrixFrancais2"
        PrixFrancais2.Size = New System.Drawing.Size(46, 20)
        PrixFrancais2.TabIndex = 1
        PrixFrancais2.Tag = "1"
        PrixFrancais2.Text = ""
        PrixFrancais2.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label61
        ' 
        Label61.Location = New System.Drawing.Point(71, 21)
        Label61.Name = "Label61"
        Label61.Size = New System.Drawing.Size(16, 16)
        Label61.TabIndex = 14
        Label61.Text = "2."
        Label61.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' PrixFrancais1
        ' 
        PrixFrancais1.Location = New System.Drawing.Point(22, 19)
        PrixFrancais1.Name = "PrixFrancais1"
        PrixFrancais1.Size = New System.Drawing.Size(46, 20)
        PrixFrancais1.TabIndex = 0
        PrixFrancais1.Tag = "1"
        PrixFrancais1.Text = ""
        PrixFrancais1.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label62
        ' 
        Label62.Location = New System.Drawing.Point(6, 21)
        Label62.Name = "Label62"
        Label62.Size = New System.Drawing.Size(15, 16)
        Label62.TabIndex = 12
        Label62.Text = "1."
        Label62.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' GroupBox2
        ' 
        GroupBox2.Controls.Add(PrixFeminin3)
        GroupBox2.Controls.Add(Label59)
        GroupBox2.Controls.Add(PrixFeminin2)
        GroupBox2.Controls.Add(Label58)
        GroupBox2.Controls.Add(PrixFeminin1)
        GroupBox2.Controls.Add(Label57)
        GroupBox2.Location = New System.Drawing.Point(188, 8)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Size = New System.Drawing.Size(208, 44)
        GroupBox2.TabIndex = 1
        GroupBox2.TabStop = False
        GroupBox2.Text = "Prix Féminin"
        ' 
        ' PrixFeminin3
        ' 
        PrixFeminin3.Location = New System.Drawing.Point(156, 17)
        PrixFeminin3.Name = "PrixFeminin3"
        PrixFeminin3.Size = New System.Drawing.Size(46, 20)
        PrixFeminin3.TabIndex = 2
        PrixFeminin3.Tag = "1"
        PrixFeminin3.Text = ""
        PrixFeminin3.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label59
        ' 
        Label59.Location = New System.Drawing.Point(138, 19)
        Label59.Name = "Label59"
        Label59.Size = New System.Drawing.Size(16, 16)
        Label59.TabIndex = 10
        Label59.Text = "3."
        Label59.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' PrixFeminin2
        ' 
        PrixFeminin2.Location = New System.Drawing.Point(88, 17)
        PrixFeminin2.Name = "PrixFeminin2"
        PrixFeminin2.Size = New System.Drawing.Size(46, 20)
        PrixFeminin2.TabIndex = 1
        PrixFeminin2.Tag = "1"
        PrixFeminin2.Text = ""
        PrixFeminin2.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label58
        ' 
        Label58.Location = New System.Drawing.Point(70, 19)
        Label58.Name = "Label58"
        Label58.Size = New System.Drawing.Size(16, 16)
        Label58.TabIndex = 8
        Label58.Text = "2."
        Label58.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' PrixFeminin1
        ' 
        PrixFeminin1.Location = New System.Drawing.Point(21, 17)
        PrixFeminin1.Name = "PrixFeminin1"
        PrixFeminin1.Size = New System.Drawing.Size(46, 20)
        PrixFeminin1.TabIndex = 0
        PrixFeminin1.Tag = "1"
        PrixFeminin1.Text = ""
        PrixFeminin1.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label57
        ' 
        Label57.Location = New System.Drawing.Point(5, 19)
        Label57.Name = "Label57"
        Label57.Size = New System.Drawing.Size(15, 16)
        Label57.TabIndex = 6
        Label57.Text = "1."
        Label57.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' GroupBox1
        ' 
        GroupBox1.Controls.Add(Prix20)
        GroupBox1.Controls.Add(Prix19)
        GroupBox1.Controls.Add(Prix18)
        GroupBox1.Controls.Add(Prix17)
        GroupBox1.Controls.Add(Prix16)
        GroupBox1.Controls.Add(Prix15)
        GroupBox1.Controls.Add(Prix14)
        GroupBox1.Controls.Add(Prix13)
        GroupBox1.Controls.Add(Prix10)
        GroupBox1.Controls.Add(Prix9)
        GroupBox1.Controls.Add(Prix8)
        GroupBox1.Controls.Add(Prix7)
        GroupBox1.Controls.Add(Prix6)
        GroupBox1.Controls.Add(Prix5)
        GroupBox1.Controls.Add(Prix4)
        GroupBox1.Controls.Add(Prix3)
        GroupBox1.Controls.Add(Prix12)
        GroupBox1.Controls.Add(Prix2)
        GroupBox1.Controls.Add(Prix11)
        GroupBox1.Controls.Add(Label47)
        GroupBox1.Controls.Add(Label48)
        GroupBox1.Controls.Add(Label49)
        GroupBox1.Controls.Add(Label50)
        GroupBox1.Controls.Add(Label51)
        GroupBox1.Controls.Add(Label52)
        GroupBox1.Controls.Add(Label53)
        GroupBox1.Controls.Add(Label54)
        GroupBox1.Controls.Add(Label55)
        GroupBox1.Controls.Add(Label56)
        GroupBox1.Controls.Add(PrixAttribution)
        GroupBox1.Controls.Add(Label46)
        GroupBox1.Controls.Add(Label45)
        GroupBox1.Controls.Add(Label44)
        GroupBox1.Controls.Add(Label43)
        GroupBox1.Controls.Add(Label42)
        GroupBox1.Controls.Add(Label41)
        GroupBox1.Controls.Add(Label40)
        GroupBox1.Controls.Add(Label39)
        GroupBox1.Controls.Add(Label38)
        GroupBox1.Controls.Add(Label37)
        GroupBox1.Controls.Add(Prix1)
        GroupBox1.Controls.Add(Label36)
        GroupBox1.Location = New System.Drawing.Point(8, 8)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New System.Drawing.Size(176, 288)
        GroupBox1.TabIndex = 0
        GroupBox1.TabStop = False
        GroupBox1.Text = "Prix Généraux"
        ' 
        ' Prix20
        ' 
        Prix20.Location = New System.Drawing.Point(120, 234)
        Prix20.Name = "Prix20"
        Prix20.Size = New System.Drawing.Size(46, 20)
        Prix20.TabIndex = 19
        Prix20.Tag = "1"
        Prix20.Text = ""
        Prix20.TextAlign = HorizontalAlignment.Right
        ' 
        ' Prix19
        ' 
        Prix19.Location = New System.Drawing.Point(120, 210)
        Prix19.Name = "Prix19"
        Prix19.Size = New System.Drawing.Size(46, 20)
        Prix19.TabIndex = 18
        Prix19.Tag = "1"
        Prix19.Text = ""
        Prix19.TextAlign = HorizontalAlignment.Right
        ' 
        ' Prix18
        ' 
        Prix18.Location = New System.Drawing.Point(120, 186)
        Prix18.Name = "Prix18"
        Prix18.Size = New System.Drawing.Size(46, 20)
        Prix18.TabIndex = 17
        Prix18.Tag = "1"
        Prix18.Text = ""
        Prix18.TextAlign = HorizontalAlignment.Right
        ' 
        ' Prix17
        ' 
        Prix17.Location = New System.Drawing.Point(120, 162)
        Prix17.Name = "Prix17"
        Prix17.Size = New System.Drawing.Size(46, 20)
        Prix17.TabIndex = 16
        Prix17.Tag = "1"
        Prix17.Text = ""
        Prix17.TextAlign = HorizontalAlignment.Right
        ' 
        ' Prix16
        ' 
        Prix16.Location = New System.Drawing.Point(120, 138)
        Prix16.Name = "Prix16"
        Prix16.Size = New System.Drawing.Size(46, 20)
        Prix16.TabIndex = 15
        Prix16.Tag = "1"
        Prix16.Text = ""
        Prix16.TextAlign = HorizontalAlignment.Right
        ' 
        ' Prix15
        ' 
        Prix15.Location = New System.Drawing.Point(120, 114)
        Prix15.Name = "Prix15"
        Prix15.Size = New System.Drawing.Size(46, 20)
        Prix15.TabIndex = 14
        Prix15.Tag = "1"
        Prix15.Text = ""
        Prix15.TextAlign = HorizontalAlignment.Right
        ' 
        ' Prix14
        ' 
        Prix14.Location = New System.Drawing.Point(120, 90)
        Prix14.Name = "Prix14"
        Prix14.Size = New System.Drawing.Size(46, 20)
        Prix14.TabIndex = 13
        Prix14.Tag = "1"
        Prix14.Text = ""
        Prix14.TextAlign = HorizontalAlignment.Right
        ' 
        ' Prix13
        ' 
        Prix13.Location = New System.Drawing.Point(120, 66)
        Prix13.Name = "Prix13"
        Prix13.Size = New System.Drawing.Size(46, 20)
        Prix13.TabIndex = 12
        Prix13.Tag = "1"
        Prix13.Text = ""
        Prix13.TextAlign = HorizontalAlignment.Right
        ' 
        ' Prix10
        ' 
        Prix10.Location = New System.Drawing.Point(40, 234)
        Prix10.Name = "Prix10"
        Prix10.Size = New System.Drawing.Size(46, 20)
        Prix10.TabIndex = 9
        Prix10.Tag = "1"
        Prix10.Text = ""
        Prix10.TextAlign = HorizontalAlignment.Right
        ' 
        ' Prix9
        ' 
        Prix9.Location = New System.Drawing.Point(40, 210)
        Prix9.Name = "Prix9"
        Prix9.Size = New System.Drawing.Size(46, 20)
        Prix9.TabIndex = 8
        Prix9.Tag = "1"
        Prix9.Text = ""
        Prix9.TextAlign = HorizontalAlignment.Right
        ' 
        ' Prix8
        ' 
        Prix8.Location = New System.Drawing.Point(40, 186)
        Prix8.Name = "Prix8"
        Prix8.Size = New System.Drawing.Size(46, 20)
        Prix8.TabIndex = 7
        Prix8.Tag = "1"
        Prix8.Text = ""
        Prix8.TextAlign = HorizontalAlignment.Right
        ' 
        ' Prix7
        ' 
        Prix7.Location = New System.Drawing.Point(40, 162)
        Prix7.Name = "Prix7"
        Prix7.Size = New System.Drawing.Size(46, 20)
        Prix7.TabIndex = 6
        Prix7.Tag = "1"
        Prix7.Text = ""
        Prix7.TextAlign = HorizontalAlignment.Right
        ' 
        ' Prix6
        ' 
        Prix6.Location = New System.Drawing.Point(40, 138)
        Prix6.Name = "Prix6"
        Prix6.Size = New System.Drawing.Size(46, 20)
        Prix6.TabIndex = 5
        Prix6.Tag = "1"
        Prix6.Text = ""
        Prix6.TextAlign = HorizontalAlignment.Right
        ' 
        ' Prix5
        ' 
        Prix5.Location = New System.Drawing.Point(40, 114)
        Prix5.Name = "Prix5"
        Prix5.Size = New System.Drawing.Size(46, 20)
        Prix5.TabIndex = 4
        Prix5.Tag = "1"
        Prix5.Text = ""
        Prix5.TextAlign = HorizontalAlignment.Right
        ' 
        ' Prix4
        ' 
        Prix4.Location = New System.Drawing.Point(40, 90)
        Prix4.Name = "Prix4"
        Prix4.Size = New System.Drawing.Size(46, 20)
        Prix4.TabIndex = 3
        Prix4.Tag = "1"
        Prix4.Text = ""
        Prix4.TextAlign = HorizontalAlignment.Right
        ' 
        ' Prix3
        ' 
        Prix3.Location = New System.Drawing.Point(40, 66)
        Prix3.Name = "Prix3"
        Prix3.Size = New System.Drawing.Size(46, 20)
        Prix3.TabIndex = 2
        Prix3.Tag = "1"
        Prix3.Text = ""
        Prix3.TextAlign = HorizontalAlignment.Right
        ' 
        ' Prix12
        ' 
        Prix12.Location = New System.Drawing.Point(120, 42)
        Prix12.Name = "Prix12"
        Prix12.Size = New System.Drawing.Size(46, 20)
        Prix12.TabIndex = 11
        Prix12.Tag = "1"
        Prix12.Text = ""
        Prix12.TextAlign = HorizontalAlignment.Right
        ' 
        ' Prix2
        ' 
        Prix2.Location = New System.Drawing.Point(40, 42)
        Prix2.Name = "Prix2"
        Prix2.Size = New System.Drawing.Size(46, 20)
        Prix2.TabIndex = 1
        Prix2.Tag = "1"
        Prix2.Text = ""
        Prix2.TextAlign = HorizontalAlignment.Right
        ' 
        ' Prix11
        ' 
        Prix11.Location = New System.Drawing.Point(120, 18)
        Prix11.Name = "Prix11"
        Prix11.Size = New System.Drawing.Size(46, 20)
        Prix11.TabIndex = 10
        Prix11.Tag = "1"
        Prix11.Text = ""
        Prix11.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label47
        ' 
        Label47.Location = New System.Drawing.Point(91, 236)
        Label47.Name = "Label47"
        Label47.Size = New System.Drawing.Size(24, 16)
        Label47.TabIndex = 31
        Label47.Text = "20."
        Label47.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label48
        ' 
        Label48.Location = New System.Drawing.Point(91, 212)
        Label48.Name = "Label48"
        Label48.Size = New System.Drawing.Size(24, 16)
        Label48.TabIndex = 30
        Label48.Text = "19."
        Label48.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label49
        ' 
        Label49.Location = New System.Drawing.Point(91, 188)
        Label49.Name = "Label49"
        Label49.Size = New System.Drawing.Size(24, 16)
        Label49.TabIndex = 29
        Label49.Text = "18."
        Label49.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label50
        ' 
        Label50.Location = New System.Drawing.Point(91, 164)
        Label50.Name = "Label50"
        Label50.Size = New System.Drawing.Size(24, 16)
        Label50.TabIndex = 28
        Label50.Text = "17."
        Label50.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label51
        ' 
        Label51.Location = New System.Drawing.Point(91, 140)
        Label51.Name = "Label51"
        Label51.Size = New System.Drawing.Size(24, 16)
        Label51.TabIndex = 27
        Label51.Text = "16."
        Label51.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label52
        ' 
        Label52.Location = New System.Drawing.Point(91, 116)
        Label52.Name = "Label52"
        Label52.Size = New System.Drawing.Size(24, 16)
        Label52.TabIndex = 26
        Label52.Text = "15."
        Label52.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label53
        ' 
        Label53.Location = New System.Drawing.Point(91, 92)
        Label53.Name = "Label53"
        Label53.Size = New System.Drawing.Size(24, 16)
        Label53.TabIndex = 25
        Label53.Text = "14."
        Label53.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label54
        ' 
        Label54.Location = New System.Drawing.Point(91, 68)
        Label54.Name = "Label54"
        Label54.Size = New System.Drawing.Size(24, 16)
        Label54.TabIndex = 24
        Label54.Text = "13."
        Label54.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label55
        ' 
        Label55.Location = New System.Drawing.Point(91, 44)
        Label55.Name = "Label55"
        Label55.Size = New System.Drawing.Size(24, 16)
        Label55.TabIndex = 23
        Label55.Text = "12."
        Label55.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label56
        ' 
        Label56.Location = New System.Drawing.Point(91, 20)
        Label56.Name = "Label56"
        Label56.Size = New System.Drawing.Size(24, 16)
        Label56.TabIndex = 22
        Label56.Text = "11."
        Label56.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' PrixAttribution
        ' 
        PrixAttribution.DropDownStyle = ComboBoxStyle.DropDownList
        PrixAttribution.Items.AddRange(New Object() {"Partagé", "Système Hort", "A la Place"})
        PrixAttribution.Location = New System.Drawing.Point(80, 260)
        PrixAttribution.Name = "PrixAttribution"
        PrixAttribution.Size = New System.Drawing.Size(88, 21)
        PrixAttribution.TabIndex = 21
        PrixAttribution.Tag = "1"
        ToolTip.SetToolTip(PrixAttribution, "S'applique aux prix généraux seulement")
        ' 
        ' Label46
        ' 
        Label46.Location = New System.Drawing.Point(8, 262)
        Label46.Name = "Label46"
        Label46.Size = New System.Drawing.Size(72, 16)
        Label46.TabIndex = 15
        Label46.Text = "Attribution :"
        Label46.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label45
        ' 
        Label45.Location = New System.Drawing.Point(8, 236)
        Label45.Name = "Label45"
        Label45.Size = New System.Drawing.Size(24, 16)
        Label45.TabIndex = 14
        Label45.Text = "10."
        Label45.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label44
        ' 
        Label44.Location = New System.Drawing.Point(8, 212)
        Label44.Name = "Label44"
        Label44.Size = New System.Drawing.Size(24, 16)
        Label44.TabIndex = 13
        Label44.Text = "9."
        Label44.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label43
        ' 
        Label43.Location = New System.Drawing.Point(8, 188)
        Label43.Name = "Label43"
        Label43.Size = New System.Drawing.Size(24, 16)
        Label43.TabIndex = 12
        Label43.Text = "8."
        Label43.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label42
        ' 
        Label42.Location = New System.Drawing.Point(8, 164)
        Label42.Name = "Label42"
        Label42.Size = New System.Drawing.Size(24, 16)
        Label42.TabIndex = 11
        Label42.Text = "7."
        Label42.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label41
        ' 
        Label41.Location = New System.Drawing.Point(8, 140)
        Label41.Name = "Label41"
        Label41.Size = New System.Drawing.Size(24, 16)
        Label41.TabIndex = 10
        Label41.Text = "6."
        Label41.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label40
        ' 
        Label40.Location = New System.Drawing.Point(8, 116)
        Label40.Name = "Label40"
        Label40.Size = New System.Drawing.Size(24, 16)
        Label40.TabIndex = 9
        Label40.Text = "5."
        Label40.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label39
        ' 
        Label39.Location = New System.Drawing.Point(8, 92)
        Label39.Name = "Label39"
        Label39.Size = New System.Drawing.Size(24, 16)
        Label39.TabIndex = 8
        Label39.Text = "4."
        Label39.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label38
        ' 
        Label38.Location = New System.Drawing.Point(8, 68)
        Label38.Name = "Label38"
        Label38.Size = New System.Drawing.Size(24, 16)
        Label38.TabIndex = 7
        Label38.Text = "3."
        Label38.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label37
        ' 
        Label37.Location = New System.Drawing.Point(8, 44)
        Label37.Name = "Label37"
        Label37.Size = New System.Drawing.Size(24, 16)
        Label37.TabIndex = 6
        Label37.Text = "2."
        Label37.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Prix1
        ' 
        Prix1.Location = New System.Drawing.Point(40, 18)
        Prix1.Name = "Prix1"
        Prix1.Size = New System.Drawing.Size(46, 20)
        Prix1.TabIndex = 0
        Prix1.Tag = "1"
        Prix1.Text = ""
        Prix1.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label36
        ' 
        Label36.Location = New System.Drawing.Point(8, 20)
        Label36.Name = "Label36"
        Label36.Size = New System.Drawing.Size(24, 16)
        Label36.TabIndex = 4
        Label36.Text = "1."
        Label36.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' TabHoraires
        ' 
        TabHoraires.Controls.Add(GroupBox12)
        TabHoraires.Location = New System.Drawing.Point(4, 22)
        TabHoraires.Name = "TabHoraires"
        TabHoraires.Size = New System.Drawing.Size(400, 302)
        TabHoraires.TabIndex = 1
        TabHoraires.Text = "Horaires"
        ' 
        ' GroupBox12
        ' 
        GroupBox12.Controls.Add(DateRd24)
        GroupBox12.Controls.Add(DateRd23)
        GroupBox12.Controls.Add(DateRd22)
        GroupBox12.Controls.Add(DateRd12)
        GroupBox12.Controls.Add(DateRd11)
        GroupBox12.Controls.Add(DateRd10)
        GroupBox12.Controls.Add(Label73)
        GroupBox12.Controls.Add(Label72)
        GroupBox12.Controls.Add(Label71)
        GroupBox12.Controls.Add(Label70)
        GroupBox12.Controls.Add(Label35)
        GroupBox12.Controls.Add(Label34)
        GroupBox12.Controls.Add(DateRd21)
        GroupBox12.Controls.Add(Label32)
        GroupBox12.Controls.Add(DateRd9)
        GroupBox12.Controls.Add(Label33)
        GroupBox12.Controls.Add(DateRd20)
        GroupBox12.Controls.Add(Label30)
        GroupBox12.Controls.Add(DateRd8)
        GroupBox12.Controls.Add(Label31)
        GroupBox12.Controls.Add(DateRd19)
        GroupBox12.Controls.Add(Label28)
        GroupBox12.Controls.Add(DateRd7)
        GroupBox12.Controls.Add(Label29)
        GroupBox12.Controls.Add(DateRd18)
        GroupBox12.Controls.Add(Label26)
        GroupBox12.Controls.Add(DateRd6)
        GroupBox12.Controls.Add(Label27)
        GroupBox12.Controls.Add(DateRd17)
        GroupBox12.Controls.Add(Label24)
        GroupBox12.Controls.Add(DateRd5)
        GroupBox12.Controls.Add(Label25)
        GroupBox12.Controls.Add(DateRd16)
        GroupBox12.Controls.Add(Label22)
        GroupBox12.Controls.Add(DateRd4)
        GroupBox12.Controls.Add(Label23)
        GroupBox12.Controls.Add(DateRd15)
        GroupBox12.Controls.Add(Label20)
        GroupBox12.Controls.Add(DateRd3)
        GroupBox12.Controls.Add(Label21)
        GroupBox12.Controls.Add(DateRd14)
        GroupBox12.Controls.Add(Label18)
        GroupBox12.Controls.Add(DateRd2)
        GroupBox12.Controls.Add(Label19)
        GroupBox12.Controls.Add(DateRd13)
        GroupBox12.Controls.Add(Label17)
        GroupBox12.Controls.Add(DateRd1)
        GroupBox12.Controls.Add(Label16)
        GroupBox12.Location = New System.Drawing.Point(8, 8)
        GroupBox12.Name = "GroupBox12"
        GroupBox12.Size = New System.Drawing.Size(384, 288)
        GroupBox12.TabIndex = 0
        GroupBox12.TabStop = False
        GroupBox12.Text = "Horaires des rondes"
        ' 
        ' DateRd24
        ' 
        DateRd24.Location = New System.Drawing.Point(264, 262)
        DateRd24.Name = "DateRd24"
        DateRd24.Size = New System.Drawing.Size(104, 20)
        DateRd24.TabIndex = 23
        DateRd24.Tag = "1"
        DateRd24.Text = ""
        DateRd24.TextAlign = HorizontalAlignment.Right
        ' 
        ' DateRd23
        ' 
        DateRd23.Location = New System.Drawing.Point(264, 240)
        DateRd23.Name = "DateRd23"
        DateRd23.Size = New System.Drawing.Size(104, 20)
        DateRd23.TabIndex = 22
        DateRd23.Tag = "1"
        DateRd23.Text = ""
        DateRd23.TextAlign = HorizontalAlignment.Right
        ' 
        ' DateRd22
        ' 
        DateRd22.Location = New System.Drawing.Point(264, 218)
        DateRd22.Name = "DateRd22"
        DateRd22.Size = New System.Drawing.Size(104, 20)
        DateRd22.TabIndex = 21
        DateRd22.Tag = "1"
        DateRd22.Text = ""
        DateRd22.TextAlign = HorizontalAlignment.Right
        ' 
        ' DateRd12
        ' 
        DateRd12.Location = New System.Drawing.Point(84, 262)
        DateRd12.Name = "DateRd12"
        DateRd12.Size = New System.Drawing.Size(104, 20)
        DateRd12.TabIndex = 11
        DateRd12.Tag = "1"
        DateRd12.Text = ""
        DateRd12.TextAlign = HorizontalAlignment.Right
        ' 
        ' DateRd11
        ' 
        DateRd11.Location = New System.Drawing.Point(84, 240)
        DateRd11.Name = "DateRd11"
        DateRd11.Size = New System.Drawing.Size(104, 20)
        DateRd11.TabIndex = 10
        DateRd11.Tag = "1"
        DateRd11.Text = ""
        DateRd11.TextAlign = HorizontalAlignment.Right
        ' 
        ' DateRd10
        ' 
        DateRd10.Location = New System.Drawing.Point(84, 218)
        DateRd10.Name = "DateRd10"
        DateRd10.Size = New System.Drawing.Size(104, 20)
        DateRd10.TabIndex = 9
        DateRd10.Tag = "1"
        DateRd10.Text = ""
        DateRd10.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label73
        ' 
        Label73.Location = New System.Drawing.Point(196, 264)
        Label73.Name = "Label73"
        Label73.Size = New System.Drawing.Size(64, 16)
        Label73.TabIndex = 43
        Label73.Text = "Ronde 24 :"
        Label73.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label72
        ' 
        Label72.Location = New System.Drawing.Point(196, 242)
        Label72.Name = "Label72"
        Label72.Size = New System.Drawing.Size(64, 16)
        Label72.TabIndex = 42
        Label72.Text = "Ronde 23 :"
        Label72.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label71
        ' 
        Label71.Location = New System.Drawing.Point(196, 220)
        Label71.Name = "Label71"
        Label71.Size = New System.Drawing.Size(64, 16)
        Label71.TabIndex = 41
        Label71.Text = "Ronde 22 :"
        Label71.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label70
        ' 
        Label70.Location = New System.Drawing.Point(16, 264)
        Label70.Name = "Label70"
        Label70.Size = New System.Drawing.Size(64, 16)
        Label70.TabIndex = 40
        Label70.Text = "Ronde 12 :"
        Label70.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label35
        ' 
        Label35.Location = New System.Drawing.Point(16, 242)
        Label35.Name = "Label35"
        Label35.Size = New System.Drawing.Size(64, 16)
        Label35.TabIndex = 39
        Label35.Text = "Ronde 11 :"
        Label35.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Label34
        ' 
        Label34.Location = New System.Drawing.Point(16, 220)
        Label34.Name = "Label34"
        Label34.Size = New System.Drawing.Size(64, 16)
        Label34.TabIndex = 38
        Label34.Text = "Ronde 10 :"
        Label34.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' DateRd21
        ' 
        DateRd21.Location = New System.Drawing.Point(264, 194)
        DateRd21.Name = "DateRd21"
        DateRd21.Size = New System.Drawing.Size(104, 20)
        DateRd21.TabIndex = 20
        DateRd21.Tag = "1"
        DateRd21.Text = ""
    End Sub

End Class
