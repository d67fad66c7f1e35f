''' <summary>
''' Edits the settings of a festival, either a new one or the one already open in the window held by
''' Fst. On load it picks the festival object, binds the lists, copies the object's values into the
''' controls and only then attaches change handlers, so filling the controls never counts as an
''' edit. On closing, HasChanged and MustSave decide whether to ask, save or stay open. Saving
''' checks the name, copies the controls back into the object, asks for a .fapi file when the
''' festival is new, stores the settings and reopens the festival through ZFormPapi. Callers must
''' set Nouveau, and Fst when Nouveau is False, before the form loads.
''' </summary>
Public Class ZFormFestivalCreer

#Region " Fields "
    ''' <summary>
    ''' Set by any watched control once loading is done; it makes Closing ask whether to save.
    ''' </summary>
    Private HasChanged As Boolean
    ''' <summary>
    ''' True after the Save button or a Yes answer on closing; the Close button clears it.
    ''' </summary>
    Private MustSave As Boolean
    ''' <summary>
    ''' Read in Load, Read, Save and Closing to choose between creating a file and updating the open
    ''' festival, so it must not change while the form is shown.
    ''' </summary>
    Friend Nouveau As Boolean
    ''' <summary>
    ''' Needed only when Nouveau is False: it supplies the festival and is the window closed after
    ''' saving.
    ''' </summary>
    Friend Fst As ZFormFestival
    ''' <summary>
    ''' The festival object that Read copies from and Write copies into.
    ''' </summary>
    Private F As NORLAREL.Papi.FestivalPapiClass
#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#Region " Form Events "

    ''' <summary>
    ''' Initialize must run before Read, because SelectedValue only finds an item once the list is
    ''' bound. Addhandler must come after Read, or every value Read assigns would raise a change
    ''' event and set HasChanged.
    ''' </summary>
    Private Sub FestivalCreer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Both flags start cleared each time the form loads.
            MustSave = False
            HasChanged = False
            '------------------------------------------------------------------------------------------------------
            ' Source
            '------------------------------------------------------------------------------------------------------
            If Nouveau Then
                ' A new festival has no dbPath yet; Creer_Festival sets it when the file is chosen
                ' at save time.
                F = New NORLAREL.Papi.FestivalPapiClass(New NORLAREL.Framework.Data.dBClass(NORLAREL.Framework.Data.ProvidersEnum.Access))
                F.Version.SetFromString(PapiClass.PapiVersion)
            Else
                ' When Fst is not set, this line throws and the catch below ends the load.
                F = Fst.FestivalPapi
            End If
            '------------------------------------------------------------------------------------------------------
            ' Initialize
            '------------------------------------------------------------------------------------------------------
            ZFormFestivalCreer_Initialize()
            '------------------------------------------------------------------------------------------------------
            ' Read
            '------------------------------------------------------------------------------------------------------
            ZFormFestivalCreer_Read()
            '------------------------------------------------------------------------------------------------------
            ' AddHandler
            '------------------------------------------------------------------------------------------------------
            ZFormFestivalCreer_Addhandler()

        Catch ex As Exception
            ' A failure here shows this message, then the form is closed without saving.
            MessageBox.Show("Impossible de lire le Festival...")
            ' Clearing HasChanged keeps Closing from asking to save values that were never read
            ' in.
            HasChanged = False
            Me.Close()
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Decides what happens on closing. After an edit, the Close button gives HasChanged True and
    ''' MustSave False, so the question is shown: Yes saves, No closes unsaved, Cancel keeps the
    ''' form open. The Save button sets MustSave, so it saves without asking even when nothing
    ''' changed.
    ''' </summary>
    Private Sub FestivalCreer_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            '------------------------------------------------------------------------------------------------------
            ' Saisir si pas encore fait
            '------------------------------------------------------------------------------------------------------
            If HasChanged And Not MustSave Then
                ' Asked only for edits that the Save button has not already asked to save.
                Dim R As DialogResult = MessageBox.Show("Enregistrer les modifications ?", "Création d'un Festival", MessageBoxButtons.YesNoCancel)
                If R = DialogResult.Yes Then MustSave = True
                If R = DialogResult.Cancel Then
                    ' Cancelling the close keeps the form open with its edits.
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            '------------------------------------------------------------------------------------------------------
            ' Enregistrement du festival 
            '------------------------------------------------------------------------------------------------------
            If MustSave Then
                ' Save throws when the name is empty or no file was chosen; the catch shows the
                ' message and cancels the close so the user can correct it.
                Save()
                '--------------------------------------------------------------------------------------------------
                ' Form actions
                '--------------------------------------------------------------------------------------------------
                If Nouveau Then
                    ' A new festival is opened from the file Creer_Festival just created.
                    ZFormPapi.OuvrirManifestation(F.dbPath)
                Else
                    ' The festival window is closed and its file opened again. The window is
                    ' disabled while this dialog is shown, and Mono doesn't close a disabled
                    ' window, so both wait until the dialog is gone.
                    Dim Ancien As ZFormFestival = Fst
                    ' The window and path are taken into locals now, so the queued call uses them
                    ' after this form has closed.
                    Dim Path As String = F.dbPath
                    ' BeginInvoke queues the call on Fst's message loop instead of running it
                    ' inside this Closing handler.
                    Fst.BeginInvoke(New MethodInvoker(Sub()
                                                          Ancien.Close()
                                                          ZFormPapi.OuvrirManifestation(Path)
                                                      End Sub))
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            ' Any error while saving keeps the form open.
            e.Cancel = True
        End Try
    End Sub

    Private Sub CmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdClose.Click
        ' Clearing MustSave means Closing saves only if there are edits and the user answers Yes.
        MustSave = False
        Me.Close()
    End Sub

    Private Sub CmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdSave.Click
        ' Closing then saves without asking.
        MustSave = True
        Me.Close()
    End Sub

#End Region

#Region " Form Initialize "

    ''' <summary>
    ''' Each list shows the Texte of its items and returns their Index as SelectedValue, and
    ''' DropDownList allows only listed choices. The three method lists each get their own instance,
    ''' because lists bound to one shared object would share a position and move together.
    ''' </summary>
    Private Sub ZFormFestivalCreer_Initialize()
        ComboTypeFestival.DropDownStyle = Windows.Forms.ComboBoxStyle.DropDownList
        ComboTypeFestival.DisplayMember = "Texte"
        ComboTypeFestival.ValueMember = "Index"
        ComboTypeFestival.DataSource = NORLAREL.Papi.PapiTools.FestivalsPapi

        ComboEloType.DropDownStyle = Windows.Forms.ComboBoxStyle.DropDownList
        ComboEloType.DisplayMember = "Texte"
        ComboEloType.ValueMember = "Index"
        ComboEloType.DataSource = NORLAREL.Basic.Tools.ElosPapiTypes

        ComboIndividuelMethode.DropDownStyle = Windows.Forms.ComboBoxStyle.DropDownList
        ComboIndividuelMethode.DisplayMember = "Texte"
        ComboIndividuelMethode.ValueMember = "Index"
        ComboIndividuelMethode.DataSource = New NORLAREL.Papi.ClassementMethodesPapi

        ComboClubMethode.DropDownStyle = Windows.Forms.ComboBoxStyle.DropDownList
        ComboClubMethode.DisplayMember = "Texte"
        ComboClubMethode.ValueMember = "Index"
        ComboClubMethode.DataSource = New NORLAREL.Papi.ClassementMethodesPapi

        ComboLigueMethode.DropDownStyle = Windows.Forms.ComboBoxStyle.DropDownList
        ComboLigueMethode.DisplayMember = "Texte"
        ComboLigueMethode.ValueMember = "Index"
        ComboLigueMethode.DataSource = New NORLAREL.Papi.ClassementMethodesPapi
    End Sub

    ''' <summary>
    ''' Controls are found by name through all child containers; a missing name makes the (0) index
    ''' throw, which Load reports as a failed read. Every field marks the form as changed, the
    ''' amount boxes are checked as numbers and the date box as a date. TextVersion and TextUser get
    ''' no handler, so editing only them never triggers the save question.
    ''' </summary>
    Private Sub ZFormFestivalCreer_Addhandler()
        Dim T As TextBox
        Dim C As ComboBox
        Dim N As NumericUpDown

        'TextBox
        T = DirectCast(Me.Controls.Find("TextNom", True)(0), TextBox)
        AddHandler T.TextChanged, AddressOf Field_Changed
        '
        T = DirectCast(Me.Controls.Find("TextInscriptionDefaut", True)(0), TextBox)
        AddHandler T.Validating, AddressOf Numeric_Validating
        AddHandler T.TextChanged, AddressOf Field_Changed
        '
        T = DirectCast(Me.Controls.Find("TextInscriptionJeune", True)(0), TextBox)
        AddHandler T.Validating, AddressOf Numeric_Validating
        AddHandler T.TextChanged, AddressOf Field_Changed
        '
        T = DirectCast(Me.Controls.Find("TextInscriptionTitre", True)(0), TextBox)
        AddHandler T.Validating, AddressOf Numeric_Validating
        AddHandler T.TextChanged, AddressOf Field_Changed
        '
        T = DirectCast(Me.Controls.Find("TextInscriptionMajoreeDefaut", True)(0), TextBox)
        AddHandler T.Validating, AddressOf Numeric_Validating
        AddHandler T.TextChanged, AddressOf Field_Changed
        '
        T = DirectCast(Me.Controls.Find("TextInscriptionMajoreeJeune", True)(0), TextBox)
        AddHandler T.Validating, AddressOf Numeric_Validating
        AddHandler T.TextChanged, AddressOf Field_Changed
        '
        T = DirectCast(Me.Controls.Find("TextInscriptionMajoreeTitre", True)(0), TextBox)
        AddHandler T.Validating, AddressOf Numeric_Validating
        AddHandler T.TextChanged, AddressOf Field_Changed
        '
        T = DirectCast(Me.Controls.Find("TextInscriptionDateMajoration", True)(0), TextBox)
        AddHandler T.Validating, AddressOf Date_Validating
        AddHandler T.TextChanged, AddressOf Field_Changed

        'ComboBox
        C = DirectCast(Me.Controls.Find("ComboTypeFestival", True)(0), ComboBox)
        AddHandler C.SelectedIndexChanged, AddressOf Field_Changed
        '
        C = DirectCast(Me.Controls.Find("ComboEloType", True)(0), ComboBox)
        AddHandler C.SelectedIndexChanged, AddressOf Field_Changed
        '
        C = DirectCast(Me.Controls.Find("ComboIndividuelMethode", True)(0), ComboBox)
        AddHandler C.SelectedIndexChanged, AddressOf Field_Changed
        '
        C = DirectCast(Me.Controls.Find("ComboClubMethode", True)(0), ComboBox)
        AddHandler C.SelectedIndexChanged, AddressOf Field_Changed
        '
        C = DirectCast(Me.Controls.Find("ComboLigueMethode", True)(0), ComboBox)
        AddHandler C.SelectedIndexChanged, AddressOf Field_Changed

        'NumericUpDown
        N = DirectCast(Me.Controls.Find("UpDownNbrRondes", True)(0), NumericUpDown)
        AddHandler N.ValueChanged, AddressOf Field_Changed
        '
        N = DirectCast(Me.Controls.Find("UpDownClubNbrJoueurs", True)(0), NumericUpDown)
        AddHandler N.ValueChanged, AddressOf Field_Changed
        '
        N = DirectCast(Me.Controls.Find("UpDownLigueNbrJoueurs", True)(0), NumericUpDown)
        AddHandler N.ValueChanged, AddressOf Field_Changed
        '
        N = DirectCast(Me.Controls.Find("UpDownClubPlaceMaxi", True)(0), NumericUpDown)
        AddHandler N.ValueChanged, AddressOf Field_Changed
        '
        N = DirectCast(Me.Controls.Find("UpDownLiguePlaceMaxi", True)(0), NumericUpDown)
        AddHandler N.ValueChanged, AddressOf Field_Changed
        '
        N = DirectCast(Me.Controls.Find("UpDownIndividuelNbrTournois", True)(0), NumericUpDown)
        AddHandler N.ValueChanged, AddressOf Field_Changed
        '
        N = DirectCast(Me.Controls.Find("UpDownIndividuelPlaceMaxi", True)(0), NumericUpDown)
        AddHandler N.ValueChanged, AddressOf Field_Changed

    End Sub

#End Region

#Region " Form Read Write "

    ''' <summary>
    ''' An existing festival is loaded from its file first and its name becomes the title; a new one
    ''' shows the values its fresh object holds.
    ''' </summary>
    Private Sub ZFormFestivalCreer_Read()
        If Nouveau Then
            Me.Text = "Création d'un Festival"
        Else
            F.LoadInfos()
            Me.Text = F.Nom.ToString
        End If
        TextNom.Text = F.Nom.ToString
        TextVersion.Text = F.Version.ToString
        TextUser.Text = F.User.ToString
        '
        ComboTypeFestival.SelectedValue = F.FestivalType
        ComboEloType.SelectedValue = F.EloType
        ' Assigning a value outside the control's Minimum and Maximum throws, which Load reports
        ' as a failed read.
        UpDownNbrRondes.Value = F.NbrRondes
        '
        TextInscriptionDefaut.Text = F.Inscription.Defaut.ToString
        TextInscriptionJeune.Text = F.Inscription.Jeune.ToString
        TextInscriptionTitre.Text = F.Inscription.Titre.ToString
        ' The date is shown as day/month/year, a form Date_Validating then has to accept.
        TextInscriptionDateMajoration.Text = F.Inscription.MajorationLe.ToString("dd/MM/yyyy")
        TextInscriptionMajoreeDefaut.Text = F.Inscription.MajoreeDefaut.ToString
        TextInscriptionMajoreeJeune.Text = F.Inscription.MajoreeJeune.ToString
        TextInscriptionMajoreeTitre.Text = F.Inscription.MajoreeTitre.ToString
        '
        ComboClubMethode.SelectedValue = F.ClassementParClub.Methode
        UpDownClubNbrJoueurs.Value = F.ClassementParClub.NbrJoueurs
        UpDownClubPlaceMaxi.Value = F.ClassementParClub.PlaceMaxi
        '
        ComboLigueMethode.SelectedValue = F.ClassementParLigue.Methode
        UpDownLigueNbrJoueurs.Value = F.ClassementParLigue.NbrJoueurs
        UpDownLiguePlaceMaxi.Value = F.ClassementParLigue.PlaceMaxi
        '
        ComboIndividuelMethode.SelectedValue = F.ClassementIndividuel.Methode
        UpDownIndividuelNbrTournois.Value = F.ClassementIndividuel.NbrTournois
        UpDownIndividuelPlaceMaxi.Value = F.ClassementIndividuel.PlaceMaxi
    End Sub

    ''' <summary>
    ''' The reverse of Read, field by field, including the version and user boxes that Read filled.
    ''' </summary>
    Private Sub ZFormFestivalCreer_Write()
        F.Nom.SetFromString(TextNom.Text)
        F.Version.SetFromString(TextVersion.Text)
        F.User.SetFromString(TextUser.Text)
        '
        F.FestivalType = ComboTypeFestival.SelectedValue
        F.EloType = ComboEloType.SelectedValue
        F.NbrRondes = UpDownNbrRondes.Value
        '
        F.Inscription.Defaut.GetFromString(TextInscriptionDefaut.Text)
        F.Inscription.Jeune.GetFromString(TextInscriptionJeune.Text)
        F.Inscription.Titre.GetFromString(TextInscriptionTitre.Text)
        F.Inscription.MajorationLe.GetFromString(TextInscriptionDateMajoration.Text)
        F.Inscription.MajoreeDefaut.GetFromString(TextInscriptionMajoreeDefaut.Text)
        F.Inscription.MajoreeJeune.GetFromString(TextInscriptionMajoreeJeune.Text)
        F.Inscription.MajoreeTitre.GetFromString(TextInscriptionMajoreeTitre.Text)
        '
        F.ClassementParClub.Methode = ComboClubMethode.SelectedValue
        F.ClassementParClub.NbrJoueurs = UpDownClubNbrJoueurs.Value
        F.ClassementParClub.PlaceMaxi = UpDownClubPlaceMaxi.Value
        '
        F.ClassementParLigue.Methode = ComboLigueMethode.SelectedValue
        F.ClassementParLigue.NbrJoueurs = UpDownLigueNbrJoueurs.Value
        F.ClassementParLigue.PlaceMaxi = UpDownLiguePlaceMaxi.Value
        '
        F.ClassementIndividuel.Methode = ComboIndividuelMethode.SelectedValue
        F.ClassementIndividuel.NbrTournois = UpDownIndividuelNbrTournois.Value
        F.ClassementIndividuel.PlaceMaxi = UpDownIndividuelPlaceMaxi.Value
    End Sub

#End Region

#Region " Méthodes Publiques "

    ''' <summary>
    ''' Check runs first, so an empty name stops the save before the object is touched. For an
    ''' existing festival SaveInfos writes to its current file; a new one needs a file chosen first.
    ''' </summary>
    Public Sub Save()
        Check()
        ZFormFestivalCreer_Write()
        If Nouveau Then Creer_Festival()
        ' Cancelling the file dialog leaves dbPath empty, and this throw stops the save before
        ' SaveInfos.
        If Nouveau AndAlso String.IsNullOrEmpty(F.dbPath) Then
            Throw New Exception("Aucun fichier choisi pour le Festival")
        End If
        F.SaveInfos()
    End Sub

    ''' <summary>
    ''' Nothing is created when the dialog is not confirmed, leaving dbPath as it was.
    ''' </summary>
    Public Sub Creer_Festival()
        '--------------------------------------------------------------------------------------------------
        ' Nouveau Fichier
        '--------------------------------------------------------------------------------------------------
        SaveFile.FileName = String.Empty
        SaveFile.Title = "Créer un Festival"
        SaveFile.Filter = "Base de festival (*.fapi)|*.fapi"
        If SaveFile.ShowDialog = DialogResult.OK Then
            F.dbPath = SaveFile.FileName
            ' Create runs after Write, so the new file is made from an object that already holds
            ' the form's values.
            F.Create()
        End If

    End Sub

    ''' <summary>
    ''' The name is the only required field; a name of spaces alone passes.
    ''' </summary>
    Public Sub Check()
        If TextNom.Text = String.Empty Then
            Throw New Exception("Le Festival doit avoir un Nom")
        End If
    End Sub

#End Region

#Region " Méthodes Privées "

    ''' <summary>
    ''' Shared by every watched control; it only records that something was edited.
    ''' </summary>
    Private Sub Field_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
        HasChanged = True
    End Sub

    ''' <summary>
    ''' Empty text is accepted; any other text that IsDate rejects under the current culture shows a
    ''' message and keeps focus in the box. For example, "abc" is refused.
    ''' </summary>
    Private Sub Date_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim T As TextBox = CType(sender, TextBox)
        If Not IsDate(T.Text) And T.Text <> String.Empty Then
            MessageBox.Show(T.Text + " N'est pas une date valide")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' As with dates, empty text passes. Other text must pass IsNumeric, which follows the current
    ''' culture's number format, so "12" passes and "abc" keeps focus in the box.
    ''' </summary>
    Private Sub Numeric_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim T As TextBox = CType(sender, TextBox)
        If Not IsNumeric(T.Text) And T.Text <> String.Empty Then
            MessageBox.Show("La valeur saisie doit etre numérique")
            e.Cancel = True
            Exit Sub
        End If
    End Sub

#End Region

End Class
