' Declares the options form's controls as public fields, so code outside this partial file can
' reach them directly. Each field is WithEvents, so any handler written with a Handles clause for
' a field is attached when a control is assigned to it and detached when the field is reassigned
' or set to Nothing. Until a control is assigned, a field is Nothing.
Partial Public Class ZFormOptions
    Inherits System.Windows.Forms.Form

#Region " Upgrades 22/12/2011 "

#End Region ' Upgrades 22/12/2011

#Region " Upgrades 04/01/2012 "

    ''' <summary>
    ''' A NumericUpDown keeps its Value as a Decimal clamped to the control's Minimum and Maximum,
    ''' so using it as a column count or border width needs an integer conversion.
    ''' </summary>
    Public WithEvents EtiketNbrCols As System.Windows.Forms.NumericUpDown
    Public WithEvents BorderSize As System.Windows.Forms.NumericUpDown

    ' Options Club
    Public WithEvents BaseClub As System.Windows.Forms.Button

    ' Options Joueur
    Public WithEvents CreerJoueur As System.Windows.Forms.Button
    ''' <summary>
    ''' These buttons only raise events; whatever they change comes from handlers bound through
    ''' their WithEvents fields.
    ''' </summary>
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

    ' Options Appariements
    Public WithEvents Modifier As System.Windows.Forms.Button
    ''' <summary>
    ''' As with the buttons above, reassigning one of these fields moves its Handles-bound handlers
    ''' to the new control.
    ''' </summary>
    Public WithEvents Coller As System.Windows.Forms.Button
    Public WithEvents Copier As System.Windows.Forms.Button
    Public WithEvents Supprimer As System.Windows.Forms.Button
    Public WithEvents Ecrire As System.Windows.Forms.Button
    Public WithEvents ApparierNoir As System.Windows.Forms.Button
    Public WithEvents ApparierBlanc As System.Windows.Forms.Button
    Public WithEvents Rappeler As System.Windows.Forms.Button
    Public WithEvents Forfait As System.Windows.Forms.Button
    Public WithEvents ApparierExempt As System.Windows.Forms.Button
    Public WithEvents Ajouter As System.Windows.Forms.Button

    ''' <summary>
    ''' A Label raises Click just as a Button does, so handlers can bind to these label fields too.
    ''' </summary>
    Public WithEvents GridForeColor As System.Windows.Forms.Label
    Public WithEvents GridBackColor As System.Windows.Forms.Label
    Public WithEvents GridForeColorCmd As System.Windows.Forms.Button
    Public WithEvents GridBackColorCmd As System.Windows.Forms.Button
    Public WithEvents DefaultColorCmd As System.Windows.Forms.Button
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    ''' <summary>
    ''' These sizes come from TextBoxes, which allow any text, so numeric use must parse them and
    ''' cope with empty or non-numeric input.
    ''' </summary>
    Public WithEvents TitreSize As System.Windows.Forms.TextBox
    Public WithEvents TitreName As System.Windows.Forms.TextBox
    Public WithEvents BigFontSize As System.Windows.Forms.TextBox
    Public WithEvents SmallFontSize As System.Windows.Forms.TextBox
    Public WithEvents SmallFontName As System.Windows.Forms.TextBox
    Public WithEvents BigFontName As System.Windows.Forms.TextBox
    Public WithEvents SmallFontCmd As System.Windows.Forms.Button

#End Region ' Upgrades 04/01/2012

End Class
