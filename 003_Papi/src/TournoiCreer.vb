' Holds the field declarations of a Windows Forms form, TournoiCreer: text boxes, combo boxes,
' numeric up-down controls, a ToolTip and a HelpProvider, plus two private flags, a DbConnect
' object and two Shared fields. Every control is declared WithEvents, so methods of the class can
' bind to its events with Handles clauses. The VB alias lets code reach Microsoft.VisualBasic
' members through a short prefix instead of bringing them all into scope.
Imports VB = Microsoft.VisualBasic

Partial Public Class TournoiCreer
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Field declaration order has no effect of its own, so these text boxes need not appear in
    ''' numeric order.
    ''' </summary>
    Friend WithEvents PrixElo53 As System.Windows.Forms.TextBox
    Friend WithEvents PrixElo43 As System.Windows.Forms.TextBox
    Friend WithEvents PrixElo33 As System.Windows.Forms.TextBox
    Friend WithEvents PrixElo23 As System.Windows.Forms.TextBox
    Friend WithEvents PrixElo13 As System.Windows.Forms.TextBox
    Friend WithEvents PrixElo102 As System.Windows.Forms.TextBox
    Friend WithEvents PrixElo92 As System.Windows.Forms.TextBox
    Friend WithEvents PrixElo82 As System.Windows.Forms.TextBox
    Friend WithEvents PrixElo72 As System.Windows.Forms.TextBox
    Friend WithEvents PrixElo62 As System.Windows.Forms.TextBox
    Friend WithEvents PrixElo52 As System.Windows.Forms.TextBox
    Friend WithEvents PrixElo42 As System.Windows.Forms.TextBox
    Friend WithEvents PrixElo32 As System.Windows.Forms.TextBox
    Friend WithEvents PrixElo101 As System.Windows.Forms.TextBox
    Friend WithEvents PrixElo91 As System.Windows.Forms.TextBox
    Friend WithEvents PrixElo81 As System.Windows.Forms.TextBox
    Friend WithEvents PrixElo71 As System.Windows.Forms.TextBox
    Friend WithEvents PrixElo61 As System.Windows.Forms.TextBox
    Friend WithEvents PrixElo51 As System.Windows.Forms.TextBox
    Friend WithEvents PrixElo41 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' One ToolTip component can carry tip text for any number of controls on the form.
    ''' </summary>
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents PrixElo31 As System.Windows.Forms.TextBox
    Friend WithEvents PrixElo22 As System.Windows.Forms.TextBox
    Friend WithEvents PrixElo21 As System.Windows.Forms.TextBox
    Friend WithEvents PrixElo12 As System.Windows.Forms.TextBox
    Friend WithEvents PrixElo11 As System.Windows.Forms.TextBox
    Friend WithEvents PrixCatInferieur As System.Windows.Forms.ComboBox
    Friend WithEvents PrixCatCumul As System.Windows.Forms.ComboBox
    Friend WithEvents ClassementLiguePlaceMaxi As System.Windows.Forms.NumericUpDown
    Friend WithEvents FTPLogin As System.Windows.Forms.TextBox
    Friend WithEvents FTPURL As System.Windows.Forms.TextBox
    Friend WithEvents ClassementClubPlaceMaxi As System.Windows.Forms.NumericUpDown
    Friend WithEvents EloBase1 As System.Windows.Forms.TextBox
    Friend WithEvents EloBase2 As System.Windows.Forms.TextBox
    Friend WithEvents RondeActive As System.Windows.Forms.TextBox
    Friend WithEvents ClassementLigueNbrMini As System.Windows.Forms.NumericUpDown
    Friend WithEvents ClassementClubNbrMini As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label168 As System.Windows.Forms.Label
    Friend WithEvents DecomptePoints As System.Windows.Forms.ComboBox
    Friend WithEvents InscriptionMajoreeTitre As System.Windows.Forms.TextBox
    Friend WithEvents InscriptionMajoreeJeune As System.Windows.Forms.TextBox
    Friend WithEvents InscriptionMajoreeDefaut As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Like the ToolTip, a single HelpProvider can attach help to many controls.
    ''' </summary>
    Friend WithEvents Helper As System.Windows.Forms.HelpProvider
    ''' <summary>
    ''' Boolean fields start False for each new instance of the form, so both flags begin cleared.
    ''' </summary>
    Private HasChanged As Boolean
    Private MustSave As Boolean
    ''' <summary>
    ''' Starts as Nothing for each instance until it is assigned.
    ''' </summary>
    Private XDb As DbConnect
    ''' <summary>
    ''' Shared, so this flag and Trn below are single class-wide values: code reaches them through
    ''' TournoiCreer without an instance, and every open instance of the form sees the same values.
    ''' </summary>
    Friend Shared Nouveau As Boolean
    Friend Shared Trn As Tournoi
    Private components As System.ComponentModel.IContainer

End Class
