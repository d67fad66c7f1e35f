' Handles the tournament window's menus and drag-and-drop onto the pairing grid. Most list, export
' and prize handlers set the shared JoueurPapiClass.Rupture switch, reload TournoiPapi's players,
' compute points, pairing numbers and tiebreaks up to the listed round, sort, and then ask
' TournoiPapi to build the list or file. Pairing goes through Apparier, which reads
' PairingTechnique and PairingComplementaire set by the menu handlers, asks the operator for
' thresholds, colours or Berger numbers, and pairs either on the UI thread or on a background
' thread while a modal window is shown. Handlers that change pairings or player data finish with
' InitialiserRonde to redisplay the round. Option Compare Text makes string comparisons here
' case-insensitive.
Option Compare Text

Imports NORLAREL.Objets
Imports NORLAREL.Basic
Imports NORLAREL.Papi
Imports Microsoft.VisualBasic

Imports System.Threading
Imports NORLAREL.Framework.Items
Imports NORLAREL.Basic.Presentation
Imports NORLAREL.Basic.PairingColor
Imports NORLAREL.Basic.Elo
Imports NORLAREL.Papi.Pairings


Partial Public Class ZFormTournoi
    Inherits System.Windows.Forms.Form

#Region " EVENEMENTS "

    Private Sub GridPairing_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GridPairing.DragEnter
        'True si glisse une data depuis la form des joueurs
        'false sinon
        Try
            ' Only string payloads are considered; anything else leaves the effect unchanged.
            ' Every rejection below is signalled by throwing, so the single Catch sets the effect
            ' to None.
            If Not (e.Data.GetDataPresent("System.String")) Then Exit Sub
            Dim r As String = e.Data.GetData("System.String").ToString 'type
            Select Case r
                ' Accepts the drop only for exactly one copied player whose owner is a tournament
                ' and whose database is this tournament's own. An empty JoueursCopie fails on
                ' index 0 and is rejected through the same Catch.
                Case "JoueurClass"
                    If JoueursCopie(0).Proprietaire <> ManifestationsTypesEnum.Tournoi Then Throw New System.Exception
                    If JoueursCopie.Db IsNot TournoiPapi.GetDb Then Throw New System.Exception
                    If JoueursCopie.Count > 1 Then Throw New System.Exception
                    e.Effect = DragDropEffects.Copy
                Case Else
                    Throw New System.Exception
            End Select
        Catch ex As System.Exception
            e.Effect = DragDropEffects.None
        End Try
    End Sub
    ''' <summary>
    ''' A failure during a drop leaves the board unchanged and shows its message.
    ''' </summary>
    Private Sub GridPairing_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GridPairing.DragDrop
        Try
            If Not (e.Data.GetDataPresent("System.String")) Then Exit Sub
            Dim r As String = e.Data.GetData("System.String").ToString 'type
            Select Case r
                Case "JoueurClass"
                    ' e.X is a screen coordinate. Subtracting the left offsets of the parent form,
                    ' this form, the pairing zone and the first column gives a position inside the
                    ' grid, and the left half means White. Example: 900 - 100 - 50 - 20 - 30 = 700
                    ' against a 1000-wide grid (half 500) places the player as Black.
                    If e.X - ParentForm.Left - Me.Left - Me.ZonePairings.Left - Me.GridPairing.Columns(0).Width < CInt(GridPairing.Width / 2) Then
                        BoardApparierManuel(JoueursCopie(0).Id, PairingsColorEnum.Blanc)
                    Else
                        BoardApparierManuel(JoueursCopie(0).Id, PairingsColorEnum.Noir)
                    End If
                Case Else
                    Throw New System.Exception
            End Select
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Also runs on form activation, so the shortcut text, the recent-files list and the merged
    ''' menu are rebuilt whenever this window comes to the front.
    ''' </summary>
    Private Sub MenuTournoi_Popup(ByVal sender As Object, ByVal e As EventArgs) Handles MenuTournoi.Popup, MyBase.Activated
        MenuTournoiCreerJoueur.Text = "Créer un &Joueur " & ShortCuts(ShortsCutsEnum.CreerJoueur).Texte
        ZFormPapi.MenuTournoi_LastFiles()
        RefaireMenuFusionne(Me)
    End Sub
    Private Sub MenuTournoiEditer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuTournoiEditer.Click
        ' The editing dialog is configured through its properties before ShowDialog: Nouveau False
        ' means the existing tournament in Trn is edited.
        ZFormTournoiCreer.Nouveau = False
        ZFormTournoiCreer.Trn = Me
        ZFormTournoiCreer.ShowDialog()
    End Sub
    Private Sub MenuTournoiFerme_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuTournoiFermer.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Saves by copying the current database file to the chosen name, then closes this window and
    ''' reopens the tournament from the copy. Any error, including an already existing target
    ''' (File.Copy does not overwrite), is shown and leaves this window open.
    ''' </summary>
    Private Sub MenuTournoiEnregistrerSous_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuTournoiEnregistrerSous.Click
        Try
            FileSave.FileName = IO.Path.GetFileName(Me.TournoiPapi.dbPath)
            FileSave.InitialDirectory = IO.Path.GetDirectoryName(Me.TournoiPapi.dbPath)
            FileSave.Title = "Enregistrer le Tournoi Sous"
            FileSave.Filter = "Base de tournoi (*.papi)|*.papi"
            If FileSave.ShowDialog() <> DialogResult.OK Then Exit Sub
            Dim NomFichier As String = FileSave.FileName
            ' Names whose first character is A or B are refused with a message. Because Option
            ' Compare Text is on, the comparison is case-insensitive anyway.
            If NomFichier.Substring(0, 1).ToUpper = "A" Or NomFichier.Substring(0, 1).ToUpper = "B" Then
                Throw New System.Exception("Impossible d'ouvrir un tournoi à partir d'une disquette...")
            Else
                ' The copy is made before Close, so the file on disk is the one reopened by
                ' OuvrirManifestation.
                System.IO.File.Copy(Me.TournoiPapi.dbPath, NomFichier)
                Me.Close()
                ZFormPapi.OuvrirManifestation(NomFichier)
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub MenuTournoiCompacter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuTournoiCompacter.Click
        ' maintenance base de données
        Try
            Dim res As String
            ' The maintenance call returns its own result text, which is shown as is.
            res = TournoiPapi.CompactDatabase()
            MessageBox.Show(res)
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub MenuTournoiCreerJoueur_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuTournoiCreerJoueur.Click
        ' An identifier of 0 is passed, which this menu uses to open the player sheet for a new
        ' player.
        JoueurModifierFiche(0)
    End Sub
    ''' <summary>
    ''' The pairing variants, board, information and complementary pairing entries are visible only
    ''' for Swiss tournaments; every other type hides all six.
    ''' </summary>
    Private Sub MenuAppariements_Popup(ByVal sender As Object, ByVal e As EventArgs) Handles MenuAppariements.Popup
        ' paramétrer en fonction du système d'appariement
        Select Case TournoiPapi.TournoiType
            Case TournoisTypesEnum.Suisse
                MenuAppariementsComplementaires.Visible = True
                MenuAppariementsEchiquiers.Visible = True
                MenuAppariementsInformations.Visible = True
                MenuAppariementsSimplifies.Visible = True
                MenuAppariementS2.Visible = True
                MenuAppariementsExpress.Visible = True

            Case Else
                MenuAppariementsComplementaires.Visible = False
                MenuAppariementsEchiquiers.Visible = False
                MenuAppariementsInformations.Visible = False
                MenuAppariementsSimplifies.Visible = False
                MenuAppariementS2.Visible = False
                MenuAppariementsExpress.Visible = False
        End Select
    End Sub
    Private Sub MenuAppariementsApparier_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuAppariementsApparier.Click
        Try
            ' Each pairing menu only chooses the technique and whether existing pairings are kept,
            ' then calls Apparier, which reads both fields.
            PairingTechnique = PairingTechniqueType.FIDE
            PairingComplementaire = False
            Apparier()
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub MenuAppariementsSimplifies_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuAppariementsSimplifies.Click
        Try
            PairingTechnique = PairingTechniqueType.Simplifie
            PairingComplementaire = False
            Apparier()
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub MenuAppariementsExpress_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuAppariementsExpress.Click
        Try
            PairingTechnique = PairingTechniqueType.EXPRESS
            PairingComplementaire = False
            Apparier()
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub MenuAppariementsComplementaires_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuAppariementsComplementaires.Click
        Try
            ' Complementary pairing uses the Express technique with PairingComplementaire True, so
            ' Apparier does not unpair the active round first and keeps the boards already made.
            PairingTechnique = PairingTechniqueType.EXPRESS
            PairingComplementaire = True
            Apparier()
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub MenuAppariementsEchiquiers_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuAppariementsEchiquiers.Click
        Try
            InitialiserRonde()
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Prepares the same state a Swiss pairing needs and then lists the pairing information for the
    ''' active round. Points and tiebreaks are written through the previous round and pairing
    ''' numbers for the active one; protections, floaters and colour preferences come next, and
    ''' SuisseClass is initialised last with the fourth argument False.
    ''' </summary>
    Private Sub MenuAppariementsInformation_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuAppariementsInformations.Click
        Dim FichierInfo As String
        Try
            TournoiPapi.Joueurs.CalculerPoints(TournoiPapi.RondeActive - 1)
            TournoiPapi.Joueurs.EcrireDepartages(TournoiPapi.RondeActive - 1)
            TournoiPapi.Joueurs.EcrireNumerosDappariements(TournoiPapi.RondeActive)

            TournoiPapi.CalculerProtection()
            TournoiPapi.CalculerFlotteur(TournoiPapi.RondeActive)
            TournoiPapi.CalculerPrefCl(TournoiPapi.RondeActive)

            SuisseClass.Initialiser(TournoiPapi.RondeActive, TournoiPapi.NbrRondes, TournoiPapi.Joueurs, False)

            FichierInfo = IO.Path.GetDirectoryName(Me.DbPath) & "\" & IO.Path.GetFileNameWithoutExtension(Me.DbPath) & "Info" & TournoiPapi.RondeActive & "." & PapiTools.NetFormats.Item(ManifestationPapiClass.NetFormat).Extension
            TournoiPapi.ListePairingsInfo(TournoiPapi.RondeActive)
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub MenuAppariementsDupliquer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuAppariementsDupliquer.Click
        Try
            ' The confirmation is asked only when AvecMessage is set; otherwise the irreversible
            ' operation runs at once.
            If AvecMessage Then
                If MessageBox.Show("Attention cette opération est irréversible, continuer ?", "", MessageBoxButtons.OKCancel) <> DialogResult.OK Then Exit Sub
            End If
            ' Duplicates the active round and then redisplays it so the grid shows the new
            ' pairings.
            TournoiPapi.DupliquerRonde(TournoiPapi.RondeActive)
            InitialiserRonde()
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub MenuAppariementsDesapparier_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuAppariementsDesapparier.Click
        Try
            If AvecMessage Then
                If MessageBox.Show("Attention cette opération est irréversible, continuer ?", "", MessageBoxButtons.OKCancel) <> DialogResult.OK Then Exit Sub
            End If
            ' Removes the active round's pairings, then redisplays the round.
            TournoiPapi.Desapparier(TournoiPapi.RondeActive)
            InitialiserRonde()
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

#End Region
#Region " APPARIER "

    '--------------------------------------------
    Public Sub Apparier()
        '--------------------------------------------
        ' Appariements Automatique
        '--------------------------------------------

        JoueurPapiClass.Rupture = RupturesEnum.None
        ' A Berger (round-robin) tournament is always paired as a whole. Every round is unpaired,
        ' players are reloaded, Berger numbers are entered, and the full schedule is built in one
        ' call.
        Select Case TournoiPapi.PairingType
            Case PairingsTypesEnum.BERGER
                TournoiPapi.DesapparierToutesLesRondes()
                TournoiPapi.LoadJoueurs()

                AttribuerNumeroBerger()
                'FIN DES SAISIE DES NUMEROS COMPLEMENTAIRES
                TournoiPapi.ApparierBerger()

            Case Else
                ' Unless the pairing is complementary, the active round is cleared first so the
                ' Swiss engine starts from an empty round.
                If PairingComplementaire = False Then
                    TournoiPapi.Desapparier(TournoiPapi.RondeActive)
                End If
                ' Thresholds are set before reloading players. DeterminerSeuilsAcceleration acts
                ' only in round 1 of an accelerated Swiss.
                DeterminerSeuilsAcceleration()

                TournoiPapi.LoadJoueurs()

                ' For the first round the operator chooses the colour of player 1, which
                ' SuisseClass uses as its default for that round.
                If TournoiPapi.RondeActive = 1 Then
                    If MessageBox.Show("Le joueur 1 a-t-il les blancs ?", "", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                        SuisseClass.DefaultColorR1 = PairingsColorEnum.Blanc
                    Else
                        SuisseClass.DefaultColorR1 = PairingsColorEnum.Noir
                    End If
                End If

                SuisseClass.ThreadMustWait = False
                ' Without visual tracing, pairing runs synchronously on the UI thread under a wait
                ' cursor. With visual tracing the technique is forced to FIDE, pairing runs on a
                ' new thread, and ZFormPairing is shown modally so the form stays responsive while
                ' the engine works.
                If SuisseClass.Trace <> TraceType.Visual Then
                    Me.Cursor = Cursors.WaitCursor
                    ThreadApparier()
                Else
                    SuisseClass.PairingTechnique = PairingTechniqueType.FIDE
                    PairingThread = New Thread(AddressOf ThreadApparier)
                    PairingThread.Start()
                    ZFormPairing.ShowDialog()
                End If
        End Select

        ' Reached in every branch once pairing has returned or the modal window has closed; the
        ' round is then redisplayed and both grids repainted.
        Me.Cursor = Cursors.Default
        InitialiserRonde()
        GridJr.Refresh()
        GridPairing.Refresh()

    End Sub
    ''' <summary>
    ''' Entry point for both the synchronous and the threaded pairing. A ThreadAbortException is
    ''' silently ignored so that aborting the pairing thread shows no message; any other error is
    ''' displayed.
    ''' </summary>
    Private Sub ThreadApparier()
        Try
            TournoiPapi.ApparierRondeSuisse(TournoiPapi.RondeActive)
        Catch ex As System.Exception
            If TypeOf ex Is ThreadAbortException Then
            Else
                MessageBox.Show(ex.Message)
            End If
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Acts only in round 1 of a Swiss tournament whose pairing type is not Standard; otherwise it
    ''' returns without asking. Choosing OK passes both thresholds as 0.
    ''' </summary>
    Private Sub DeterminerSeuilsAcceleration()
        Dim lim1 As Integer
        Dim lim2 As Integer
        Dim r As DialogResult
        Dim s As String = String.Empty
        lim1 = 0
        lim2 = 0

        If TournoiPapi.RondeActive <> 1 Then Exit Sub
        If TournoiPapi.TournoiType <> TournoisTypesEnum.Suisse Then Exit Sub
        If TournoiPapi.PairingType = PairingsTypesEnum.Standard Then Exit Sub


        r = MessageBox.Show("Calcul automatique des seuils d'accélération ?", "Calcul des seuils d'accélération", MessageBoxButtons.OKCancel)
        ' On Cancel the thresholds are typed in. A non-numeric answer leaves that threshold at 0,
        ' and pairing types not listed keep both at 0.
        If r = DialogResult.Cancel Then
            Select Case TournoiPapi.PairingType
                Case PairingsTypesEnum.HaleySoft, PairingsTypesEnum.Haley
                    s = InputBox("Limite entre le Groupe Fort et faible")
                    If IsNumeric(s) Then lim1 = CInt(s)
                    ' Haley systems have one boundary, so the same value is used for both
                    ' thresholds. Example: entering 1800 passes (1800, 1800).
                    lim2 = lim1

                Case PairingsTypesEnum.SAD, PairingsTypesEnum.Nicois
                    s = InputBox("Limite entre le Groupe Fort et Moyen")
                    If IsNumeric(s) Then lim1 = CInt(s)
                    s = InputBox("Limite entre le Groupe Moyen et Faible")
                    If IsNumeric(s) Then lim2 = CInt(s)
            End Select
        End If
        ' The second limit is passed first. Example: SAD answers 2000 then 1600 give
        ' CalculerSeuilAcceleration(1600, 2000).
        TournoiPapi.CalculerSeuilAcceleration(lim2, lim1)

    End Sub
    ''' <summary>
    ''' Asks each player in turn for a Berger number and repeats the question until the answer is
    ''' valid. A valid number lies in 1..player count and is not already held by the players stored
    ''' before this one. Example: with 8 players, "9", "0" or non-numeric text is refused as
    ''' incorrect.
    ''' </summary>
    Private Sub AttribuerNumeroBerger()
        Dim Saisie_OK As Boolean
        Dim i As Integer
        Dim a As String
        Dim nbr As Integer
        For Each j As JoueurPapiClass In TournoiPapi.Joueurs
            Saisie_OK = True
            While Saisie_OK = True
                Saisie_OK = False
                a = InputBox("Numéro Berger de " & j.NomComplet, "Saisie des numéros d'appariements")
                If Not IsNumeric(a) Then
                    nbr = 0
                Else
                    nbr = CInt(a)
                End If
                If nbr > TournoiPapi.Joueurs.Count Or nbr < 1 Then
                    Saisie_OK = True
                    MessageBox.Show("saisie incorrecte", "Saisie des numéros d'appariements")
                Else
                    ' Checks the first GetNr - 1 entries of the collection, which are the players
                    ' already numbered in this loop, against the proposed place.
                    For i = 1 To j.GetNr - 1
                        If TournoiPapi.Joueurs(i - 1).Place = nbr Then
                            Saisie_OK = True
                            MessageBox.Show("numéro déjà attribué", "Saisie des numéros d'appariements")
                        End If
                    Next
                End If
            End While
            ' Reached only after a valid, unused number, so places 1..Count end up distinct.
            j.Place = nbr
        Next
    End Sub
#End Region
#Region " LISTES "

    Private Sub MenuListes_Popup(ByVal sender As Object, ByVal e As EventArgs) Handles MenuListes.Popup
        ' paramétrer en fonction du systeme d'appariements
        Select Case TournoiPapi.TournoiType
            Case TournoisTypesEnum.Suisse
                MenuListesAppariementsAlpha.Visible = True
                MenuListesAppariementsParTableAvecNr.Visible = True
                MenuListesAppariementsParTable.Visible = True
                MenuListesAppariementsBerger.Visible = False
                MenuListesGrilleAmericaine.Visible = True
                MenuListesGrilleBerger.Visible = False
            Case Else
                MenuListesAppariementsAlpha.Visible = False
                MenuListesAppariementsParTableAvecNr.Visible = False
                MenuListesAppariementsParTable.Visible = False
                MenuListesAppariementsBerger.Visible = True
                MenuListesGrilleAmericaine.Visible = False
                MenuListesGrilleBerger.Visible = True
        End Select


        ' FIDE cards and FIDE performance lists are shown only for the NORLAREL Elo type.
        Select Case TournoiPapi.EloType
            Case ElosTypesEnum.N
                MenuListesFichesFIDE.Visible = True
                MenuListesPerfsFIDE.Visible = True
            Case Else
                MenuListesFichesFIDE.Visible = False
                MenuListesPerfsFIDE.Visible = False
        End Select
    End Sub
    Private Sub MenuListesParticipants_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuListesParticipants.Click
        ListesParticipants()
    End Sub

    Public Sub ListesParticipants()
        ' The grouping from ComboRupture is set before reloading and the filter after it. The sort
        ' then uses ComboTri and keeps the grouping when sorting by ranking.
        JoueurPapiClass.Rupture = ComboRupture.SelectedValue
        TournoiPapi.LoadJoueurs()
        JoueurPapiClass.Filtre = ComboFiltre.SelectedValue
        TrierJoueurs(True)
        TournoiPapi.ListeParticipants(False, True)
    End Sub
    Private Sub MenuListesPointage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuListesPointage.Click
        JoueurPapiClass.Rupture = ComboRupture.SelectedValue
        TournoiPapi.LoadJoueurs()
        JoueurPapiClass.Filtre = ComboFiltre.SelectedValue
        TrierJoueurs(True)
        TournoiPapi.ListePointage()
    End Sub
    Private Sub MenuListesAppariementsParTable_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuListesAppariementsParTable.Click
        ListesAppariementsParTables()
    End Sub
    Public Sub ListesAppariementsParTables()
        ' Pairing lists are never grouped. A round-robin tournament lists every round; otherwise
        ' only the active round is listed.
        JoueurPapiClass.Rupture = 0
        TournoiPapi.LoadJoueurs()
        If TournoiPapi.TournoiType = TournoisTypesEnum.ToutesRondes Then
            TournoiPapi.ListeAppariementsToutesRondes(False, True)
        Else
            TournoiPapi.ListeAppariementsParTables(TournoiPapi.RondeActive, False, False, True)
        End If
    End Sub
    Private Sub MenuListesAppariementsParTableAvecNr_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuListesAppariementsParTableAvecNr.Click
        JoueurPapiClass.Rupture = 0
        TournoiPapi.LoadJoueurs()
        If TournoiPapi.TournoiType = TournoisTypesEnum.ToutesRondes Then
            TournoiPapi.ListeAppariementsToutesRondes(False, True)
        Else
            ' Same as ListesAppariementsParTables except for the second argument, True here, which
            ' selects the variant with numbers.
            TournoiPapi.ListeAppariementsParTables(TournoiPapi.RondeActive, True, False, True)
        End If
    End Sub
    Private Sub MenuListesAppariementsAlpha_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuListesAppariementsAlpha.Click
        ListesAppariementsAlpha()
    End Sub
    Public Sub ListesAppariementsAlpha()
        JoueurPapiClass.Rupture = 0
        TournoiPapi.LoadJoueurs()
        ' Players are sorted by name before the alphabetical pairing list of the active round is
        ' built.
        TournoiPapi.Joueurs.SortByNom()
        TournoiPapi.ListeAppariementsAlpha(TournoiPapi.RondeActive)
    End Sub
    Private Sub MenuListesAppariementsBerger_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuListesAppariementsBerger.Click
        ListesAppariementsParTables()
    End Sub
    Private Sub MenuListesClassement_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuListesClassement.Click
        ListesClassement()
    End Sub
    Public Sub ListesClassement()
        ' When CHR is set, the ranking is forced to use Koya as the only tiebreak and the N Elo
        ' type. These values are written into the tournament before the list is built.
        If CHR Then
            TournoiPapi.Departage(1) = DepartagesEnum.Koya 'chr
            TournoiPapi.Departage(2) = DepartagesEnum.None 'chr
            TournoiPapi.Departage(3) = DepartagesEnum.None 'chr
            TournoiPapi.EloType = ElosTypesEnum.N 'chr
        End If

        JoueurPapiClass.Rupture = ComboRupture.SelectedValue
        TournoiPapi.LoadJoueurs()

        Dim r As Integer
        r = TournoiPapi.RondeActive
        ' Ranks through the active round once it is paired, otherwise through the previous one.
        ' Example: round 5 not yet paired gives r = 4.
        If TournoiPapi.GetRondeActive.GetRoundState < RondeStateEnum.Apparie Then r -= 1
        TournoiPapi.Joueurs.CalculerPoints(r)
        TournoiPapi.Joueurs.EcrireNumerosDappariements(r)

        ' Calculer automatiquement les départages non déjà calculés par les appariements
        TournoiPapi.CalculerClassement(r)


        TournoiPapi.ListeClassement(r, CHR, False, True)
    End Sub
    Private Sub MenuListesClassementParClub_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuListesClassementParClub.Click
        ' Club ranking loads all players with no grouping and computes the active round's
        ' statistics. Players are then ranked through the same round r as the individual ranking.
        JoueurPapiClass.Rupture = RupturesEnum.None
        TournoiPapi.Joueurs.LoadAll()
        TournoiPapi.GetRondeActive.CalculerStatistiques()

        Dim r As Integer
        r = TournoiPapi.RondeActive
        If TournoiPapi.GetRondeActive.GetRoundState < RondeStateEnum.Apparie Then r -= 1
        TournoiPapi.Joueurs.CalculerPoints(r)
        TournoiPapi.Joueurs.EcrireNumerosDappariements(r)


        ' Calculer automatiquement les départages non déjà calculés par les appariements
        TournoiPapi.CalculerClassement(r)

        ' Teams are built from the ranked players using the tournament's club-ranking setting,
        ' then ranked and sorted by points before listing.
        Dim equipes As TeamsPapiCollection = New TeamsPapiCollection(TournoiPapi.ClassementParClub)
        equipes.GetFromJoueurs(TournoiPapi.Joueurs)
        equipes.CalculerClassement()
        equipes.SortByPoints()

        TournoiPapi.ListeClassementEquipe(equipes)
    End Sub
    Private Sub MenuListesClassementParLigue_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuListesClassementParLigue.Click
        JoueurPapiClass.Rupture = RupturesEnum.None
        TournoiPapi.Joueurs.LoadAll()

        TournoiPapi.GetRondeActive.CalculerStatistiques()

        Dim r As Integer
        r = TournoiPapi.RondeActive
        If TournoiPapi.GetRondeActive.GetRoundState < RondeStateEnum.Apparie Then r -= 1
        TournoiPapi.Joueurs.CalculerPoints(r)
        TournoiPapi.Joueurs.EcrireNumerosDappariements(r)


        ' Calculer automatiquement les départages non déjà calculés par les appariements
        TournoiPapi.CalculerClassement(r)

        ' Same as the club ranking, but teams are formed with the league-ranking setting.
        Dim equipes As TeamsPapiCollection = New TeamsPapiCollection(TournoiPapi.ClassementParLigue)
        equipes.GetFromJoueurs(TournoiPapi.Joueurs)
        equipes.CalculerClassement()
        equipes.SortByPoints()

        TournoiPapi.ListeClassementEquipe(equipes)
    End Sub
    ''' <summary>
    ''' Picks the Berger grid for round-robin tournaments and the cross table for every other type.
    ''' Both are computed through the round given by CalculerRondeListe with grouping.
    ''' </summary>
    Public Sub ListesGrille()
        'grille simultanée ou classement par rondes pour un berger
        If TournoiPapi.TournoiType = TournoisTypesEnum.ToutesRondes Then
            ListesGrilleBerger()
        Else
            ListesGrilleAmericaine()
        End If
    End Sub
    Private Sub MenuListesGrilleAmericaine_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuListesGrilleAmericaine.Click
        ListesGrilleAmericaine()
    End Sub
    Private Sub MenuListesGrilleBerger_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuListesGrilleBerger.Click
        ListesGrilleBerger()
    End Sub
    Public Sub ListesGrilleAmericaine()
        TournoiPapi.ListeGrilleAmericaine(CalculerRondeListe(True))
    End Sub
    Public Sub ListesGrilleBerger()
        TournoiPapi.ListeGrilleBerger(CalculerRondeListe(True))
    End Sub
    ' Points, numéros et départages jusqu'à la ronde active si elle est appariée, sinon jusqu'à la précédente ;
    ' groupés selon ComboRupture pour les grilles seules (prix, reçus et exports suivent le classement sans rupture)
    Private Function CalculerRondeListe(Optional ByVal AvecRupture As Boolean = False) As Integer
        ' Example: in round 1 before pairing, r becomes 0, so points and places are computed over
        ' no rounds.
        JoueurPapiClass.Rupture = If(AvecRupture, ComboRupture.SelectedValue, RupturesEnum.None)
        TournoiPapi.LoadJoueurs()
        Dim r As Integer = TournoiPapi.RondeActive
        If TournoiPapi.GetRondeActive.GetRoundState < RondeStateEnum.Apparie Then r -= 1
        TournoiPapi.Joueurs.CalculerPoints(r)
        TournoiPapi.Joueurs.EcrireNumerosDappariements(r)
        TournoiPapi.CalculerClassement(r)
        Return r
    End Function
    ' Trie les joueurs chargés selon ComboTri ; par Classement, sur les places de CalculerRondeListe,
    ' les points et numéros d'appariement restant ceux du chargement
    Private Sub TrierJoueurs(Optional ByVal AvecRupture As Boolean = False)
        ' CalculerRondeListe reloads the players, so when sorting by ranking the caller's earlier
        ' load is replaced. The grouping then follows AvecRupture rather than what the caller set.
        If ComboTri.SelectedValue = Tri.TrisEnum.Classement Then
            CalculerRondeListe(AvecRupture)
            TournoiPapi.Joueurs.CalculerPoints(TournoiPapi.RondeActive - 1)
            TournoiPapi.Joueurs.EcrireNumerosDappariements(TournoiPapi.RondeActive)
        End If
        TournoiPapi.Joueurs.SortByTri(ComboTri.SelectedValue)
    End Sub
    Private Sub MenuListesStatistiques_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuListesStatistiques.Click
        ListesStatistiques()
    End Sub
    Public Sub ListesStatistiques()
        ' Statistics reload players without resetting Rupture, so the last grouping set by another
        ' action still applies.
        TournoiPapi.LoadJoueurs()
        TournoiPapi.ListeStatistiques()
    End Sub
    Private Sub MenuListesFichesCompletes_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuListesFichesCompletes.Click
        ListesFiches(ManifestationPapiClass.FichesFormatEnum.Tournoi)
    End Sub
    Private Sub MenuListesFichesFIDE_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuListesFichesFIDE.Click
        ListesFiches(ManifestationPapiClass.FichesFormatEnum.Fide)
    End Sub
    Private Sub MenuListesFichesAppariements_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuListesFichesAppariements.Click
        ListesFiches(ManifestationPapiClass.FichesFormatEnum.Pairing)
    End Sub
    ''' <summary>
    ''' Player sheets are never grouped; the format chosen by the menu decides complete, FIDE or
    ''' pairing sheets.
    ''' </summary>
    Public Sub ListesFiches(ByVal ficheFormat As ManifestationPapiClass.FichesFormatEnum)
        JoueurPapiClass.Rupture = RupturesEnum.None
        TournoiPapi.LoadJoueurs()
        TrierJoueurs()
        TournoiPapi.ListesFiches(ficheFormat)
    End Sub
    Private Sub MenuListesPerfsFIDE_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuListesPerfsFIDE.Click
        ' Sur des joueurs rechargés : les départages écrivent aussi les totaux FIDE que CalculerPerfsFide complète ;
        ' par Classement, les places sont reprises d'un premier chargement classé (CalculerRondeListe)
        Dim classes As New List(Of JoueurPapiClass)
        ' The ranked players are kept in a separate list before reloading, because LoadJoueurs
        ' replaces the collection.
        If ComboTri.SelectedValue = Tri.TrisEnum.Classement Then CalculerRondeListe(True) : classes.AddRange(TournoiPapi.Joueurs)
        JoueurPapiClass.Rupture = ComboRupture.SelectedValue
        TournoiPapi.LoadJoueurs()
        Dim r As Integer = TournoiPapi.RondeActive
        If TournoiPapi.GetRondeActive.GetRoundState < RondeStateEnum.Apparie Then r -= 1
        TournoiPapi.Joueurs.CalculerPerfsFide(r)
        ' Each ranked place is copied by Id onto the reloaded player, so the sort by ranking uses
        ' the places from the first load.
        classes.ForEach(Sub(j) TournoiPapi.Joueurs.GetJrById(j.Id).Place = j.Place)
        TournoiPapi.Joueurs.SortByTri(ComboTri.SelectedValue)
        TournoiPapi.ListePerfsFide(r)
    End Sub

#End Region
#Region " EXPORT "

    ''' <summary>
    ''' Only the N Elo type exposes the FIDE exports; every other type instead exposes the update of
    ''' national rapid ratings through standard FIDE.
    ''' </summary>
    Private Sub MenuExport_Popup(ByVal sender As Object, ByVal e As EventArgs) Handles MenuExport.Popup
        ' paramétrer en fonction de la cadence : fichiers FIDE pour l'Elo, mise à jour par le Fide lent pour le rapide et le blitz
        Select Case TournoiPapi.EloType
            Case ElosTypesEnum.N
                MenuExportFide.Visible = True
                MenuExportFide1600.Visible = True
                MenuExportMaJRapideNationalParFidelent.Visible = False
            Case Else
                MenuExportFide.Visible = False
                MenuExportFide1600.Visible = False
                MenuExportMaJRapideNationalParFidelent.Visible = True
        End Select
    End Sub
    Private Sub MenuExportPGN_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuExportPGN.Click
        Try
            ' PGN export reloads players without grouping and covers the active round.
            JoueurPapiClass.Rupture = RupturesEnum.None
            TournoiPapi.LoadJoueurs()
            TournoiPapi.ExportPgn(TournoiPapi.RondeActive)
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub MenuExportElo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuExportElo.Click
        Try
            ' Les joueurs sont numérotés dans l'ordre du classement
            CalculerRondeListe()
            TournoiPapi.ExportEloNORLAREL()
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub MenuExportFide_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuExportFide.Click
        Try
            ' The export uses ungrouped ranking through the same round as the lists.
            CalculerRondeListe()
            TournoiPapi.ExportEloFide()
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub MenuExportFide1600_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuExportFide1600.Click
        Try
            CalculerRondeListe()
            TournoiPapi.ExportEloFide(1800)
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub MenuExportMaJFide_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuExportMaJFide.Click
        Try
            ' After the players are updated from the FIDE data, the round is redisplayed so the
            ' grids show the new values.
            TournoiPapi.Joueurs.FideUpdate()
            InitialiserRonde()
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub MenuExportMaJ_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuExportMaJ.Click
        Try
            ' Mise à jour depuis la base de joueurs en cours (PapiClass.CurrentDb)
            TournoiPapi.Joueurs.DataUpdate(PapiClass.CurrentDb)
            InitialiserRonde()
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub MenuExportMaJRapideNationalParFidelent_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuExportMaJRapideNationalParFidelent.Click
        Try
            ' Updates the players' ratings for rapid or blitz tournaments, then redisplays the
            ' round.
            TournoiPapi.MaJRapideNationalParFidelent()
            InitialiserRonde()
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

#End Region
#Region " DIVERS "

    Private Sub MenuDiversListePrix_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuDiversListePrix.Click
        ' Lists prizes as last calculated. The False argument distinguishes this from the listing
        ' made right after a calculation.
        TournoiPapi.ListePrix(False)
    End Sub
    Private Sub MenuDiversCalculPrix_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuDiversCalculPrix.Click
        ' Les prix suivent l'ordre du classement
        CalculerRondeListe()
        ' Prizes are recalculated on a fresh ungrouped ranking before they are listed.
        TournoiPapi.Prix.Calculer()
        TournoiPapi.ListePrix(True)
    End Sub
    Private Sub MenuDiversRecus_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuDiversRecus.Click
        CalculerRondeListe()
        ' Receipts need current prizes, so the ranking and prize calculation are redone first.
        TournoiPapi.Prix.Calculer()
        TournoiPapi.ListeRecus()
    End Sub
    Private Sub MenuDiversCavaliers_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuDiversCavaliers.Click
        ' Name cards and labels load ungrouped players and follow the ComboTri order.
        JoueurPapiClass.Rupture = RupturesEnum.None
        TournoiPapi.LoadJoueurs()
        TrierJoueurs()
        TournoiPapi.ListeCavaliers()
    End Sub
    Private Sub MenuDiversEtiquettes_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuDiversEtiquettes.Click
        JoueurPapiClass.Rupture = RupturesEnum.None
        TournoiPapi.LoadJoueurs()
        TrierJoueurs()
        TournoiPapi.ListeEtiquettes()
    End Sub
    Private Sub MenuDiversNrTables_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuDiversNrTables.Click
        ' Table numbers reload players without resetting Rupture, so the last grouping set
        ' elsewhere still applies.
        TournoiPapi.LoadJoueurs()
        TournoiPapi.ListesNumeros()
    End Sub
    Private Sub MenuDiversPerfs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuDiversPerfs.Click
        TournoiPapi.LoadJoueurs()
        ' Best performances are written through the active round before being listed for it.
        TournoiPapi.Joueurs.EcrireMeilleuresPerfs(TournoiPapi.RondeActive)
        TournoiPapi.ListeMeilleuresPerf(TournoiPapi.RondeActive)
    End Sub
    Private Sub MenuDiversTombola_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuDiversTombola.Click
        ListesTombola()
    End Sub
    ' Tirage au sort de l'ordre de tous les joueurs du tournoi, écrit dans baseTombola.html
    Public Sub ListesTombola()
        TournoiPapi.LoadJoueurs()
        ' Draws without replacement. Example: with 3 players the first pick is among 3, the second
        ' among the 2 left, and the last takes the remaining one, so each player appears exactly
        ' once.
        Dim Restants As New List(Of JoueurPapiClass)(TournoiPapi.Joueurs)
        ' Random is seeded from the clock, so each run gives a different order.
        Dim Hasard As New Random
        Dim sFilePath As String = TournoiPapi.GetBasePath & "Tombola.html"
        ' The page is overwritten on each run and written in the system's default ANSI encoding.
        Dim res As New IO.StreamWriter(sFilePath, False, System.Text.Encoding.Default)
        res.WriteLine(TournoiPapi.EnTetePage(-1))
        res.WriteLine("<div align=center>")
        res.WriteLine("<table width=" & ManifestationPapiClass.LargeurPage.ToString & " cellpadding=2 cellspacing=0 style=border-collapse:collapse;>")
        res.WriteLine(" <tr class=papi_titre>")
        res.WriteLine("  <td colspan=3 align=center>" & TournoiPapi.Nom.ToString & "<br />" & "Tombola" & "</td>")
        res.WriteLine(" </tr>")
        ' Chaque tirage prend un joueur au hasard parmi ceux qui restent
        For i As Integer = 1 To TournoiPapi.Joueurs.Count
            Dim Jr As JoueurPapiClass = Restants(Hasard.Next(Restants.Count))
            Restants.Remove(Jr)
            ' The zero-based row index is passed for the line colour, while the first column shows
            ' the 1-based draw number.
            res.WriteLine(" <tr class=papi_liste_" & Jr.GetLineColor(ManifestationPapiClass.LignesGrisees, i - 1) & ">")
            res.WriteLine("  <td class=papi_r>" & i.ToString & "</td>")
            res.WriteLine("  <td class=papi_l>" & Jr.NomComplet & "</td>")
            res.WriteLine("  <td class=papi_l>" & Jr.GetClub.Nom & "</td>")
            res.WriteLine(" </tr>")
        Next
        res.WriteLine("</table>")
        res.WriteLine("</div>")
        res.WriteLine(TournoiPapi.PiedPage())
        res.Close()
        ' The finished page is opened with the program associated with .html files.
        Process.Start(sFilePath)
    End Sub

#End Region

End Class
