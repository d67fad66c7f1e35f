' Edits the INFO table of a festival database, either one already opened through the shared
' Festival object or a new file created when saving. On load, each editable control gets a handler
' that sets HasChanged, and for an existing festival the controls tagged "1" are filled from INFO
' by a recursive walk keyed on each control's Name. Closing decides whether to save: the Save
' button forces it, and otherwise the user is asked if anything changed. A save creates the file
' first when Nouveau is set, writes the tagged controls back by the same walk, then calls
' TournoiCode.Ouvrir with the connection's server. Fst and Nouveau are shared and are read in
' Load, so they must be set before the form is shown.
Option Strict Off
Option Explicit On
Public Class FestivalCreer
    Inherits System.Windows.Forms.Form

    'Déclarations
    Dim HasChanged As Boolean
    ''' <summary>
    ''' True when the close should save, set by the Save button or by a Yes answer to the prompt in
    ''' Closing.
    ''' </summary>
    Dim MustSave As Boolean
    ''' <summary>
    ''' Festival database connection: taken from Fst for an existing festival, or opened by Creer on
    ''' the new file.
    ''' </summary>
    Dim XDb As DbConnect

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region
    '------------------------------------------------------------------------------------------------
    '                                  CONSTRUCTEUR
    '------------------------------------------------------------------------------------------------
    Friend Shared Fst As Festival
    ''' <summary>
    ''' True when no database exists yet, so Save must create one first and closes XDb after each
    ''' attempt.
    ''' </summary>
    Friend Shared Nouveau As Boolean
    Private Sub FestivalCreer_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Dim XTb As XRecordset = Nothing
        Try

            ' Handlers are attached before the values are read, so filling the controls below
            ' fires Field_Changed too.
            Call InitializeControlChanged(Me)
            ' Only these three combos can be cleared with the Delete key.
            AddHandler Me.IndividuelMethode.KeyDown, AddressOf Combo_KeySuppr
            AddHandler Me.ClubMethode.KeyDown, AddressOf Combo_KeySuppr
            AddHandler Me.LigueMethode.KeyDown, AddressOf Combo_KeySuppr

            'Type de festival
            Genre.SelectedIndex = 0
            ' Default choices, which ReadAllControls may then replace with stored values for an
            ' existing festival.
            ClassElo.SelectedIndex = 0

            'Version du logiciel
            UserRef.Text = General.UserRef
            Version.Text = General.PapiVersion

            ' HasChanged is reset only in this branch, so change events fired while setting up a
            ' new festival still count.
            If Nouveau = False Then

                'Connection à la liste des plateaux
                XDb = Fst.DbFst
                XTb = New XRecordset
                ' The recordset is opened read-write even though only reads happen here, and
                ' Finally closes it.
                XTb.OpenReadWrite("SELECT * FROM INFO", XDb)

                'Lecture des infos
                If ReadAllControls(Me, XTb) = False Then Throw New Exception

                'Change le titre de la fiche
                Me.Text = Nom.Text

                ' Clears the flag raised by the events that filled the controls, so closing
                ' without edits does not prompt.
                HasChanged = False
            Else
                Me.Text = "Création d'un Festival"
            End If
            MustSave = False

        Catch Excep As Exception
            ' On failure the form still opens, with whatever controls were filled before the
            ' error.
            MsgBox("Impossible de lire le Festival...")
        Finally
            If Not XTb Is Nothing Then XTb.CloseIfOpen()
        End Try

    End Sub

    Private Sub FestivalCreer_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        Try


            ' Asks only when something changed and no save was requested yet; No leaves MustSave
            ' False and the form closes without saving.
            If HasChanged = True And MustSave = False Then
                Select Case MsgBox("Enregistrer les modifications ?", MsgBoxStyle.YesNoCancel)
                    Case MsgBoxResult.Yes : MustSave = True
                    Case MsgBoxResult.Cancel
                        e.Cancel = True : Exit Sub
                End Select
            End If

            If MustSave = True Then

                ' A failed save cancels the close so the user can try again from the still-open
                ' form.
                If Save() = False Then e.Cancel = True : Exit Sub

                'Rafraichit la fenêtre principale
                If Nouveau = False Then Fst.Close()
                Call TournoiCode.Ouvrir(XDb.Server)
                If Not XDb Is Nothing Then
                    XDb.CloseIfOpen()
                End If

            End If

        Catch

        Finally


        End Try

    End Sub

    Function Save() As Boolean


        'Enregistre la collection d'infos
        Dim XTb As New XRecordset
        Try
            'Si on est en phase de création, on crée la Base de données
            If Nouveau = True Then
                ' Save returns its default False here, and the Finally block still runs on the
                ' unopened recordset.
                If Creer() = False Then Exit Function
            End If

            'Ouverture de la table d'infos
            XTb.OpenReadWrite("SELECT * FROM INFO", XDb)

            'Lecture des infos
            If SaveAllControls(Me, XTb) = False Then Throw New Exception

            Save = True

        Catch Excep As Exception
            Save = False
        Finally
            If Not XTb Is Nothing Then XTb.CloseIfOpen()
            ' For a new festival the connection is closed after each attempt, whether it succeeded
            ' or not.
            If Nouveau = True AndAlso Not XDb Is Nothing Then XDb.CloseIfOpen()
        End Try


    End Function

    Function Creer() As Boolean

        Try

            Creer = False

            ' An empty name keeps the dialog from offering an earlier choice.
            SaveFile.FileName = ""
            SaveFile.Title = "Créer un Festival"
            SaveFile.Filter = "Base de festival (*.fapi)|*.fapi"
            ' A cancelled dialog returns False, which makes Save fail and keeps the form open.
            If SaveFile.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Function

            Dim fZip As String = SaveFile.FileName

            ' The database file is created at the chosen path before a connection is opened on it.
            TournoiCode.CreerDatabase(fZip)
            ' A new connection is made for the chosen file, so a retry after a failed save uses it.
            If Not XDb Is Nothing Then XDb.CloseIfOpen()
            XDb = New DbConnect("ACCESS", fZip, "", "", "", "")
            XDb.Open("", "", "", -1)

            ' The three tables are created in order, and the first failure ends with a message and
            ' a closed connection.
            If TournoiCode.CreerTbInfos(XDb) = False Then Throw New Exception("Erreur dans la création du Fichier")
            If TournoiCode.CreerTbJrFestival(XDb) = False Then Throw New Exception("Erreur dans la création du Fichier")
            If TournoiCode.CreerTbTournois(XDb) = False Then Throw New Exception("Erreur dans la création du Fichier")

            Creer = True

        Catch Excep As Exception
            MsgBox(Excep.Message)
            If IsNothing(XDb) = False Then XDb.CloseIfOpen()
        End Try

    End Function

    '-----------------------------------------------------------------------------------------
    '                       CHANGEMENT SUR LES CHAMPS
    '-----------------------------------------------------------------------------------------
    Private Sub InitializeControlChanged(ByVal c As System.Windows.Forms.Control)

        Dim ctrl As System.Windows.Forms.Control
        ' Dispatch is on the exact runtime type name. The case c.Name matches when a control's
        ' type name equals its own Name, as for this form with its default name, and that is how
        ' the walk enters the form's top-level controls.
        Select Case c.GetType.Name

            Case "TextBox" : AddHandler CType(c, System.Windows.Forms.TextBox).TextChanged, AddressOf Field_Changed
            Case "CheckBox" : AddHandler CType(c, System.Windows.Forms.CheckBox).CheckStateChanged, AddressOf Field_Changed
            Case "NumericUpDown" : AddHandler CType(c, System.Windows.Forms.NumericUpDown).ValueChanged, AddressOf Field_Changed
            Case "ComboBox" : AddHandler CType(c, System.Windows.Forms.ComboBox).SelectedIndexChanged, AddressOf Field_Changed
            ' A change to a button's text also counts as an edit.
            Case "Button" : AddHandler CType(c, System.Windows.Forms.Button).TextChanged, AddressOf Field_Changed

            Case c.Name, "GroupBox", "Panel", "TabControl", "TabPage"
                For Each ctrl In c.Controls
                    Call InitializeControlChanged(ctrl)
                Next ctrl

        End Select


    End Sub
    Private Sub Field_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs)
        HasChanged = True
    End Sub
    '------------------------------------------------------------------------------------------------
    '                                  SUPPRESSION D'UNE COMBO 
    '------------------------------------------------------------------------------------------------
    Private Sub Combo_KeySuppr(ByVal sender As System.Object, ByVal e As KeyEventArgs)

        If e.KeyCode = Keys.Delete Then
            ' Index -1 clears the selection, and the SelectedIndexChanged handler attached in Load
            ' then marks the form as changed.
            CType(sender, ComboBox).SelectedIndex = -1
        End If
    End Sub
    '-----------------------------------------------------------------------------------------------
    '                       PARCOURS DE LECTURE DES CONTROLES
    '-----------------------------------------------------------------------------------------------
    Private Function ReadAllControls(ByRef c As System.Windows.Forms.Control, ByRef XTb As XRecordset) As Boolean

        Try
            ReadAllControls = True
            Dim ctrl As System.Windows.Forms.Control
            Select Case c.GetType.Name

                Case "TextBox", "NumericUpDown", "ComboBox"
                    ' Only controls tagged "1" are stored, and each value is looked up by the
                    ' control's Name.
                    If c.Tag = "1" Then
                        c.Text = TournoiCode.TbLireValeur(c.Name, XTb)
                    End If

                Case c.Name, "GroupBox", "Panel", "TabControl", "TabPage"
                    For Each ctrl In c.Controls
                        ' A failing child raises an exception inside this Try, so the whole walk
                        ' returns False and Load reports the error.
                        If ReadAllControls(ctrl, XTb) = False Then Throw New Exception
                    Next ctrl

            End Select

        Catch

            ReadAllControls = False

        End Try

    End Function
    '-----------------------------------------------------------------------------------------------
    '                       PARCOURS DE SAUVEGARDE DES CONTROLES
    '-----------------------------------------------------------------------------------------------
    Private Function SaveAllControls(ByRef c As System.Windows.Forms.Control, ByRef XTb As XRecordset) As Boolean

        Try
            SaveAllControls = True
            Dim ctrl As System.Windows.Forms.Control

            Select Case c.GetType.Name
                Case "TextBox", "NumericUpDown", "ComboBox"
                    If c.Tag = "1" Then
                        ' The value is written under the control's Name from its Text, so numbers
                        ' and combo choices are saved as text.
                        If TournoiCode.TbEcrireValeur(c.Name, c.Text, XTb, Nothing) = False Then Throw New Exception
                    End If


                Case c.Name, "GroupBox", "Panel", "TabControl", "TabPage"
                    For Each ctrl In c.Controls
                        If SaveAllControls(ctrl, XTb) = False Then Throw New Exception
                    Next ctrl

            End Select

        Catch

            SaveAllControls = False

        End Try

    End Function
    '--------------------------------------------------------------------------------------------
    '                                FERMER
    '--------------------------------------------------------------------------------------------
    Private Sub CmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdClose.Click
        ' This does not discard edits outright: if fields changed, Closing still asks whether to
        ' save them.
        MustSave = False
        Me.Close()
    End Sub

    Private Sub CmdSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdSave.Click
        ' Forces a save without a prompt, and if the save fails Closing keeps the form open.
        MustSave = True
        Me.Close()
    End Sub


End Class
