' Handles the tournament form's drag-and-drop, player and board actions, and main-menu commands.
' Dragging a selection out of the player grid or the pairing grid packs JoueurComplet or Board
' objects into the shared General.JrSave data object. The target DragEnter handlers check the
' array's type name, owner and database against DbTrn before allowing a copy, and the DragDrop
' handlers route to JoueurSupprimer, JoueurForfait, JoueurColler, BoardsDesapparier or
' BoardApparierManuel. Those actions write against DbTrn for CurrentRd, keep the Calcul counters
' in step and refresh the grids through InitialiserRonde or InitialiserBarrEtat. Manual pairing
' holds a pending white and black player in PairingRef across calls until both are set.
Imports System.IO
Imports PapiCalcul

Partial Public Class Tournoi
    Inherits System.Windows.Forms.Form
#Region " Membres "
    '------------------------------
    ' Class Membres
    '-------------------------------

#End Region

    ''' <summary>
    ''' Starts a drag of the selected players only when the left button is held and the pointer has
    ''' left the grid, so ordinary clicks and moves inside the grid never begin a drag.
    ''' </summary>
    Private Sub GridJr_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridJr.MouseMove
        Dim DoEffect As DragDropEffects
        Dim Index As Integer
        Dim ListRef() As Integer
        Dim Jrs() As JoueurComplet


        If e.Button <> MouseButtons.Left Then Exit Sub
        ' The pointer position is relative to the grid, so any point from 0 to Width-1 and 0 to
        ' Height-1 is inside and ends the handler; a drag starts only once the pointer crosses the
        ' grid edge.
        If e.X >= 0 And e.X < GridJr.Width And e.Y >= 0 And e.Y < GridJr.Height Then Exit Sub
        With CType(sender, XGrid)
            'Si appui bouton gauche et que sortie Grille
            If Not .ReadSelectedRefs(ListRef) Then Exit Sub

            'Stocke les Refs Joueurs dans Objet JoueurComplet
            ReDim Jrs(UBound(ListRef))
            For Index = 0 To UBound(Jrs)
                ' Each reference is wrapped with DbTrn and the Tournoi owner type; the DragEnter
                ' handlers later read these two values to tell this tournament's players from
                ' players of another source.
                Jrs(Index) = New JoueurComplet(ListRef(Index), DbTrn, Papi.General.ObjPapiType.Tournoi)
            Next
            ' JrSave is shared, so JoueurColler reads this same array back when the drop lands on
            ' GridJr.
            General.JrSave.SetData(DataFormats.Serializable, Jrs)
            DoEffect = DragDropEffects.Copy
            DoEffect = GridJr.DoDragDrop(General.JrSave, DoEffect)

        End With

    End Sub
    ''' <summary>
    ''' Works like GridJr_MouseMove but packs the selected boards, pairing each white reference
    ''' (BRef) with the black reference (NRef) at the same position for the current round.
    ''' </summary>
    Private Sub GridPairing_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridPairing.MouseMove
        Dim DoEffect As DragDropEffects
        Dim Index As Integer
        Dim ListRef() As String
        Dim BdRef() As String
        Dim Boards() As Board

        If e.Button <> MouseButtons.Left Then Exit Sub
        If e.X >= 0 And e.X < GridPairing.Width And e.Y >= 0 And e.Y < GridPairing.Height Then Exit Sub
        With GridPairing
            If Not .ReadSelectedFields(ListRef, "BRef") Then Exit Sub
            ' Both field lists come from the same selection, so index N in ListRef and BdRef
            ' belongs to the same board row.
            If Not .ReadSelectedFields(BdRef, "NRef") Then Exit Sub
            'Stocke les Refs Boards dans Objet Board
            ReDim Boards(UBound(ListRef))
            For Index = 0 To UBound(Boards)
                Boards(Index) = New Board(ListRef(Index), BdRef(Index), CurrentRd, DbTrn)
            Next
            General.JrSave.SetData(DataFormats.Serializable, Boards)
            DoEffect = DragDropEffects.Copy
            DoEffect = GridJr.DoDragDrop(General.JrSave, DoEffect)
        End With
    End Sub
    ''' <summary>
    ''' Allows a copy onto an icon label only for players dragged from this tournament's own grid
    ''' and database, and lights the label by switching to its highlighted image.
    ''' </summary>
    Private Sub GraficZone_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Try
            ' If the data holds no serializable object, GetData yields Nothing, GetType throws,
            ' and the Catch sets the effect to None, so a foreign drag is refused rather than
            ' raising an error.
            Dim objTemp As Object = e.Data.GetData(DataFormats.Serializable)
            Dim JoueurArray() As JoueurComplet
            If objTemp.GetType().Name() <> "JoueurComplet[]" Then Throw New Exception()
            JoueurArray = CType(objTemp, JoueurComplet())
            'Accepte seulement les valeurs provenant des Joueurs
            If JoueurArray(0).Proprietaire <> Papi.General.ObjPapiType.Tournoi Then Throw New Exception()
            ' Is compares references, so a player array from a different open tournament database
            ' is refused even if its owner type matches.
            If Not JoueurArray(0).Db Is DbTrn Then Throw New Exception()
            e.Effect = DragDropEffects.Copy
            ' Each label's Tag selects a pair of images: Tag*2 is the normal image and Tag*2+1 the
            ' highlighted one, so Tag 3 switches from image 6 to image 7; DragLeave and the drop
            ' handler switch back.
            sender.Image = General.MyPrincipal.ListIcones.Images(CInt(sender.Tag) * 2 + 1)
        Catch ex As System.Exception
            e.Effect = DragDropEffects.None
        End Try
    End Sub
    ''' <summary>
    ''' Accepts players from any source except this tournament's own grid, since pasting them would
    ''' copy players already there, and accepts boards only from this tournament, which a drop then
    ''' unpairs.
    ''' </summary>
    Private Sub GridJr_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GridJr.DragEnter
        Try
            Dim objTemp As Object = e.Data.GetData(DataFormats.Serializable)
            Dim JoueurArray() As JoueurComplet
            Dim BoardArray() As Board
            Select Case objTemp.GetType().Name()
                Case "JoueurComplet[]"
                    JoueurArray = CType(objTemp, JoueurComplet())
                    'Le tableau contient des Joueur provenant 
                    'de GridJr: Interdit
                    If JoueurArray(0).Proprietaire = Papi.General.ObjPapiType.Tournoi Then
                        ' Both the Tournoi owner and the same DbTrn must match to refuse; players
                        ' from another tournament database or another owner type still get a copy.
                        If JoueurArray(0).Db Is DbTrn Then Throw New Exception()
                    End If
                    e.Effect = DragDropEffects.Copy
                Case "Board[]"
                    BoardArray = CType(objTemp, Board())
                    If Not BoardArray(0).Db Is DbTrn Then Throw New Exception()
                    e.Effect = DragDropEffects.Copy
                Case Else
                    Throw New Exception()
            End Select
        Catch ex As System.Exception
            e.Effect = DragDropEffects.None
        End Try
    End Sub
    ''' <summary>
    ''' A drop onto the pairing grid pairs exactly one player, so only a single player from this
    ''' tournament's grid and database is accepted.
    ''' </summary>
    Private Sub GridPairing_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GridPairing.DragEnter
        Try
            Dim objTemp As Object = e.Data.GetData(DataFormats.Serializable)
            Dim JoueurArray() As JoueurComplet

            If objTemp.GetType().Name() <> "JoueurComplet[]" Then Throw New Exception()
            JoueurArray = CType(objTemp, JoueurComplet())
            'Accepte seulement une valeur provenant des Joueurs
            If JoueurArray(0).Proprietaire <> Papi.General.ObjPapiType.Tournoi Then Throw New Exception()
            If Not JoueurArray(0).Db Is DbTrn Then Throw New Exception()
            ' UBound returns 0 for a one-element array, so any selection of two or more players is
            ' refused.
            If UBound(JoueurArray) > 0 Then Throw New Exception()
            e.Effect = DragDropEffects.Copy
        Catch ex As System.Exception
            e.Effect = DragDropEffects.None
        End Try
    End Sub
    Private Sub GraficZone_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.Image = General.MyPrincipal.ListIcones.Images(CInt(sender.Tag) * 2)
    End Sub
    ''' <summary>
    ''' Turns a drop on an icon label into a player action chosen by the label's name; any error,
    ''' including an unknown data type, is swallowed and nothing happens.
    ''' </summary>
    Private Sub GrafikZone_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)

        Try
            Dim index As Integer
            Dim objTemp As Object = e.Data.GetData(DataFormats.Serializable)
            Dim JoueurArray() As JoueurComplet
            ' The owner and database checks are made in GraficZone_DragEnter; Windows Forms raises
            ' DragDrop only when the target left a non-None effect there.
            If objTemp.GetType().Name() <> "JoueurComplet[]" Then Throw New Exception()
            JoueurArray = CType(objTemp, JoueurComplet())
            'Accepte seulement les valeurs provenant des Joueurs
            Dim ListRefs(UBound(JoueurArray)) As Integer
            For index = 0 To UBound(ListRefs)
                ListRefs(index) = JoueurArray(index).Ref
            Next
            ' The label is set back to its normal image before the action, since AnimerGif below
            ' flashes it again for each affected player.
            sender.Image = General.MyPrincipal.ListIcones.Images(CInt(sender.Tag) * 2)
            'Supprimer, Forfait complet, Forfait futur
            Select Case CType(sender, Label).Name
                Case "Poubelle"
                    JoueurSupprimer(ListRefs)
                Case "Cafe"
                    ' Cafe records the forfeit for the current round, while Prison passes round 0
                    ' to JoueurForfait.
                    JoueurForfait(ListRefs, CurrentRd)
                Case "Prison"
                    JoueurForfait(ListRefs, 0)
            End Select
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' The drop is dispatched on the dragged type: players are pasted into this tournament through
    ''' JoueurColler, boards are unpaired through BoardsDesapparier; JoueurColler reads the array
    ''' again from General.JrSave rather than from e.Data.
    ''' </summary>
    Private Sub GridJr_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GridJr.DragDrop
        Try
            Dim objTemp As Object = e.Data.GetData(DataFormats.Serializable)

            Select Case objTemp.GetType().Name
                Case "JoueurComplet[]"
                    JoueurColler()
                Case "Board[]"
                    BoardsDesapparier()
                Case Else
                    Throw New Exception()
            End Select
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Pairs the one dropped player with the colour picked by the horizontal drop position: the
    ''' left half of the grid gives white, the right half black.
    ''' </summary>
    Private Sub GridPairing_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GridPairing.DragDrop
        Try
            Dim objTemp As Object = e.Data.GetData(DataFormats.Serializable)
            Dim JoueurArray() As JoueurComplet

            If objTemp.GetType().Name() <> "JoueurComplet[]" Then Throw New Exception()
            JoueurArray = CType(objTemp, JoueurComplet())
            'Accepte seulement les valeurs provenant des Joueurs
            '-----------------
            If e.X - ParentForm.Left - Left - ZonePairings.Left - GridPairing.Columns(0).Width < CInt(GridPairing.Width / 2) Then
                'Blanc
                BoardApparierManuel(JoueurArray(0).Ref, Papi.General.PairingColorType.PairingColorBlanc)
            Else
                'Noir
                BoardApparierManuel(JoueurArray(0).Ref, Papi.General.PairingColorType.PairingColorNoir)
            End If
        Catch ex As System.Exception
            ' Unlike the other drop handlers, failures here are shown, including the refusal of a
            ' forfeited player raised by BoardApparierManuel.
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Deletes each referenced player from the tournament, flashing the bin icon for every deletion
    ''' that succeeds, then rebuilds the round display once at the end.
    ''' </summary>
    Public Sub JoueurSupprimer(ByVal Jrs() As Integer)
        Dim Index As Integer
        Dim Jr As Papi.JoueurRef

        ' An open player edit form is closed first so it does not keep showing a player that is
        ' about to be deleted.
        If Not IsNothing(General.MyJoueurModifier) Then General.MyJoueurModifier.Close()
        For Index = 0 To UBound(Jrs)
            Jr = New Papi.JoueurRef(Jrs(Index), DbTrn, Papi.General.ObjPapiType.Tournoi)

            If Jr.Supprimer Then AnimerGif(Poubelle)
        Next
        InitialiserRonde()
    End Sub
    ''' <summary>
    ''' Marks each player as forfeit for Round through EcrireForfait, then repaints, marks and
    ''' counts only the players where that write succeeded.
    ''' </summary>
    Public Sub JoueurForfait(ByVal Jrs() As Integer, ByVal Round As Integer)
        Dim Index As Integer
        Dim Jr As Papi.JoueurRef

        For Index = 0 To Jrs.GetUpperBound(0)
            Jr = New JoueurRef(Jrs(Index), DbTrn, Papi.General.ObjPapiType.Tournoi)
            If Jr.EcrireForfait(Round, False) Then
                GridJr.ChangeLineColor(CStr(Jr.Ref), "Ref", Papi.Couleur.Couleurs(2).Cl)
                GridJr.SelectValue(CStr(Jr.Ref), "Ref", "Nom")
                ' SelectValue only tries to move the selection, so the Bye column is written only
                ' when the selected row really is this player.
                If GridJr.ReadSelectedRef = Jr.Ref Then GridJr.WriteSelectedField("Bye", "F")
                If Round > 0 Then
                    AnimerGif(Cafe)
                Else
                    AnimerGif(Prison)
                End If
                ' A forfeited player is no longer waiting for a pairing, so the unpaired count
                ' drops by one per success; JoueurRappeler adds it back.
                Calcul.NbrNonApparies -= 1
            End If
        Next
        InitialiserBarrEtat()
    End Sub
    ''' <summary>
    ''' Mirror of JoueurForfait: brings players back with EcrireReintegration, restores the row
    ''' colour, writes "R" in Bye and raises the unpaired count by one per success.
    ''' </summary>
    Public Sub JoueurRappeler(ByVal Jrs() As Integer, ByVal Round As Integer)
        Dim Index As Integer
        Dim Jr As Papi.JoueurRef

        For Index = 0 To Jrs.GetUpperBound(0)
            Jr = New JoueurRef(Jrs(Index), DbTrn, Papi.General.ObjPapiType.Tournoi)
            If Jr.EcrireReintegration(Round, False) Then
                GridJr.ChangeLineColor(CStr(Jr.Ref), "Ref", Papi.Couleur.Couleurs(1).Cl)
                GridJr.SelectValue(CStr(Jr.Ref), "Ref", "Nom")
                If GridJr.ReadSelectedRef = Jr.Ref Then GridJr.WriteSelectedField("Bye", "R")
                If Round > 0 Then
                    AnimerGif(Cafe)
                Else
                    AnimerGif(Prison)
                End If
                Calcul.NbrNonApparies += 1
            End If
        Next
        InitialiserBarrEtat()
    End Sub
    ''' <summary>
    ''' Builds a board one player at a time: PairingRef keeps the pending white and black references
    ''' between calls, and the board is written once the second colour arrives or the exempt colour
    ''' is given. Nothing happens before round 1.
    ''' </summary>
    Friend Sub BoardApparierManuel(ByVal RefJr As Integer, ByVal Cl As Papi.General.PairingColorType)

        If CurrentRd = 0 Then Exit Sub
        If Cl <> Papi.General.PairingColorType.PairingColorExempt Then
            ' The check reads the grid's selected row, so the caller must have that player
            ' selected; only players whose Bye is "R" can be paired.
            If GridJr.ReadSelectedField("Bye") <> "R" Then Throw New Exception("Impossible d'apparier un joueur Forfait")
            ' Any player already pending for this colour gets its normal row colour back before
            ' being replaced.
            If PairingRef(Cl) > 0 Then GridJr.ChangeLineColor(CStr(PairingRef(Cl)), "Ref", Papi.Couleur.Couleurs(1).Cl)
            ' Giving the same player again for the same colour cancels the choice and leaves that
            ' slot empty.
            If PairingRef(Cl) = RefJr Then
                PairingRef(Cl) = 0
                Exit Sub
            End If
            PairingRef(Cl) = RefJr
        End If

        ' (Cl + 1) Mod 2 turns 0 into 1 and 1 into 0, so this tests whether the opposite slot is
        ' already filled.
        If PairingRef((Cl + 1) Mod 2) > 0 Or Cl = Papi.General.PairingColorType.PairingColorExempt Then
            If Cl = Papi.General.PairingColorType.PairingColorExempt Then
                PairingRef(0) = RefJr
                ' With the exempt colour, the player takes slot 0 and reference 1 fills slot 1;
                ' ValiderResultat and JoueurModifierFiche treat reference 1 as the exempt.
                PairingRef(1) = 1
            End If
            Dim Bd As New Papi.Board(PairingRef(0), PairingRef(1), CurrentRd, DbTrn)
            If Bd.Apparier Then
                ' The pending slots are cleared only after both Apparier and CalculerBoard
                ' succeed, so after a failure the same choice is still pending for the next call.
                If Not Calcul.CalculerBoard(CurrentRd, Calcul.NbrJr, False) Then Exit Sub
                InitialiserRonde()
                GridJr.Focus()
                PairingRef(0) = 0
                PairingRef(1) = 0
            End If
            Bd.Dispose()
            Return
        Else
            If Cl = Papi.General.PairingColorType.PairingColorBlanc Then
                ' Only one side is set so far, so the pending player's row is tinted, red for
                ' white and dark red for black, until the opponent is chosen.
                GridJr.ChangeLineColor(CStr(RefJr), "Ref", Color.Red)
            Else
                GridJr.ChangeLineColor(CStr(RefJr), "Ref", Color.DarkRed)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Unpairs every selected board for the current round, asking for confirmation per board when
    ''' warnings are on; a Cancel or a failed Desapparier stops the loop before the grid is
    ''' refreshed.
    ''' </summary>
    Public Sub BoardsDesapparier()
        Dim BdRef() As String
        Dim Index As Integer
        Dim ListRef() As String
        Dim Boards() As Board
        Dim Ech As Integer

        ' The board number is read before the grid is rebuilt by InitialiserRonde, so the
        ' selection can be placed again afterwards.
        Ech = CInt(GridPairing.ReadSelectedField("Ech"))
        If Not GridPairing.ReadSelectedFields(ListRef, "BRef") Then Exit Sub
        If Not GridPairing.ReadSelectedFields(BdRef, "NRef") Then Exit Sub
        'Stocke les Refs Boards dans Objet Board
        ReDim Boards(ListRef.GetUpperBound(0))
        For Index = 0 To Boards.GetUpperBound(0)
            Boards(Index) = New Board(CInt(ListRef(Index)), CInt(BdRef(Index)), CurrentRd, DbTrn)
            If General.Avertissements Then
                If MsgBox("Etes Vous sur de vouloir Annuler l'appariement " & GridPairing.ReadSelectedField("Blancs") & " - " & GridPairing.ReadSelectedField("Noirs"), MsgBoxStyle.OKCancel) = MsgBoxResult.Cancel Then Exit Sub
            End If
            If Not Boards(Index).Desapparier Then Exit Sub
        Next
        InitialiserRonde()
        ' The selection moves one board number up: after unpairing board 5, board 4 is selected.
        GridPairing.SelectValue(CStr(Ech - 1), "Ech", "Ech")
    End Sub
    ''' <summary>
    ''' Swaps the colours of the selected board, then reloads the pairing grid from DbTrn and
    ''' selects the same board number again.
    ''' </summary>
    Public Sub BoardPermuter()
        Dim BRef As Integer
        Dim NRef As Integer
        Dim Bd As Papi.Board
        Dim Ech As Integer

        BRef = CInt(GridPairing.ReadSelectedField("BRef"))
        NRef = CInt(GridPairing.ReadSelectedField("NRef"))
        Ech = CInt(GridPairing.ReadSelectedField("Ech"))
        Bd = New Board(BRef, NRef, CurrentRd, DbTrn)
        If Not Bd.Permuter Then Exit Sub
        GridPairing.ReadData(DbTrn)
        GridPairing.SelectValue(CStr(Ech), "Ech", "Ech")
    End Sub
    ''' <summary>
    ''' Opens the player sheet as a non-modal child of the main window; the menu passes 0 to create
    ''' a new player, and reference 1 is refused.
    ''' </summary>
    Friend Sub JoueurModifierFiche(ByVal RefJr As Integer)
        If RefJr = 1 Then Exit Sub

        General.MyJoueurModifier = New JoueurModifier()
        General.MyJoueurModifier.MdiParent = General.MyPrincipal
        ' The form is kept in General.MyJoueurModifier, which JoueurSupprimer closes before
        ' deleting players.
        General.MyJoueurModifier.Jr = New JoueurRef(RefJr, DbTrn, Papi.General.ObjPapiType.Tournoi)
        General.MyJoueurModifier.Trn = Me
        General.MyJoueurModifier.Show()

    End Sub
    ''' <summary>
    ''' Pastes the player array held in General.JrSave into this tournament for the current round,
    ''' setting default rights on each player first; any error is swallowed without a message.
    ''' </summary>
    Friend Sub JoueurColler()
        Dim Index As Integer
        Dim Rf As Integer
        Dim ColArray() As JoueurComplet

        Try
            'Récupère le Joueur dans le dataobject
            Dim objTemp As Object = General.JrSave.GetData(DataFormats.Serializable)
            If objTemp.GetType().Name() <> "JoueurComplet[]" Then Throw New Exception()
            ColArray = CType(objTemp, JoueurComplet())
            'Accepte seulement les valeurs provenant des Joueurs
            'Lui attribue les droits par défaut avant de l'inscrire dans une base
            For Index = 0 To UBound(ColArray)
                CalculerDroitsDefaut(ColArray(Index))
                Rf = ColArray(Index).Coller(Papi.General.ObjPapiType.Tournoi, DbTrn, Genre, CurrentRd)
                ' A return of 0 from Coller stops the paste at once, skipping the refresh, so
                ' players already pasted stay written but the grid is not rebuilt.
                If Rf = 0 Then Exit Sub
            Next
            ShowProgress()
            InitialiserRonde()
            ' Rf holds the reference of the last player pasted, so that player's row is the one
            ' selected afterwards.
            GridJr.SelectValue(CStr(Rf), "Ref", "Pointe")
        Catch ex As System.Exception
        End Try

    End Sub
    ''' <summary>
    ''' Flashes an icon label by showing its highlighted image, forcing a repaint and blocking the
    ''' UI thread for 300 ms before restoring the normal image; a loop over five players therefore
    ''' takes about 1.5 s.
    ''' </summary>
    Private Sub AnimerGif(ByVal sender As Object)
        sender.Image = General.MyPrincipal.ListIcones.Images(CInt(CType(sender, Label).Tag) * 2 + 1)
        CType(sender, Label).Refresh()
        Threading.Thread.Sleep(300)
        sender.Image = General.MyPrincipal.ListIcones.Images(CInt(CType(sender, Label).Tag) * 2)
        sender.refresh()
    End Sub
    ''' <summary>
    ''' Writes a board's result for the current round and, for a real board, shows it as text in the
    ''' pairing grid and moves to the next row.
    ''' </summary>
    Private Sub ValiderResultat(ByVal BRef As Integer, ByVal NRef As Integer, ByVal ResultBl As Papi.General.ResType, _
                                    ByVal ResultNr As Papi.General.ResType, ByVal Status As Boolean)
        Dim Bd As Papi.Board

        Try
            'Autant PartTournoi est un exempt
            'Impossible d'attribuer un résultat joueur Forfait
            If NRef = 1 Then Throw New Exception("Impossible d'attribuer un résultat à l'exempt")
            ' NRef 0 is accepted only when the selected player's Bye field holds "F".
            If NRef = 0 And GridJr.ReadSelectedField("Bye") <> "F" Then Throw New Exception("Le Joueur doit être Forfait pour recevoir un point Joker")
            'Enregistre les Résultats Joueur à Joueur
            Bd = New Board(BRef, NRef, CurrentRd, DbTrn, ResultBl, ResultNr)
            ' The shared count of boards without a result is handed to the board and read back
            ' after the write, so EcrireResultat can update it before the status bar is refreshed.
            Bd.NbrSansRes = Calcul.NbrSansRes
            If Not Bd.EcrireResultat Then Exit Sub
            Calcul.NbrSansRes = Bd.NbrSansRes
            InitialiserBarrEtat()
            If NRef <> 0 Then
                ' The text follows the white result: Gain gives " 1-0 ", GainForfait " 1-F ",
                ' DoubleForfait " F-F ".
                Select Case ResultBl
                    Case Papi.General.ResType.None : GridPairing.WriteSelectedField("ResStr", "     ")
                    Case Papi.General.ResType.Gain : GridPairing.WriteSelectedField("ResStr", " 1-0 ")
                    Case Papi.General.ResType.Nulle : GridPairing.WriteSelectedField("ResStr", " 1/2 ")
                    Case Papi.General.ResType.Defaite : GridPairing.WriteSelectedField("ResStr", " 0-1 ")
                    Case Papi.General.ResType.DefaiteForfait : GridPairing.WriteSelectedField("ResStr", " F-1 ")
                    Case Papi.General.ResType.DoubleForfait : GridPairing.WriteSelectedField("ResStr", " F-F ")
                    Case Papi.General.ResType.GainForfait : GridPairing.WriteSelectedField("ResStr", " 1-F ")
                    Case Papi.General.ResType.Ajournee : GridPairing.WriteSelectedField("ResStr", " Aj. ")
                End Select
                Dim MyRow As Xceed.Grid.DataRow = CType(GridPairing.CurrentRow, Xceed.Grid.DataRow)
                ' The row index matches board order only while no column sort is active, so the
                ' selection advances to the next row only then.
                If GridPairing.SortedColumns.Count = 0 Then GridPairing.SelectLine(MyRow.Index + 1)
                MyRow = Nothing
            End If
        Catch ex As System.Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    '-------------------------------------------------------------------
    ' Gestion Menu Principal
    '-------------------------------------------------------------------
    Private Sub MenuTournoi_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoi.Popup

        ' The shortcut description is added to the caption each time the menu opens.
        MenuTournoiCreerJoueur.Text = "Créer un &Joueur " & Keyboard.ShortKeys(1).Description
        General.MyPrincipal.MenuTournoi_LastFiles()
    End Sub
    Private Sub MenuTournoiEditer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTournoiEditer.Click
        General.MyTournoiCreer = New TournoiCreer
        ' Nouveau is set to False and the form reference is passed before the dialog opens, so the
        ' creation dialog edits this tournament.
        TournoiCreer.Nouveau = False
        TournoiCreer.Trn = Me
        General.MyTournoiCreer.ShowDialog()
    End Sub
    Private Sub MenuTournoiFerme_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTournoiFermer.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Copies the tournament file under a chosen name, closes this form and opens the copy, so work
    ''' continues in the new file.
    ''' </summary>
    Private Sub MenuTournoiEnregistrerSous_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoiEnregistrerSous.Click
        Try
            Dim FileName As String
            FileSave.FileName = System.IO.Path.GetFileName(DbTrn.Server)
            FileSave.InitialDirectory = System.IO.Path.GetDirectoryName(DbTrn.Server)
            FileSave.Title = "Enregistrer le Tournoi Sous"
            FileSave.Filter = "Base de tournoi (*.papi)|*.papi"
            If FileSave.ShowDialog() <> DialogResult.OK Then Exit Sub
            FileName = FileSave.FileName
            ' A name starting with A or B is refused because the form only reopens the copy from
            ' its new path.
            If UCase(Microsoft.VisualBasic.Left(FileName, 1)) = "A" Or UCase(Microsoft.VisualBasic.Left(FileName, 1)) = "B" Then
                Throw New Exception("Impossible d'ouvrir un tournoi à partir d'une disquette...")
            End If
            ' File.Copy here does not overwrite, so choosing an existing file raises an
            ' IOException that is shown in the message box.
            File.Copy(DbTrn.Server, FileName)
            Close()
            TournoiCode.Ouvrir(FileName)
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Sends a copy of the tournament file rather than the open file, and the Finally removes the
    ''' temporary copy whether the upload works or not.
    ''' </summary>
    Private Sub MenuTournoiRenvoyer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTournoiRenvoyer.Click
        Dim FTPPath As String
        Dim FTPFile As String
        FTPFile = Path.GetTempFileName()

        Try
            ' GetTempFileName has already created an empty file at that path, so the copy must be
            ' allowed to overwrite it.
            File.Copy(DbTrn.Server, FTPFile, True)
            FTPPath = Calcul.FTPData.CalculRenvoiPath(General.ObjPapiType.Tournoi)
            Calcul.FTPData.PutFiles(FTPFile, FTPPath)
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        Finally
            File.Delete(FTPFile)
        End Try

    End Sub
    Private Sub MenuTournoiSauvegarder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTournoiSauvegarder.Click
        Try
            ' The old copy is deleted first because File.Copy below cannot overwrite an existing
            ' file.
            If File.Exists("A:\" + Path.GetFileName(DbTrn.Server)) Then File.Delete("A:\" + Path.GetFileName(DbTrn.Server))
            File.Copy(DbTrn.Server, "A:\" + Path.GetFileName(DbTrn.Server))
            MsgBox("Fichier sauvegardé sur A:\" + Path.GetFileName(DbTrn.Server))
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub MenuTournoiCompacter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTournoiCompacter.Click
        TournoiCode.Compacter(DbTrn)
    End Sub

    Private Sub MenuTournoiCreerJoueur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTournoiCreerJoueur.Click
        JoueurModifierFiche(0)
    End Sub
    ''' <summary>
    ''' The extra pairing commands are shown only when Genre is "Suisse" and hidden for every other
    ''' Genre.
    ''' </summary>
    Private Sub MenuAppariements_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuAppariements.Popup
        Select Case Genre
            Case "Suisse"
                MenuAppariementsComplementaires.Visible = True
                MenuAppariementsFragmentes.Visible = True
                MenuAppariementsEchiquiers.Visible = True
                MenuAppariementsInformations.Visible = True
                MenuAppariementsSimplifies.Visible = True
                MenuAppariementS2.Visible = True
                MenuAppariementsExpress.Visible = True
            Case Else
                MenuAppariementsComplementaires.Visible = False
                MenuAppariementsFragmentes.Visible = False
                MenuAppariementsEchiquiers.Visible = False
                MenuAppariementsInformations.Visible = False
                MenuAppariementsSimplifies.Visible = False
                MenuAppariementS2.Visible = False
                MenuAppariementsExpress.Visible = False
        End Select
    End Sub
    ''' <summary>
    ''' Each pairing menu item only sets PairingTechnique and PairingComplementaire before calling
    ''' Apparier: this item uses FIDE, Simplifies uses Mixte, Express uses Simplifie, and
    ''' Complementaires uses Simplifie with the complementary flag.
    ''' </summary>
    Private Sub MenuAppariementsApparier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAppariementsApparier.Click
        PairingTechnique = Pairings.PairingTechType.FIDE
        PairingComplementaire = False
        Apparier()
    End Sub
    Private Sub MenuAppariementsSimplifies_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAppariementsSimplifies.Click
        PairingTechnique = Pairings.PairingTechType.Mixte
        PairingComplementaire = False
        Apparier()
    End Sub
    Private Sub MenuAppariementsExpress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAppariementsExpress.Click
        PairingTechnique = Pairings.PairingTechType.Simplifie
        PairingComplementaire = False
        Apparier()
    End Sub
    Private Sub MenuAppariementsComplementaires_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAppariementsComplementaires.Click
        PairingTechnique = Pairings.PairingTechType.Simplifie
        PairingComplementaire = True
        Apparier()
    End Sub
    ''' <summary>
    ''' Without the visual trace, pairing runs on the UI thread under a wait cursor that this method
    ''' does not restore. With it, ThreadApparier runs on a new thread while PairingForm is shown
    ''' modally, so this call returns only after that form closes.
    ''' </summary>
    Friend Sub Apparier()
        Pairings.MustWait = False
        If Papi.Pairings.Trace <> Papi.Pairings.TraceType.Visual Then
            'Modification du curseur
            Cursor = Cursors.WaitCursor
            ThreadApparier()
        Else
            PairingThread = New Threading.Thread(AddressOf ThreadApparier)
            PairingThread.Start()
            General.MyPairingForm = New PairingForm()
            General.MyPairingForm.ShowDialog()
            General.MyPairingForm = Nothing
        End If


    End Sub


End Class
