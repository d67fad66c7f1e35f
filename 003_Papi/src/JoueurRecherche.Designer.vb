Partial Public Class JoueurRecherche
    Inherits System.Windows.Forms.Form

    'La méthode substituée Dispose du formulaire pour nettoyer la liste des composants.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents FiltreNom As System.Windows.Forms.TextBox
    Friend WithEvents LbFiltreNom As System.Windows.Forms.Label
    Friend WithEvents PanelJr As System.Windows.Forms.Panel
    Friend WithEvents FiltrePrenom As System.Windows.Forms.TextBox
    Friend WithEvents ListAffType As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents Helper As System.Windows.Forms.HelpProvider
    Friend WithEvents MenuCtxJoueurEditer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCtxJoueurCopier As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCtxJoueurEcrire As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCtxJoueur As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents LbFiltrePrenom As System.Windows.Forms.Label
    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(JoueurRecherche))
        Me.FiltreNom = New System.Windows.Forms.TextBox
        Me.LbFiltreNom = New System.Windows.Forms.Label
        Me.FiltrePrenom = New System.Windows.Forms.TextBox
        Me.LbFiltrePrenom = New System.Windows.Forms.Label
        Me.PanelJr = New System.Windows.Forms.Panel
        Me.ListAffType = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Helper = New System.Windows.Forms.HelpProvider
        Me.MenuCtxJoueurEditer = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuCtxJoueurCopier = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuCtxJoueurEcrire = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuCtxJoueur = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuCtxJoueur.SuspendLayout()
        Me.SuspendLayout()
        '
        'FiltreNom
        '
        Me.FiltreNom.BackColor = System.Drawing.SystemColors.Info
        Me.FiltreNom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FiltreNom.Location = New System.Drawing.Point(99, 8)
        Me.FiltreNom.Name = "FiltreNom"
        Me.FiltreNom.Size = New System.Drawing.Size(220, 20)
        Me.FiltreNom.TabIndex = 0
        Me.ToolTip.SetToolTip(Me.FiltreNom, "Nom (avec * pour une recherche partielle) ou Code du joueur puis [ENTREE]")
        '
        'LbFiltreNom
        '
        Me.LbFiltreNom.Location = New System.Drawing.Point(8, 10)
        Me.LbFiltreNom.Name = "LbFiltreNom"
        Me.LbFiltreNom.Size = New System.Drawing.Size(88, 16)
        Me.LbFiltreNom.TabIndex = 1
        Me.LbFiltreNom.Text = "Nom ou Code :"
        Me.LbFiltreNom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FiltrePrenom
        '
        Me.FiltrePrenom.BackColor = System.Drawing.SystemColors.Info
        Me.FiltrePrenom.Location = New System.Drawing.Point(99, 32)
        Me.FiltrePrenom.Name = "FiltrePrenom"
        Me.FiltrePrenom.Size = New System.Drawing.Size(220, 20)
        Me.FiltrePrenom.TabIndex = 2
        Me.ToolTip.SetToolTip(Me.FiltrePrenom, "Prénom à rechercher puis [ENTREE] (facultatif)")
        '
        'LbFiltrePrenom
        '
        Me.LbFiltrePrenom.Location = New System.Drawing.Point(8, 34)
        Me.LbFiltrePrenom.Name = "LbFiltrePrenom"
        Me.LbFiltrePrenom.Size = New System.Drawing.Size(88, 16)
        Me.LbFiltrePrenom.TabIndex = 3
        Me.LbFiltrePrenom.Text = "Prénom :"
        Me.LbFiltrePrenom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PanelJr
        '
        Me.PanelJr.Location = New System.Drawing.Point(8, 56)
        Me.PanelJr.Name = "PanelJr"
        Me.PanelJr.Size = New System.Drawing.Size(312, 280)
        Me.PanelJr.TabIndex = 4
        '
        'ListAffType
        '
        Me.ListAffType.ImageStream = CType(resources.GetObject("ListAffType.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ListAffType.TransparentColor = System.Drawing.Color.Transparent
        Me.ListAffType.Images.SetKeyName(0, "B")
        Me.ListAffType.Images.SetKeyName(1, "A")
        '
        'Helper
        '
        Me.Helper.HelpNamespace = "Papi.chm"
        '
        'MenuCtxJoueurEditer
        '
        Me.MenuCtxJoueurEditer.Name = "MenuCtxJoueurEditer"
        Me.MenuCtxJoueurEditer.Size = New System.Drawing.Size(128, 22)
        Me.MenuCtxJoueurEditer.Text = "Editer [M]"
        '
        'MenuCtxJoueurCopier
        '
        Me.MenuCtxJoueurCopier.Name = "MenuCtxJoueurCopier"
        Me.MenuCtxJoueurCopier.Size = New System.Drawing.Size(128, 22)
        Me.MenuCtxJoueurCopier.Text = "Copier [C]"
        '
        'MenuCtxJoueurEcrire
        '
        Me.MenuCtxJoueurEcrire.Name = "MenuCtxJoueurEcrire"
        Me.MenuCtxJoueurEcrire.Size = New System.Drawing.Size(128, 22)
        Me.MenuCtxJoueurEcrire.Text = "Ecrire [E)"
        '
        'MenuCtxJoueur
        '
        Me.MenuCtxJoueur.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuCtxJoueurEditer, Me.MenuCtxJoueurCopier, Me.MenuCtxJoueurEcrire})
        Me.MenuCtxJoueur.Name = "MenuCtxJoueur"
        Me.MenuCtxJoueur.Size = New System.Drawing.Size(129, 70)
        '
        'JoueurRecherche
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(326, 341)
        Me.Controls.Add(Me.PanelJr)
        Me.Controls.Add(Me.LbFiltrePrenom)
        Me.Controls.Add(Me.FiltrePrenom)
        Me.Controls.Add(Me.LbFiltreNom)
        Me.Controls.Add(Me.FiltreNom)
        Me.Helper.SetHelpKeyword(Me, "InscriptionBase.htm")
        Me.Helper.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "JoueurRecherche"
        Me.Helper.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Chercher un Joueur"
        Me.MenuCtxJoueur.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
