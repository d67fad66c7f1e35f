Partial Public Class ZFormTournoiCreer
    Inherits System.Windows.Forms.Form

#Region " Code g??r?? par le Concepteur Windows Form "

    Friend WithEvents TextPrixElo4Maxi As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo3Maxi As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo10Mini As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo9Mini As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo8Mini As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo7Mini As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo6Mini As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo5Mini As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo4Mini As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo3Mini As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo2Maxi As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo2Mini As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo1Maxi As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo1Mini As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo1003 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo903 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo803 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo703 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo603 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo503 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo403 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo303 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo203 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo103 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo1002 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo902 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo802 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo702 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo602 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo502 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo402 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo302 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo1001 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo901 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo801 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo701 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo601 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo501 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo401 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo301 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo202 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo201 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo102 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo101 As System.Windows.Forms.TextBox
    Friend WithEvents TextInscriptionMajoreeTitre As System.Windows.Forms.TextBox
    Friend WithEvents TextInscriptionMajoreeJeune As System.Windows.Forms.TextBox
    Friend WithEvents TextInscriptionMajoreeDefaut As System.Windows.Forms.TextBox
    Friend WithEvents ComboPrixCatInferieur As System.Windows.Forms.ComboBox
    Friend WithEvents ComboPrixCatCumul As System.Windows.Forms.ComboBox
    Friend WithEvents UpDownLiguePlaceMaxi As System.Windows.Forms.NumericUpDown
    Friend WithEvents FTPLogin As System.Windows.Forms.TextBox
    Friend WithEvents FTPURL As System.Windows.Forms.TextBox
    Friend WithEvents UpDownClubPlaceMaxi As System.Windows.Forms.NumericUpDown
    Friend WithEvents UpDownLigueNbrJoueurs As System.Windows.Forms.NumericUpDown
    Friend WithEvents UpDownClubNbrJoueurs As System.Windows.Forms.NumericUpDown
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents Helper As System.Windows.Forms.HelpProvider
    Friend WithEvents Label168 As System.Windows.Forms.Label
    Friend WithEvents TextCadence As System.Windows.Forms.TextBox
    Friend WithEvents LabelCadence As System.Windows.Forms.Label
    Friend WithEvents ComboDecomptePoints As System.Windows.Forms.ComboBox
#End Region

End Class
