Partial Class FestivalCreer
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

    Friend WithEvents Nom As System.Windows.Forms.TextBox
    Friend WithEvents LbNom As System.Windows.Forms.Label
    Friend WithEvents Genre As System.Windows.Forms.ComboBox
    Friend WithEvents LbType As System.Windows.Forms.Label
    Friend WithEvents ClassElo As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents NbrRondes As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupClassIndividuel As System.Windows.Forms.GroupBox
    Friend WithEvents GroupClassClub As System.Windows.Forms.GroupBox
    Friend WithEvents GroupClassLigue As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents InscriptionTitre As System.Windows.Forms.TextBox
    Friend WithEvents Label151 As System.Windows.Forms.Label
    Friend WithEvents InscriptionJeune As System.Windows.Forms.TextBox
    Friend WithEvents Label150 As System.Windows.Forms.Label
    Friend WithEvents InscriptionDefaut As System.Windows.Forms.TextBox
    Friend WithEvents Label149 As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents InscriptionDateMajoration As System.Windows.Forms.TextBox
    Friend WithEvents Label155 As System.Windows.Forms.Label
    Friend WithEvents InscriptionMajoreeTitre As System.Windows.Forms.TextBox
    Friend WithEvents Label152 As System.Windows.Forms.Label
    Friend WithEvents InscriptionMajoreeJeune As System.Windows.Forms.TextBox
    Friend WithEvents Label153 As System.Windows.Forms.Label
    Friend WithEvents InscriptionMajoreeDefaut As System.Windows.Forms.TextBox
    Friend WithEvents Label154 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents CmdClose As System.Windows.Forms.Button
    Friend WithEvents IndividuelMethode As System.Windows.Forms.ComboBox
    Friend WithEvents ClubMethode As System.Windows.Forms.ComboBox
    Friend WithEvents IndividuelNbrTournois As System.Windows.Forms.NumericUpDown
    Friend WithEvents IndividuelMaxi As System.Windows.Forms.NumericUpDown
    Friend WithEvents IndividuelBonus1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents IndividuelBonus2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents IndividuelBonus3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ClubNbrJoueurs As System.Windows.Forms.NumericUpDown
    Friend WithEvents LigueMaxi As System.Windows.Forms.NumericUpDown
    Friend WithEvents LigueNbrJoueurs As System.Windows.Forms.NumericUpDown
    Friend WithEvents LigueMethode As System.Windows.Forms.ComboBox
    Friend WithEvents Version As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents UserRef As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents SaveFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ClubMaxi As System.Windows.Forms.NumericUpDown
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents Helper As System.Windows.Forms.HelpProvider
End Class
