' Handles the two context menus of the tournament form: one on the player grid (GridJr) and one on
' the pairing grid (GridPairing). Each Popup handler rebuilds its entry captions from
' PapiClass.ShortCuts and enables entries from the current state. Each Click handler reads the
' selection from its grid and passes the references to form methods such as JoueurRappeler,
' BoardApparierManuel, ValiderResultat or JoueurModifierFiche. Players are copied and pasted
' through the shared PapiClass.JoueursCopie list, whose Db and Proprietaire decide whether the
' player menu allows pasting here, while ZFormPapi.PanelJoueurCopie shows what the list holds.
' Every Click and Popup handler catches any exception and shows it in a message box rather than
' letting it leave the event. Option Compare Text makes string comparisons in the file, such as
' the "1" test on NRef, textual.
Option Compare Text

Imports NORLAREL.Framework
Imports NORLAREL.Basic
Imports NORLAREL.Basic.Resultat
Imports NORLAREL.Papi.Pairings
Imports NORLAREL.Objets.Joueur
Imports NORLAREL.Papi
Imports NORLAREL.Papi.PapiEvent

Partial Public Class ZFormTournoi
    Inherits System.Windows.Forms.Form

    Dim LastX As Integer = 0
    Dim LastY As Integer = 0
    Dim PairingRef() As Integer = {0, 0, 0}

    ''' <summary>
    ''' InitializeComponent creates the grids and menu items that the Handles clauses below attach
    ''' to, so it must run before any menu event can fire.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Releases the designer's component container only on an explicit Dispose (disposing = True).
    ''' On the finalizer path managed objects are left alone, and the base Form always does its own
    ''' cleanup last.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region "Menu contextuel Joueur"

    ''' <summary>
    ''' Sends the selected players to JoueurRappeler for the active round only, because start and
    ''' end round are both RondeActive. With round 3 active the call covers rounds 3 to 3, whereas
    ''' the Retour Définitif entry further down ends at RD_MAX.
    ''' </summary>
    Private Sub MenuCtxJoueurRappeler_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxJoueurRappeler.Click
        '------------------------------------------------------------------------------------------------------------------------
        Dim Ref(0) As Integer

        Try
            'récupération des références selectionnées
            '-----------------------------------------
            If Not GridJr.ReadSelectedRefs(Ref) Then
                ' Ref is a one-slot array handed to ReadSelectedRefs, whose return value reports
                ' whether a selection could be read. On False the handler stops before touching
                ' the tournament.
                Return
            End If

            'rappel du (des) joueur (s)
            '--------------------------
            JoueurRappeler(Ref, TournoiPapi.RondeActive, TournoiPapi.RondeActive)

        Catch ex As Exception
            ' Any failure, whether in the grid read or in the recall, ends here as a message box,
            ' so the menu event never raises an exception into the form.
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Manual pairing takes the single current player of GridJr and asks BoardApparierManuel to
    ''' place them with white. The Noir and Exempt entries differ only by the PairingsColorEnum
    ''' value passed.
    ''' </summary>
    Private Sub MenuCtxJoueurBlanc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxJoueurBlanc.Click
        '-----------------------------------------------------------------------------------------------------------------------
        Try
            'récupération du joueur selectionné
            BoardApparierManuel(GridJr.ReadSelectedRef, PairingColor.PairingsColorEnum.Blanc)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub MenuCtxJoueurNoir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxJoueurNoir.Click
        '-------------------------------------------------------------------------------------------------------------------------
        Try
            'récupération du joueur selectionné
            BoardApparierManuel(GridJr.ReadSelectedRef, PairingColor.PairingsColorEnum.Noir)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Exempt is passed as a colour value just like Blanc and Noir, so the same BoardApparierManuel
    ''' path handles the exempt case.
    ''' </summary>
    Private Sub MenuCtxJoueurExempt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxJoueurExempt.Click
        '------------------------------------------------------------------------------------------------------------------------
        Try
            'récupération du joueur selectionné
            BoardApparierManuel(GridJr.ReadSelectedRef, PairingColor.PairingsColorEnum.Exempt)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Joker result: the opponent reference is 0, so ValiderResultat receives one player and
    ''' PapiGainForfait. Unlike the pairing menu, only the single reference from ReadSelectedRef is
    ''' affected.
    ''' </summary>
    Private Sub MenuCtxJoueurResGainForfait_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxJoueurResGainForfait.Click
        '----------------------------------------------------------------------------------------------------------------------------
        Try
            'on valide le résultat
            ValiderResultat(GridJr.ReadSelectedRef, 0, ResEnum.PapiGainForfait)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same single-player call with 0 as the opponent, passing ResEnum.PapiNulle for the half-point
    ''' entry.
    ''' </summary>
    Private Sub MenuCtxJoueurNulleForfait_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxJoueurResNulleForfait.Click
        '----------------------------------------------------------------------------------------------------------------------------
        Try
            'on valide le résultat
            ValiderResultat(GridJr.ReadSelectedRef, 0, ResEnum.PapiNulle)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' PapiNone is sent through the same ValiderResultat path, with 0 as the opponent, for the
    ''' cancel entry.
    ''' </summary>
    Private Sub MenuCtxJoueurResNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxJoueurResNone.Click
        '----------------------------------------------------------------------------------------------------------------------
        Try
            'on valide le résultat
            ValiderResultat(GridJr.ReadSelectedRef, 0, ResEnum.PapiNone)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' ValiderBye is called without any reference, unlike the other entries, so this handler reads
    ''' no selection itself.
    ''' </summary>
    Private Sub MenuCtxJoueurBye_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxJoueurBye.Click
        '------------------------------------------------------------------------------------------------------------------------
        Try
            'on valide le bye
            ValiderBye()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs every time the player menu opens, so the captions follow the current shortcut table:
    ''' each is a French label followed by the shortcut text from PapiClass.ShortCuts. Enablement of
    ''' the paste entry and of the round-bound entries is then recomputed.
    ''' </summary>
    Private Sub MenuCtxJoueur_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxJoueur.Popup
        '--------------------------------------------------------------------------------------------------------------
        Try
            'Gestion des raccoucis clavier
            MenuCtxJoueurCopier.Text = "Copier " & PapiClass.ShortCuts(ShortsCutsEnum.Copier).Texte
            MenuCtxJoueurColler.Text = "Coller " & PapiClass.ShortCuts(ShortsCutsEnum.Coller).Texte
            MenuCtxJoueurAjouter.Text = "Ajouter " & PapiClass.ShortCuts(ShortsCutsEnum.CreerJoueur).Texte
            MenuCtxJoueurModifier.Text = "Modifier " & PapiClass.ShortCuts(ShortsCutsEnum.Modifier).Texte
            MenuCtxJoueurSupprimer.Text = "Supprimer " & PapiClass.ShortCuts(ShortsCutsEnum.Supprimer).Texte
            MenuCtxJoueurForfaitGeneral.Text = "Forfait Général " & PapiClass.ShortCuts(ShortsCutsEnum.Forfait).Texte
            MenuCtxJoueurRappelerGeneral.Text = "Retour Définitif " & PapiClass.ShortCuts(ShortsCutsEnum.Rappeler).Texte
            MenuCtxJoueurBlanc.Text = "Apparier Blancs " & PapiClass.ShortCuts(ShortsCutsEnum.ApparierBlanc).Texte
            MenuCtxJoueurNoir.Text = "Apparier Noirs " & PapiClass.ShortCuts(ShortsCutsEnum.ApparierNoir).Texte
            MenuCtxJoueurExempt.Text = "Apparier Exempt " & PapiClass.ShortCuts(ShortsCutsEnum.ApparierExempt).Texte
            MenuCtxJoueurResGainForfait.Text = "Point Joker " & PapiClass.ShortCuts(ShortsCutsEnum.ResGainForfait).Texte
            MenuCtxJoueurResNulleForfait.Text = "Demi point Joker " & PapiClass.ShortCuts(ShortsCutsEnum.ResNulleForfait).Texte
            MenuCtxJoueurResNone.Text = "Annuler Joker " & PapiClass.ShortCuts(ShortsCutsEnum.ResNone).Texte

            'validation ou non des menus enfants
            ' Pasting follows the drop rule of GridJr_DragEnter: not back into the tournament the
            ' players were copied from.
            MenuCtxJoueurColler.Enabled = PapiClass.JoueursCopie.Count > 0 AndAlso _
                Not (PapiClass.JoueursCopie.Proprietaire = ManifestationsTypesEnum.Tournoi AndAlso PapiClass.JoueursCopie.Db Is TournoiPapi.GetDb)
            ' Round forfeits, manual pairing and joker points need an active round.
            Dim ok As Boolean = TournoiPapi.RondeActive > 0
            ' Example: with RondeActive = 0, ok is False and all nine entries set below are
            ' greyed, Bye included. Copier, Ajouter, Modifier, Supprimer and the general forfeit
            ' and recall are not changed here.
            MenuCtxJoueurForfait.Enabled = ok
            MenuCtxJoueurRappeler.Enabled = ok
            MenuCtxJoueurBlanc.Enabled = ok
            MenuCtxJoueurNoir.Enabled = ok
            MenuCtxJoueurExempt.Enabled = ok
            MenuCtxJoueurResGainForfait.Enabled = ok
            MenuCtxJoueurResNulleForfait.Enabled = ok
            MenuCtxJoueurResNone.Enabled = ok
            MenuCtxJoueurBye.Enabled = ok
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Copying is delegated to JoueurCopier. On failure the ZFormPapi copy panel is blanked (no
    ''' icon, empty text), so it does not show a copy that may not have completed.
    ''' </summary>
    Private Sub MenuCtxJoueurCopier_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxJoueurCopier.Click
        Try
            JoueurCopier()
        Catch ex As Exception
            ZFormPapi.PanelJoueurCopie.Icon = Nothing
            ZFormPapi.PanelJoueurCopie.Text = String.Empty
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' When opened from this menu, the entry is only enabled if the copy list is not empty and does
    ''' not come from this tournament's own database with the Tournoi owner.
    ''' </summary>
    Private Sub MenuCtxJoueurColler_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxJoueurColler.Click
        Try
            JoueurColler()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the player sheet with reference 0, whereas the Modifier entry passes the selected
    ''' player's reference to the same JoueurModifierFiche.
    ''' </summary>
    Private Sub MenuCtxJoueurAjouter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxJoueurAjouter.Click
        Try
            JoueurModifierFiche(0)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Single-player edit: the current GridJr reference goes to JoueurModifierFiche.
    ''' </summary>
    Private Sub MenuCtxJoueurModifier_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxJoueurModifier.Click
        Try
            JoueurModifierFiche(GridJr.ReadSelectedRef)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Deletion works on the whole selection: ReadSelectedRefs gives the reference list and
    ''' JoueurSupprimer receives all of it. If no selection can be read, nothing is deleted.
    ''' </summary>
    Private Sub MenuCtxJoueurSupprimer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxJoueurSupprimer.Click
        Dim Ref(0) As Integer
        Try
            If Not GridJr.ReadSelectedRefs(Ref) Then Return
            JoueurSupprimer(Ref)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Forfeit limited to the active round; the general entry below passes round 0 instead, with
    ''' the same reference list.
    ''' </summary>
    Private Sub MenuCtxJoueurForfait_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxJoueurForfait.Click
        Dim Ref(0) As Integer
        Try
            If Not GridJr.ReadSelectedRefs(Ref) Then Return
            JoueurForfait(Ref, TournoiPapi.RondeActive)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub MenuCtxJoueurForfaitGeneral_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxJoueurForfaitGeneral.Click
        Dim Ref(0) As Integer
        Try
            If Not GridJr.ReadSelectedRefs(Ref) Then Return
            ' Round 0 withdraws the player from every round.
            JoueurForfait(Ref, 0)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' With round 4 active, JoueurRappeler is called for rounds 4 through
    ''' ManifestationPapiClass.RD_MAX.
    ''' </summary>
    Private Sub MenuCtxJoueurRappelerGeneral_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxJoueurRappelerGeneral.Click
        Dim Ref(0) As Integer
        Try
            If Not GridJr.ReadSelectedRefs(Ref) Then Return
            ' From the active round to the last one, as the Rappeler key does.
            JoueurRappeler(Ref, TournoiPapi.RondeActive, ManifestationPapiClass.RD_MAX)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Menu contextuel Pairing"

    ''' <summary>
    ''' Rebuilt every time the menu opens, like the player menu. Several captions carry &amp; access
    ''' keys (B, N, S, F, o, D, C, M), so those entries can also be picked from the keyboard while
    ''' the menu is shown.
    ''' </summary>
    Private Sub MenuCtxPairing_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxPairing.Popup
        '--------------------------------------------------------------------------------------------------------------
        Dim ok As Boolean
        Try
            'Gestion des raccoucis clavier
            MenuCtxPairingGainBlanc.Text = "Gain &Blanc " & PapiClass.ShortCuts(ShortsCutsEnum.ResGain).Texte
            MenuCtxPairingGainNoir.Text = "Gain &Noir " & PapiClass.ShortCuts(ShortsCutsEnum.ResDefaite).Texte
            MenuCtxPairingNulle.Text = "&Nulle " & PapiClass.ShortCuts(ShortsCutsEnum.ResNulle).Texte
            MenuCtxPairingSansRes.Text = "&Sans résultat " & PapiClass.ShortCuts(ShortsCutsEnum.ResNone).Texte
            MenuCtxPairingGainBlancForfait.Text = "Gain Blanc &Forfait " & PapiClass.ShortCuts(ShortsCutsEnum.ResGainForfait).Texte
            MenuCtxPairingGainNoirForfait.Text = "Gain Noir F&orfait " & PapiClass.ShortCuts(ShortsCutsEnum.ResDefaiteForfait).Texte
            MenuCtxPairingDoubleForfait.Text = "&Double Forfait " & PapiClass.ShortCuts(ShortsCutsEnum.ResDoubleForfait).Texte
            MenuCtxPairingPermuter.Text = "Permuter " & PapiClass.ShortCuts(ShortsCutsEnum.ResPermuter).Texte
            MenuCtxPairingDesapparier.Text = "Désapparier " & PapiClass.ShortCuts(ShortsCutsEnum.ResDesapparier).Texte
            MenuCtxPairingCopier.Text = "&Copier " & PapiClass.ShortCuts(ShortsCutsEnum.Copier).Texte
            MenuCtxPairingModifier.Text = "&Modifier " & PapiClass.ShortCuts(ShortsCutsEnum.Modifier).Texte

            'validation ou non des menus enfants
            Select Case GridPairing.CurrentColumn.Index
                ' Columns 3 and 5 are the ones the Modifier and Copier handlers map to BRef and
                ' NRef. Editing and copying need one of those player cells, so any other current
                ' column disables both entries.
                Case 3, 5
                    MenuCtxPairingModifier.Enabled = True
                    MenuCtxPairingCopier.Enabled = True
                Case Else
                    MenuCtxPairingModifier.Enabled = False
                    MenuCtxPairingCopier.Enabled = False
            End Select

            'Choix des résultats
            ok = True
            ' If the selected board's NRef field reads "1", the two plain win entries are
            ' disabled. Draw, forfeits, no result, swap and unpair are not changed by this test.
            If GridPairing.ReadSelectedField("NRef") = "1" Then ok = False
            MenuCtxPairingGainBlanc.Enabled = ok
            MenuCtxPairingGainNoir.Enabled = ok
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each result entry sends the white (BRef) and black (NRef) references of the selected board
    ''' with one ResEnum value; the entries below differ only in that value.
    ''' </summary>
    Private Sub MenuCtxPairingGainBlanc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxPairingGainBlanc.Click
        '------------------------------------------------------------------------------------------------------------------------
        Try
            ValiderResultat(GridPairing.ReadSelectedField("BRef"), GridPairing.ReadSelectedField("NRef"), ResEnum.PapiGain)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The black win entry passes ResEnum.PapiDefaite, with the white reference still first in the
    ''' call.
    ''' </summary>
    Private Sub MenuCtxPairingGainNoir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxPairingGainNoir.Click
        '------------------------------------------------------------------------------------------------------------------------
        Try
            ValiderResultat(GridPairing.ReadSelectedField("BRef"), GridPairing.ReadSelectedField("NRef"), ResEnum.PapiDefaite)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub MenuCtxPairingNulle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxPairingNulle.Click
        '------------------------------------------------------------------------------------------------------------------------
        Try
            ValiderResultat(GridPairing.ReadSelectedField("BRef"), GridPairing.ReadSelectedField("NRef"), ResEnum.PapiNulle)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub MenuCtxPairingSansRes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxPairingSansRes.Click
        '------------------------------------------------------------------------------------------------------------------------
        Try
            ValiderResultat(GridPairing.ReadSelectedField("BRef"), GridPairing.ReadSelectedField("NRef"), ResEnum.PapiNone)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Forfeit results follow the same pattern: PapiGainForfait for the white entry,
    ''' PapiDefaiteForfait for the black entry and PapiDoubleForfait for the double-forfeit entry.
    ''' </summary>
    Private Sub MenuCtxPairingGainBlancForfait_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxPairingGainBlancForfait.Click
        '-----------------------------------------------------------------------------------------------------------------------------
        Try
            ValiderResultat(GridPairing.ReadSelectedField("BRef"), GridPairing.ReadSelectedField("NRef"), ResEnum.PapiGainForfait)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub MenuCtxPairingGainNoirForfait_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxPairingGainNoirForfait.Click
        '-----------------------------------------------------------------------------------------------------------------------------
        Try
            ValiderResultat(GridPairing.ReadSelectedField("BRef"), GridPairing.ReadSelectedField("NRef"), ResEnum.PapiDefaiteForfait)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub MenuCtxPairingDoubleForfait_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxPairingDoubleForfait.Click
        '-------------------------------------------------------------------------------------------------------------------------------
        Try
            ValiderResultat(GridPairing.ReadSelectedField("BRef"), GridPairing.ReadSelectedField("NRef"), ResEnum.PapiDoubleForfait)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Swap is delegated to BoardPermuter without arguments, so this handler reads no board itself.
    ''' </summary>
    Private Sub MenuCtxPairingPermuter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxPairingPermuter.Click
        '--------------------------------------------------------------------------------------------------------------------------
        Try
            BoardPermuter()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' BoardsDesapparier is likewise called without arguments; any selection it acts on is not read
    ''' here.
    ''' </summary>
    Private Sub MenuCtxPairingDesapparier_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxPairingDesapparier.Click
        '----------------------------------------------------------------------------------------------------------------------------
        Try
            BoardsDesapparier()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Picks the player to edit from the current column: 3 gives the white reference, 5 the black
    ''' one, and any other column leaves intRef at 0.
    ''' </summary>
    Private Sub MenuCtxPairingModifier_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxPairingModifier.Click
        '--------------------------------------------------------------------------------------------------------------------------
        Dim intRef As Integer

        Try
            'On récupère la référence selon la colonne active
            intRef = 0
            Select Case GridPairing.CurrentColumn.Index
                Case 3
                    intRef = GridPairing.ReadSelectedField("BRef")
                Case 5
                    intRef = GridPairing.ReadSelectedField("NRef")
            End Select
            ' A 0 here means no player column or an empty field, so no sheet opens; only the
            ' player menu's Ajouter entry passes 0 to JoueurModifierFiche.
            If intRef = 0 Then Return
            JoueurModifierFiche(intRef)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the players of the clicked side (white or black column) of every selected board into
    ''' the shared copy list.
    ''' </summary>
    Private Sub MenuCtxPairingCopier_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxPairingCopier.Click
        '--------------------------------------------------------------------------------------------------------------------------
        Dim strField As String
        Dim RefJr(0) As String
        Dim i As Integer
        Try
            'On récupère la référence selon la colonne active
            strField = String.Empty
            ' Outside columns 3 and 5, strField stays empty; the popup disables this entry in that
            ' case.
            Select Case GridPairing.CurrentColumn.Index
                Case 3
                    strField = "BRef"
                Case 5
                    strField = "NRef"
            End Select

            'On récupère la liste des joueurs selectionnés
            If Not GridPairing.ReadSelectedFields(RefJr, strField) Then Return

            'On rend ces joueurs disponibles à la liste des joueurs copiés
            '-------------------------------------------------------------
            PapiClass.JoueursCopie.Clear()
            ' The list is cleared first, so a new copy replaces the old one, and is then tagged
            ' with this tournament's database and the Tournoi owner. The player menu's Coller test
            ' uses exactly these two values, so players copied here cannot be pasted back into the
            ' same tournament.
            PapiClass.JoueursCopie.Db = TournoiPapi.GetDb
            PapiClass.JoueursCopie.Proprietaire = ManifestationsTypesEnum.Tournoi
            ' Each selected board adds one player. With three boards selected on the black column,
            ' RefJr holds three NRef values and three children are created in that order.
            For i = 0 To RefJr.GetUpperBound(0)
                PapiClass.JoueursCopie.CreateChildById(RefJr(i))
            Next

            'on affectue l'aspect du panel
            '-----------------------------
            ZFormPapi.PanelJoueurCopie.Icon = ZFormPapi.PanelJrCopieIcon.Icon
            ' The panel names only the first copied player, JoueursCopie(0), even when several
            ' were copied.
            ZFormPapi.PanelJoueurCopie.Text = PapiClass.JoueursCopie(0).NomComplet

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

#End Region

End Class
