Imports PapiObjets.Tournoi
Imports PapiObjets.PapiGlobal

Imports Papi.ZFormTournoiXls

Partial Public Class ZFormTournoiCreer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' RESSOURCES FORMS
    ''' </summary>
#Region "Fentre"

    Private Sub TournoiCreer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            '------------------------------------------------------------------------------------------------------
            ' Source
            '------------------------------------------------------------------------------------------------------
            If Nouveau Then
                ' A new tournament starts on an Access provider with no path. The path is chosen
                ' only when saving.
                T = New NORLAREL.Papi.TournoiPapiClass(New NORLAREL.Framework.Data.dBClass(NORLAREL.Framework.Data.ProvidersEnum.Access))
                T.Version.SetFromString(PapiClass.PapiVersion)
            Else
                T = Trn.TournoiPapi
            End If
            ZFormTournoiCreer_Initialize()
            ZFormTournoiCreer_Read()
        Catch ex As Exception
            MessageBox.Show("Impossible de lire le Tournoi..." & vbCrLf & ex.Message)
        Finally
            ' The change handlers attached in New fired while the fields were filled.
            HasChanged = False
            MustSave = False
        End Try
    End Sub

    Private Sub TournoiCreer_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            If HasChanged And Not MustSave Then
                Dim R As DialogResult = MessageBox.Show("Enregistrer les modifications ?", Me.Text, MessageBoxButtons.YesNoCancel)
                If R = DialogResult.Yes Then MustSave = True
                If R = DialogResult.Cancel Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            If MustSave Then
                ' A cancelled file dialog keeps the form open with its fields.
                If Not Save() Then
                    MustSave = False
                    e.Cancel = True
                    Exit Sub
                End If
                If Nouveau Then
                    ZFormPapi.OuvrirManifestation(T.dbPath)
                Else
                    ' The open tournament is closed before the saved file is opened again. Its window
                    ' is disabled while this dialog is shown, and Mono doesn't close a disabled window,
                    ' so both wait until the dialog is gone.
                    Dim Ancien As ZFormTournoi = Trn
                    Dim Path As String = T.dbPath
                    Trn.BeginInvoke(New MethodInvoker(Sub()
                                                          Ancien.Close()
                                                          ZFormPapi.OuvrirManifestation(Path)
                                                      End Sub))
                End If
            End If

        Catch ex As Exception
            ' Any failure while saving, the checks included, keeps the form open.
            MessageBox.Show(ex.Message)
            MustSave = False
            e.Cancel = True
        End Try
    End Sub

    Private Sub TournoiCreer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If Not e.Control Then Exit Sub
        Select Case e.KeyCode
            Case Keys.F
                ' Ctrl+F still goes through the Closing prompt if something has changed.
                MustSave = False
                Me.Close()
            Case Keys.S
                MustSave = True
                Me.Close()
        End Select
    End Sub

    Private Sub CmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdClose.Click
        MustSave = False
        Me.Close()
    End Sub

    Private Sub CmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdSave.Click
        ' Closing does the actual save, so the close prompt and the save path stay in one place.
        MustSave = True
        Me.Close()
    End Sub

#End Region

#Region " Form Initialize "

    ''' <summary>
    ''' Must run before Read: SelectedValue only matches an item once DataSource is bound. Combos
    ''' that show the same list each get their own copy, so that they don't share a selection.
    ''' </summary>
    Private Sub ZFormTournoiCreer_Initialize()
        Lier(ComboTournoiType, NORLAREL.Papi.PapiTools.TournoisPapi)
        Lier(ComboPairingType, NORLAREL.Papi.PapiTools.PairingsPapi)
        Lier(ComboDep1, New NORLAREL.Papi.DepartagesNORLAREL)
        Lier(ComboDep2, New NORLAREL.Papi.DepartagesNORLAREL)
        Lier(ComboDep3, New NORLAREL.Papi.DepartagesNORLAREL)
        Lier(ComboFormatSaisie, NORLAREL.Papi.PapiTools.SaisiePapi)
        Lier(ComboEloType, NORLAREL.Basic.Tools.ElosPapiTypes)
        Lier(ComboProtection, NORLAREL.Papi.PapiTools.ProtectionsPairing)
        Lier(ComboPrixPartage, NORLAREL.Papi.PapiTools.PrixPartages)
        Lier(ComboPrixCumul, New NORLAREL.Papi.PrixCumulsPapi)
        Lier(ComboPrixEloCumul, New NORLAREL.Papi.PrixCumulsPapi)
        Lier(ComboPrixCatCumul, New NORLAREL.Papi.PrixCumulsPapi)
        Lier(ComboClubMethode, New NORLAREL.Papi.ClassementMethodesPapi)
        Lier(ComboLigueMethode, New NORLAREL.Papi.ClassementMethodesPapi)
    End Sub

    Private Sub Lier(ByVal c As ComboBox, ByVal liste As Object)
        c.DropDownStyle = Windows.Forms.ComboBoxStyle.DropDownList
        c.DisplayMember = "Texte"
        c.ValueMember = "Index"
        c.DataSource = liste
    End Sub

    ''' <summary>
    ''' Called once from New: the form is shown again for each tournament, and handlers attached
    ''' on every Load would run once more each time.
    ''' </summary>
    Private Sub ZFormTournoiCreer_Addhandler()
        InitializeControlChanged(Me)
        ' Delete clears these optional choices.
        AddHandler ComboDep2.KeyDown, AddressOf Combo_KeySuppr
        AddHandler ComboDep3.KeyDown, AddressOf Combo_KeySuppr
        AddHandler ComboPrixLigue.KeyDown, AddressOf Combo_KeySuppr
        AddHandler ComboPrixClub.KeyDown, AddressOf Combo_KeySuppr
    End Sub

    Private Sub InitializeControlChanged(ByVal c As Control)
        Select Case c.GetType.Name
            Case "TextBox"
                AddHandler DirectCast(c, TextBox).TextChanged, AddressOf Field_Changed
                If c.Name.StartsWith("TextDate") Or c.Name = "TextInscriptionDateMajoration" Then
                    AddHandler DirectCast(c, TextBox).Validating, AddressOf Date_Validating
                ElseIf c.Name.StartsWith("TextPrix") Or c.Name.StartsWith("TextInscription") Then
                    AddHandler DirectCast(c, TextBox).Validating, AddressOf Prix_Validating
                End If

            Case "NumericUpDown"
                AddHandler DirectCast(c, NumericUpDown).ValueChanged, AddressOf Field_Changed

            Case "ComboBox"
                AddHandler DirectCast(c, ComboBox).SelectedIndexChanged, AddressOf Field_Changed
                If c.Name.StartsWith("ComboDep") Then AddHandler DirectCast(c, ComboBox).Validating, AddressOf Dep_Validating

            ' The form's type name is its Name, so the walk starts from Me.
            Case c.Name, "GroupBox", "Panel", "TabControl", "TabPage"
                For Each c2 As Control In c.Controls
                    InitializeControlChanged(c2)
                Next
        End Select
    End Sub

#End Region

#Region " Form Read Write "

    Private Sub ZFormTournoiCreer_Read()
        ComboPrixClub.Items.Clear()
        ComboPrixLigue.Items.Clear()
        If Nouveau Then
            Me.Text = "Création d'un Tournoi"
        Else
            ' Only an existing tournament is loaded from its file. A new one keeps the values set
            ' by its constructor. Its window writes the active round only when disposed, so the
            ' round is saved first, and LoadInfos doesn't read an older one back.
            T.SaveRondeActive()
            T.LoadInfos()
            Me.Text = T.Nom.ToString
            For Each s As String In T.LoadClubs()
                If s <> String.Empty Then ComboPrixClub.Items.Add(s)
            Next
            For Each s As String In T.LoadLigues()
                If s <> String.Empty Then ComboPrixLigue.Items.Add(s)
            Next
        End If
        '
        TextNom.Text = T.Nom.ToString
        TextVersion.Text = T.Version.ToString
        TextUser.Text = T.User.ToString
        TextHomologation.Text = T.Homologation.ToString
        ComboTournoiType.SelectedValue = T.TournoiType
        ComboPairingType.SelectedValue = T.PairingType
        TextLieu.Text = T.Lieu.ToString
        TextArbitre.Text = T.Arbitre.ToString
        TextCadence.Text = T.Cadence.ToString
        ' Dates are shown as they are read back, in the current culture's short form.
        TextDateDebut.Text = T.DateDebut.ToShortDateString
        TextDateFin.Text = T.DateFin.ToShortDateString
        ComboDep1.SelectedValue = T.Departage(1)
        ComboDep2.SelectedValue = T.Departage(2)
        ComboDep3.SelectedValue = T.Departage(3)
        ComboFormatSaisie.SelectedValue = T.FormatSaisie
        ComboEloType.SelectedValue = T.EloType
        ComboProtection.SelectedValue = T.Protection
        UpDownNbrRondes.Value = T.NbrRondes
        '
        ' Each prize place has its box, named after the prize: TextPrixGeneral01, TextPrixElo1Mini...
        For p As NORLAREL.Papi.PrixEnum = NORLAREL.Papi.PrixEnum.General To NORLAREL.Papi.PrixEnum.PetitPoussin
            For z As Integer = 1 To T.Prix(p).NbrPrix
                SetChamp(T.Prix(p).GetControlName(z), T.Prix(p)(z).ToString)
            Next
            SetChamp(T.Prix(p).GetControlMiniName, T.Prix(p).LimiteMini.ToString)
            SetChamp(T.Prix(p).GetControlMaxiName, T.Prix(p).LimiteMaxi.ToString)
        Next
        ComboPrixPartage.SelectedValue = T.Prix.PrixAttribution
        ComboPrixCumul.SelectedValue = T.Prix.PrixSpeciauxCumul
        ComboPrixEloCumul.SelectedValue = T.Prix.PrixEloCumul
        ComboPrixCatCumul.SelectedValue = T.Prix.PrixCatCumul
        ComboPrixCatInferieur.SelectedIndex = If(T.Prix.PrixCatInclureInferieur, 1, 0)
        ComboPrixClub.SelectedItem = T.Prix.PrixClubChoisi
        ComboPrixLigue.SelectedItem = T.Prix.PrixLigueChoisie
        TextPrixTotal.Text = "0"
        AjoutPrixTotal(Me)
        '
        TextInscriptionDefaut.Text = T.Inscription.Defaut.ToString
        TextInscriptionJeune.Text = T.Inscription.Jeune.ToString
        TextInscriptionTitre.Text = T.Inscription.Titre.ToString
        TextInscriptionDateMajoration.Text = T.Inscription.MajorationLe.ToString("d")
        TextInscriptionMajoreeDefaut.Text = T.Inscription.MajoreeDefaut.ToString
        TextInscriptionMajoreeJeune.Text = T.Inscription.MajoreeJeune.ToString
        TextInscriptionMajoreeTitre.Text = T.Inscription.MajoreeTitre.ToString
        '
        For z As Integer = 1 To NORLAREL.Papi.ManifestationPapiClass.RD_MAX
            SetChamp("TextDateRd" & z.ToString("00"), T.Rondes(z).RdDate.ToDateOrTime(Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern))
        Next
        '
        ComboClubMethode.SelectedValue = T.ClassementParClub.Methode
        UpDownClubNbrJoueurs.Value = T.ClassementParClub.NbrJoueurs
        UpDownClubPlaceMaxi.Value = T.ClassementParClub.PlaceMaxi
        ComboLigueMethode.SelectedValue = T.ClassementParLigue.Methode
        UpDownLigueNbrJoueurs.Value = T.ClassementParLigue.NbrJoueurs
        UpDownLiguePlaceMaxi.Value = T.ClassementParLigue.PlaceMaxi
        ComboDecomptePoints.SelectedIndex = If(T.Victoire3Points, 1, 0)
    End Sub

    Private Sub ZFormTournoiCreer_Write()
        T.Nom.SetFromString(TextNom.Text)
        T.Version.SetFromString(TextVersion.Text)
        T.User.SetFromString(TextUser.Text)
        T.Homologation.SetFromString(TextHomologation.Text)
        T.TournoiType = ComboTournoiType.SelectedValue
        T.PairingType = ComboPairingType.SelectedValue
        T.Lieu.SetFromString(TextLieu.Text)
        T.Arbitre.SetFromString(TextArbitre.Text)
        T.Cadence.SetFromString(TextCadence.Text)
        T.DateDebut = CDate(TextDateDebut.Text)
        T.DateFin = CDate(TextDateFin.Text)
        T.Departage(1) = ComboDep1.SelectedValue
        T.Departage(2) = ComboDep2.SelectedValue
        T.Departage(3) = ComboDep3.SelectedValue
        T.FormatSaisie = ComboFormatSaisie.SelectedValue
        T.EloType = ComboEloType.SelectedValue
        T.Protection = ComboProtection.SelectedValue
        T.NbrRondes = UpDownNbrRondes.Value
        '
        Dim c As Control
        For p As NORLAREL.Papi.PrixEnum = NORLAREL.Papi.PrixEnum.General To NORLAREL.Papi.PrixEnum.PetitPoussin
            For z As Integer = 1 To T.Prix(p).NbrPrix
                c = GetChamp(T.Prix(p).GetControlName(z))
                If c IsNot Nothing Then T.Prix(p)(z).GetFromString(c.Text)
            Next
            c = GetChamp(T.Prix(p).GetControlMiniName)
            If c IsNot Nothing Then T.Prix(p).LimiteMini.GetFromString(c.Text)
            c = GetChamp(T.Prix(p).GetControlMaxiName)
            If c IsNot Nothing Then T.Prix(p).LimiteMaxi.GetFromString(c.Text)
        Next
        T.Prix.PrixAttribution = ComboPrixPartage.SelectedValue
        T.Prix.PrixSpeciauxCumul = ComboPrixCumul.SelectedValue
        T.Prix.PrixEloCumul = ComboPrixEloCumul.SelectedValue
        T.Prix.PrixCatCumul = ComboPrixCatCumul.SelectedValue
        T.Prix.PrixCatInclureInferieur = (ComboPrixCatInferieur.SelectedIndex = 1)
        T.Prix.PrixClubChoisi = ComboPrixClub.Text
        T.Prix.PrixLigueChoisie = ComboPrixLigue.Text
        '
        T.Inscription.Defaut.GetFromString(TextInscriptionDefaut.Text)
        T.Inscription.Jeune.GetFromString(TextInscriptionJeune.Text)
        T.Inscription.Titre.GetFromString(TextInscriptionTitre.Text)
        T.Inscription.MajorationLe.GetFromString(TextInscriptionDateMajoration.Text)
        T.Inscription.MajoreeDefaut.GetFromString(TextInscriptionMajoreeDefaut.Text)
        T.Inscription.MajoreeJeune.GetFromString(TextInscriptionMajoreeJeune.Text)
        T.Inscription.MajoreeTitre.GetFromString(TextInscriptionMajoreeTitre.Text)
        '
        For z As Integer = 1 To NORLAREL.Papi.ManifestationPapiClass.RD_MAX
            T.Rondes(z).RdDate.GetFromString(GetChamp("TextDateRd" & z.ToString("00")).Text)
        Next
        '
        T.ClassementParClub.Methode = ComboClubMethode.SelectedValue
        T.ClassementParClub.NbrJoueurs = UpDownClubNbrJoueurs.Value
        T.ClassementParClub.PlaceMaxi = UpDownClubPlaceMaxi.Value
        T.ClassementParLigue.Methode = ComboLigueMethode.SelectedValue
        T.ClassementParLigue.NbrJoueurs = UpDownLigueNbrJoueurs.Value
        T.ClassementParLigue.PlaceMaxi = UpDownLiguePlaceMaxi.Value
        T.Victoire3Points = (ComboDecomptePoints.SelectedIndex = 1)
    End Sub

    ''' <summary>
    ''' Nothing when no box has this name, as for a prize the form doesn't show.
    ''' </summary>
    Private Function GetChamp(ByVal nom As String) As Control
        Dim c() As Control = Me.Controls.Find(nom, True)
        If c.Length = 0 Then Return Nothing
        Return c(0)
    End Function

    Private Sub SetChamp(ByVal nom As String, ByVal valeur As String)
        Dim c As Control = GetChamp(nom)
        If c IsNot Nothing Then c.Text = valeur
    End Sub

#End Region

#Region " Méthodes Publiques "

    ''' <summary>
    ''' False when the file dialog of a new tournament is cancelled; nothing is written then.
    ''' </summary>
    Public Function Save() As Boolean
        ' Check runs before Write, so a missing field throws before T is touched.
        Check()
        ZFormTournoiCreer_Write()
        ' Only a new tournament gets a file, before SaveInfos, because dbPath is set there.
        If Nouveau Then
            If Not Creer_Tournoi() Then Return False
        End If
        T.SaveInfos()
        Return True
    End Function

    Public Function Creer_Tournoi() As Boolean
        SaveFile.FileName = String.Empty
        SaveFile.Title = "Créer un Tournoi"
        SaveFile.Filter = "Base de tournoi (*.papi)|*.papi"
        If SaveFile.ShowDialog <> DialogResult.OK Then Return False
        T.dbPath = SaveFile.FileName
        T.Create()
        Return True
    End Function

    ''' <summary>
    ''' The exception is meant to reach the closing handler, which shows it and cancels the close.
    ''' </summary>
    Public Sub Check()
        If TextNom.Text = String.Empty Then Throw New Exception("Le Tournoi doit avoir un Nom")
        If TextLieu.Text = String.Empty Then Throw New Exception("Le Tournoi doit avoir un Lieu")
        If Not IsDate(TextDateDebut.Text) Then Throw New Exception("Le Tournoi doit avoir une date de début")
        If Not IsDate(TextDateFin.Text) Then Throw New Exception("Le Tournoi doit avoir une date de fin")
    End Sub

#End Region

#Region " Champs Controle "

    Private Sub Field_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
        HasChanged = True
    End Sub

    Private Sub Prix_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim Tb As TextBox = CType(sender, TextBox)
        If Not IsNumeric(Tb.Text) And Tb.Text <> String.Empty Then
            MessageBox.Show("La valeur saisie doit etre numérique")
            e.Cancel = True
        Else
            ' The total is rebuilt from zero over the whole form, so repeated edits never add up.
            TextPrixTotal.Text = "0"
            AjoutPrixTotal(Me)
        End If
    End Sub

    Private Sub Date_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim Tb As TextBox = CType(sender, TextBox)
        ' An empty box is allowed.
        If Not IsDate(Tb.Text) And Tb.Text <> String.Empty Then
            MessageBox.Show(Tb.Text & " N'est pas une date valide")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Tie-break 1 may repeat another only when it is Cumulatif; tie-breaks 2 and 3 may both be
    ''' Aucun (the first item), cleared, or Cumulatif.
    ''' </summary>
    Private Sub Dep_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If ComboDep1.SelectedIndex = ComboDep2.SelectedIndex Or ComboDep1.SelectedIndex = ComboDep3.SelectedIndex Then
            If ComboDep1.Text = "Cumulatif" Then Exit Sub
            MessageBox.Show("Il ne peut y avoir 2 fois le meme départage", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Cancel = True
            Exit Sub
        End If
        If ComboDep2.SelectedIndex = ComboDep3.SelectedIndex Then
            If ComboDep2.SelectedIndex <= 0 Or ComboDep2.Text = "Cumulatif" Then Exit Sub
            MessageBox.Show("Il ne peut y avoir 2 fois le meme départage", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Cancel = True
        End If
    End Sub

    Private Sub Combo_KeySuppr(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Delete Then
            DirectCast(sender, ComboBox).SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' Sums the prize boxes: a name starting with TextPrix and ending in a digit, so that the
    ''' Elo limits (Mini, Maxi) and the total itself are left out.
    ''' </summary>
    Private Sub AjoutPrixTotal(ByVal c As Control)
        Select Case c.GetType.Name
            Case "TextBox"
                If c.Name.StartsWith("TextPrix") And IsNumeric(c.Name.Substring(c.Name.Length - 1)) And IsNumeric(c.Text) Then
                    TextPrixTotal.Text = CStr(CInt(TextPrixTotal.Text) + CInt(c.Text))
                End If
            Case c.Name, "GroupBox", "Panel", "TabControl", "TabPage"
                For Each c2 As Control In c.Controls
                    AjoutPrixTotal(c2)
                Next
        End Select
    End Sub

#End Region


End Class
