' Runs the main MDI window of the tournament program: it opens tournament (.papi) and festival
' (.fapi) files as child windows, and it shows which database connection is active. Files can
' arrive from the command line, the Open dialog, the recent-files menu, a paste of copied files or
' a drag and drop. Every one of these goes through OuvrirManifestations or OuvrirManifestation,
' which calls CheckFile before it creates a ZFormTournoi or a ZFormFestival. Database state is
' shared through PapiClass (LocalDb, NetDb, CurrentDb, NORLARELDatabase), and Db_HasChanged
' mirrors it in the status bar and the context menu. The toolbar and menus forward their actions
' to PapiClass.ActiveTournoi or to the hidden player and club search forms created at load.
Option Strict On
Option Explicit On 
Imports NORLAREL.Framework
Imports NORLAREL.Framework.Items
Imports NORLAREL.Papi
Imports NORLAREL.Papi.Pairings
Imports System.Windows.Forms


Partial Public Class ZFormPapi

#Region "Procedure Event Form"

    Private Sub ZFormPapi_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The caption joins the product name and PapiClass.PapiVersion, with one space between
        ' them.
        Me.Text = Windows.Forms.Application.ProductName & " " & PapiClass.PapiVersion

        'Positionne les Images dans la BarrOutil
        InitialiserBarOutil(False, False, False, False, False, False, False, False, False)
        ' La barre de progression démarre vide (BarrEtat_DrawItem lit MinWidth en pourcentage)
        Me.PanelProgress.MinWidth = 0

        'Ouvre un Tournoi
        Dim path As String = Command$().Replace("""", "")
        ' Command$() holds the raw argument text and the quotes are stripped from it. With no
        ' argument the path is empty, and OuvrirManifestation then returns without opening
        ' anything or showing an error.
        Me.OuvrirManifestation(path)

        'Ajoute les FeuillesEnfants MDI
        Me.AddOwnedForm(JoueurRecherche)
        ' The search forms become hidden MDI children once, here. TournoiBaseJoueurs and
        ' TournoiBaseClubs later make the same instances visible instead of creating new ones.
        JoueurRecherche.MdiParent = Me
        JoueurRecherche.Visible = False
        Me.AddOwnedForm(ZFormClubRecherche)
        ZFormClubRecherche.MdiParent = Me
        ZFormClubRecherche.Visible = False

        'Affiche la base de données courante, puis à chaque changement
        AddHandler PapiClass.LocalDb.HasChangedEvent, AddressOf Db_HasChanged
        ' Both connections report changes to the same handler, so a change on either one refreshes
        ' the status bar. The direct call below shows the initial state before any event fires.
        AddHandler PapiClass.NetDb.HasChangedEvent, AddressOf Db_HasChanged
        Db_HasChanged(Me, EventArgs.Empty)
    End Sub

    ' Affichage de la base de données courante dans la BarrEtat
    Private Sub Db_HasChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' The case is chosen from NORLARELDatabase, not from CurrentDb. The local case shows only
        ' the file name of the server path, while the network case shows the full server string.
        Select Case PapiClass.NORLARELDatabase
            Case PapiClass.DatabasesEnum.DatabaseLocal
                Me.PanelDataBase.Icon = Me.PanelDataLocalConnect.Icon
                Me.PanelDataBase.Text = "Base locale sur " & IO.Path.GetFileName(PapiClass.CurrentDb.Server)
            Case PapiClass.DatabasesEnum.DatabaseNet
                Me.PanelDataBase.Icon = Me.PanelDataNetConnect.Icon
                Me.PanelDataBase.Text = "Net Base sur " & PapiClass.CurrentDb.Server
            Case Else
                Me.PanelDataBase.Icon = Me.PanelDataNoConnect.Icon
                Me.PanelDataBase.Text = "Pas de Base disponible"
        End Select
        ' At most one of the two context-menu items is checked. When no database is available,
        ' neither is checked.
        Me.MenuCtxConnectLocal.Checked = PapiClass.NORLARELDatabase = PapiClass.DatabasesEnum.DatabaseLocal
        Me.MenuCtxConnectNet.Checked = PapiClass.NORLARELDatabase = PapiClass.DatabasesEnum.DatabaseNet
    End Sub

    Private Sub ZFormPapi_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        'Supprime les connections à la Base de Données
        If PapiClass.CurrentDb Is Nothing = False AndAlso PapiClass.CurrentDb.State > 0 Then PapiClass.CurrentDb.Close()
        ' CurrentDb may be the same object as LocalDb or NetDb. Because State returns to Closed
        ' (0) after the first Close, the State > 0 test keeps a shared connection from being
        ' closed a second time.
        If PapiClass.LocalDb Is Nothing = False AndAlso PapiClass.LocalDb.State > 0 Then PapiClass.LocalDb.Close()
        If PapiClass.NetDb Is Nothing = False AndAlso PapiClass.NetDb.State > 0 Then PapiClass.NetDb.Close()

        'Ferme les Tournois Ouverts
        For Each kvp As KeyValuePair(Of String, Form) In PapiClass.Tournois
            ' Every open tournament or festival window registered in PapiClass.Tournois is
            ' disposed when the main window closes.
            kvp.Value.Dispose()
        Next
    End Sub

    ' Gestion des touches claviers
    Private Sub ZFormPapi_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Keys are compared against the shortcuts configured in PapiClass.ShortCuts. The
        ' player-base and club-base keys act whatever the modifiers are, while the paste key needs
        ' Ctrl (checked just below).
        Select Case e.KeyCode
            Case PapiClass.ShortCuts(ShortsCutsEnum.BaseJoueur).KeyCode
                TournoiBaseJoueurs()

            Case PapiClass.ShortCuts(ShortsCutsEnum.BaseClub).KeyCode
                TournoiBaseClubs()

                ' Cas particuliers
            Case PapiClass.ShortCuts(ShortsCutsEnum.Coller).KeyCode
                ' Without Ctrl held down, the paste key is ignored.
                If e.Control = False Then Return

                ' Colle le tournoi. Bin oui j'ai été tenté de dire "colle comme un porc"
                Dim iData As IDataObject = Clipboard.GetDataObject()

                ' Vérifie si les données sont des fichiers
                If Not iData.GetDataPresent(DataFormats.FileDrop) Then Return

                ' Récupère les chemins des fichiers
                Dim paths As String() = DirectCast(iData.GetData(DataFormats.FileDrop), String())
                ' The pasted paths go through the same opening path as a drag and drop, so each
                ' copied file is checked and opened on its own.
                OuvrirManifestations(paths)

        End Select
    End Sub

    ' Gère le déplacement de la souris dans le formulaire main
    Private Sub ZFormPapi_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter
        ' The effect starts at None, and a drop is allowed only if at least one dragged file ends
        ' in "API" in any letter case. Both ".papi" and ".fapi" match that test.
        Dim Data As IDataObject = e.Data
        e.Effect = DragDropEffects.None
        If Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim fileList As String() = DirectCast(Data.GetData(DataFormats.FileDrop), String())
            For n As Integer = 0 To fileList.GetUpperBound(0)
                If fileList(n).Substring(fileList(n).Length - 3, 3).ToUpper = "API" Then
                    ' One matching file is enough to allow the whole drop. The files that don't
                    ' match are then rejected one by one by CheckFile, each with its own message.
                    e.Effect = DragDropEffects.Copy
                End If
            Next
        End If
    End Sub

    ' Gestion du Drag'n'Drop
    Private Sub Principal_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
        ' All dropped paths are handed to OuvrirManifestations. That call strips quotes, trims the
        ' paths and opens each file on its own.
        Dim Data As IDataObject = e.Data
        If Data.GetDataPresent(DataFormats.FileDrop) = False Then Exit Sub
        Dim fileList As String() = DirectCast(Data.GetData(DataFormats.FileDrop), String())
        Me.OuvrirManifestations(fileList)
    End Sub

    ' Gestion du Dessin de la barre des tâches
    Private Sub BarrEtat_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles BarrEtat.DrawItem
        ' MinWidth is read as a percentage of the inner width, inside a 2-pixel margin. For
        ' example, with a panel 104 pixels wide and MinWidth 50, a bar (104 - 4) * 0.5 = 50 pixels
        ' wide is filled.
        sbdevent.Graphics.FillRectangle(Brushes.DarkBlue, sbdevent.Bounds.Left + 2, sbdevent.Bounds.Top + 2, CInt((sbdevent.Bounds.Width - 4) * (sbdevent.Panel.MinWidth / 100)), sbdevent.Bounds.Height - 4)
    End Sub

#End Region

#Region "Methodes liées à la ZFormPapi"

    ' Initialiser les Boutons de la BarrOutil
    Public Sub InitialiserBarOutil(ByVal BtListe As Boolean, ByVal BtGrille As Boolean, ByVal BtClassement As Boolean, ByVal BtPairingsTable As Boolean, ByVal BtPairingsAlpha As Boolean, ByVal BtStats As Boolean, ByVal BtJrCreer As Boolean, ByVal BtJoueurModifier As Boolean, ByVal BtApparier As Boolean)
        ' The parameters have the same names as the buttons, so Me. is what reaches the button
        ' fields. BtJoueurCreer has no clash because its parameter is named BtJrCreer.
        Me.BtListe.Enabled = BtListe
        Me.BtGrille.Enabled = BtGrille
        Me.BtClassement.Enabled = BtClassement
        Me.BtPairingsTable.Enabled = BtPairingsTable
        Me.BtPairingsAlpha.Enabled = BtPairingsAlpha
        Me.BtStats.Enabled = BtStats

        BtJoueurCreer.Enabled = BtJrCreer
        Me.BtJoueurModifier.Enabled = BtJoueurModifier
        Me.BtApparier.Enabled = BtApparier

    End Sub

#End Region

#Region "Programmation des Menus"

    ' Affichage du Menu Manifestation
    Private Sub MenuTournoi_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoi.Popup
        ' The shortcut text is added to the labels each time the menu opens, so changes made in
        ' the options show up without a restart.
        Me.MenuTournoiBaseJoueurs.Text = "&Base des Joueurs " & PapiClass.ShortCuts(ShortsCutsEnum.BaseJoueur).Texte
        Me.MenuTournoiBaseClubs.Text = "Base des &Clubs " & PapiClass.ShortCuts(ShortsCutsEnum.BaseClub).Texte
        Me.MenuTournoi_LastFiles()
        ' Under Mono an open window shows a copy of this menu, merged with its own when it opened: the copy takes these texts
        For Each copie As MenuItem In DirectCast(sender, MenuItem).MenuItems
            For Each itm As MenuItem In Me.MenuTournoi.MenuItems
                If copie IsNot itm AndAlso copie.MergeOrder = itm.MergeOrder Then copie.Text = itm.Text : copie.Visible = itm.Visible
            Next
        Next
    End Sub

    ' Affichage des derniers Fichiers dans le menu Fichier
    Public Sub MenuTournoi_LastFiles()
        ' The four recent-file items are expected to sit directly after MenuTournoiLastFile in
        ' MenuTournoi, at positions Index + 1 through Index + 4.
        Dim NbreLentreeFichierMenu As Integer = 4

        Dim PositionDebut As Integer = Me.MenuTournoiLastFile.Index
        For i As Integer = 1 To NbreLentreeFichierMenu
            ' For example, if LastFiles holds 2 entries, slots 1 and 2 take their texts and are
            ' hidden only if a text is empty. Slots 3 and 4 are hidden.
            If PapiClass.LastFiles.Count >= i Then
                Me.MenuTournoi.MenuItems.Item(i + PositionDebut).Text = PapiClass.LastFiles.Item(i - 1).Texte
                If PapiClass.LastFiles.Item(i - 1).Texte = String.Empty Then
                    Me.MenuTournoi.MenuItems.Item(i + PositionDebut).Visible = False
                Else
                    Me.MenuTournoi.MenuItems.Item(i + PositionDebut).Visible = True
                End If
            Else
                Me.MenuTournoi.MenuItems.Item(i + PositionDebut).Visible = False
            End If
        Next
        ' The recent-files heading is hidden when the list is empty or its first entry is empty.
        If PapiClass.LastFiles.Count = 0 OrElse PapiClass.LastFiles.Item(0).Texte = String.Empty Then
            Me.MenuTournoiLastFile.Visible = False
        Else
            Me.MenuTournoiLastFile.Visible = True
        End If

    End Sub

    ' Affichage de la fenetre de connection à la base de données
    Private Sub MenuTournoiAccesBase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoiAccesBase.Click
        ' The dialog edits the connection in use, or LocalDb when none is in use.
        Try
            Select Case PapiClass.NORLARELDatabase
                Case PapiClass.DatabasesEnum.DatabaseLocal
                    ZFormConnect.Db = PapiClass.LocalDb

                Case PapiClass.DatabasesEnum.DatabaseNet
                    ZFormConnect.Db = PapiClass.NetDb

                Case Else
                    ZFormConnect.Db = PapiClass.LocalDb

            End Select
            ZFormConnect.ShowDialog()

            ' If no database is active after the dialog closes, CheckDb is tried and the current
            ' connection is notified, so the status bar can be refreshed through the HasChanged
            ' handlers.
            If PapiClass.NORLARELDatabase = PapiClass.DatabasesEnum.DatabaseNone Then
                PapiClass.CheckDb()
                PapiClass.CurrentDb.OnHasChanged()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' Affichage de la fenetre des Joueurs
    Private Sub MenuTournoiBaseJoueurs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoiBaseJoueurs.Click
        TournoiBaseJoueurs()
    End Sub

    ' Affichage de la fenetre des Clubs
    Private Sub MenuTournoiBaseClubs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoiBaseClubs.Click
        TournoiBaseClubs()
    End Sub

    ' Affichage de la fenetre des Options
    Private Sub MenuTournoiOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoiOptions.Click
        ' ZFormOptions is shown as a modal dialog, then disposed.
        ZFormOptions.ShowDialog()
        ' A fresh form each time: its Load attaches the key, colour and font handlers once
        ZFormOptions.Dispose()
    End Sub

    ' Menu Manifestation Nouvelle Manifestation
    Private Sub MenuTournoiNouveauTournoi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoiNouveauTournoi.Click
        Try
            TournoiNouveauTournoi()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ' Menu Manifestation Nouveau Festival
    Private Sub MenuTournoiNouveauFestival_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoiNouveauFestival.Click
        Try
            TournoiNouveauFestival()

        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try
    End Sub

    ' Menu Fichier Ouvrir
    Private Sub MenuTournoiOuvrir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoiOuvrir.Click
        Try
            TournoiOuvrir()

        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try
    End Sub

    ' Menu Fichier Derniers Fichiers
    Private Sub MenuTournoiLastFile1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoiLastFile1.Click
        Try
            ' The menu item's text is the file path itself, as filled in by MenuTournoi_LastFiles.
            Me.OuvrirManifestation(MenuTournoiLastFile1.Text)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ' Menu Fichier Derniers Fichiers
    Private Sub MenuTournoiLastFile2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoiLastFile2.Click
        Try
            Me.OuvrirManifestation(MenuTournoiLastFile2.Text)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ' Menu Fichier Derniers Fichiers
    Private Sub MenuTournoiLastFile3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoiLastFile3.Click
        Try
            Me.OuvrirManifestation(MenuTournoiLastFile3.Text)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ' Menu Fichier Derniers Fichiers
    Private Sub MenuTournoiLastFile4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoiLastFile4.Click
        Try
            Me.OuvrirManifestation(MenuTournoiLastFile4.Text)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ' Menu Fichier Quitter
    Private Sub MenuTournoiQuitter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoiQuitter.Click
        Me.Close()
    End Sub

    ' Réorganiser les fenêtres en cascade
    Private Sub MenuFenetreCascade_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFenetreCascade.Click
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub

    ' Réorganiser les fenêtres à l'horizontal
    Private Sub MenuFenetreHorizontal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFenetreHorizontal.Click
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    ' Réorganiser les fenêtres à la Vertical
    Private Sub MenuFenetreVertical_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFenetreVertical.Click
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub

    ' Menu Aide Sommaire : l'aide du programme, comme le bouton Aide de la barre d'outils
    Private Sub MenuAideSommaire_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuAideSommaire.Click
        Help.ShowHelp(Me, "Papi.chm", HelpNavigator.Index)
    End Sub

    ' Menu Aide A Propos
    Private Sub MenuAideAPropos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuAideAPropos.Click
        ' Creation de La Form A Propos
        ZFormAPropos.ShowDialog()
        ZFormAPropos.Dispose()
    End Sub

    ' Menu Context Connect Base Locale
    Private Sub MenuCtxConnectLocal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxConnectLocal.Click
        Try
            ' Exit Sub inside Try still runs the Finally block, so the status bar is refreshed
            ' even when Local is already active.
            If PapiClass.NORLARELDatabase = PapiClass.DatabasesEnum.DatabaseLocal Then Exit Sub

            If PapiClass.LocalDb.State = ConnectionState.Closed Then
                PapiClass.LocalDb.Open()
            End If
            ' CurrentDb is switched only after the open has succeeded. On failure CurrentDb keeps
            ' its previous value, NORLARELDatabase becomes None, and the status bar shows that no
            ' database is available.
            PapiClass.CurrentDb = PapiClass.LocalDb
            PapiClass.NORLARELDatabase = PapiClass.DatabasesEnum.DatabaseLocal

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            PapiClass.NORLARELDatabase = PapiClass.DatabasesEnum.DatabaseNone

        Finally
            PapiClass.CurrentDb.OnHasChanged()

        End Try
    End Sub

    ' Menu Context Connect Net Base
    Private Sub MenuCtxConnectNet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxConnectNet.Click
        Try
            ' Works like the local version: Exit Sub still runs the Finally block, and a failed
            ' open leaves CurrentDb unchanged while the state becomes None.
            If PapiClass.NORLARELDatabase = PapiClass.DatabasesEnum.DatabaseNet Then Exit Sub

            If PapiClass.NetDb.State = ConnectionState.Closed Then
                PapiClass.NetDb.Open()
            End If
            PapiClass.CurrentDb = PapiClass.NetDb
            PapiClass.NORLARELDatabase = PapiClass.DatabasesEnum.DatabaseNet

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            PapiClass.NORLARELDatabase = PapiClass.DatabasesEnum.DatabaseNone

        Finally
            PapiClass.CurrentDb.OnHasChanged()

        End Try
    End Sub

#End Region

#Region "Programmation de la BarrOutil"

    ' Evènement lié à la BarrOutil
    Private Sub BarrOutil_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles BarrOutil.ButtonClick
        ' Buttons are matched by Name, so renaming a toolbar button breaks its case here. The
        ' buttons that use ActiveTournoi depend on InitialiserBarOutil to be enabled only when a
        ' tournament is active.
        Select Case e.Button.Name

            Case "BtOuvrir"
                TournoiOuvrir()

            Case "BtNouveau"
                TournoiNouveauTournoi()

            Case "BtListe"
                PapiClass.ActiveTournoi.ListesParticipants()

            Case "BtGrille"
                PapiClass.ActiveTournoi.ListesGrille()

            Case "BtClassement"
                PapiClass.ActiveTournoi.ListesClassement()

            Case "BtPairingsTable"
                PapiClass.ActiveTournoi.ListesAppariementsParTables()

            Case "BtPairingsAlpha"
                PapiClass.ActiveTournoi.ListesAppariementsAlpha()

            Case "BtStats"
                PapiClass.ActiveTournoi.ListesStatistiques()

            Case "BtBaseJoueurs"
                TournoiBaseJoueurs()

            Case "BtJoueurModifier"
                ' Modify passes the reference of the row selected in the tournament's player grid,
                ' while Create passes 0 to the same method.
                PapiClass.ActiveTournoi.JoueurModifierFiche(PapiClass.ActiveTournoi.GridJr.ReadSelectedRef)

            Case "BtJoueurCreer"
                PapiClass.ActiveTournoi.JoueurModifierFiche(0)

            Case "BtApparier"
                ' The toolbar always pairs with the FIDE technique and non-complementary pairing,
                ' and these are set on the tournament before Apparier is called.
                PapiClass.ActiveTournoi.PairingTechnique = PairingTechniqueType.FIDE
                PapiClass.ActiveTournoi.PairingComplementaire = False
                PapiClass.ActiveTournoi.Apparier()

            Case "BtHelp"
                Help.ShowHelp(Me, "Papi.chm", HelpNavigator.Index)

            Case "BtExplications"
                ' The button acts as a toggle: when pushed, SuisseClass traces in Visual mode, and
                ' when released, it traces in Debug mode.
                If e.Button.Pushed Then
                    SuisseClass.Trace = TraceType.Visual
                Else
                    SuisseClass.Trace = TraceType.Debug
                End If

        End Select
    End Sub

#End Region

#Region "Methodes Liées à la Manifestation"

    ' Affichage de la fenetre Open Manifestation
    Private Sub TournoiOuvrir()
        FileOpen.FileName = String.Empty
        FileOpen.Title = "Ouvrir un Tournoi"
        ' Several files can be picked at once, and each goes through the usual checks.
        FileOpen.Multiselect = True
        FileOpen.ReadOnlyChecked = False
        FileOpen.Filter = "Base de Tournoi (*.papi)|*.papi"
        ' The festival filter is offered only while no festival is open, in line with CheckFile's
        ' rule of a single open festival.
        If PapiClass.Festivals.Count = 0 Then
            FileOpen.Filter &= "|Base de Festival (*.fapi)|*.fapi"
        End If
        If FileOpen.ShowDialog <> DialogResult.OK Then Exit Sub
        Me.OuvrirManifestations(FileOpen.FileNames)

    End Sub

    ' Menu Manifestation Nouvelle Manifestation
    Private Sub TournoiNouveauTournoi()
        ZFormTournoiCreer.Nouveau = True
        ZFormTournoiCreer.ShowDialog()
    End Sub

    ' Menu Manifestation Nouveau Festival
    Private Sub TournoiNouveauFestival()
        ZFormFestivalCreer.Nouveau = True
        ZFormFestivalCreer.ShowDialog()
    End Sub

    ' Menu Manifestation Base des Joueurs
    Private Sub TournoiBaseJoueurs()
        JoueurRecherche.Visible = True
        JoueurRecherche.Activate()
        JoueurRecherche.FiltrePrenom.Text = ""
        ' The whole name filter text is selected and focused, so typing replaces it. The
        ' first-name filter is cleared beforehand.
        JoueurRecherche.FiltreNom.Select(0, JoueurRecherche.FiltreNom.Text.Length)
        JoueurRecherche.FiltreNom.Focus()

    End Sub

    ' Menu Manifestation Base des Clubs
    Private Sub TournoiBaseClubs()
        ZFormClubRecherche.Visible = True
        ZFormClubRecherche.Activate()
        ' The whole commune filter text is selected and focused, so typing replaces it.
        ZFormClubRecherche.FiltreCommune.Select(0, ZFormClubRecherche.FiltreCommune.Text.Length)
        ZFormClubRecherche.FiltreCommune.Focus()

    End Sub

#End Region

#Region "Methodes Générales"

    ''' <summary>
    ''' Each entry is cleaned (quotes removed, spaces trimmed) and written back into the caller's
    ''' array. A failure is reported inside OuvrirManifestation, so one bad file does not stop the
    ''' files after it.
    ''' </summary>
    Public Sub OuvrirManifestations(ByRef TournoiPaths As String())
        For i As Integer = 0 To TournoiPaths.GetUpperBound(0)
            TournoiPaths(i) = TournoiPaths(i).Replace("""", "").Trim
            OuvrirManifestation(TournoiPaths(i))
        Next
    End Sub

    ''' <summary>
    ''' Checks the file, then opens it in a new MDI child window. Any error, including one thrown by
    ''' CheckFile, ends in a message box rather than reaching the caller.
    ''' </summary>
    Public Sub OuvrirManifestation(ByVal TournoiPath As String)
        Try
            If TournoiPath = String.Empty Then Exit Sub

            CheckFile(TournoiPath)
            ' The window, and the recent files, keep the full path that CheckFile compares
            TournoiPath = IO.Path.GetFullPath(TournoiPath)

            ' CheckFile has already limited the extension to .PAPI or .FAPI, so any file that is
            ' not .PAPI opens as a festival. DbPath is set before Show.
            If System.IO.Path.GetExtension(TournoiPath).ToUpper = ".PAPI" Then
                Dim ForFic As New ZFormTournoi
                ForFic.MdiParent = Me
                ForFic.DbPath = TournoiPath
                ForFic.Show()
            Else
                Dim ForFic As New ZFormFestival
                ForFic.MdiParent = Me
                ForFic.DbPath = TournoiPath
                ForFic.Show()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Throws an exception with a user-facing message on the first failed rule. The checks run in
    ''' this order: the file exists, is not read-only, has a known extension, is not on drive A or
    ''' B, is not already open, and is not a second festival.
    ''' </summary>
    Private Sub CheckFile(ByVal tournoiPath As String)
        ' Working on the full path makes a relative path and an absolute path to the same file
        ' compare as equal with the keys of PapiClass.Tournois.
        tournoiPath = IO.Path.GetFullPath(tournoiPath)

        ' Vérifie que le fichier existe
        If IO.File.Exists(tournoiPath) = False Then Throw New Exception("Le fichier n'existe plus...")

        ' Vérifie que le fichier n'est pas un fichier en ReadOnly
        If (IO.File.GetAttributes(tournoiPath) And IO.FileAttributes.ReadOnly) <> 0 Then Throw New Exception("Le fichier Papi est protégé en écriture...")

        ' Vérifie que l'extension du fichier est .PAPI ou .FAPI
        If System.IO.Path.GetExtension(tournoiPath).ToUpper <> ".PAPI" And System.IO.Path.GetExtension(tournoiPath).ToUpper <> ".FAPI" Then
            ' Only the first character of the full path is tested. For example,
            ' "C:\Tournois\x.papi" passes, while "A:\x.papi" is rejected.
            Throw New Exception("Format de Fichier inconnu")
        Else
            ' Vérifie que le fichier n'est pas sur la disquette A ou B
            If tournoiPath.Substring(0, 1).ToUpper = "A" Or tournoiPath.Substring(0, 1).ToUpper = "B" Then Throw New Exception("Impossible d'ouvrir un tournoi à partir d'une disquette...")
        End If

        ' Vérifie que le fichier n'est pas ouvert
        For Each kvp As KeyValuePair(Of String, Form) In PapiClass.Tournois
            ' Where file names ignore case (Windows), so does this compare with the keys of
            ' PapiClass.Tournois: the same file reached with different letter case is caught.
            If String.Equals(kvp.Key.ToString, tournoiPath, If(IO.Path.DirectorySeparatorChar = "\"c, StringComparison.OrdinalIgnoreCase, StringComparison.Ordinal)) Then Throw New Exception("Impossible d'ouvrir deux fois le même tournoi")
        Next

        ' Vérifie qu'un festival n'est pas déjà ouvert
        If System.IO.Path.GetExtension(tournoiPath).ToUpper = ".FAPI" Then
            ' Only one festival may be open at a time, and this rule does not limit the number of
            ' open .papi files.
            If PapiClass.Festivals.Count > 0 Then Throw New Exception("Impossible d'ouvrir plusieurs festivals")
        End If
    End Sub

#End Region


End Class
