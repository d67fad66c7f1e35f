Partial Class Options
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

    'Requise par le Concepteur de Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabOptions As System.Windows.Forms.TabControl
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents LignesGrisees As System.Windows.Forms.CheckBox
    Public WithEvents AvecPerf As System.Windows.Forms.CheckBox
    Public WithEvents Avertissements As System.Windows.Forms.CheckBox
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents CavaliersFormat As System.Windows.Forms.ComboBox
    Public WithEvents CmdUndo As System.Windows.Forms.Button
    Public WithEvents CmdOk As System.Windows.Forms.Button
    Public WithEvents CmdDetecter As System.Windows.Forms.Button
    Public WithEvents CmdParcourir As System.Windows.Forms.Button
    Public WithEvents Navigator As System.Windows.Forms.TextBox
    Public WithEvents FtpDbURL As System.Windows.Forms.TextBox
    Public WithEvents SQLPassword As System.Windows.Forms.TextBox
    Public WithEvents SQLUser As System.Windows.Forms.TextBox
    Public WithEvents SQLServer As System.Windows.Forms.TextBox
    Public WithEvents Label42 As System.Windows.Forms.Label
    Public WithEvents Label41 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ZoneRaccourcisPermanents As System.Windows.Forms.GroupBox
    Friend WithEvents ZoneRaccourcisAppariements As System.Windows.Forms.GroupBox
    Friend WithEvents ZoneRaccourcisJoueurs As System.Windows.Forms.GroupBox
    Friend WithEvents ZoneRaccourcisToutesGrilles As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents ZoneCouleurs As System.Windows.Forms.GroupBox
    Friend WithEvents FileOpenBox As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ColorBox As System.Windows.Forms.ColorDialog
    Friend WithEvents FontBox As System.Windows.Forms.FontDialog
    Public WithEvents EtiketNbrCols As System.Windows.Forms.NumericUpDown
    Friend WithEvents EtiketNbrLines As System.Windows.Forms.NumericUpDown
    Public WithEvents BorderSize As System.Windows.Forms.NumericUpDown
    Public WithEvents BaseClub As System.Windows.Forms.Button
    Public WithEvents CreerJoueur As System.Windows.Forms.Button
    Public WithEvents BaseJoueur As System.Windows.Forms.Button
    Public WithEvents ChercherJoueur As System.Windows.Forms.Button
    Public WithEvents ResDoubleForfait As System.Windows.Forms.Button
    Public WithEvents ResNulleForfait As System.Windows.Forms.Button
    Public WithEvents ResDefaiteForfait As System.Windows.Forms.Button
    Public WithEvents ResDesapparier As System.Windows.Forms.Button
    Public WithEvents ResPermuter As System.Windows.Forms.Button
    Public WithEvents ResGainForfait As System.Windows.Forms.Button
    Public WithEvents ResNulle As System.Windows.Forms.Button
    Public WithEvents ResDefaite As System.Windows.Forms.Button
    Public WithEvents ResGain As System.Windows.Forms.Button
    Public WithEvents ResNone As System.Windows.Forms.Button
    Public WithEvents Modifier As System.Windows.Forms.Button
    Public WithEvents Coller As System.Windows.Forms.Button
    Public WithEvents Copier As System.Windows.Forms.Button
    Public WithEvents Supprimer As System.Windows.Forms.Button
    Public WithEvents Inscrire As System.Windows.Forms.Button
    Public WithEvents Noir As System.Windows.Forms.Button
    Public WithEvents Blanc As System.Windows.Forms.Button
    Public WithEvents Rappeler As System.Windows.Forms.Button
    Public WithEvents Forfait As System.Windows.Forms.Button
    Public WithEvents Exempt As System.Windows.Forms.Button
    Public WithEvents Ajouter As System.Windows.Forms.Button
    Public WithEvents GridForeColor As System.Windows.Forms.Label
    Public WithEvents GridBackColor As System.Windows.Forms.Label
    Public WithEvents GridForeColorCmd As System.Windows.Forms.Button
    Public WithEvents GridBackColorCmd As System.Windows.Forms.Button
    Public WithEvents DefaultColorCmd As System.Windows.Forms.Button
    Friend WithEvents GroupNetStyles As System.Windows.Forms.GroupBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents H1Size As System.Windows.Forms.TextBox
    Public WithEvents H1Name As System.Windows.Forms.TextBox
    Public WithEvents BigFontSize As System.Windows.Forms.TextBox
    Public WithEvents SmallFontSize As System.Windows.Forms.TextBox
    Public WithEvents SmallFontName As System.Windows.Forms.TextBox
    Public WithEvents BigFontName As System.Windows.Forms.TextBox
    Public WithEvents ComboRegion As System.Windows.Forms.ComboBox
    Public WithEvents SmallFontCmd As System.Windows.Forms.Button
    Public WithEvents BigFontCmd As System.Windows.Forms.Button
    Public WithEvents H1Cmd As System.Windows.Forms.Button
    Public WithEvents SQLFournisseur As System.Windows.Forms.TextBox
    Public WithEvents SQLBaseInitiale As System.Windows.Forms.TextBox
    Public WithEvents GridSelectionBackColor As System.Windows.Forms.Label
    Public WithEvents GridSelectionForeColorCmd As System.Windows.Forms.Button
    Public WithEvents GridSelectionBackColorCmd As System.Windows.Forms.Button
    Public WithEvents GridLineColor As System.Windows.Forms.Label
    Public WithEvents GridSelectionForeColor As System.Windows.Forms.Label
    Public WithEvents GridLineColorCmd As System.Windows.Forms.Button
    Public WithEvents FormBackColorCmd As System.Windows.Forms.Button
    Public WithEvents FormBackColor As System.Windows.Forms.Label
    Public WithEvents TextBackColorCmd As System.Windows.Forms.Button
    Public WithEvents TextForeColorCmd As System.Windows.Forms.Button
    Public WithEvents SearchBackColorCmd As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Public WithEvents SearchForeColorCmd As System.Windows.Forms.Button
    Public WithEvents TextBackColor As System.Windows.Forms.Label
    Public WithEvents TextForeColor As System.Windows.Forms.Label
    Public WithEvents SearchBackColor As System.Windows.Forms.Label
    Public WithEvents SearchForeColor As System.Windows.Forms.Label
    Public WithEvents GridInactiveColorCmd As System.Windows.Forms.Button
    Public WithEvents GridInactiveColor As System.Windows.Forms.Label
    Public WithEvents Label44 As System.Windows.Forms.Label
    Public WithEvents Label45 As System.Windows.Forms.Label
    Public WithEvents FtpDbLogin As System.Windows.Forms.TextBox
    Public WithEvents FtpDbPassword As System.Windows.Forms.TextBox
    Public WithEvents GroupeWebBase As System.Windows.Forms.GroupBox
    Friend WithEvents GroupeFtp As System.Windows.Forms.GroupBox
    Friend WithEvents TabPageMeP As System.Windows.Forms.TabPage
    Friend WithEvents TabPageKeys As System.Windows.Forms.TabPage
    Friend WithEvents TabPageInternet As System.Windows.Forms.TabPage
    Friend WithEvents TabPageColors As System.Windows.Forms.TabPage
    Public WithEvents Actualiser As System.Windows.Forms.Button
    Friend WithEvents Helper As System.Windows.Forms.HelpProvider
    Public WithEvents Label46 As System.Windows.Forms.Label
    Public WithEvents ComboNetDoc As System.Windows.Forms.ComboBox
    Public WithEvents Label47 As System.Windows.Forms.Label

End Class
