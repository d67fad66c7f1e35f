' Fills and drives two grids of the tournament form: the player list and the list of pairings for
' the active round. Rows are built from the player cache in TournoiPapi, and the active round
' decides the row colours, the forfeit markers and which columns are shown. Keyboard shortcuts
' from PapiClass.ShortCuts, double clicks and drag and drop are turned into player and board
' actions such as copy, paste, edit, forfeit, result entry, manual pairing and unpairing. Drag and
' drop carries only a tag string, "JoueurClass" or "BoardClass". The players or boards themselves
' travel in the shared PapiClass.JoueursCopie and PapiClass.BoardsCopie collections, which are
' filled before the drag starts. Option Compare Text makes the string comparisons here
' case-insensitive.
Option Compare Text

Imports PapiObjets
Imports NORLAREL.Framework
Imports System.Resources
Imports NORLAREL.Framework.Print
Imports NORLAREL.Framework.Tools
Imports NORLAREL.Objets.Joueur
Imports Xceed.Grid

Imports NORLAREL.Papi
Imports NORLAREL.Basic.Categorie
Imports NORLAREL.Basic.Resultat
Imports NORLAREL.Basic.PairingColor
Imports System.Windows.Forms

Partial Public Class ZFormTournoi
    Inherits System.Windows.Forms.Form

#Region " Déclarations "

#End Region

#Region "Grille des joueurs"

    ' Le datarow est passe en ByVal par securite
    Private Sub RowJoueur_GetData(ByVal xRow As Xceed.Grid.DataRow, ByVal Jr As JoueurPapiClass)
        ' A missing row is ignored, so callers can pass the result of an add without checking it.
        If xRow Is Nothing Then Return

        ' Prefix put before the surname. It stays empty unless the player forfeits the active
        ' round, where a forfeit win gives "+" and a forfeit draw gives "=". For example, a
        ' forfeit win shows "+" followed by the surname.
        Dim ForfaitRonde As String = String.Empty

        ' on met l'information en ACTIF par défaut. Car le Forfait peut être annulé depuis le dernier refresh
        xRow.ForeColor = PapiClass.ZonesColor(ZonesColorEnum.GridForeColor).Cl

        ' Once a round is active, the grey colour follows that round's forfeit state. Before the
        ' first round (RondeActive = 0), only the general forfeit flag can grey the row.
        If TournoiPapi.RondeActive > 0 Then
            ' Forfait à la ronde
            If Jr.Parties(TournoiPapi.RondeActive).State = PairingStateEnum.Forfait Then

                ' griser le forfait à la ronde
                xRow.ForeColor = PapiClass.ZonesColor(ZonesColorEnum.GridInactiveColor).Cl

                ' et le précéder de "+" ou "="
                If Jr.Parties(TournoiPapi.RondeActive).Res = ResEnum.PapiGainForfait Then ForfaitRonde = "+"
                If Jr.Parties(TournoiPapi.RondeActive).Res = ResEnum.PapiNulle Then ForfaitRonde = "="
            End If
        Else
            ' Forfait Admin en générique
            If Jr.IsForfaitGeneral Then
                ' griser le forfait à la ronde
                xRow.ForeColor = PapiClass.ZonesColor(ZonesColorEnum.GridInactiveColor).Cl
            End If
        End If

        'on initialise la ligne
        xRow.Cells(0).Value = Jr.Id
        ' The points are stored as a number here. The pairing grid keeps PtfDisplay as it is, in a
        ' String column.
        xRow.Cells(1).Value = CType(Jr.PtfDisplay, Double)
        xRow.Cells(2).Value = ForfaitRonde & Jr.Nom
        xRow.Cells(3).Value = Jr.Prenom
        xRow.Cells(4).Value = Jr.GetRating.EloValeur
        xRow.Cells(5).BackgroundImageStyle = Xceed.Grid.ImageStyle.Centered
        ' The flag is looked up in the shared image list, using the federation's text as the key.
        xRow.Cells(5).BackgroundImage = ZFormPapi.ListFederation.Images(Jr.Federation.ToString)
        ' The birth date cell is written only when the date is valid; otherwise the cell keeps its
        ' previous value.
        If Jr.NeLe.IsDate Then
            xRow.Cells(6).Value = Jr.NeLe.Value
        End If
        xRow.Cells(7).Value = Jr.GetoCat.Key
        xRow.Cells(8).Value = Jr.Pointe
        ' The amount due and the amount paid are written only when they hold numbers, so empty or
        ' non-numeric entries leave their cells untouched.
        If Jr.InscriptionDu.IsNumeric Then xRow.Cells(9).Value = Jr.InscriptionDu.Value
        If Jr.InscriptionRegle.IsNumeric Then xRow.Cells(10).Value = Jr.InscriptionRegle.Value
        xRow.Cells(11).Value = Jr.Commentaire.ToString
        ' The state is read for the active round itself. Only the first
        ' letter of the state name is shown.
        xRow.Cells(12).Value = Jr.Parties(TournoiPapi.RondeActive).State.ToString.Substring(0, 1)
    End Sub

#End Region

#Region "Joueur"

    ' Evènement CLE
    Private Sub GridJr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridJr.KeyDown
        Try
            ' Combinations with Alt or Ctrl are left to the grid and menus; only plain keys
            ' trigger the player shortcuts.
            If e.Alt Or e.Control Then Exit Sub
            ' One-slot buffer that ReadSelectedRefs fills with the ids of the selected rows for
            ' the actions that work on several players at once.
            Dim Ary(0) As Integer
            Dim Ref As Integer = CType(sender, XGrid).ReadSelectedRef

            ' Shortcuts act only in read-only columns, so in editable columns the keys go to the
            ' cell editor instead of firing an action.
            If Not GridJr.CurrentColumn.ReadOnly Then Exit Sub

            Dim Key As Keys = e.KeyCode
            ' The cases compare against configurable key codes. If two shortcuts share a key, only
            ' the first matching case in this order runs.
            Select Case Key
                Case PapiClass.ShortCuts(ShortsCutsEnum.Copier).KeyCode 'copier
                    JoueurCopier()
                Case PapiClass.ShortCuts(ShortsCutsEnum.Coller).KeyCode 'coller
                    JoueurColler()
                Case PapiClass.ShortCuts(ShortsCutsEnum.Modifier).KeyCode ' modifier
                    JoueurModifierFiche(Ref)
                Case PapiClass.ShortCuts(ShortsCutsEnum.Forfait).KeyCode ' forfait
                    If Not GridJr.ReadSelectedRefs(Ary) Then Return
                    JoueurForfait(Ary, 0)
                Case PapiClass.ShortCuts(ShortsCutsEnum.ResGainForfait).KeyCode ' forfait gagnant
                    ' A player-grid result has no opponent, so 0 is passed as the second
                    ' reference.
                    ValiderResultat(Ref, 0, ResEnum.PapiGainForfait)
                Case PapiClass.ShortCuts(ShortsCutsEnum.ResNulleForfait).KeyCode ' forfait nulle
                    ValiderResultat(Ref, 0, ResEnum.PapiNulle)
                Case PapiClass.ShortCuts(ShortsCutsEnum.ResNone).KeyCode ' forfait sans description
                    ValiderResultat(Ref, 0, ResEnum.PapiNone)
                Case PapiClass.ShortCuts(ShortsCutsEnum.Rappeler).KeyCode ' annuler forfait
                    ' annuler un forfait (doit être coche du jr)
                    If Not GridJr.ReadSelectedRefs(Ary) Then Return
                    ' The withdrawal is cancelled from the active round up to the last possible
                    ' round, RD_MAX.
                    JoueurRappeler(Ary, TournoiPapi.RondeActive, ManifestationPapiClass.RD_MAX)
                Case PapiClass.ShortCuts(ShortsCutsEnum.Supprimer).KeyCode ' supprimer
                    If Not GridJr.ReadSelectedRefs(Ary) Then Return
                    JoueurSupprimer(Ary)
                Case PapiClass.ShortCuts(ShortsCutsEnum.ApparierBlanc).KeyCode 'Apparier Blanc
                    BoardApparierManuel(GridJr.ReadSelectedRef(), PairingsColorEnum.Blanc)
                Case PapiClass.ShortCuts(ShortsCutsEnum.ApparierNoir).KeyCode 'apparier Noir
                    BoardApparierManuel(GridJr.ReadSelectedRef(), PairingsColorEnum.Noir)
                Case PapiClass.ShortCuts(ShortsCutsEnum.ApparierExempt).KeyCode 'Apparier Exempt
                    BoardApparierManuel(GridJr.ReadSelectedRef(), PairingsColorEnum.Exempt)
                ' The plus key is fixed rather than configurable, and it validates the bye.
                Case Keys.Oemplus ' '+'
                    ValiderBye()
            End Select
        Catch ex As Exception
            ' After any failure, the copy indicator on the main form is cleared so it does not
            ' show a copy that may be only half built.
            ZFormPapi.PanelJoueurCopie.Icon = Nothing
            ZFormPapi.PanelJoueurCopie.Text = String.Empty
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when a cell edit ends. It writes the typed text to the player's record, or sets
    ''' e.Cancel so the user stays in the cell when the value is rejected.
    ''' </summary>
    Private Sub Jr_LeaveEdit(ByVal sender As Object, ByVal e As Xceed.Grid.LeavingEditEventArgs)
        ' On provoque la mise a jour
        If CType(e.NewValue, String) = CType(GridJr.CurrentCell.Value, String) Then Exit Sub

        ' e.NewValue    : c'est le texte saisie
        Dim ValeurChamp As String = e.NewValue.ToString
        'Si l'update met en cause le numéro et que la nouvelle valeur n'est pas du bon type alors on sort :
        Try
            ' Boolean values (check boxes) skip the numeric test. Any other value going into an
            ' Int16 column must be numeric, or the edit is refused.
            If e.NewValue.GetType.FullName <> "System.Boolean" AndAlso (Not (IsNumeric(e.NewValue)) And GridJr.CurrentColumn.DataType.FullName = "System.Int16") Then
                Throw New Exception("La valeur doir être numérique")
            End If

            ' gestion du nouveau fonctionnement
            Dim Id As Integer = GridJr.ReadSelectedRef
            Dim ColName As String = GridJr.CurrentColumn.FieldName
            ' The player is reloaded from the tournament database by the id of the selected row.
            ' The update is then applied by field name, target type and the raw text.
            Dim Jr As New JoueurPapiClass(TournoiPapi.GetDb, Id, ManifestationsTypesEnum.Tournoi)
            Jr.UpdateField(ColName, GridJr.CurrentColumn.DataType.FullName, ValeurChamp)

            ' Setting e.Cancel to False lets the grid accept the new value.
            e.Cancel = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
            e.Cancel = True
        End Try

    End Sub

    ''' <summary>
    ''' A double click on a player row opens that player's record form.
    ''' </summary>
    Private Sub Jr_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        JoueurModifierFiche(GridJr.ReadSelectedRef)
    End Sub

    Private Sub GridJr_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridJr.MouseMove
        Try
            ' A drag starts only while the left button is held down.
            If e.Button <> Windows.Forms.MouseButtons.Left Then Return
            'la souris a bougé devrait etre plus loin que la case
            If e.X >= 0 And e.X < GridJr.Width And e.Y >= 0 And e.Y < GridJr.Height Then Return

            ' The selected players are copied into PapiClass.JoueursCopie before the drag starts,
            ' because the drop target reads them from there and not from the drag data.
            JoueurCopier()

            Dim retour As Windows.Forms.DragDropEffects = Windows.Forms.DragDropEffects.Copy
            ' The data carried is only the tag "JoueurClass", which DragEnter and DragDrop use to
            ' tell player drags from board drags.
            retour = GridJr.DoDragDrop("JoueurClass", retour)
        Catch Ex As Exception
            ' A failed drag clears the copy indicator, as the keyboard handler does.
            ZFormPapi.PanelJoueurCopie.Icon = Nothing
            ZFormPapi.PanelJoueurCopie.Text = String.Empty
        End Try
    End Sub

    ''' <summary>
    ''' Decides whether a drop is allowed. Each refusal throws into the Catch, which sets the effect
    ''' to None.
    ''' </summary>
    Private Sub GridJr_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GridJr.DragEnter
        Dim strDeposer As String
        Try
            If Not e.Data.GetDataPresent("System.String") Then Return
            strDeposer = e.Data.GetData("System.String").ToString
            Select Case strDeposer
                Case "JoueurClass"
                    'donner une erreur si c'est une inscription dans le meme tournoi
                    If PapiClass.JoueursCopie.Proprietaire = ManifestationsTypesEnum.Tournoi AndAlso PapiClass.JoueursCopie.Db Is TournoiPapi.GetDb Then Throw New Exception
                    e.Effect = DragDropEffects.Copy
                Case "BoardClass"
                    'Interdir la scission entre deux tournois
                    If PapiClass.BoardsCopie(0).Db IsNot TournoiPapi.GetDb Then Throw New Exception
                    e.Effect = DragDropEffects.Copy
                Case Else
                    Throw New Exception
            End Select
        Catch Ex As Exception
            e.Effect = DragDropEffects.None
        End Try
    End Sub

    ''' <summary>
    ''' Dropped players are pasted as new registrations. Dropped boards are unpaired, which sends
    ''' their players back to the player list.
    ''' </summary>
    Private Sub GridJr_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GridJr.DragDrop
        Try
            If Not e.Data.GetDataPresent("System.String") Then Return
            Dim strDeposer As String = e.Data.GetData("System.String").ToString
            Select Case strDeposer
                Case "JoueurClass"
                    JoueurColler()
                Case "BoardClass"
                    ' annuler l'apparie du joueur
                    BoardsDesapparier()
                Case Else
                    Throw New Exception
            End Select
        Catch
            ' Every failure shows the same registration message, whatever the tag was.
            MsgBox("Impossible d'inscrire ce joueur", MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Switches both grids between showing reference numbers and points, then shows the
    ''' registration columns only before the first round.
    ''' </summary>
    Private Sub ResizeGridJr()

        ' Index 1 of the display combo means numbers; any other index means points. The Ref/Pts
        ' pair of the player grid and both colour pairs of the pairing grid are switched together.
        If ComboAffichage.SelectedIndex = 1 Then
            ' numéro
            GridJr.Columns.Item("Ref").Visible = True
            GridJr.Columns.Item("Pts").Visible = False

            GridPairing.Columns.Item("BRef").Visible = True
            GridPairing.Columns.Item("BPts").Visible = False

            GridPairing.Columns.Item("NRef").Visible = True
            GridPairing.Columns.Item("NPts").Visible = False

        Else
            ' points
            GridJr.Columns.Item("Ref").Visible = False
            GridJr.Columns.Item("Pts").Visible = True

            GridPairing.Columns.Item("BRef").Visible = False
            GridPairing.Columns.Item("BPts").Visible = True

            GridPairing.Columns.Item("NRef").Visible = False
            GridPairing.Columns.Item("NPts").Visible = True
        End If

        ' suppresssion de colonnes
        Dim PapiOptimiseBeforeRoll As Boolean
        ' At round 0 the grid allows cell navigation so registration data can be edited. After
        ' that, only row selection remains.
        If TournoiPapi.RondeActive = 0 Then
            GridJr.AllowCellNavigation = True
            PapiOptimiseBeforeRoll = True
        Else
            GridJr.AllowCellNavigation = False
            PapiOptimiseBeforeRoll = False
        End If

        ' Columns 6 to 12 hold the birth date, category, Pointe, amount due, amount paid, comment
        ' and state, in the order filled by RowJoueur_GetData. They are visible only while
        ' RondeActive is 0.
        For i As Integer = 6 To 12
            GridJr.Columns(i).Visible = PapiOptimiseBeforeRoll
        Next
    End Sub

#End Region

#Region "Appariement"

    ''' <summary>
    ''' Builds the read-only pairing grid. The column order fixes the cell indexes 0 to 7 used by
    ''' RowPairing_GetData, and indexes 3 and 5 used by the double-click and key handlers.
    ''' </summary>
    Private Sub InitialiserGridPairing()

        ' les lignes seront en lecture seule
        GridPairing.InitializeReadOnly()
        GridPairing.AddXColumn("Ech", "Ech.", 32, False, GetType(Integer))
        GridPairing.AddXColumn("BRef", "Ref", 30, False, GetType(Integer))
        GridPairing.AddXColumn("BPts", "Pts", 30, False, GetType(String))
        GridPairing.AddXColumn("Blancs", "Blancs", 128, False, GetType(String))
        GridPairing.Columns("Blancs").Trimming = StringTrimming.Character

        GridPairing.AddXColumn("ResStr", "Res.", 32, False, GetType(String))
        GridPairing.Columns("ResStr").HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Center
        GridPairing.AddXColumn("Noirs", "Noirs", 128, False, GetType(String))
        GridPairing.Columns("Noirs").Trimming = StringTrimming.Character
        GridPairing.AddXColumn("NPts", "Pts", 30, False, GetType(String))
        GridPairing.AddXColumn("NRef", "Ref", 30, False, GetType(Integer))

        ' Le menu contextuel
        GridPairing.ContextMenu = MenuCtxPairing
        ' glisser déposer
        GridPairing.AllowDrop = True
        ' The handlers are attached to the row template, so rows added from it afterwards react to
        ' double clicks on the White and Black name cells.
        AddHandler CType(GridPairing.DataRowTemplate.Cells(3), Xceed.Grid.VisualGridElement).DoubleClick, AddressOf Me.Blanc_DoubleClick
        AddHandler CType(GridPairing.DataRowTemplate.Cells(5), Xceed.Grid.VisualGridElement).DoubleClick, AddressOf Me.Noir_DoubleClick

    End Sub

    ' boucle de remplissage à partir du cache PapiTournoi.vb
    Private Sub GridPairing_GetData()

        ' On place auparavant les exempts en tête
        TournoiPapi.Joueurs.SortByBoards(TournoiPapi.RondeActive)
        Dim MyRow As Xceed.Grid.DataRow
        Dim Jr As JoueurPapiClass

        Try
            GridPairing.BeginInit()

            GridPairing.DataRows.Clear()
            For Each Jr In TournoiPapi.Joueurs
                ' One row is made per board, from the White player only; the Black player is read
                ' later through AdvJr. At round 0 no row is added.
                If TournoiPapi.RondeActive > 0 And Jr.Parties(TournoiPapi.RondeActive).IsApparie AndAlso Jr.Parties(TournoiPapi.RondeActive).Cl = PairingsColorEnum.Blanc Then
                    MyRow = GridPairing.DataRows.AddNew
                    RowPairing_GetData(MyRow, Jr)
                End If
            Next Jr

        Catch Ex As Exception

            ' Only the message is kept when the error is rethrown.
            Throw New Exception(Ex.Message)

        Finally
            ' EndInit sits in Finally so the grid leaves batch mode even when filling fails
            ' partway.
            GridPairing.EndInit()
        End Try
    End Sub

    Private Sub RowPairing_GetData(ByVal xRow As Xceed.Grid.DataRow, ByVal Jr As JoueurPapiClass)
        '   Jr = joueur sur la ligne de gauche (blanc)
        '   Adv ==> joueur adverse

        If xRow Is Nothing Then Exit Sub

        ' The opponent comes from the White player's game in the active round. For a bye, it is
        ' the exempt marker.
        Dim Adv As JoueurPapiClass = Jr.Parties.Item(TournoiPapi.RondeActive).AdvJr

        xRow.Cells(0).Value = Jr.Parties.Item(TournoiPapi.RondeActive).Board
        xRow.Cells(1).Value = Jr.Id
        xRow.Cells(2).Value = Jr.PtfDisplay
        xRow.Cells(3).Value = Jr.NomComplet
        xRow.Cells(4).Value = Jr.Parties.Item(TournoiPapi.RondeActive).GetRes.Display
        ' For an exempt opponent, the Black name becomes the word EXEMPT, but its points and id
        ' are still written into cells 6 and 7.
        If Adv.EqualExempt Then
            xRow.Cells(5).Value = "EXEMPT"
        Else
            xRow.Cells(5).Value = Adv.NomComplet
        End If
        xRow.Cells(6).Value = Adv.PtfDisplay
        xRow.Cells(7).Value = Adv.Id
    End Sub

    Private Sub Blanc_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The White player's id is read from the hidden-or-shown BRef column of the selected row,
        ' whichever display mode is active.
        JoueurModifierFiche(CInt(GridPairing.ReadSelectedField("BRef")))
    End Sub

    Private Sub Noir_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        JoueurModifierFiche(CInt(GridPairing.ReadSelectedField("NRef")))
    End Sub

    Private Sub GridPairing_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridPairing.KeyDown
        Try
            ' The White id, Black id and board number are read from the selected row before the
            ' key is even looked at. Any reading error ends in the Catch, which shows its message.
            Dim RefBlanc As Integer = CInt(GridPairing.ReadSelectedField("BRef"))
            Dim RefNoir As Integer = CInt(GridPairing.ReadSelectedField("NRef"))
            Dim Ech As Integer = CInt(GridPairing.ReadSelectedField("Ech"))

            If e.Alt Or e.Control Then Exit Sub

            Dim Key As Keys = e.KeyCode
            Select Case Key
                Case PapiClass.ShortCuts(ShortsCutsEnum.Copier).KeyCode 'copier
                    Dim Refs(0) As String
                    Dim Champ As String = String.Empty
                    ' Only the White name column (3) or the Black name column (5) chooses whose
                    ' ids are copied.
                    Select Case GridPairing.CurrentColumn.Index
                        Case 3
                            Champ = "BRef"
                        Case 5
                            Champ = "NRef"
                    End Select
                    If Not GridPairing.ReadSelectedFields(Refs, Champ) Then Return

                    ' The copy is marked as belonging to this tournament, so GridJr_DragEnter
                    ' later refuses to drop it back into the same player list.
                    PapiClass.JoueursCopie.Clear()
                    PapiClass.JoueursCopie.Db = TournoiPapi.GetDb
                    PapiClass.JoueursCopie.Proprietaire = ManifestationsTypesEnum.Tournoi
                    For i As Integer = 0 To Refs.GetUpperBound(0)
                        PapiClass.JoueursCopie.CreateChildById(CInt(Refs(i)))
                    Next
                    ZFormPapi.PanelJoueurCopie.Icon = ZFormPapi.PanelJrCopieIcon.Icon
                    ' The copy indicator shows the first copied player's full name.
                    ZFormPapi.PanelJoueurCopie.Text = PapiClass.JoueursCopie(0).NomComplet
                Case PapiClass.ShortCuts(ShortsCutsEnum.Modifier).KeyCode ' modifier
                    Dim Ref As Integer = 0
                    Select Case GridPairing.CurrentColumn.Index
                        Case 3
                            Ref = RefBlanc
                        Case 5
                            Ref = RefNoir
                    End Select
                    ' A Ref of 0 means the cursor is not on a name column, so no record is opened.
                    If Ref = 0 Then Return
                    JoueurModifierFiche(Ref)
                Case PapiClass.ShortCuts(ShortsCutsEnum.ResPermuter).KeyCode ' permuter
                    BoardPermuter()
                Case PapiClass.ShortCuts(ShortsCutsEnum.ResDesapparier).KeyCode ' désapparier
                    BoardsDesapparier()
                Case PapiClass.ShortCuts(ShortsCutsEnum.ResGain).KeyCode ' gain
                    ' Results are given from White's side, with both players' references. For
                    ' example, ResGain is a win for White.
                    ValiderResultat(RefBlanc, RefNoir, ResEnum.PapiGain)
                Case PapiClass.ShortCuts(ShortsCutsEnum.ResDefaite).KeyCode ' défaite
                    ValiderResultat(RefBlanc, RefNoir, ResEnum.PapiDefaite)
                Case PapiClass.ShortCuts(ShortsCutsEnum.ResNulle).KeyCode ' nulle
                    ValiderResultat(RefBlanc, RefNoir, ResEnum.PapiNulle)
                Case PapiClass.ShortCuts(ShortsCutsEnum.ResNone).KeyCode ' sans résultat
                    ValiderResultat(RefBlanc, RefNoir, ResEnum.PapiNone)
                Case PapiClass.ShortCuts(ShortsCutsEnum.ResGainForfait).KeyCode ' forfait gagnant
                    ValiderResultat(RefBlanc, RefNoir, ResEnum.PapiGainForfait)
                Case PapiClass.ShortCuts(ShortsCutsEnum.ResDefaiteForfait).KeyCode ' forfait perdant
                    ValiderResultat(RefBlanc, RefNoir, ResEnum.PapiDefaiteForfait)
                Case PapiClass.ShortCuts(ShortsCutsEnum.ResDoubleForfait).KeyCode ' double forfait
                    ValiderResultat(RefBlanc, RefNoir, ResEnum.PapiDoubleForfait)
            End Select
        Catch ex As Exception
            ZFormPapi.PanelJoueurCopie.Icon = Nothing
            ZFormPapi.PanelJoueurCopie.Text = String.Empty
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub GridPairing_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridPairing.MouseMove
        If e.Button <> Windows.Forms.MouseButtons.Left Then Return
        'la souris a bougé devrait etre plus loin que la case
        If e.X >= 0 And e.X < GridPairing.Width And e.Y >= 0 And e.Y < GridPairing.Height Then Return

        Dim RefsBlanc(0) As String
        Dim retour As Windows.Forms.DragDropEffects
        Dim RefsNoir(0) As String

        ' Both reads must succeed and return the selected rows in the same order, because White
        ' and Black are matched by position i to rebuild each board.
        If Not GridPairing.ReadSelectedFields(RefsBlanc, "BRef") Then Return
        If Not GridPairing.ReadSelectedFields(RefsNoir, "NRef") Then Return

        PapiClass.BoardsCopie.Clear()
        PapiClass.BoardsCopie.Db = TournoiPapi.GetDb
        ' Each selected row becomes a board of the active round, holding only the two player ids.
        ' The list carries the tournament database so DragEnter can refuse drops into another
        ' tournament.
        For i As Integer = 0 To RefsBlanc.GetUpperBound(0)
            Dim Echiquier As New BoardPapiClass(TournoiPapi.GetDb)
            Echiquier.JoueurBl.Id = CInt(RefsBlanc(i))
            Echiquier.JoueurNr.Id = CInt(RefsNoir(i))
            Echiquier.Ronde = TournoiPapi.RondeActive
            PapiClass.BoardsCopie.Add(Echiquier)
        Next

        retour = Windows.Forms.DragDropEffects.Copy
        ' The drag carries the tag "BoardClass". Dropped on the player grid, it makes
        ' GridJr_DragDrop unpair the copied boards.
        retour = GridJr.DoDragDrop("BoardClass", retour)
    End Sub

#End Region


End Class
