' Lets the user edit database connection settings on a working copy, zDbTemp, and commits them to
' the caller's dBClass only when the form closes. Setting Db copies the caller's object into
' zDbTemp. Load fills the controls from that copy, and each edit writes straight back into it.
' Closing decides whether to keep the edits, then copies them back, saves them to the registry and
' raises the change. Db must be assigned before the form closes, because Closing reads zDb.
Imports NORLAREL.Framework.Data
Imports NORLAREL.Framework.Items

Public Class ZFormConnect
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

    Private zDataProviders As New ProvidersCollection()
    Private zDb As dBClass
    ''' <summary>
    ''' Stays False until Load has filled the combo, so that the selection events raised during
    ''' loading do not overwrite the provider that was read in.
    ''' </summary>
    Private IsLoaded As Boolean = False

    ''' <summary>
    ''' The copy that every control edits; it starts on the Access provider until Db copies real
    ''' settings into it.
    ''' </summary>
    Private WithEvents zDbTemp As New dBClass(ProvidersEnum.Access)

    Public WriteOnly Property Db() As dBClass
        Set(ByVal Value As dBClass)
            zDb = Value
            zDb.CopyTo(zDbTemp)
        End Set
    End Property

    Private Sub ZFormConnect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboProvider.DisplayMember = "Texte"
        ComboProvider.ValueMember = "Index"
        ComboProvider.DataSource = dBClass.Providers

        InitialiserAffichage()
        ReadFromRecordset()

        IsLoaded = True
    End Sub

    Private Sub ZFormConnect_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            ' Uses And rather than AndAlso, so zDb.MustUpdate is read even when nothing is dirty.
            ' Choosing Yes leaves the copy dirty so that it is saved below, No marks it clean so
            ' nothing is saved, and Cancel keeps the form open.
            If zDbTemp.IsDirty And Not zDb.MustUpdate Then
                Select Case MessageBox.Show("Enregistrer les modifications ?", "", MessageBoxButtons.YesNoCancel)
                    Case DialogResult.Yes
                    Case DialogResult.No
                        zDbTemp.MarkClean()
                    Case Else
                        e.Cancel = True
                        Exit Sub
                End Select
            End If

            ' Reached after the prompt or when zDb.MustUpdate is true.
            If zDbTemp.IsDirty Then
                zDbTemp.CopyTo(zDb)
                zDb.SaveToReg()
                zDb.OnHasChanged()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

#Region "Bouton Actions de la barre d'outils (2,3)"

    Private Sub CmdUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdUndo.Click
        zDb.MarkCancel()
        Me.Close()
    End Sub

    Private Sub CmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click
        zDb.MarkUpdate()
        Me.Close()
    End Sub

    Private Sub CmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdTest.Click
        CheckDatabase()
    End Sub

#End Region

#Region "Controles Internes"

    ''' <summary>
    ''' Only existing .mdb files can be picked.
    ''' </summary>
    Private Sub CmdParcourir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdParcourir.Click
        FileOpen.ShowReadOnly = False
        FileOpen.CheckFileExists = True
        FileOpen.Filter = "Fichier Access (*.mdb)|*.mdb"
        FileOpen.FileName = String.Empty
        If Not FileOpen.ShowDialog() = DialogResult.OK Then Exit Sub
        TextServer.Text = FileOpen.FileName
        ' Setting Text in code does not raise Validating, so the server is written to the copy
        ' here as well.
        zDbTemp.Server = TextServer.Text
    End Sub

    Private Sub Provider_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboProvider.SelectedIndexChanged
        If Not IsLoaded Then Exit Sub
        ' Stores the provider's Index and then re-runs InitialiserAffichage, which shows the
        ' fields that fit the new provider.
        zDbTemp.Provider = DirectCast(ComboProvider.SelectedItem, ProviderClass).Index
        InitialiserAffichage()
    End Sub

    ''' <summary>
    ''' Validating runs when focus leaves the box, so a value still being typed is not in zDbTemp
    ''' yet.
    ''' </summary>
    Private Sub TextServer_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextServer.Validating
        zDbTemp.Server() = TextServer.Text
    End Sub

    Private Sub TextUser_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextUser.Validating
        zDbTemp.User() = TextUser.Text
    End Sub

    Private Sub TextPassword_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextPassword.Validating
        zDbTemp.Password() = TextPassword.Text
    End Sub

    Private Sub TextDefaultDatabase_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextDefaultDatabase.Validating
        zDbTemp.DefaultDataBase() = TextDefaultDatabase.Text
    End Sub

#End Region

    Private Sub ReadFromRecordset()
        ' Maps the stored provider through zDataProviders to the combo position it should select.
        ComboProvider.SelectedIndex = CInt(zDataProviders.Item(zDbTemp.Provider).Index)
        TextServer.Text = zDbTemp.Server
        TextUser.Text = zDbTemp.User
        TextPassword.Text = zDbTemp.Password
        TextDefaultDatabase.Text = zDbTemp.DefaultDataBase
    End Sub

    Private Sub InitialiserAffichage()

        ' Access shows the file browser and hides the user and default-database fields, and SQL
        ' Server does the reverse. The password field stays visible in both cases. For any other
        ' provider a message is shown and the visibility is left unchanged.
        Select Case zDbTemp.Provider
            Case ProvidersEnum.Access
                CmdParcourir.Visible = True
                LabelUser.Visible = False
                TextUser.Visible = False
                LabelDefaultDatabase.Visible = False
                TextDefaultDatabase.Visible = False
            Case ProvidersEnum.SqlServer
                CmdParcourir.Visible = False
                LabelUser.Visible = True
                TextUser.Visible = True
                LabelDefaultDatabase.Visible = True
                TextDefaultDatabase.Visible = True
            Case Else
                MessageBox.Show("Ce Fournisseur de donnée n'est pas supporté")
        End Select
    End Sub


    Private Function CheckDatabase() As Boolean
        Try
            If zDbTemp.Server = "sql.federation.example" Then zDbTemp.Server = "sql11.federation.example"
            If zDbTemp.Password = "password" Then zDbTemp.Password = "YOUR_DATABASE_PASSWORD"
            ' Any failure from the test is caught below and its message is shown to the user.
            zDbTemp.Tester()
            MessageBox.Show("Connexion réussie !", "Connexion à une base de donnée", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Function

End Class
