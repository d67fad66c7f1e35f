Partial Public Class ZFormPairing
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
    Friend WithEvents ZonePairings As System.Windows.Forms.Panel
    Friend WithEvents CmdAnnuler As System.Windows.Forms.Button
    Friend WithEvents TimerRefresh As System.Windows.Forms.Timer
    Friend WithEvents ListAffType As System.Windows.Forms.ImageList
    Friend WithEvents Message As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CmdNextEssai As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CmdTerminer As System.Windows.Forms.Button
    Friend WithEvents CmdNextLevelReussi As System.Windows.Forms.Button
    Friend WithEvents CmdNextEssaiReussi As System.Windows.Forms.Button
    Friend WithEvents CmdNextLevel As System.Windows.Forms.Button
    Friend WithEvents CmdNextGroupe As System.Windows.Forms.Button
    Friend WithEvents CmdNextGroupeReussi As System.Windows.Forms.Button
    Friend WithEvents InfoB5 As System.Windows.Forms.TextBox
    Friend WithEvents InfoB6 As System.Windows.Forms.TextBox
    Friend WithEvents InfoLevel As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents InfoxBl As System.Windows.Forms.NumericUpDown
    Friend WithEvents Infop As System.Windows.Forms.NumericUpDown
    Friend WithEvents InfoxNrProv As System.Windows.Forms.NumericUpDown
    Friend WithEvents InfoxNr As System.Windows.Forms.NumericUpDown
    Friend WithEvents InfoProtection As System.Windows.Forms.TextBox
    Friend WithEvents InfoTripler As System.Windows.Forms.TextBox
    Friend WithEvents InfoMoteur As System.Windows.Forms.TextBox
    Friend WithEvents InfoPrefFaibles As System.Windows.Forms.TextBox
    Friend WithEvents InfoNrFaible As System.Windows.Forms.NumericUpDown
    Friend WithEvents InfoBlFaible As System.Windows.Forms.NumericUpDown
    Friend WithEvents InfoxBlProv As System.Windows.Forms.NumericUpDown
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Private WithEvents LabelInfoBlFaible As System.Windows.Forms.Label
    Private WithEvents LabelInfoNrFaible As System.Windows.Forms.Label
    Private WithEvents LabelInfoxNrProv As System.Windows.Forms.Label
    Private WithEvents LabelInfoxBlProv As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ZFormPairing))
        Me.ZonePairings = New System.Windows.Forms.Panel
        Me.CmdAnnuler = New System.Windows.Forms.Button
        Me.CmdNextLevelReussi = New System.Windows.Forms.Button
        Me.TimerRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.ListAffType = New System.Windows.Forms.ImageList(Me.components)
        Me.Message = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.LabelInfoxBlProv = New System.Windows.Forms.Label
        Me.CmdNextEssai = New System.Windows.Forms.Button
        Me.CmdNextEssaiReussi = New System.Windows.Forms.Button
        Me.CmdNextLevel = New System.Windows.Forms.Button
        Me.CmdNextGroupe = New System.Windows.Forms.Button
        Me.CmdNextGroupeReussi = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.InfoB5 = New System.Windows.Forms.TextBox
        Me.InfoB6 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.CmdTerminer = New System.Windows.Forms.Button
        Me.InfoLevel = New System.Windows.Forms.NumericUpDown
        Me.InfoxBl = New System.Windows.Forms.NumericUpDown
        Me.InfoxBlProv = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.Infop = New System.Windows.Forms.NumericUpDown
        Me.InfoxNrProv = New System.Windows.Forms.NumericUpDown
        Me.LabelInfoxNrProv = New System.Windows.Forms.Label
        Me.InfoxNr = New System.Windows.Forms.NumericUpDown
        Me.Label8 = New System.Windows.Forms.Label
        Me.InfoProtection = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.InfoTripler = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.InfoMoteur = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.InfoPrefFaibles = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.InfoNrFaible = New System.Windows.Forms.NumericUpDown
        Me.LabelInfoNrFaible = New System.Windows.Forms.Label
        Me.InfoBlFaible = New System.Windows.Forms.NumericUpDown
        Me.LabelInfoBlFaible = New System.Windows.Forms.Label
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.InfoLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InfoxBl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InfoxBlProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Infop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InfoxNrProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InfoxNr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InfoNrFaible, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InfoBlFaible, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ZonePairings
        '
        Me.ZonePairings.Location = New System.Drawing.Point(8, 128)
        Me.ZonePairings.Name = "ZonePairings"
        Me.ZonePairings.Size = New System.Drawing.Size(424, 368)
        Me.ZonePairings.TabIndex = 0
        '
        'CmdAnnuler
        '
        Me.CmdAnnuler.Location = New System.Drawing.Point(374, 8)
        Me.CmdAnnuler.Name = "CmdAnnuler"
        Me.CmdAnnuler.Size = New System.Drawing.Size(58, 24)
        Me.CmdAnnuler.TabIndex = 1
        Me.CmdAnnuler.Text = "&Annuler"
        '
        'CmdNextLevelReussi
        '
        Me.CmdNextLevelReussi.Location = New System.Drawing.Point(156, 8)
        Me.CmdNextLevelReussi.Name = "CmdNextLevelReussi"
        Me.CmdNextLevelReussi.Size = New System.Drawing.Size(52, 24)
        Me.CmdNextLevelReussi.TabIndex = 3
        Me.CmdNextLevelReussi.Text = "Ré&ussi"
        '
        'TimerRefresh
        '
        '
        'ListAffType
        '
        Me.ListAffType.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ListAffType.ImageSize = New System.Drawing.Size(16, 16)
        Me.ListAffType.ImageStream = CType(resources.GetObject("ListAffType.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ListAffType.TransparentColor = System.Drawing.Color.Transparent
        '
        'Message
        '
        Me.Message.BackColor = System.Drawing.SystemColors.HighlightText
        Me.Message.Location = New System.Drawing.Point(8, 40)
        Me.Message.Name = "Message"
        Me.Message.ReadOnly = True
        Me.Message.Size = New System.Drawing.Size(424, 20)
        Me.Message.TabIndex = 6
        Me.Message.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 74)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 16)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Niveau :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(192, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 16)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "x Bl :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelInfoxBlProv
        '
        Me.LabelInfoxBlProv.Location = New System.Drawing.Point(19, 504)
        Me.LabelInfoxBlProv.Name = "LabelInfoxBlProv"
        Me.LabelInfoxBlProv.Size = New System.Drawing.Size(48, 16)
        Me.LabelInfoxBlProv.TabIndex = 9
        Me.LabelInfoxBlProv.Text = "x blanc :"
        Me.LabelInfoxBlProv.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmdNextEssai
        '
        Me.CmdNextEssai.Location = New System.Drawing.Point(4, 8)
        Me.CmdNextEssai.Name = "CmdNextEssai"
        Me.CmdNextEssai.Size = New System.Drawing.Size(48, 24)
        Me.CmdNextEssai.TabIndex = 10
        Me.CmdNextEssai.Text = "&Essai"
        '
        'CmdNextEssaiReussi
        '
        Me.CmdNextEssaiReussi.Location = New System.Drawing.Point(52, 8)
        Me.CmdNextEssaiReussi.Name = "CmdNextEssaiReussi"
        Me.CmdNextEssaiReussi.Size = New System.Drawing.Size(48, 24)
        Me.CmdNextEssaiReussi.TabIndex = 11
        Me.CmdNextEssaiReussi.Text = "&Réussi"
        '
        'CmdNextLevel
        '
        Me.CmdNextLevel.Location = New System.Drawing.Point(104, 8)
        Me.CmdNextLevel.Name = "CmdNextLevel"
        Me.CmdNextLevel.Size = New System.Drawing.Size(52, 24)
        Me.CmdNextLevel.TabIndex = 12
        Me.CmdNextLevel.Text = "&Niveau"
        '
        'CmdNextGroupe
        '
        Me.CmdNextGroupe.Location = New System.Drawing.Point(212, 8)
        Me.CmdNextGroupe.Name = "CmdNextGroupe"
        Me.CmdNextGroupe.Size = New System.Drawing.Size(48, 24)
        Me.CmdNextGroupe.TabIndex = 13
        Me.CmdNextGroupe.Text = "&Group"
        '
        'CmdNextGroupeReussi
        '
        Me.CmdNextGroupeReussi.Location = New System.Drawing.Point(260, 8)
        Me.CmdNextGroupeReussi.Name = "CmdNextGroupeReussi"
        Me.CmdNextGroupeReussi.Size = New System.Drawing.Size(48, 24)
        Me.CmdNextGroupeReussi.TabIndex = 14
        Me.CmdNextGroupeReussi.Text = "Réus&si"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(272, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 16)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "FL1 :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InfoB5
        '
        Me.InfoB5.BackColor = System.Drawing.SystemColors.HighlightText
        Me.InfoB5.Location = New System.Drawing.Point(305, 102)
        Me.InfoB5.Name = "InfoB5"
        Me.InfoB5.ReadOnly = True
        Me.InfoB5.Size = New System.Drawing.Size(24, 20)
        Me.InfoB5.TabIndex = 16
        Me.InfoB5.Text = ""
        '
        'InfoB6
        '
        Me.InfoB6.BackColor = System.Drawing.SystemColors.HighlightText
        Me.InfoB6.Location = New System.Drawing.Point(238, 104)
        Me.InfoB6.Name = "InfoB6"
        Me.InfoB6.ReadOnly = True
        Me.InfoB6.Size = New System.Drawing.Size(24, 20)
        Me.InfoB6.TabIndex = 18
        Me.InfoB6.Text = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(204, 104)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 16)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "FL2 :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmdTerminer
        '
        Me.CmdTerminer.Location = New System.Drawing.Point(312, 8)
        Me.CmdTerminer.Name = "CmdTerminer"
        Me.CmdTerminer.Size = New System.Drawing.Size(62, 24)
        Me.CmdTerminer.TabIndex = 19
        Me.CmdTerminer.Text = "&Terminer"
        '
        'InfoLevel
        '
        Me.InfoLevel.BackColor = System.Drawing.SystemColors.HighlightText
        Me.InfoLevel.DecimalPlaces = 1
        Me.InfoLevel.Location = New System.Drawing.Point(56, 72)
        Me.InfoLevel.Name = "InfoLevel"
        Me.InfoLevel.ReadOnly = True
        Me.InfoLevel.Size = New System.Drawing.Size(48, 20)
        Me.InfoLevel.TabIndex = 20
        Me.InfoLevel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'InfoxBl
        '
        Me.InfoxBl.BackColor = System.Drawing.SystemColors.HighlightText
        Me.InfoxBl.Location = New System.Drawing.Point(230, 72)
        Me.InfoxBl.Name = "InfoxBl"
        Me.InfoxBl.ReadOnly = True
        Me.InfoxBl.Size = New System.Drawing.Size(32, 20)
        Me.InfoxBl.TabIndex = 21
        Me.InfoxBl.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'InfoxBlProv
        '
        Me.InfoxBlProv.BackColor = System.Drawing.SystemColors.HighlightText
        Me.InfoxBlProv.Location = New System.Drawing.Point(76, 502)
        Me.InfoxBlProv.Name = "InfoxBlProv"
        Me.InfoxBlProv.ReadOnly = True
        Me.InfoxBlProv.Size = New System.Drawing.Size(32, 20)
        Me.InfoxBlProv.TabIndex = 22
        Me.InfoxBlProv.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(124, 74)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(24, 16)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "p :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Infop
        '
        Me.Infop.BackColor = System.Drawing.SystemColors.HighlightText
        Me.Infop.Location = New System.Drawing.Point(153, 72)
        Me.Infop.Name = "Infop"
        Me.Infop.ReadOnly = True
        Me.Infop.Size = New System.Drawing.Size(41, 20)
        Me.Infop.TabIndex = 24
        Me.Infop.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'InfoxNrProv
        '
        Me.InfoxNrProv.BackColor = System.Drawing.SystemColors.HighlightText
        Me.InfoxNrProv.Location = New System.Drawing.Point(175, 502)
        Me.InfoxNrProv.Name = "InfoxNrProv"
        Me.InfoxNrProv.ReadOnly = True
        Me.InfoxNrProv.Size = New System.Drawing.Size(32, 20)
        Me.InfoxNrProv.TabIndex = 26
        Me.InfoxNrProv.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelInfoxNrProv
        '
        Me.LabelInfoxNrProv.Location = New System.Drawing.Point(118, 504)
        Me.LabelInfoxNrProv.Name = "LabelInfoxNrProv"
        Me.LabelInfoxNrProv.Size = New System.Drawing.Size(48, 16)
        Me.LabelInfoxNrProv.TabIndex = 25
        Me.LabelInfoxNrProv.Text = "x noir :"
        Me.LabelInfoxNrProv.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InfoxNr
        '
        Me.InfoxNr.BackColor = System.Drawing.SystemColors.HighlightText
        Me.InfoxNr.Location = New System.Drawing.Point(297, 72)
        Me.InfoxNr.Name = "InfoxNr"
        Me.InfoxNr.ReadOnly = True
        Me.InfoxNr.Size = New System.Drawing.Size(32, 20)
        Me.InfoxNr.TabIndex = 28
        Me.InfoxNr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(261, 74)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(36, 16)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "x Nr :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InfoProtection
        '
        Me.InfoProtection.BackColor = System.Drawing.SystemColors.HighlightText
        Me.InfoProtection.Location = New System.Drawing.Point(170, 102)
        Me.InfoProtection.Name = "InfoProtection"
        Me.InfoProtection.ReadOnly = True
        Me.InfoProtection.Size = New System.Drawing.Size(24, 20)
        Me.InfoProtection.TabIndex = 30
        Me.InfoProtection.Text = ""
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(104, 104)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 16)
        Me.Label9.TabIndex = 29
        Me.Label9.Text = "Protection :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InfoTripler
        '
        Me.InfoTripler.BackColor = System.Drawing.SystemColors.HighlightText
        Me.InfoTripler.Location = New System.Drawing.Point(402, 102)
        Me.InfoTripler.Name = "InfoTripler"
        Me.InfoTripler.ReadOnly = True
        Me.InfoTripler.Size = New System.Drawing.Size(24, 20)
        Me.InfoTripler.TabIndex = 32
        Me.InfoTripler.Text = ""
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(352, 104)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 16)
        Me.Label10.TabIndex = 31
        Me.Label10.Text = "Tripler :"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InfoMoteur
        '
        Me.InfoMoteur.BackColor = System.Drawing.SystemColors.HighlightText
        Me.InfoMoteur.Location = New System.Drawing.Point(80, 102)
        Me.InfoMoteur.Name = "InfoMoteur"
        Me.InfoMoteur.ReadOnly = True
        Me.InfoMoteur.Size = New System.Drawing.Size(24, 20)
        Me.InfoMoteur.TabIndex = 34
        Me.InfoMoteur.Text = ""
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(12, 104)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 16)
        Me.Label11.TabIndex = 33
        Me.Label11.Text = "Moteur :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InfoPrefFaibles
        '
        Me.InfoPrefFaibles.BackColor = System.Drawing.SystemColors.HighlightText
        Me.InfoPrefFaibles.Location = New System.Drawing.Point(402, 72)
        Me.InfoPrefFaibles.Name = "InfoPrefFaibles"
        Me.InfoPrefFaibles.ReadOnly = True
        Me.InfoPrefFaibles.Size = New System.Drawing.Size(24, 20)
        Me.InfoPrefFaibles.TabIndex = 36
        Me.InfoPrefFaibles.Text = ""
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(335, 74)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(72, 16)
        Me.Label12.TabIndex = 35
        Me.Label12.Text = "Pref Faibles :"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InfoNrFaible
        '
        Me.InfoNrFaible.BackColor = System.Drawing.SystemColors.HighlightText
        Me.InfoNrFaible.Location = New System.Drawing.Point(367, 502)
        Me.InfoNrFaible.Name = "InfoNrFaible"
        Me.InfoNrFaible.ReadOnly = True
        Me.InfoNrFaible.Size = New System.Drawing.Size(32, 20)
        Me.InfoNrFaible.TabIndex = 40
        Me.InfoNrFaible.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelInfoNrFaible
        '
        Me.LabelInfoNrFaible.Location = New System.Drawing.Point(311, 504)
        Me.LabelInfoNrFaible.Name = "LabelInfoNrFaible"
        Me.LabelInfoNrFaible.Size = New System.Drawing.Size(56, 16)
        Me.LabelInfoNrFaible.TabIndex = 39
        Me.LabelInfoNrFaible.Text = "nr faible :"
        Me.LabelInfoNrFaible.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InfoBlFaible
        '
        Me.InfoBlFaible.BackColor = System.Drawing.SystemColors.HighlightText
        Me.InfoBlFaible.Location = New System.Drawing.Point(271, 502)
        Me.InfoBlFaible.Name = "InfoBlFaible"
        Me.InfoBlFaible.ReadOnly = True
        Me.InfoBlFaible.Size = New System.Drawing.Size(32, 20)
        Me.InfoBlFaible.TabIndex = 38
        Me.InfoBlFaible.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelInfoBlFaible
        '
        Me.LabelInfoBlFaible.Location = New System.Drawing.Point(215, 504)
        Me.LabelInfoBlFaible.Name = "LabelInfoBlFaible"
        Me.LabelInfoBlFaible.Size = New System.Drawing.Size(56, 16)
        Me.LabelInfoBlFaible.TabIndex = 37
        Me.LabelInfoBlFaible.Text = "bl faible :"
        Me.LabelInfoBlFaible.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PairingForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(434, 527)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.InfoNrFaible, Me.LabelInfoNrFaible, Me.InfoBlFaible, Me.LabelInfoBlFaible, Me.InfoPrefFaibles, Me.Label12, Me.InfoMoteur, Me.Label11, Me.InfoTripler, Me.Label10, Me.InfoProtection, Me.Label9, Me.InfoxNr, Me.Label8, Me.InfoxNrProv, Me.LabelInfoxNrProv, Me.Infop, Me.Label6, Me.InfoxBlProv, Me.InfoxBl, Me.InfoLevel, Me.CmdTerminer, Me.InfoB6, Me.Label5, Me.InfoB5, Me.Label4, Me.CmdNextGroupeReussi, Me.CmdNextGroupe, Me.CmdNextLevel, Me.CmdNextEssaiReussi, Me.CmdNextEssai, Me.LabelInfoxBlProv, Me.Label2, Me.Label1, Me.Message, Me.CmdNextLevelReussi, Me.CmdAnnuler, Me.ZonePairings})
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PairingForm"
        Me.Text = "Appariements Visuels"
        CType(Me.InfoLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InfoxBl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InfoxBlProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Infop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InfoxNrProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InfoxNr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InfoNrFaible, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InfoBlFaible, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
