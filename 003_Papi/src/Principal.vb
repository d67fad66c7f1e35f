' Main MDI window of the tournament program: it connects to a database at startup, routes menus,
' toolbar buttons, shortcut keys and dropped or pasted files to tournament operations, and shows
' the connection state in the status bar. Load picks the local database first and falls back to
' the Net database only if the user agrees. It records the choice in the shared NORLARELDatabase
' marker and the shared dbNORLAREL connection, which the connect menus and the status bar code
' also read and change. Tournament files go to TournoiCode.Ouvrir or Ouvrirs, and toolbar list
' commands act on ActiveTournoi. A separate path prepends a placeholder game header to a chosen
' PGN file and writes the result as a temporary copy.
Imports Xceed
Imports Xceed.Grid
Imports Xceed.Zip
Imports System.IO
Imports System.Text
Public Class Principal

    Public FTPData As FTP
    Public ZipData As QuickZip
    ''' <summary>
    ''' Full path of the source PGN file, entered in MenuAideSommaire_Click and read by ModifyFile.
    ''' </summary>
    Public PgnPath As String
    ''' <summary>
    ''' Temporary output file, always named Prov.pgn, in the same folder as PgnPath; ModifyFile
    ''' deletes it and rewrites it.
    ''' </summary>
    Public PgnTempPath As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        AddHandler FTPTimer.Tick, AddressOf FTPTimer_Tick
    End Sub

    Private Sub Principal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim DbCmd As String
        Dim Version() As String

        ' ************************************ DB Connecion *******************************
        'Connexion a la Base Locale
        dbLocal.RegistryRead()
        ' The connection string is built from the values just read from the registry, so
        ' RegistryRead must come first for each connection.
        dbLocal.CalculerConnectionString()
        dbNet.RegistryRead()
        dbNet.CalculerConnectionString()
        ' The marker starts at None so that it still says "no database" if both attempts fail or
        ' the user declines the Net database.
        NORLARELDatabase = NORLARELDatabaseType.NORLARELDatabaseNone
        If dbLocal.Ouvrir() = True Then
            ' Succes
            dbNORLAREL = dbLocal
            NORLARELDatabase = NORLARELDatabaseType.NORLARELDatabaseLocal
        Else
            'Connexion a la Net Base
            If MsgBox("Papi n'est pas parvenu à se connecter à la base locale" & vbCrLf & "Essayer de se connecter à la Net Base ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                If dbNet.Ouvrir() = True Then
                    dbNORLAREL = dbNet
                    NORLARELDatabase = NORLARELDatabaseType.NORLARELDatabaseNet
                End If
            End If
        End If
        ' ************************************ Titre *******************************
        Version = Split(Application.ProductVersion, ".")
        PapiVersion = Version(0) & "." & Version(1)
        Me.Text = Application.ProductName & " " & PapiVersion
        ' Must run after the connection choice above, because the icon and text depend on
        ' NORLARELDatabase and dbNORLAREL.
        BarrEtatDrawIcon()
        ' Every tournament button starts disabled because no tournament is open yet.
        Call InitialiserBarOutil(False, False, False, False, False, False, False, False, False)

        ' The raw command line with its double quotes removed is passed on as the tournament to
        ' open.
        DbCmd = Replace(Command(), """", "")
        Call TournoiCode.Ouvrir(DbCmd) ' <------ ouverture tournoi

        ' ************************************ Forms *******************************
        MyJoueurRecherche = New JoueurRecherche
        Me.AddOwnedForm(MyJoueurRecherche)
        MyJoueurRecherche.MdiParent = Me
        MyJoueurRecherche.Visible = False

        MyClubRecherche = New ClubRecherche
        Me.AddOwnedForm(MyClubRecherche)
        MyClubRecherche.MdiParent = Me
        MyClubRecherche.Visible = False

        MyPairingForm = New PairingForm
    End Sub

    Private Sub Principal_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' dbNORLAREL is normally the same object as dbLocal or dbNet, so each Close is guarded by
        ' a state check; this stops a connection that is already closed from being closed twice.
        If dbNORLAREL.State > ADODB.ObjectStateEnum.adStateClosed Then dbNORLAREL.Close()
        If dbLocal.State > ADODB.ObjectStateEnum.adStateClosed Then dbLocal.Close()
        If dbNet.State > ADODB.ObjectStateEnum.adStateClosed Then dbNet.Close()
    End Sub

    Private Sub Principal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keyboard.ShortKeys(0).KeyCode ' <----- Base des Joueurs
                Call TournoiBaseJoueurs()
            Case Keyboard.ShortKeys(3).KeyCode ' <----- Base des Clubs
                Call TournoiBaseClubs()
            ' This shortcut acts only with Ctrl held, and only when the clipboard holds files
            ' copied as a file list; any other clipboard content is ignored.
            Case Keyboard.ShortKeys(25).KeyCode ' <------ ouverture tournoi (paste)
                If e.Control = True Then
                    Dim AllData As System.Windows.Forms.IDataObject = System.Windows.Forms.Clipboard.GetDataObject
                    Dim filePaths() As String

                    If AllData.GetDataPresent(DataFormats.FileDrop) = False Then Exit Sub
                    filePaths = AllData.GetData(DataFormats.FileDrop)
                    Call TournoiCode.Ouvrirs(filePaths)
                End If
        End Select
    End Sub

    Private Sub Principal_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter
        Dim AllData As System.Windows.Forms.IDataObject = e.Data
        Dim filePaths() As String
        Dim i As Integer

        ' Dropping is refused unless at least one dragged file name ends in "api" in any case. For
        ' example, "x.papi" and "y.FAPI" are accepted and "z.txt" is not. One matching file is
        ' enough to accept the whole set.
        e.Effect = DragDropEffects.None
        If AllData.GetDataPresent(DataFormats.FileDrop) Then
            filePaths = AllData.GetData(DataFormats.FileDrop)
            For i = 0 To UBound(filePaths)
                If UCase(Strings.Right(filePaths(i), 3)) = "API" Then e.Effect = DragDropEffects.Copy
            Next
        End If

    End Sub
    Private Sub Principal_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
        Dim AllData As System.Windows.Forms.IDataObject = e.Data
        Dim filePaths() As String

        If AllData.GetDataPresent(DataFormats.FileDrop) = False Then Exit Sub
        filePaths = AllData.GetData(DataFormats.FileDrop)
        ' Every dropped file is passed on, including those that DragEnter did not match.
        Call TournoiCode.Ouvrirs(filePaths)

    End Sub
    ''' <summary>
    ''' Draws a progress bar inside the owner-drawn panel, using Panel.MinWidth as a percentage. For
    ''' example, bounds 104 wide and MinWidth 50 give a fill of (104-4)*0.5 = 50 pixels, starting 2
    ''' pixels in from the left.
    ''' </summary>
    Private Sub BarrEtat_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles BarrEtat.DrawItem
        Dim FillBrush As Brush
        FillBrush = Brushes.DarkBlue

        sbdevent.Graphics.FillRectangle(FillBrush, sbdevent.Bounds.Left + 2, sbdevent.Bounds.Top + 2, (sbdevent.Bounds.Width - 4) * (sbdevent.Panel.MinWidth / 100), sbdevent.Bounds.Height - 4)
    End Sub

    Private Sub BarrEtatDrawIcon()
        ' Resets the progress bar drawn by BarrEtat_DrawItem to empty.
        Me.PanelProgress.MinWidth = 0
        ' Panels 3, 4 and 5 serve only as icon stores: their icons are cloned into panel 0 for
        ' None, Local and Net. Toolbar button 21 gets image 17, 16 or 15 to match.
        Select Case NORLARELDatabase
            Case NORLARELDatabaseType.NORLARELDatabaseLocal
                BarrOutil.Buttons(21).ImageIndex = 16
                BarrEtat.Panels(0).Icon = CType(BarrEtat.Panels(4).Icon.Clone, System.Drawing.Icon)
                BarrEtat.Panels(0).Text = "Base locale sur " & IO.Path.GetFileName(dbNORLAREL.Server)
                Me.MenuCtxConnectLocal.Checked = True
                Me.MenuCtxConnectNet.Checked = False
            Case NORLARELDatabaseType.NORLARELDatabaseNet
                BarrOutil.Buttons(21).ImageIndex = 15
                BarrEtat.Panels(0).Icon = CType(BarrEtat.Panels(5).Icon.Clone, System.Drawing.Icon)
                BarrEtat.Panels(0).Text = "Net Base sur " & dbNORLAREL.Server
                Me.MenuCtxConnectLocal.Checked = False
                Me.MenuCtxConnectNet.Checked = True
            Case NORLARELDatabaseType.NORLARELDatabaseNone
                BarrOutil.Buttons(21).ImageIndex = 17
                BarrEtat.Panels(0).Icon = CType(BarrEtat.Panels(3).Icon.Clone, System.Drawing.Icon)
                BarrEtat.Panels(0).Text = "Pas de Base disponible"
                Me.MenuCtxConnectLocal.Checked = False
                Me.MenuCtxConnectNet.Checked = False
        End Select
        ' Panels 9, 10 and 11 likewise hold the flag icons copied into panel 8 for the current
        ' region's database format. Any other format leaves panel 8 unchanged.
        Select Case Region.CurrentRegion.DbFormat
            Case Region.DbType.France
                BarrEtat.Panels(8).Icon = CType(BarrEtat.Panels(9).Icon.Clone, System.Drawing.Icon)
            Case Region.DbType.Suisse
                BarrEtat.Panels(8).Icon = CType(BarrEtat.Panels(10).Icon.Clone, System.Drawing.Icon)
            Case Region.DbType.Italie
                BarrEtat.Panels(8).Icon = CType(BarrEtat.Panels(11).Icon.Clone, System.Drawing.Icon)
        End Select
    End Sub

    ''' <summary>
    ''' The arguments follow the order of the toolbar buttons; BtJrCreer drives BtJoueurCreer.
    ''' </summary>
    Public Sub InitialiserBarOutil(ByVal BtListe As Boolean, ByVal BtGrille As Boolean, ByVal BtClassement As Boolean, ByVal BtPairingsTable As Boolean, ByVal BtPairingsAlpha As Boolean, ByVal BtStats As Boolean, ByVal BtJrCreer As Boolean, ByVal BtJoueurModifier As Boolean, ByVal BtApparier As Boolean)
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

    Private Sub InitializeMenuMain()
        ' Sets the captions of the first three top-level menus from the current region's language
        ' table.
        MenuMain.MenuItems(0).Text = Region.CurrentRegion.Langue.MainMenu(0)
        MenuMain.MenuItems(1).Text = Region.CurrentRegion.Langue.MainMenu(1)
        MenuMain.MenuItems(2).Text = Region.CurrentRegion.Langue.MainMenu(2)
    End Sub

#Region " Menu Tournoi "
    Private Sub MenuTournoi_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoi.Popup
        Dim i As Integer

        ' Menu captions are refreshed from the region language table each time the menu opens, so
        ' a change of region shows up without a restart.
        For i = 0 To Region.Regions(Region.CurrentRegion.Index).Langue.MenuTournoi.GetUpperBound(0)
            MenuTournoi.MenuItems(i).Text = Region.Regions(Region.CurrentRegion.Index).Langue.MenuTournoi(i)
        Next
        Me.MenuTournoiBaseJoueurs.Text &= " " & Keyboard.ShortKeys(0).Description
        Me.MenuTournoiBaseClubs.Text &= " " & Keyboard.ShortKeys(3).Description
        Call MenuTournoi_LastFiles()
    End Sub

    Public Sub MenuTournoi_LastFiles()
        Dim i As Integer

        ' Slots follow the MenuTournoiLastFile header item, where entry i goes at header index +
        ' i. Empty entries are hidden, and the header itself is hidden when entry 1 is empty, i.e.
        ' when there is no recent file.
        For i = 1 To General.LastFiles.GetNbrFiles
            MenuTournoi.MenuItems(MenuTournoiLastFile.Index + i).Text = General.LastFiles(i)
            If General.LastFiles(i) = "" Then
                MenuTournoi.MenuItems(MenuTournoiLastFile.Index + i).Visible = False
            Else
                MenuTournoi.MenuItems(MenuTournoiLastFile.Index + i).Visible = True
            End If
        Next i
        If General.LastFiles(1) = "" Then
            MenuTournoi.MenuItems(MenuTournoiLastFile.Index).Visible = False
        Else
            MenuTournoi.MenuItems(MenuTournoiLastFile.Index).Visible = True
        End If
    End Sub

    Private Sub MenuTournoiAccesBase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoiAccesBase.Click
        Dim Win As Connect
        Dim res As DialogResult

        ' The local connection is closed before the Connect dialog opens. If the user confirms
        ' with Yes, dbLocal is replaced by the connection the dialog built; otherwise the existing
        ' one is kept.
        If dbLocal.State > ADODB.ObjectStateEnum.adStateClosed Then
            dbLocal.Close()
        End If
        Win = New Connect
        Win.Owner = Me
        res = Win.ShowDialog()
        If res = DialogResult.Yes Then
            dbLocal = Win.dbProv
        End If
        Win.Dispose()
        ' When the local database was the active one, dbNORLAREL was closed along with dbLocal
        ' above, so it is reopened here.
        If NORLARELDatabase = NORLARELDatabaseType.NORLARELDatabaseLocal Then
            dbNORLAREL.Open()
        End If
        Call BarrEtatDrawIcon()
    End Sub

    Private Sub MenuTournoiBaseJoueurs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoiBaseJoueurs.Click
        Call TournoiBaseJoueurs()
    End Sub

    Private Sub MenuTournoiBaseClubs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoiBaseClubs.Click
        Call TournoiBaseClubs()
    End Sub

    Private Sub MenuTournoiOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoiOptions.Click
        MyOptions = New Options
        MyOptions.ShowDialog()
    End Sub

    Private Sub MenuTournoiNouveauTournoi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoiNouveauTournoi.Click
        Call TournoiNouveauTournoi()
    End Sub

    Private Sub MenuTournoiNouveauFestival_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoiNouveauFestival.Click
        Call TournoiNouveauFestival()
    End Sub

    Private Sub MenuTournoiOuvrir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoiOuvrir.Click
        Call TournoiOuvrir()
    End Sub

    Private Sub MenuTournoiTelechargerbase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoiTelechargerBase.Click
        ' Only shows a message; no download takes place.
        MsgBox("Fonction indisponible")
    End Sub

    Private Sub MenuTournoiCreerBase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoiCreerBase.Click
        Call CreerBasePapi()
    End Sub

    Private Sub MenuTournoiLastFile1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoiLastFile1.Click
        ' Each recent-file item opens the path shown as its own caption, which
        ' MenuTournoi_LastFiles filled in.
        Call TournoiCode.Ouvrir(MenuTournoiLastFile1.Text)
    End Sub

    Private Sub MenuTournoiLastFile2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoiLastFile2.Click
        Call TournoiCode.Ouvrir(MenuTournoiLastFile2.Text)
    End Sub

    Private Sub MenuTournoiLastFile3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoiLastFile3.Click
        Call TournoiCode.Ouvrir(MenuTournoiLastFile3.Text)
    End Sub

    Private Sub MenuTournoiLastFile4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoiLastFile4.Click
        Call TournoiCode.Ouvrir(MenuTournoiLastFile4.Text)
    End Sub

#End Region
#Region " Fenetres Menu "
    ''' <summary>
    ''' The three window items arrange the open MDI child windows.
    ''' </summary>
    Private Sub MenuFenetreCascade_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFenetreCascade.Click
        LayoutMdi(MdiLayout.Cascade)
    End Sub

    Private Sub MenuFenetreHorizontal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFenetreHorizontal.Click
        LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Private Sub MenuFenetreVertical_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFenetreVertical.Click
        LayoutMdi(MdiLayout.TileVertical)
    End Sub

#End Region
#Region " Aide "
    Private Sub MenuAideSommaire_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuAideSommaire.Click
        Try
            ' The default path is only the text shown in the prompt. The temporary path is derived
            ' from the folder of whatever the user enters, and the timer is then started.
            PgnPath = InputBox("Chemin d'acces au fichier", "Fichier pgn", "C:\Retransmission\GmaConv\PgnOut\Round01.pgn")
            PgnTempPath = Path.GetDirectoryName(PgnPath) & "\Prov.pgn"
            Me.FTPTimer.Start()

        Catch ex As Exception
            ' A bad path, such as an empty one, makes GetDirectoryName throw; the error is shown
            ' and the timer is not started.
            MsgBox(ex.Message)
        Finally


        End Try
    End Sub
    Private Sub ModifyFile()
        Dim Str As String
        Dim PgnContent
        Dim Writer As StreamWriter
        Dim Reader As StreamReader

        ' Any previous temporary file is removed so the output always holds exactly one header
        ' block plus the current source content.
        If File.Exists(PgnTempPath) = True Then
            File.Delete(PgnTempPath)
        End If
        Reader = New StreamReader(PgnPath)
        PgnContent = Reader.ReadToEnd()
        ' Builds one complete placeholder game in PGN tag-pair form: the tags, a blank line, then
        ' "*" as its only movetext. It is written ahead of the whole original file content.
        Str = "[Event ""********""]" & vbCrLf
        Str &= "[Site ""********""]" & vbCrLf
        Str &= "[Date ""********""]" & vbCrLf
        Str &= "[Round ""1""]" & vbCrLf
        Str &= "[White ""********""]" & vbCrLf
        Str &= "[Black ""********""]" & vbCrLf
        Str &= "[Result ""*""]" & vbCrLf
        Str &= "[Remark ""********""]" & vbCrLf
        Str &= "[PresId ""********""]" & vbCrLf
        Str &= vbCrLf & "*" & vbCrLf & vbCrLf
        ' The reader is closed before the writer opens, so the source file is not held open while
        ' the copy is written.
        Reader.Close()
        ' ASCII encoding replaces any non-ASCII character from the source with "?" in the copy.
        Writer = New StreamWriter(PgnTempPath, False, System.Text.Encoding.ASCII)
        Writer.Write(Str & PgnContent)
        Writer.Close()

    End Sub

    Private Sub MenuAideAPropos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuAideAPropos.Click
        ' This menu item only stops the timer that MenuAideSommaire_Click starts.
        FTPTimer.Stop()
    End Sub


#End Region
#Region " Connexion "
    Private Sub MenuCtxConnectLocal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxConnectLocal.Click
        Try
            ' Selecting the source already in use does nothing. A closed local connection (State
            ' 0) is opened first; if that fails, the exception path runs.
            If NORLARELDatabase = NORLARELDatabaseType.NORLARELDatabaseLocal Then Exit Sub
            If dbLocal.State = 0 Then
                If Not dbLocal.Ouvrir() Then Throw New System.Exception("Impossible de se connecter à la Base locale")
            End If
            dbNORLAREL = dbLocal
            NORLARELDatabase = NORLARELDatabaseType.NORLARELDatabaseLocal
        Catch ex As System.Exception
            MsgBox(ex.Message)
            ' On failure the marker falls back to no database, but dbNORLAREL keeps its previous value.
            NORLARELDatabase = NORLARELDatabaseType.NORLARELDatabaseNone
        Finally
            ' The status bar is redrawn in Finally, so it matches the marker whether the switch
            ' succeeded, failed or was skipped.
            Call BarrEtatDrawIcon()
        End Try

    End Sub

    Private Sub MenuCtxConnectNet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxConnectNet.Click
        Try
            If NORLARELDatabase = NORLARELDatabaseType.NORLARELDatabaseNet Then Exit Sub
            If dbNet.State = 0 Then
                ' Same steps as the local switch, except that the redraw follows the Try block
                ' rather than a Finally.
                If Not dbNet.Ouvrir() Then Throw New System.Exception("Impossible de se connecter à la Net Base")
            End If
            dbNORLAREL = dbNet
            NORLARELDatabase = NORLARELDatabaseType.NORLARELDatabaseNet
        Catch ex As System.Exception
            MsgBox(ex.Message)
            NORLARELDatabase = NORLARELDatabaseType.NORLARELDatabaseNone
        End Try
        Call BarrEtatDrawIcon()
    End Sub
#End Region
#Region " Barre Outils Button "
    Private Sub BarrOutil_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles BarrOutil.ButtonClick
        ' Buttons are recognised by their ImageIndex, not by their position. Button 21 is given
        ' image 15, 16 or 17 by BarrEtatDrawIcon, so its clicks match no case here.
        Select Case e.Button.ImageIndex
            Case 0 ' Ouvrir
                Call TournoiOuvrir()
            Case 1 ' Nouveau Tournoi
                Call TournoiNouveauTournoi()
            Case 2 ' Liste
                ' Cases 2 to 11 work on ActiveTournoi and read its filter, sort and break combo
                ' boxes. These buttons are enabled through InitialiserBarOutil only once a
                ' tournament is open.
                With ActiveTournoi
                    .Calcul.ListesParticipants(.Nom, .CurrentRd, CType(.ComboFiltre.SelectedItem, TriClass), CType(.ComboTri.SelectedItem, TriClass), CType(.ComboRupture.SelectedItem, TriClass), .Px.Limites)
                End With
            Case 3 ' Grille Americaine
                With ActiveTournoi
                    .Calcul.ListesGrille(.Nom, .CurrentRd, .Lieu)
                End With
            Case 4 ' classement
                With ActiveTournoi
                    .Calcul.ListesClassement(.Nom, .CurrentRd, CType(.ComboRupture.SelectedItem, TriClass), .Px.Limites)
                End With
            Case 5 ' Appariement Table
                With ActiveTournoi
                    .Calcul.ListesAppariementsParTable(.Nom, .CurrentRd, False, .ComboTri.SelectedIndex)
                End With
            Case 6 ' Appariement Alphabetique
                With ActiveTournoi
                    .Calcul.ListesAppariementsAlpha(.Nom, .CurrentRd, False, .ComboTri.SelectedIndex)
                End With
            Case 7 ' Statistiques
                With ActiveTournoi
                    .Calcul.ListesStatistiques(.Nom)
                End With
            Case 8 'Base des joueurs
                Call TournoiBaseJoueurs()
            Case 9 ' Modifier Joueur
                ActiveTournoi.JoueurModifierFiche(ActiveTournoi.GridJr.ReadSelectedRef())
            Case 10 ' Nouveau Joueur
                ' A reference of 0 opens an empty player record for a new player.
                ActiveTournoi.JoueurModifierFiche(0)
            Case 11 ' Apparier 
                ' The pairing button always forces the FIDE technique with no complementary
                ' pairing before pairing.
                ActiveTournoi.PairingTechnique = Pairings.PairingTechType.FIDE
                ActiveTournoi.PairingComplementaire = False
                ActiveTournoi.Apparier()
            Case 12 ' Help
                Help.ShowHelp(Me, "Papi.chm", HelpNavigator.Index)
            Case 13
                ' Buttons 13 and 14 are toggles: their pushed state switches automatic FTP on or
                ' off and chooses visual or debug pairing trace.
                If e.Button.Pushed = True Then
                    General.FTPAutomatique = True
                Else
                    General.FTPAutomatique = False
                End If
            Case 14
                If e.Button.Pushed = True Then
                    Pairings.Trace = Pairings.TraceType.Visual
                Else
                    Pairings.Trace = Pairings.TraceType.Debug
                End If
        End Select
    End Sub


#End Region

#Region " Ouverture du tournoi "
    Private Sub TournoiOuvrir()
        Dim Files() As String

        ' FileOpen is shared with CreerBasePapi, so each caller sets every property it relies on
        ' before showing the dialog.
        FileOpen.FileName = ""
        FileOpen.Title = "Ouvrir un Tournoi"
        FileOpen.Multiselect = True
        FileOpen.ReadOnlyChecked = False
        FileOpen.Filter = "Base de Tournoi (*.papi)|*.papi"
        ' The festival file type is offered only while no festival is loaded.
        If General.Festivals.Count = 0 Then FileOpen.Filter &= "|Base de Festival (*.fapi)|*.fapi"
        If FileOpen.ShowDialog() = DialogResult.OK Then
            Files = FileOpen.FileNames
            Call TournoiCode.Ouvrirs(Files)
        End If
    End Sub

    Private Sub TournoiNouveauTournoi()
        MyTournoiCreer = New TournoiCreer
        ' Nouveau is set through the class name, so it is a shared flag that applies to the form
        ' instance created just before.
        TournoiCreer.Nouveau = True
        MyTournoiCreer.ShowDialog()
    End Sub

    Private Sub TournoiNouveauFestival()
        MyFestivalCreer = New FestivalCreer
        FestivalCreer.Nouveau = True
        MyFestivalCreer.ShowDialog()
    End Sub

#End Region
#Region " Base Joueurs "
    Private Sub TournoiBaseJoueurs()

        ' Reuses the hidden instance created in Principal_Load. The first-name filter is cleared
        ' and the whole last-name filter is selected, so typing replaces it.
        MyJoueurRecherche.Visible = True
        MyJoueurRecherche.Focus()
        MyJoueurRecherche.FiltrePrenom.Text = ""
        MyJoueurRecherche.FiltreNom.Select(0, MyJoueurRecherche.FiltreNom.Text.Length)
        MyJoueurRecherche.FiltreNom.Focus()

    End Sub

    Private Sub TournoiBaseClubs()
        MyClubRecherche.Visible = True
        MyClubRecherche.Focus()
        ' Selecting the whole town filter lets new typing replace the previous search.
        MyClubRecherche.FiltreCommune.Select(0, MyClubRecherche.FiltreCommune.Text.Length)
        MyClubRecherche.FiltreCommune.Focus()

    End Sub
#End Region
#Region " Créer une base papi "
    Private Sub CreerBasePapi()
        Dim DbFichierText As String
        Dim DbFichierClub As String
        Dim DbProv As DbConnect = Nothing
        Dim DbFichierPapi As String

        Try
            FileOpen.FileName = ""
            FileOpen.Title = "Créer une Base"
            FileOpen.Multiselect = False
            FileOpen.CheckFileExists = True
            FileOpen.Filter = "Fichier Texte (*.txt)|*.txt"
            If FileOpen.ShowDialog() <> DialogResult.OK Then Exit Sub
            DbFichierText = FileOpen.FileName
            ' The database and club file names come from the chosen text file. For example,
            ' C:\d\base.txt gives C:\d\base.mdb and C:\d\baseClub.txt.
            DbFichierPapi = Path.GetDirectoryName(DbFichierText) & "\" & Path.GetFileNameWithoutExtension(DbFichierText) & ".mdb"
            DbFichierClub = Path.GetDirectoryName(DbFichierText) & "\" & Path.GetFileNameWithoutExtension(DbFichierText) & "Club.txt"

            ' Any existing database of that name is deleted first, so the tables are always
            ' created in a new file.
            If File.Exists(DbFichierPapi) Then File.Delete(DbFichierPapi)
            TournoiCode.CreerDatabase(DbFichierPapi)

            DbProv = New DbConnect("ACCESS", DbFichierPapi, "", "", "", "")
            DbProv.Open()
            ' Any step that returns False ends the procedure without the success message; Finally
            ' still closes DbProv.
            If TournoiCode.CreerTbJoueurBase(DbProv) = False Then Exit Sub
            If TournoiCode.CreerTbClubBase(DbProv) = False Then Exit Sub

            ' France fills the player table and, when the matching club file exists, the club
            ' table. Suisse and Italie fill from the text file only. Any other format leaves both
            ' tables empty.
            Select Case Region.CurrentRegion.DbFormat
                Case Region.DbType.France
                    If TournoiCode.RemplirTbJoueurBase(DbProv, DbFichierText) = False Then Exit Sub
                    If IO.File.Exists(DbFichierClub) Then
                        If TournoiCode.RemplirTbClubBase(DbProv, DbFichierClub) = False Then Exit Sub
                    End If
                Case Region.DbType.Suisse
                    If TournoiCode.RemplirTbPELRAVIA(DbProv, DbFichierText) = False Then Exit Sub
                Case Region.DbType.Italie
                    If TournoiCode.RemplirTbFIS(DbProv, DbFichierText) = False Then Exit Sub
            End Select
            DbProv.Close()
            MsgBox("La base a été crée sur " & DbFichierPapi)

        Catch ex As System.Exception
            MsgBox(ex.Message)
        Finally
            ' Finally closes the connection if an exception or early exit left it open.
            If DbProv IsNot Nothing AndAlso DbProv.State > ADODB.ObjectStateEnum.adStateClosed Then DbProv.Close()
        End Try
    End Sub
#End Region

    Private Sub MenuTournoiQuitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTournoiQuitter.Click

    End Sub
End Class
