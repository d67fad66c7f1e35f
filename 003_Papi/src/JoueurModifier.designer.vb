<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JoueurModifier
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

    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabJoueur As System.Windows.Forms.TabControl
    Friend WithEvents TabGeneralites As System.Windows.Forms.TabPage
    Friend WithEvents TabTournoi As System.Windows.Forms.TabPage
    Friend WithEvents TabInscription As System.Windows.Forms.TabPage
    Friend WithEvents LbNom As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Ref As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents RefNORLAREL As System.Windows.Forms.TextBox
    Friend WithEvents NrNORLAREL As System.Windows.Forms.TextBox
    Friend WithEvents Nom As System.Windows.Forms.TextBox
    Friend WithEvents Prenom As System.Windows.Forms.TextBox
    Friend WithEvents Federation As System.Windows.Forms.ComboBox
    Friend WithEvents Sexe As System.Windows.Forms.ComboBox
    Friend WithEvents Cat As System.Windows.Forms.ComboBox
    Friend WithEvents Fide As System.Windows.Forms.ComboBox
    Friend WithEvents Elo As System.Windows.Forms.NumericUpDown
    Friend WithEvents FideCode As System.Windows.Forms.TextBox
    Friend WithEvents FideTitre As System.Windows.Forms.ComboBox
    Friend WithEvents AffType As System.Windows.Forms.ComboBox
    Friend WithEvents Club As System.Windows.Forms.TextBox
    Friend WithEvents Ligue As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents ZoneTournoi As System.Windows.Forms.Panel
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents CmdClose As System.Windows.Forms.Button
    Friend WithEvents Commentaire As System.Windows.Forms.TextBox
    Friend WithEvents EMail As System.Windows.Forms.TextBox
    Friend WithEvents Tel As System.Windows.Forms.TextBox
    Friend WithEvents CP As System.Windows.Forms.TextBox
    Friend WithEvents Adresse As System.Windows.Forms.TextBox
    Friend WithEvents Pointe As System.Windows.Forms.CheckBox
    Friend WithEvents InscriptionDu As System.Windows.Forms.TextBox
    Friend WithEvents InscriptionRegle As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents NeLe As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Rapide As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Fixe As System.Windows.Forms.TextBox
    Friend WithEvents MenuMain As System.Windows.Forms.MainMenu
    Friend WithEvents MenuFiche As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFicheAppariements As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFicheResultats As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFicheFide As System.Windows.Forms.MenuItem
    Friend WithEvents MenuNorme As System.Windows.Forms.MenuItem
    Friend WithEvents MenuNormeMI As System.Windows.Forms.MenuItem
    Friend WithEvents MenuNormeGMI As System.Windows.Forms.MenuItem
    Friend WithEvents MenuNormeMIF As System.Windows.Forms.MenuItem
    Friend WithEvents MenuNormeGMF As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents Helper As System.Windows.Forms.HelpProvider
End Class
