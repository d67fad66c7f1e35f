' Handles the tournament form's player and board actions. Players are dropped on the bin, café and
' prison labels, or added and removed through the shared copy list `PapiClass.JoueursCopie`.
' Forfeits and reinstatements are recorded, boards are paired by hand, unpaired and
' colour-swapped, and results or joker points are entered. Manual pairing spans several calls:
' each click fills one slot of `PairingRef`, and the board is only created once the white and
' black slots both hold a player reference. After changing data, most actions call
' `InitialiserRonde` or `InitialiserBarrEtat` so the grids and status bar show the stored state.
Imports System.Threading
Imports NORLAREL.Papi.Pairings
Imports NORLAREL.Framework
Imports NORLAREL.Framework.Abstract
Imports NORLAREL.Basic
Imports NORLAREL.Basic.PairingColor
Imports NORLAREL.Basic.Resultat

Partial Public Class ZFormTournoi
    Inherits System.Windows.Forms.Form

    ' ************************** VARIABLES

    Private Sub GrafikZone_DragDrop(ByVal sender As Object, _
                                         ByVal e As System.Windows.Forms.DragEventArgs)

        ' The empty Catch absorbs every exception, including the one thrown below for unknown
        ' payloads, so a failed drop simply does nothing.
        Try
            ' L'élément glissé est-il du texte ?

            If Not e.Data.GetDataPresent(DataFormats.StringFormat) Then
                ' Only a string payload is accepted; it names the kind of resource being dragged,
                ' not the players themselves.
                Exit Sub
            End If ' Alors on ne fait rien
            ' Alors on récupère ce texte 
            Dim Str As String
            Str = e.Data.GetData(DataFormats.StringFormat).ToString()
            ' et en fonction de la ressource
            Select Case Str
                ' --------  RESSOURCE = Joueur
                Case "JoueurClass" : ' si c'est un "joueur"
                    ' The players acted on come from the shared copy list filled by
                    ' `JoueurCopier`, not from the drag data. An empty list gives a zero-length
                    ' array, so the called actions loop over nothing.
                    Dim Refs As Integer() = New Integer(PapiClass.JoueursCopie.Count - 1) {}
                    For i As Integer = 0 To Refs.GetUpperBound(0)
                        Refs(i) = PapiClass.JoueursCopie(i).Id
                    Next
                    'Remettre le label à l'état initial
                    Dim LaLabel As Label = DirectCast(sender, Label)
                    ' The image list holds two frames per label: index Tag*2 is the resting image
                    ' and Tag*2+1 the highlighted one. For example, Tag 1 uses images 2 and 3.
                    ' This line restores the resting frame.
                    LaLabel.Image = ZFormPapi.ListIcones.Images(CInt(LaLabel.Tag) * 2)

                    ' The target label's name chooses the action: delete, forfeit for the active
                    ' round, or forfeit with round 0.
                    Select Case DirectCast(sender, Label).Name
                        Case "Poubelle"
                            'Supprimer le joueur
                            JoueurSupprimer(Refs)

                        Case "Cafe"
                            JoueurForfait(Refs, TournoiPapi.RondeActive)

                        Case "Prison"
                            ' Round 0 is passed here, which `JoueurForfait` animates with the
                            ' Prison label instead of the café.
                            JoueurForfait(Refs, 0)

                    End Select
                Case Else
                    ' Any other resource ends up in the silent Catch above.
                    Throw New Exception()
            End Select

        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Flashes the highlighted frame for 300 ms. The UI thread is blocked during the sleep, so each
    ''' `Refresh` forces the repaint that the message loop cannot do.
    ''' </summary>
    Private Sub AnimerGif(ByVal sender As Object)
        Dim LaLabel As Label = DirectCast(sender, Label)

        LaLabel.Image = ZFormPapi.ListIcones.Images(CInt(DirectCast(sender, Label).Tag) * 2 + 1)
        DirectCast(sender, Label).Refresh()
        Thread.Sleep(300)
        LaLabel.Image = ZFormPapi.ListIcones.Images(CInt(DirectCast(sender, Label).Tag) * 2)
        LaLabel.Refresh()
    End Sub

    ''' <summary>
    ''' Grows the status panel's minimum width from 0 to 100 in steps of 5 (21 passes, about 1 ms
    ''' each), then collapses it back to 0.
    ''' </summary>
    Friend Sub ShowProgress()
        Dim Mini As Integer = 0
        Do
            Me.PanelProgress.MinWidth = Mini
            Me.BarrEtat.Refresh()
            Thread.Sleep(1)
            Mini += 5
        Loop Until Mini > 100
        PanelProgress.MinWidth = 0
        Me.BarrEtat.Refresh()
    End Sub

    ''' <summary>
    ''' Brings the form in line with `TournoiPapi.RondeActive`: title, progress range, visible
    ''' zones, navigation buttons and pending manual pairings.
    ''' </summary>
    Private Sub ChangementRonde()
        Try
            With Me
                PanelRonde.Text = "Ronde " & TournoiPapi.RondeActive.ToString & " sur " & TournoiPapi.NbrRondes.ToString
                ' The progress range grows with the round. For example, round 3 gives a maximum of
                ' 13.
                .ProgressPairing.Maximum = TournoiPapi.RondeActive * 4 + 1
                .ProgressPairing.Minimum = 0
                ResizeGridJr()
                ResizeForm(Me, Nothing)
                ' Round 0 means no round has started, so the pairing zone is hidden and only
                ' moving forward is allowed.
                If TournoiPapi.RondeActive = 0 Then
                    .ZonePairings.Visible = False
                    .ProgressPairing.Visible = False
                    .CmdFirstRound.Enabled = False
                    .CmdPreviousRound.Enabled = False
                    .CmdNextRound.Enabled = True
                    .LbTitre.Visible = True
                Else
                    .ZonePairings.Visible = True
                    .ProgressPairing.Visible = True
                    .LbTitre.Visible = False
                    .CmdFirstRound.Enabled = True
                    ' At or past the last round, Next is disabled and Previous stays enabled.
                    If TournoiPapi.RondeActive >= CInt(TournoiPapi.NbrRondes) Then
                        .CmdPreviousRound.Enabled = True
                        .CmdNextRound.Enabled = False
                    Else
                        .CmdPreviousRound.Enabled = True
                        .CmdNextRound.Enabled = True
                    End If
                End If

                ' Clears both pending manual-pairing slots so a half-made pair cannot carry over
                ' to another round.
                PairingRef(1) = 0
                PairingRef(2) = 0
                'même si le les controles ne sont pas visibles
                'Nécéssaire pour connaitres le nombre de Jr non forfait
                .Rd.Text = TournoiPapi.RondeActive.ToString
                Me.InitialiserRonde()

            End With
        Catch ex As Exception
            ' Failures are rethrown as a plain Exception that carries only the message.
            Throw New Exception(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes each given player after an optional confirmation. Selection then moves to the row
    ''' just above the previously current one in sorted order.
    ''' </summary>
    Public Sub JoueurSupprimer(ByVal Jrs() As Integer)
        Try
            If PapiClass.AvecMessage Then
                If MessageBox.Show("Confirmez-vous la suppression du Joueur ?", _
                                   "", MessageBoxButtons.OKCancel) _
                                     <> Windows.Forms.DialogResult.OK Then Exit Sub
            End If
            ' Closes the player sheet so it does not keep showing a player about to be deleted.
            If ZFormJoueurModifier IsNot Nothing Then ZFormJoueurModifier.Close()
            Dim Index As Integer = Me.GridJr.GetSortedDataRows(False).IndexOf(Me.GridJr.CurrentRow)
            Dim RefLigneExiste As Integer = 0
            ' Index 0 (first row) or -1 (no current row) leaves nothing to reselect. For example,
            ' a current row at sorted position 4 remembers the reference in position 3.
            If Index > 0 Then
                Index -= 1
                RefLigneExiste = CInt(Me.GridJr.GetSortedDataRows(False)(Index).Cells(0).Value)
            End If
            Dim Jr As NORLAREL.Papi.JoueurPapiClass
            For i As Integer = 0 To Jrs.GetUpperBound(0)
                Jr = TournoiPapi.Joueurs.GetJrById(Jrs(i))
                ' Each deletion is followed by its own 300 ms bin animation, so several players
                ' take proportionally longer.
                Jr.Supprimer()
                AnimerGif(Poubelle)
            Next
            ' The round is reloaded once, after all deletions.
            Me.InitialiserRonde()

            If RefLigneExiste > 0 Then
                Me.GridJr.SelectValue(RefLigneExiste.ToString, "Ref", "Nom")
            End If

        Catch ex As Exception
            ' Errors are shown, not propagated; players deleted before the failure stay deleted.
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Records a forfeit for the given round for each player, greys the row and marks the Bye
    ''' column "F".
    ''' </summary>
    Public Sub JoueurForfait(ByVal Jrs() As Integer, ByVal Round As Integer)
        Try
            Dim TmpPapi As NORLAREL.Papi.JoueurPapiClass
            For i As Integer = 0 To Jrs.GetUpperBound(0)
                TmpPapi = TournoiPapi.Joueurs.GetJrById(Jrs(i))
                TmpPapi.EcrireForfait(Round)
                Me.GridJr.ChangeLineColor(TmpPapi.Id.ToString, _
                                              "Ref", _
                                              PapiClass.ZonesColor(ZonesColorEnum.GridInactiveColor).Cl)
                Me.GridJr.SelectValue(TmpPapi.Id.ToString, "Ref", "Nom")
                ' The Bye cell is written only if the selection really landed on this player's
                ' row.
                If Me.GridJr.ReadSelectedRef = TmpPapi.Id Then Me.GridJr.WriteSelectedField("Bye", "F")
                ' A round above 0 animates the café label; round 0 animates the prison label.
                If Round > 0 Then
                    'Banche Grafik
                    AnimerGif(Cafe)
                Else
                    AnimerGif(Prison)
                End If
            Next
            ' The status bar is refreshed once, after the whole batch.
            InitialiserBarrEtat()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Reverses a forfeit over the round range `rdeDebut` to `rdeFin`, restores the normal row
    ''' colour and marks Bye "R".
    ''' </summary>
    Public Sub JoueurRappeler(ByVal Jrs() As Integer, ByVal rdeDebut As Integer, ByVal rdeFin As Integer)
        Try
            Dim TmpPapi As NORLAREL.Papi.JoueurPapiClass
            For i As Integer = 0 To Jrs.GetUpperBound(0)
                TmpPapi = TournoiPapi.Joueurs.GetJrById(Jrs(i))
                TmpPapi.EcrireReintegration(rdeDebut, rdeFin)
                Me.GridJr.ChangeLineColor(TmpPapi.Id.ToString, _
                                              "Ref", _
                                              PapiClass.ZonesColor(ZonesColorEnum.GridForeColor).Cl)

                Me.GridJr.SelectValue(TmpPapi.Id.ToString, "Ref", "Nom")
                If Me.GridJr.ReadSelectedRef = TmpPapi.Id Then Me.GridJr.WriteSelectedField("Bye", _
                                        "R")
                ' An end round below 24 animates the café label; otherwise the prison label is
                ' used.
                If rdeFin < 24 Then
                    AnimerGif(Cafe)
                Else
                    AnimerGif(Prison)
                End If
            Next
            InitialiserBarrEtat()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Called once per click. The player's reference is stored in the slot for colour `Cl`, and a
    ''' board is created once both the white and black slots are filled. The exempt case fills both
    ''' slots at once, with reference 1 as black.
    ''' </summary>
    Public Sub BoardApparierManuel(ByVal RefJr As Integer, ByVal Cl As PairingsColorEnum)
        'Try:   Try plus bas
        Try
            'Impossible si les Rondes n'ont pas commencée
            If TournoiPapi.RondeActive = 0 Then Exit Sub
            'Impossible d'apparier si le joueur est forfait

            If GridJr.ReadSelectedField("Bye") <> "R" Then
                ' The check reads the grid's selected row, not `RefJr`, so it relies on the
                ' clicked player being the selected row.
                Throw New Exception("Impossible d'apparier un joueur Forfait")
            End If


            ' Reference 1 stands for the exempt opponent, and `ValiderResultat` also rejects it.
            ' Only one exempt is allowed per round; the Catch clears the slots just filled.
            If Cl = PairingsColorEnum.Exempt Then
                PairingRef(PairingsColorEnum.Blanc) = RefJr
                PairingRef(PairingsColorEnum.Noir) = 1
                If TournoiPapi.GetRondeActive.HasExempt Then
                    Throw New Exception("Il y a déjà un Exempt pour cette Ronde")
                End If
            Else
                ' Replacing a pending player restores that player's row colour first.
                If PairingRef(Cl) > 0 Then
                    Me.GridJr.ChangeLineColor(PairingRef(Cl).ToString, "Ref", _
                                              PapiClass.ZonesColor(ZonesColorEnum.GridForeColor).Cl)
                End If
                ' Clicking the same player again for the same colour toggles the selection off.
                ' For example, white A then white A again leaves the white slot empty.
                If PairingRef(Cl) = RefJr Then PairingRef(Cl) = 0 : Exit Sub
                PairingRef(Cl) = RefJr
            End If
            ' Both slots are filled, so the board can be built.
            If PairingRef(PairingsColorEnum.Noir) > 0 And _
               PairingRef(PairingsColorEnum.Blanc) > 0 Then
                Dim NewEchId As Integer
                Dim TmpBoard As NORLAREL.Papi.BoardPapiClass
                Dim Blanc As New NORLAREL.Papi.JoueurPapiClass(NORLAREL.Papi.ManifestationsTypesEnum.Tournoi)
                Dim Noir As New NORLAREL.Papi.JoueurPapiClass(NORLAREL.Papi.ManifestationsTypesEnum.Tournoi)
                ' Slot 1 is read as white and slot 2 as black, matching the colour indices used
                ' above.
                Blanc = TournoiPapi.Joueurs.GetJrById(PairingRef(1))
                Noir = TournoiPapi.Joueurs.GetJrById(PairingRef(2))
                ' A pair that has already met in an earlier round needs explicit agreement.
                ' Answering No throws, and the Catch clears both slots.
                If NORLAREL.Papi.Pairings.CoupleClass.CompatibiliteDejaJoue(Blanc, Noir, TournoiPapi.RondeActive, True) Then
                    If MessageBox.Show("Ces joueurs se sont déjà rencontrés " & Environment.NewLine & _
                                       "Voulez-vous quand même les apparier ensemble ?", "", _
                                       MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
                        Throw New Exception("Les appariements ont été annulés")
                    End If
                End If

                'Il faut attribuer une couleur seulement si il ne s'agit pas d'un Résultat
                'Il faut en tenir compte pour l'appel de la fonction CompatibiliteDejaJoue
                If Noir.Id <> 1 Then
                    'Attribution de la couleur
                    NORLAREL.Papi.Pairings.CoupleClass.AttribuerCouleur( _
                                    Blanc, _
                                    Noir, _
                                    TournoiPapi.RondeActive, _
                                    PairingsColorEnum.Blanc)
                    'Si  différence de couleur, 
                    'vérifier que les couleurs ne sont pas inversées par rapport à la ronde précédente
                    If TournoiPapi.RondeActive > 1 Then
                        'Si les couleurs sont identiques 
                        '....Les couleurs ont été inversées, 
                        'Génèrera sur un carton jaune pour celui qui a déjà joué les cas Noirs
                        If Blanc.Parties(TournoiPapi.RondeActive).Cl = PairingsColorEnum.Noir Then
                            ' If the colour assignment gives the chosen white player black for
                            ' this round, the arbiter may swap the two slots. Only `PairingRef`
                            ' changes; the `Blanc` and `Noir` variables keep the same players.
                            If MessageBox.Show("Les couleurs attribuées ne sont pas bonnes" & Environment.NewLine & _
                                               "Voulez-vous les inverser ?", "", _
                                               MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                                Dim tempref As Integer = PairingRef(PairingsColorEnum.Blanc)
                                PairingRef(PairingsColorEnum.Blanc) = PairingRef(PairingsColorEnum.Noir)
                                PairingRef(PairingsColorEnum.Noir) = tempref
                            End If
                        End If
                    End If
                End If

                '********************* Création du Nouveau Board
                TmpBoard = New NORLAREL.Papi.BoardPapiClass(TournoiPapi.GetDb)
                TmpBoard.Ronde = TournoiPapi.RondeActive
                TmpBoard.JoueurBl.Id = PairingRef(PairingsColorEnum.Blanc)
                TmpBoard.JoueurNr.Id = PairingRef(PairingsColorEnum.Noir)
                '************* Appariement
                TmpBoard.Apparier()
                ' The round is reloaded before the lookup so the stored board number for the new
                ' game can be read.
                Me.InitialiserRonde()
                ' Looks up the new board's number through the `Blanc` player's game for the active
                ' round so that row can be selected; after a swap that player is on the same board
                ' as black.
                NewEchId = TournoiPapi.Joueurs.GetJrById(Blanc.Id).Parties(TournoiPapi.RondeActive).Board
                GridPairing.SelectValue(NewEchId.ToString, _
                                        "Ech", _
                                        "Ech")
                Me.GridJr.Focus()
                ' Both slots are emptied so the next click starts a new pair.
                PairingRef(PairingsColorEnum.Blanc) = 0
                PairingRef(PairingsColorEnum.Noir) = 0
            Else
                ' Only one slot is filled so far. The waiting player's row is marked red for white
                ' or dark red for black.
                If Cl = PairingsColorEnum.Blanc Then
                    Me.GridJr.ChangeLineColor(RefJr.ToString, "Ref", Drawing.Color.Red)
                Else
                    Me.GridJr.ChangeLineColor(RefJr.ToString, "Ref", Drawing.Color.DarkRed)
                End If
            End If


        Catch ex As Exception
            ' Any failure discards the half-made pair before the error is rethrown.
            PairingRef(PairingsColorEnum.Blanc) = 0
            PairingRef(PairingsColorEnum.Noir) = 0
            Throw New Exception(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Unpairs every selected board of the active round as one collection, after one confirmation.
    ''' </summary>
    Public Sub BoardsDesapparier()
        Try

            Dim TmpInt As Integer
            Dim NewEchId As Integer
            Dim Br(0) As String
            Dim Nr(0) As String
            Dim TmpBrds As NORLAREL.Papi.BoardsPapiCollection
            TmpBrds = New NORLAREL.Papi.BoardsPapiCollection(TournoiPapi.GetDb)
            Dim TmpBrd As NORLAREL.Papi.BoardPapiClass
            ' The current board number is read before unpairing so the row above it can be
            ' selected afterwards.
            NewEchId = CInt(GridPairing.ReadSelectedField("Ech"))
            ' `ReadSelectedFields` fills the white and black reference arrays as parallel lists,
            ' one entry per selected row.
            If Not GridPairing.ReadSelectedFields(Br, "BRef") Then Exit Sub
            If Not GridPairing.ReadSelectedFields(Nr, "NRef") Then Exit Sub
            For TmpInt = 0 To Br.GetUpperBound(0)
                TmpBrd = New NORLAREL.Papi.BoardPapiClass(TournoiPapi.GetDb)
                TmpBrd.JoueurBl.Id = CInt(Br(TmpInt))
                TmpBrd.JoueurNr.Id = CInt(Nr(TmpInt))
                TmpBrd.Ronde = TournoiPapi.RondeActive
                TmpBrds.Add(TmpBrd)
            Next

            '******************************************Desapparier************************
            'Demander confirmation
            If PapiClass.AvecMessage Then
                ' The confirmation names only the current row's players, even when several rows
                ' are selected.
                If MessageBox.Show("Etes Vous sur de vouloir Annuler l'appariement " _
                                   & GridPairing.ReadSelectedField("Blancs") _
                                   & " - " _
                                   & GridPairing.ReadSelectedField("Noirs") _
                                   , "", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then Exit Sub
            End If
            'Desapparier
            TmpBrds.Desapparier()
            Me.InitialiserRonde()
            ' Selects the board numbered one less than the current one. For example, after
            ' unpairing board 5, board 4 is selected.
            GridPairing.SelectValue((NewEchId - 1).ToString, "Ech", "Ech")

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Swaps the colours on the current board, reloads the players and reselects the same board
    ''' number.
    ''' </summary>
    Public Sub BoardPermuter()
        Try

            Dim BRef, NRef As Integer
            Dim NewEchId As Integer
            Dim TmpBrd As NORLAREL.Papi.BoardPapiClass
            BRef = CInt(GridPairing.ReadSelectedField("BRef"))
            NRef = CInt(GridPairing.ReadSelectedField("NRef"))
            NewEchId = CInt(GridPairing.ReadSelectedField("Ech"))
            TmpBrd = New NORLAREL.Papi.BoardPapiClass(TournoiPapi.GetDb)
            TmpBrd.Ronde = TournoiPapi.RondeActive
            TmpBrd.JoueurBl.Id = BRef
            TmpBrd.JoueurNr.Id = NRef
            'Changer Lautre Board
            TmpBrd.PermuterCouleur()
            ' The players are reloaded so the grid shows the swapped colours, on boards numbered without grouping.
            NORLAREL.Papi.JoueurPapiClass.Rupture = NORLAREL.Papi.RupturesEnum.None
            TournoiPapi.LoadJoueurs()
            Me.GridPairing_GetData()
            GridPairing.SelectValue(NewEchId.ToString, "Ech", "Ech")

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Reopens the player sheet on a fresh copy of the player loaded from the database. The sheet
    ''' is linked to the tournament's player list and to this form.
    ''' </summary>
    Public Sub JoueurModifierFiche(ByVal RefJr As Integer)
        'Masquer ancienne fiche
        ZFormJoueurModifier.Close()
        'Afficher la Fiche Player  
        ZFormJoueurModifier.MdiParent = ZFormPapi
        ' Reading the player from the database means the sheet shows the stored state, not the
        ' in-memory object.
        ZFormJoueurModifier.Joueur = New NORLAREL.Papi.JoueurPapiClass(TournoiPapi.GetDb, RefJr, NORLAREL.Papi.ManifestationsTypesEnum.Tournoi)
        ZFormJoueurModifier.Joueur.Parent = TournoiPapi.Joueurs
        ZFormJoueurModifier.Trn = Me
        ZFormJoueurModifier.Show()
    End Sub

    ''' <summary>
    ''' Replaces the shared copy list with the selected players, read from this tournament's
    ''' database.
    ''' </summary>
    Public Sub JoueurCopier()
        Dim Refs As Integer() = New Integer() {0}
        ' If the selection cannot be read, the previous copy list is kept untouched.
        If Not Me.GridJr.ReadSelectedRefs(Refs) Then Exit Sub
        PapiClass.JoueursCopie.Clear()
        PapiClass.JoueursCopie.Db = TournoiPapi.GetDb
        PapiClass.JoueursCopie.Proprietaire = NORLAREL.Papi.ManifestationsTypesEnum.Tournoi

        For i As Integer = 0 To Refs.GetUpperBound(0)
            PapiClass.JoueursCopie.CreateChildById(Refs(i))
        Next
        ZFormPapi.PanelJoueurCopie.Icon = ZFormPapi.PanelJrCopieIcon.Icon
        ' The status panel shows only the first copied player's name.
        ZFormPapi.PanelJoueurCopie.Text = PapiClass.JoueursCopie(0).NomComplet
    End Sub

    ''' <summary>
    ''' Enters each copied player into this tournament, skipping suspended players with a message.
    ''' </summary>
    Public Sub JoueurColler()
        For Each Jr As NORLAREL.Papi.JoueurPapiClass In PapiClass.JoueursCopie
            ' An Elo type of S marks a suspended player, who cannot be entered.
            If Jr.Elo.EloType = NORLAREL.Basic.Elo.ElosTypesEnum.S Then
                MessageBox.Show("Impossible d'inscrire ce joueur, il est suspendu")
            Else
                ' The entry fee is set before the owner changes and the player is inserted.
                CalculerDroitsDefaut(Jr)
                Jr.ChangerProprietaire(TournoiPapi)
                ' `DbInsert` returns the new record's Id, which replaces the copied Id on the list
                ' entry.
                Jr.Id = Jr.DbInsert(False)
            End If
        Next
        Me.ShowProgress()
        Me.InitialiserRonde()
        ' Selects the first copy-list entry's Id in the player grid.
        Me.GridJr.SelectValue(PapiClass.JoueursCopie(0).Id.ToString, "Ref", "Pointe")
    End Sub

    ''' <summary>
    ''' Records a result for a board of the active round and mirrors it in memory and in the grids.
    ''' `NRef` 0 means a joker point for a forfeited player without an opponent.
    ''' </summary>
    Private Sub ValiderResultat(ByVal BRef As Integer, ByVal NRef As Integer, ByVal Result As ResEnum)
        Try
            Dim TmpBrd As NORLAREL.Papi.BoardPapiClass
            '******************************************************************************
            Dim PrevResult As ResEnum = TournoiPapi.Joueurs.GetJrById(BRef).Parties(TournoiPapi.RondeActive).Res
            '******************************************************************************
            If NRef = 1 Then
                Throw New Exception("Impossible d'attribuer un résultat à l'exempt")
            End If
            ' A joker point needs the selected player row to be marked "F" (forfeit).
            If NRef = 0 And GridJr.ReadSelectedField("Bye") <> "F" Then
                Throw New Exception("Le Joueur doit être Forfait pour recevoir un point Joker")
            End If

            '******************************************************************************
            'Messages de confirmation
            If PapiClass.AvecMessage Then
                ' A joker result always needs confirmation. A normal result needs it only when
                ' replacing a different non-empty result; clearing a result (PapiNone) never asks.
                If NRef = 0 And Result <> ResEnum.PapiNone Then
                    'Il s'agit d'un résultat Joker, expliquer comment le supprimer
                    If MessageBox.Show("Confirmez-vous la modification des points Joker ?", "", _
                        MessageBoxButtons.YesNo) <> Windows.Forms.DialogResult.Yes Then
                        Exit Sub
                    End If
                    'Continuer la procession de résultat sans KO à l'arrivée
                ElseIf PrevResult <> ResEnum.PapiNone And _
                    Result <> ResEnum.PapiNone Then
                    If PrevResult <> Result Then
                        If MessageBox.Show("Confirmez-vous la modification du Résultat ?", "", _
                            MessageBoxButtons.YesNo) <> Windows.Forms.DialogResult.Yes Then
                            Exit Sub
                        End If
                    End If
                End If
            End If

            '******************************************************************************
            '******************************************************************************
            TmpBrd = New NORLAREL.Papi.BoardPapiClass(TournoiPapi.GetDb)
            TmpBrd.Ronde = TournoiPapi.RondeActive
            TmpBrd.JoueurBl.Id = BRef
            TmpBrd.JoueurNr.Id = NRef
            '******************************************************************************
            '******************************************************************************
            TmpBrd.Result = Tools.ResultatsPapi(Result)
            ' The result is written to storage first. The in-memory games below are then updated
            ' to match without reloading.
            TmpBrd.EcrireResultat()
            '******************************************************************************
            '******************************************************************************
            TournoiPapi.Joueurs.GetJrById(BRef).Parties(TournoiPapi.RondeActive).Res = Result
            If NRef > 0 Then
                ' Black receives the reverse of white's result. For example, a white win becomes a
                ' black loss.
                TournoiPapi.Joueurs.GetJrById(NRef).Parties(TournoiPapi.RondeActive).Res = Tools.ResultatsPapi(Result).Reverse
                GridPairing.WriteSelectedField("ResStr", _
                                                " " & TmpBrd.Result.Display & " ")
                Dim Ddr As Xceed.Grid.DataRow
                Ddr = CType(Me.GridPairing.CurrentRow, Xceed.Grid.DataRow)
                ' When the grid is not sorted, the selection moves to the next row so results can
                ' be typed one after another.
                If Me.GridPairing.SortedColumns.Count = 0 Then
                    Me.GridPairing.SelectLine(Ddr.Index + 1)
                End If

                Ddr = Nothing
            Else
                '******************************************************************************
                '*************************Modifier GridPlayer********************************** 
                Dim Car As String = String.Empty
                ' The joker's name gets a "+" prefix for a forfeit win or "=" for a draw; any
                ' other result leaves no prefix.
                If Result = ResEnum.PapiGainForfait Then Car = "+"
                If Result = ResEnum.PapiNulle Then Car = "="
                GridJr.WriteSelectedField("Nom", Car & TmpBrd.JoueurBl.Nom)
            End If
            InitialiserBarrEtat()
        Catch ex As Exception
            ' Errors are shown, not rethrown, so callers continue normally.
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Marks the selected player as forfeiting the active round, then gives them a draw joker
    ''' point.
    ''' </summary>
    Private Sub ValiderBye()
        '******************************************************************************
        Dim TmpJr As NORLAREL.Papi.JoueurPapiClass
        TmpJr = TournoiPapi.Joueurs.GetJrById(GridJr.ReadSelectedRef)
        TmpJr.EcrireForfait(TournoiPapi.RondeActive)
        Me.GridJr.ChangeLineColor(TmpJr.Id.ToString, _
                                              "Ref", _
                                              PapiClass.ZonesColor(ZonesColorEnum.GridInactiveColor).Cl)
        ' The "F" mark must be written before the call below, because `ValiderResultat` rejects a
        ' joker for a player not marked "F".
        Me.GridJr.WriteSelectedField("Bye", "F")
        ValiderResultat(GridJr.ReadSelectedRef, 0, ResEnum.PapiNulle)
    End Sub

    Private Sub CheckVersion()

        ' The version is compared part by part with 3.3, and a file with none is converted too.
        ' Conversion is only announced, the arbiter cannot decline it.
        If TournoiPapi.VersionAnterieure(3, 3) Then
            MessageBox.Show("Ce Tournoi va être converti à la version " _
                            & PapiClass.PapiVersion _
                            , "", MessageBoxButtons.OK, _
                            MessageBoxIcon.Information)
            ' Updates the players' table to the current program version.
            TournoiPapi.UpdateTbJoueur(PapiClass.PapiVersion)
        End If
    End Sub
    ''' <summary>
    ''' Sets the player's entry fee from the tournament's defaults. The youth rate replaces the
    ''' default, and the titled rate replaces both, so a young titled player pays the titled rate.
    ''' </summary>
    Private Sub CalculerDroitsDefaut(ByRef Jr As NORLAREL.Papi.JoueurPapiClass)
        Jr.InscriptionDu.GetFromString(TournoiPapi.Inscription.ActuelDefaut.ToString)
        If Jr.GetoCat.IsJeune Then
            Jr.InscriptionDu.GetFromString(TournoiPapi.Inscription.ActuelJeune.ToString)
        End If
        If Jr.GetoTitre.IsFort Then
            Jr.InscriptionDu.GetFromString(TournoiPapi.Inscription.ActuelTitre.ToString)
        End If
    End Sub
End Class
