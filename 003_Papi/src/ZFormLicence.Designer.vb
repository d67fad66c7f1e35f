Partial Public Class ZFormLicence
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents CmdOk As System.Windows.Forms.Button
    Friend WithEvents CmdCancel As System.Windows.Forms.Button
    Friend WithEvents ComboRegion As System.Windows.Forms.ComboBox
    Friend WithEvents LicenceText As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxLu As System.Windows.Forms.CheckBox
    Friend WithEvents CmdLicence As System.Windows.Forms.Button
    Friend WithEvents CmdRegister As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents UserName As System.Windows.Forms.TextBox
    Friend WithEvents UserKey As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ZFormLicence))
        Me.LicenceText = New System.Windows.Forms.TextBox
        Me.ComboRegion = New System.Windows.Forms.ComboBox
        Me.CmdOk = New System.Windows.Forms.Button
        Me.CmdCancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.CheckBoxLu = New System.Windows.Forms.CheckBox
        Me.CmdLicence = New System.Windows.Forms.Button
        Me.CmdRegister = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.UserName = New System.Windows.Forms.TextBox
        Me.UserKey = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'LicenceText
        '
        Me.LicenceText.BackColor = System.Drawing.Color.White
        Me.LicenceText.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LicenceText.Location = New System.Drawing.Point(8, 96)
        Me.LicenceText.Multiline = True
        Me.LicenceText.Name = "LicenceText"
        Me.LicenceText.ReadOnly = True
        Me.LicenceText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.LicenceText.Size = New System.Drawing.Size(480, 240)
        Me.LicenceText.TabIndex = 0
        Me.LicenceText.Text = ""
        '
        'ComboRegion
        '
        Me.ComboRegion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboRegion.Items.AddRange(New Object() {"France", "Suisse Francophone"})
        Me.ComboRegion.Location = New System.Drawing.Point(128, 40)
        Me.ComboRegion.Name = "ComboRegion"
        Me.ComboRegion.Size = New System.Drawing.Size(208, 21)
        Me.ComboRegion.TabIndex = 1
        '
        'CmdOk
        '
        Me.CmdOk.Location = New System.Drawing.Point(296, 346)
        Me.CmdOk.Name = "CmdOk"
        Me.CmdOk.Size = New System.Drawing.Size(88, 24)
        Me.CmdOk.TabIndex = 3
        Me.CmdOk.Text = "J'accepte"
        '
        'CmdCancel
        '
        Me.CmdCancel.Location = New System.Drawing.Point(392, 346)
        Me.CmdCancel.Name = "CmdCancel"
        Me.CmdCancel.Size = New System.Drawing.Size(88, 24)
        Me.CmdCancel.TabIndex = 4
        Me.CmdCancel.Text = "Je refuse"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(3, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(125, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Paramètres régionaux :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CheckBoxLu
        '
        Me.CheckBoxLu.Location = New System.Drawing.Point(8, 350)
        Me.CheckBoxLu.Name = "CheckBoxLu"
        Me.CheckBoxLu.Size = New System.Drawing.Size(280, 16)
        Me.CheckBoxLu.TabIndex = 6
        Me.CheckBoxLu.Text = "Je reconnais avoir pris connaissance de la licence"
        '
        'CmdLicence
        '
        Me.CmdLicence.Location = New System.Drawing.Point(232, 8)
        Me.CmdLicence.Name = "CmdLicence"
        Me.CmdLicence.Size = New System.Drawing.Size(256, 24)
        Me.CmdLicence.TabIndex = 7
        Me.CmdLicence.Text = "Enregistrement en ligne"
        '
        'CmdRegister
        '
        Me.CmdRegister.Location = New System.Drawing.Point(344, 38)
        Me.CmdRegister.Name = "CmdRegister"
        Me.CmdRegister.Size = New System.Drawing.Size(144, 24)
        Me.CmdRegister.TabIndex = 8
        Me.CmdRegister.Text = "Saisie du Code"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(8, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(216, 32)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Cette version n'est pas enregistrée et ne doit pas être utilisée pour un tournoi r" & _
        "éél"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Utilisateur :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UserName
        '
        Me.UserName.Location = New System.Drawing.Point(76, 68)
        Me.UserName.Name = "UserName"
        Me.UserName.Size = New System.Drawing.Size(120, 20)
        Me.UserName.TabIndex = 11
        Me.UserName.Text = ""
        '
        'UserKey
        '
        Me.UserKey.Location = New System.Drawing.Point(240, 68)
        Me.UserKey.Name = "UserKey"
        Me.UserKey.Size = New System.Drawing.Size(248, 20)
        Me.UserKey.TabIndex = 12
        Me.UserKey.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(204, 70)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 16)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Clé :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Licence
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(496, 375)
        Me.ControlBox = False
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label4, Me.UserKey, Me.UserName, Me.Label3, Me.Label2, Me.CmdRegister, Me.CmdLicence, Me.CheckBoxLu, Me.Label1, Me.CmdCancel, Me.CmdOk, Me.ComboRegion, Me.LicenceText})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Licence"
        Me.Text = "Licence"
        Me.ResumeLayout(False)

    End Sub

End Class
