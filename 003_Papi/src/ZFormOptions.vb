' A Windows Forms dialog whose fields hold a tab control and its pages, labels, check boxes, text
' boxes, a combo box, buttons, file, color and font dialogs, a help provider and a tooltip. Every
' control field is declared WithEvents so handler methods can attach through Handles clauses. The
' constructor builds the controls, two private flags start False, and Dispose releases the
' component container before the base form cleans up.
Partial Public Class ZFormOptions
    Inherits System.Windows.Forms.Form

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because the field is WithEvents, assigning a different control to it moves every
    ''' Handles-bound handler from the old control to the new one; the same applies to every
    ''' WithEvents field below.
    ''' </summary>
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
    Public WithEvents ComboCavaliers As System.Windows.Forms.ComboBox
    Public WithEvents CmdUndo As System.Windows.Forms.Button
    Public WithEvents CmdOk As System.Windows.Forms.Button
    ''' <summary>
    ''' These four text boxes are Public, so code outside the assembly can read or set their text
    ''' directly, unlike the Friend fields.
    ''' </summary>
    Public WithEvents FtpDbURL As System.Windows.Forms.TextBox
    Public WithEvents SQLPassword As System.Windows.Forms.TextBox
    Public WithEvents SQLUser As System.Windows.Forms.TextBox
    Public WithEvents SQLServer As System.Windows.Forms.TextBox
    Public WithEvents Label42 As System.Windows.Forms.Label
    Public WithEvents Label41 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Label15 As System.Windows.Forms.Label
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
    ''' <summary>
    ''' Held as fields, each dialog instance keeps properties such as its last file name, color or
    ''' font between successive ShowDialog calls on it.
    ''' </summary>
    Friend WithEvents FileOpenBox As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ColorBox As System.Windows.Forms.ColorDialog
    Friend WithEvents FontBox As System.Windows.Forms.FontDialog
    ''' <summary>
    ''' NumericUpDown clamps its Decimal Value to its Minimum and Maximum, so integer use needs a
    ''' conversion.
    ''' </summary>
    Friend WithEvents EtiketNbrLines As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupNetStyles As System.Windows.Forms.GroupBox
    Friend WithEvents GroupeFtp As System.Windows.Forms.GroupBox
    Friend WithEvents TabPageMeP As System.Windows.Forms.TabPage
    Friend WithEvents TabPageKeys As System.Windows.Forms.TabPage
    Friend WithEvents TabPageInternet As System.Windows.Forms.TabPage
    Friend WithEvents TabPageColors As System.Windows.Forms.TabPage
    Friend WithEvents Helper As System.Windows.Forms.HelpProvider
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip

    ''' <summary>
    ''' Both flags begin False on each new form, so a freshly opened dialog records no change and no
    ''' pending save.
    ''' </summary>
    Private HasChanged As Boolean = False
    Private MustSave As Boolean = False

    ''' <summary>
    ''' Until InitializeComponent returns, every control field above is still Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call, when managed objects may still be
        ' touched; components stays Nothing when no container-based component was added, hence the
        ' check.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call comes last, so the form's handle and child controls are released after the
        ' container's components.
        MyBase.Dispose(disposing)
    End Sub

End Class
