<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ZFormClubRecherche
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents LbFiltreNom As System.Windows.Forms.Label
    Friend WithEvents FiltreCommune As System.Windows.Forms.TextBox
    Friend WithEvents PanelClub As System.Windows.Forms.Panel
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents Helper As System.Windows.Forms.HelpProvider

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ZFormClubRecherche))
        Me.LbFiltreNom = New System.Windows.Forms.Label
        Me.FiltreCommune = New System.Windows.Forms.TextBox
        Me.PanelClub = New System.Windows.Forms.Panel
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Helper = New System.Windows.Forms.HelpProvider
        Me.SuspendLayout()
        '
        'LbFiltreNom
        '
        Me.LbFiltreNom.Location = New System.Drawing.Point(8, 8)
        Me.LbFiltreNom.Name = "LbFiltreNom"
        Me.LbFiltreNom.Size = New System.Drawing.Size(112, 16)
        Me.LbFiltreNom.TabIndex = 3
        Me.LbFiltreNom.Text = "Commune ou Code :"
        Me.LbFiltreNom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FiltreCommune
        '
        Me.FiltreCommune.BackColor = System.Drawing.SystemColors.Info
        Me.FiltreCommune.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FiltreCommune.Location = New System.Drawing.Point(120, 6)
        Me.FiltreCommune.Name = "FiltreCommune"
        Me.FiltreCommune.Size = New System.Drawing.Size(196, 20)
        Me.FiltreCommune.TabIndex = 2
        Me.FiltreCommune.Text = ""
        Me.ToolTip.SetToolTip(Me.FiltreCommune, "Commune ou Code NORLAREL du Club à rechercher puis [ENTREE]")
        '
        'PanelClub
        '
        Me.PanelClub.Location = New System.Drawing.Point(8, 36)
        Me.PanelClub.Name = "PanelClub"
        Me.PanelClub.Size = New System.Drawing.Size(308, 280)
        Me.PanelClub.TabIndex = 5
        Me.ToolTip.SetToolTip(Me.PanelClub, "Touche [Ecrire] pour copier le Club dans une fiche joueur")
        '
        'Helper
        '
        Me.Helper.HelpNamespace = "Papi.chm"
        '
        'ClubRecherche
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(320, 317)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.PanelClub, Me.LbFiltreNom, Me.FiltreCommune})
        Me.Helper.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TableOfContents)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "ClubRecherche"
        Me.Helper.SetShowHelp(Me, True)
        Me.Text = "Chercher un Club"
        Me.ResumeLayout(False)

    End Sub

End Class
