Partial Public Class ZFormOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to whatever control is stored here. Assigning a new
    ''' control moves those handlers to it, and assigning Nothing leaves its events unhandled.
    ''' </summary>
    Public WithEvents BigFontCmd As System.Windows.Forms.Button
    ''' <summary>
    ''' Each WithEvents field compiles to a property, so even an assignment from outside the form
    ''' moves the Handles bindings; being Public, any code holding the form can read or replace
    ''' these controls.
    ''' </summary>
    Public WithEvents TitreCmd As System.Windows.Forms.Button
    ''' <summary>
    ''' A TextBox gives an empty string rather than Nothing when cleared, so code reading this box
    ''' or the next sees "" for a blank entry.
    ''' </summary>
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
    ''' <summary>
    ''' Disabling or hiding a GroupBox also disables or hides every control placed inside it.
    ''' </summary>
    Public WithEvents GroupeWebBase As System.Windows.Forms.GroupBox
    Public WithEvents Actualiser As System.Windows.Forms.Button
    Public WithEvents Label46 As System.Windows.Forms.Label
    ''' <summary>
    ''' Until an item is chosen, SelectedIndex is -1 and SelectedItem is Nothing, so code reading
    ''' this box or ComboNetFormat must handle that case.
    ''' </summary>
    Public WithEvents ComboRegion As System.Windows.Forms.ComboBox
    Public WithEvents Label47 As System.Windows.Forms.Label
    Public WithEvents LabelGrilleDynamique As System.Windows.Forms.Label
    ''' <summary>
    ''' Checked is only True or False unless ThreeState is set, which adds an Indeterminate
    ''' CheckState.
    ''' </summary>
    Public WithEvents CheckGrillesDynamiques As System.Windows.Forms.CheckBox
    Public WithEvents ComboNetFormat As System.Windows.Forms.ComboBox
End Class
