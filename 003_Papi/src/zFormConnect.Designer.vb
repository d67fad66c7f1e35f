<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ZFormConnect
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TextServer As System.Windows.Forms.TextBox
    Friend WithEvents TextUser As System.Windows.Forms.TextBox
    Friend WithEvents TextPassword As System.Windows.Forms.TextBox
    Friend WithEvents LabelProvider As System.Windows.Forms.Label
    Friend WithEvents LabelServer As System.Windows.Forms.Label
    Friend WithEvents LabelUser As System.Windows.Forms.Label
    Friend WithEvents LabelPassword As System.Windows.Forms.Label
    Friend WithEvents LabelDefaultDatabase As System.Windows.Forms.Label
    Friend WithEvents CmdParcourir As System.Windows.Forms.Button
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents CmdUndo As System.Windows.Forms.Button
    Friend WithEvents CmdTest As System.Windows.Forms.Button
    Friend WithEvents ComboProvider As System.Windows.Forms.ComboBox
    Friend WithEvents TextDefaultDatabase As System.Windows.Forms.TextBox
    Friend WithEvents FileOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents Helper As System.Windows.Forms.HelpProvider
    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ZFormConnect))
        Me.LabelProvider = New System.Windows.Forms.Label
        Me.LabelServer = New System.Windows.Forms.Label
        Me.LabelUser = New System.Windows.Forms.Label
        Me.LabelPassword = New System.Windows.Forms.Label
        Me.LabelDefaultDatabase = New System.Windows.Forms.Label
        Me.TextServer = New System.Windows.Forms.TextBox
        Me.TextUser = New System.Windows.Forms.TextBox
        Me.TextPassword = New System.Windows.Forms.TextBox
        Me.TextDefaultDatabase = New System.Windows.Forms.TextBox
        Me.ComboProvider = New System.Windows.Forms.ComboBox
        Me.CmdParcourir = New System.Windows.Forms.Button
        Me.CmdSave = New System.Windows.Forms.Button
        Me.CmdUndo = New System.Windows.Forms.Button
        Me.CmdTest = New System.Windows.Forms.Button
        Me.FileOpen = New System.Windows.Forms.OpenFileDialog
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Helper = New System.Windows.Forms.HelpProvider
        Me.SuspendLayout()
        '
        'LabelProvider
        '
        Me.LabelProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelProvider.Location = New System.Drawing.Point(0, 8)
        Me.LabelProvider.Name = "LabelProvider"
        Me.LabelProvider.Size = New System.Drawing.Size(144, 16)
        Me.LabelProvider.TabIndex = 1
        Me.LabelProvider.Text = "Serveur de données :"
        Me.LabelProvider.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelServer
        '
        Me.LabelServer.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelServer.Location = New System.Drawing.Point(0, 32)
        Me.LabelServer.Name = "LabelServer"
        Me.LabelServer.Size = New System.Drawing.Size(144, 16)
        Me.LabelServer.TabIndex = 2
        Me.LabelServer.Text = "Source de données :"
        Me.LabelServer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelUser
        '
        Me.LabelUser.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelUser.Location = New System.Drawing.Point(0, 54)
        Me.LabelUser.Name = "LabelUser"
        Me.LabelUser.Size = New System.Drawing.Size(144, 16)
        Me.LabelUser.TabIndex = 3
        Me.LabelUser.Text = "Utilisateur :"
        Me.LabelUser.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelPassword
        '
        Me.LabelPassword.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelPassword.Location = New System.Drawing.Point(0, 80)
        Me.LabelPassword.Name = "LabelPassword"
        Me.LabelPassword.Size = New System.Drawing.Size(144, 16)
        Me.LabelPassword.TabIndex = 4
        Me.LabelPassword.Text = "Mot de Passe :"
        Me.LabelPassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelDefaultDatabase
        '
        Me.LabelDefaultDatabase.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelDefaultDatabase.Location = New System.Drawing.Point(0, 104)
        Me.LabelDefaultDatabase.Name = "LabelDefaultDatabase"
        Me.LabelDefaultDatabase.Size = New System.Drawing.Size(144, 16)
        Me.LabelDefaultDatabase.TabIndex = 5
        Me.LabelDefaultDatabase.Text = "Base de donnée :"
        Me.LabelDefaultDatabase.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextServer
        '
        Me.TextServer.Location = New System.Drawing.Point(148, 32)
        Me.TextServer.Name = "TextServer"
        Me.TextServer.Size = New System.Drawing.Size(180, 20)
        Me.TextServer.TabIndex = 19
        Me.ToolTip.SetToolTip(Me.TextServer, "Chemin du fichier Access ou Nom du Serveur SQL")
        '
        'TextUser
        '
        Me.TextUser.Location = New System.Drawing.Point(148, 56)
        Me.TextUser.Name = "TextUser"
        Me.TextUser.Size = New System.Drawing.Size(144, 20)
        Me.TextUser.TabIndex = 20
        Me.ToolTip.SetToolTip(Me.TextUser, "Nom de l'utilisateur (SQL SErver)")
        '
        'TextPassword
        '
        Me.TextPassword.Location = New System.Drawing.Point(148, 80)
        Me.TextPassword.Name = "TextPassword"
        Me.TextPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextPassword.Size = New System.Drawing.Size(144, 20)
        Me.TextPassword.TabIndex = 21
        Me.ToolTip.SetToolTip(Me.TextPassword, "Mot de Passe utilisateur (SQL Serveur) ou de la base (ACCESS)")
        '
        'TextDefaultDatabase
        '
        Me.TextDefaultDatabase.Location = New System.Drawing.Point(148, 104)
        Me.TextDefaultDatabase.Name = "TextDefaultDatabase"
        Me.TextDefaultDatabase.Size = New System.Drawing.Size(144, 20)
        Me.TextDefaultDatabase.TabIndex = 22
        Me.ToolTip.SetToolTip(Me.TextDefaultDatabase, "Base de donnée par défaut (SQL Server)")
        '
        'ComboProvider
        '
        Me.ComboProvider.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboProvider.Location = New System.Drawing.Point(148, 8)
        Me.ComboProvider.Name = "ComboProvider"
        Me.ComboProvider.Size = New System.Drawing.Size(108, 21)
        Me.ComboProvider.TabIndex = 23
        Me.ToolTip.SetToolTip(Me.ComboProvider, "Format des données")
        '
        'CmdParcourir
        '
        Me.CmdParcourir.Location = New System.Drawing.Point(336, 36)
        Me.CmdParcourir.Name = "CmdParcourir"
        Me.CmdParcourir.Size = New System.Drawing.Size(46, 16)
        Me.CmdParcourir.TabIndex = 24
        Me.CmdParcourir.Text = "..."
        Me.ToolTip.SetToolTip(Me.CmdParcourir, "Rechercher le fichier")
        '
        'CmdSave
        '
        Me.CmdSave.Image = CType(resources.GetObject("CmdSave.Image"), System.Drawing.Image)
        Me.CmdSave.Location = New System.Drawing.Point(296, 64)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(40, 40)
        Me.CmdSave.TabIndex = 28
        '
        'CmdUndo
        '
        Me.CmdUndo.Image = CType(resources.GetObject("CmdUndo.Image"), System.Drawing.Image)
        Me.CmdUndo.Location = New System.Drawing.Point(344, 64)
        Me.CmdUndo.Name = "CmdUndo"
        Me.CmdUndo.Size = New System.Drawing.Size(40, 40)
        Me.CmdUndo.TabIndex = 29
        '
        'CmdTest
        '
        Me.CmdTest.Location = New System.Drawing.Point(264, 6)
        Me.CmdTest.Name = "CmdTest"
        Me.CmdTest.Size = New System.Drawing.Size(120, 24)
        Me.CmdTest.TabIndex = 30
        Me.CmdTest.Text = "Tester la connexion"
        '
        'Helper
        '
        Me.Helper.HelpNamespace = "Papi.chm"
        '
        'Connect
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(392, 125)
        Me.Controls.Add(Me.CmdTest)
        Me.Controls.Add(Me.CmdUndo)
        Me.Controls.Add(Me.CmdSave)
        Me.Controls.Add(Me.CmdParcourir)
        Me.Controls.Add(Me.ComboProvider)
        Me.Controls.Add(Me.TextDefaultDatabase)
        Me.Controls.Add(Me.TextPassword)
        Me.Controls.Add(Me.TextUser)
        Me.Controls.Add(Me.TextServer)
        Me.Controls.Add(Me.LabelDefaultDatabase)
        Me.Controls.Add(Me.LabelPassword)
        Me.Controls.Add(Me.LabelUser)
        Me.Controls.Add(Me.LabelServer)
        Me.Controls.Add(Me.LabelProvider)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Helper.SetHelpKeyword(Me, "InscriptionChoixBase.chm")
        Me.Helper.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Connect"
        Me.Helper.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Connexion à la base locale"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
