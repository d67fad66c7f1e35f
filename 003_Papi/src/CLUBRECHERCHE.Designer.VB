Partial Public Class ClubRecherche
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Friend WithEvents LbFiltreNom As System.Windows.Forms.Label
    Friend WithEvents FiltreCommune As System.Windows.Forms.TextBox
    Friend WithEvents PanelClub As System.Windows.Forms.Panel
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents Helper As System.Windows.Forms.HelpProvider
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim rc As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ClubRecherche))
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
        Me.Icon = CType(rc.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "ClubRecherche"
        Me.Helper.SetShowHelp(Me, True)
        Me.Text = "Chercher un Club"
        Me.ResumeLayout(False)

    End Sub

End Class
