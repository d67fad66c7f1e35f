Option Strict On
Option Explicit On 

Imports System.Data.OleDb
Imports System.ComponentModel

Public Class Connect

    ''' <summary>
    ''' Only the Save and Undo buttons set this, and Connect_Closing reads it to decide whether to
    ''' test and persist the settings, so closing the window any other way counts as cancelling.
    ''' </summary>
    Private MustUpdate As Boolean
    Private HasChanged As Boolean
    ''' <summary>
    ''' Replaced on Load by dbLocal, and Test writes every field value into this object.
    ''' </summary>
    Public dbProv As New DbConnect

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Connect_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        dbProv = dbLocal
        ReadFromRecordset()
    End Sub
    Private Sub ReadFromRecordset()
        Fournisseur.Text = dbProv.Fournisseur
        Server.Text = dbProv.Server
        User.Text = dbProv.User
        Password.Text = dbProv.Password
        BaseInitiale.Text = dbProv.BaseInitiale
    End Sub

    ''' <summary>
    ''' Shows and relabels only the fields that the chosen data source kind uses. A stored value is
    ''' restored only when the stored kind matches the selection, and otherwise the field is
    ''' emptied, so values of another kind do not carry over.
    ''' </summary>
    Private Sub Provider_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles Fournisseur.SelectedIndexChanged
        Dim strTemp As String

        strTemp = Fournisseur.Text
        Select Case strTemp
            ' For Access, Server holds a file path picked with the browse button, while user and
            ' initial base are hidden and emptied.
            Case "ACCESS"
                Me.CmdParcourir.Visible = True
                Me.LbServer.Visible = True
                Me.LbServer.Text = "Chemin d'accès à la base :"
                Me.Server.Visible = True
                If dbProv.Fournisseur = "ACCESS" Then
                    Server.Text = dbProv.Server
                Else
                    Server.Text = ""
                End If

                Me.LbUser.Visible = False
                Me.User.Visible = False
                User.Text = ""

                Me.LbBase.Visible = False
                Me.BaseInitiale.Visible = False
                BaseInitiale.Text = ""

                Me.LbPassword.Visible = True
                Me.LbPassword.Text = "Mot de Passe de la base :"
                Me.Password.Visible = True
                If dbProv.Fournisseur = "ACCESS" Then
                    Password.Text = dbProv.Password
                Else
                    Password.Text = ""
                End If
            Case "SQL SERVER"
                Me.CmdParcourir.Visible = False

                Me.LbServer.Visible = True
                Me.LbServer.Text = "Nom du Serveur SQL :"
                Me.Server.Visible = True
                If dbProv.Provider = "SQL SERVER" Then
                    Server.Text = dbProv.Server
                Else
                    Server.Text = ""
                End If

                Me.LbUser.Visible = True
                Me.User.Visible = True
                Me.LbUser.Text = "Utilisateur :"
                If dbProv.Provider = "SQL SERVER" Then
                    User.Text = dbProv.User
                Else
                    User.Text = ""
                End If

                Me.LbPassword.Visible = True
                Me.LbPassword.Text = "Mot de Passe :"
                Me.Password.Visible = True
                If dbProv.Provider = "SQL SERVER" Then
                    Password.Text = dbProv.Password
                Else
                    Password.Text = ""
                End If

                LbBase.Text = "Base Initiale :"
                LbBase.Visible = True
                Me.BaseInitiale.Visible = True
                ' Unlike the other fields, the initial base is left as it is, not emptied, when
                ' the stored kind differs.
                If dbProv.Provider = "SQL SERVER" Then
                    BaseInitiale.Text = dbProv.BaseInitiale
                End If

            ' For ODBC only the source name is used, and this branch does not change the
            ' visibility of the initial base field.
            Case "ODBC"
                CmdParcourir.Visible = False
                LbServer.Visible = True
                LbServer.Text = "Nom de la source ODBC :"
                Server.Visible = True
                If dbProv.Fournisseur = "ODBC" Then
                    Server.Text = dbProv.Server
                Else
                    Server.Text = ""
                End If

                LbUser.Visible = False
                User.Visible = False
                User.Text = ""
                LbPassword.Visible = False
                Password.Visible = False
                Password.Text = ""
            ' For an unknown kind every field is hidden, but the field texts are kept.
            Case Else
                CmdParcourir.Visible = False
                LbServer.Visible = False
                Server.Visible = False
                LbUser.Visible = False
                User.Visible = False
                LbPassword.Visible = False
                Password.Visible = False
                LbBase.Visible = False
                BaseInitiale.Visible = False
        End Select

    End Sub

    Private Sub CmdUndo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdUndo.Click
        MustUpdate = False
        Close()
    End Sub

    ''' <summary>
    ''' The save itself happens in Connect_Closing, which may refuse to close.
    ''' </summary>
    Private Sub CmdSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdSave.Click
        MustUpdate = True
        Close()
    End Sub

    ''' <summary>
    ''' Test also writes the form values into dbProv, so running a test changes the settings object
    ''' even if the dialog is then cancelled.
    ''' </summary>
    Private Sub CmdTest_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdTest.Click
        If Test() Then
            MsgBox("Connexion à la source de donnée réussie !")
            Exit Sub
        End If

        MsgBox("Echec de la connexion à la source de donnée...")
    End Sub

    Private Sub CmdParcourir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdParcourir.Click
        With FileOpen
            .ShowReadOnly = False
            .CheckFileExists = True
            .Filter = "Fichier Access (*.mdb)|*.mdb"
            ' Cancelling the file dialog leaves the current path unchanged.
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
            Server.Text = .FileName
        End With
    End Sub

    Private Sub Connect_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        ' Cancel is the default result, and only a successful pass through Save sets Yes.
        DialogResult = DialogResult.Cancel

        If Not MustUpdate Then Exit Sub
        ' A failed connection cancels the close, which keeps the form open so the settings can be
        ' corrected.
        If Not Test() Then
            MsgBox("Impossible de se conecter à la base de donnée...")
            e.Cancel = True
            Exit Sub
        End If

        DialogResult = DialogResult.Yes
        ' The settings are persisted only after the connection has opened with the new values.
        dbProv.RegistrySave()
    End Sub

    ''' <summary>
    ''' Pushes all five field values into dbProv, rebuilds its connection string, then tries to open
    ''' it, and returns True only when Ouvrir succeeds.
    ''' </summary>
    Private Function Test() As Boolean
        Test = False

        dbProv.Fournisseur = Fournisseur.Text
        dbProv.Server = Server.Text
        dbProv.User = User.Text
        dbProv.Password = Password.Text
        dbProv.BaseInitiale = BaseInitiale.Text
        dbProv.CalculerConnectionString()
        If dbProv.Ouvrir Then Test = True
        ' Any connection left open by the attempt is closed, so a test does not hold a connection.
        If dbProv.State > 0 Then dbProv.Close()
    End Function
End Class
