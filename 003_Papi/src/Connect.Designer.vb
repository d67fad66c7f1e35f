<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Connect
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    Friend WithEvents Server As System.Windows.Forms.TextBox
    Friend WithEvents User As System.Windows.Forms.TextBox
    Friend WithEvents Password As System.Windows.Forms.TextBox
    Friend WithEvents LbProvider As System.Windows.Forms.Label
    Friend WithEvents LbServer As System.Windows.Forms.Label
    Friend WithEvents LbUser As System.Windows.Forms.Label
    Friend WithEvents LbPassword As System.Windows.Forms.Label
    Friend WithEvents LbBase As System.Windows.Forms.Label
    Friend WithEvents CmdParcourir As System.Windows.Forms.Button
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents CmdUndo As System.Windows.Forms.Button
    Friend WithEvents CmdTest As System.Windows.Forms.Button
    Friend WithEvents Fournisseur As System.Windows.Forms.ComboBox
    Friend WithEvents BaseInitiale As System.Windows.Forms.TextBox
    Friend WithEvents FileOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents Helper As System.Windows.Forms.HelpProvider
End Class
