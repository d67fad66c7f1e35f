' Shows one festival file in its own window, with a grid of players, a grid of tournaments, a
' status bar and menus for lists, import, export and file actions. Load opens the file at DbPath
' as an Access database and wraps it in FestivalPapi. It converts old tables, registers the window
' and then fills both grids from FestivalPapi's tournaments and players. Each cell edit is written
' straight to the database through a fresh player or tournament object. Actions that change the
' player or tournament lists reload FestivalPapi and rebuild the grids and the status bar. Copy,
' paste and drag and drop share one list, PapiClass.JoueursCopie, which is tagged with its owner
' type and database so each drop target can decide whether to accept it. Option Compare Text makes
' `=` and Select Case string comparisons ignore letter case.
Option Compare Text

Imports NORLAREL.Papi
Imports NORLAREL.Framework
Imports NORLAREL.Basic.Categorie
Imports Xceed.Grid


Public Class ZFormFestival

    ''' <summary>
    ''' Lower bounds that ResizeForm enforces. The column-width formulas stay positive at these
    ''' sizes: at a width of 600, the player Commentaire column gets (600 - 546) / 2 = 27.
    ''' </summary>
    Const MIN_WIDTH As Integer = 600
    Const MIN_HEIGHT As Integer = 222

    ''' <summary>
    ''' Window position for this instance. It is applied in ZFormFestival_Initialiser and saved
    ''' again in Festival_Closed, so a new instance starts at 0,0.
    ''' </summary>
    Dim LastX As Integer = 0
    Dim LastY As Integer = 0
    ''' <summary>
    ''' Must be set before the form loads. Load opens it, uses it as the key in PapiClass.Festivals
    ''' and in the recent files list, and TournoiOuvrir resolves relative tournament paths against
    ''' its folder.
    ''' </summary>
    Friend DbPath As String

    ''' <summary>
    ''' Both grids are created here but only configured and placed into ZoneJoueurs and ZoneTournois
    ''' during ZFormFestival_Initialiser.
    ''' </summary>
    Friend WithEvents GridJr As New XGrid
    Friend WithEvents GridTrn As New XGrid
    ''' <summary>
    ''' One combo serves as both editor and viewer for the two tournament columns of GridJr. Its
    ''' list is FestivalPapi.Tournois, bound in Initialiser_Data.
    ''' </summary>
    Friend WithEvents ComboTournoi As New Xceed.Grid.Editors.GridComboBox

    ''' <summary>
    ''' Stays Nothing until Load creates it, which is why ComboFiltre_SelectedIndexChanged tests it.
    ''' WithEvents lets its ProgressEvent drive the status-bar progress panel.
    ''' </summary>
    Public WithEvents FestivalPapi As NORLAREL.Papi.FestivalPapiClass

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub


    Private Sub ZFormFestival_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Resets all nine toolbar flags of the main window; Festival_Closed does the same.
        ZFormPapi.InitialiserBarOutil(False, False, False, False, False, False, False, False, False)
    End Sub


#Region " Initialisations "

    Private Sub Festival_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Controls and grid columns are built before any data exists. The steps below then need
        ' FestivalPapi to be created before CheckVersion and Initialiser_Data can use it.
        Me.ZFormFestival_Initialiser()

        ' Each window opens its own database object for its file. The drag handlers compare that
        ' object by identity to tell this window's copies from others.
        Dim db As New NORLAREL.Framework.Data.dBClass(NORLAREL.Framework.Data.ProvidersEnum.Access, DbPath, "", "", "", 5)
        Me.FestivalPapi = New NORLAREL.Papi.FestivalPapiClass(db)
        Me.FestivalPapi.LoadInfos()

        ' Conversion runs before Initialiser_Data so that tournaments and players are read from
        ' tables already in the current layout.
        Me.CheckVersion()

        Me.Text = Me.FestivalPapi.Nom.ToString

        'Enregistrer le fichier
        PapiClass.LastFiles.Save(Me.DbPath)
        PapiClass.LastFiles.SaveToReg()
        'Enreigstrer les reférences
        PapiClass.Festivals.Add(Me.DbPath, Me)
        Me.Initialiser_Data()
    End Sub
    Private Sub ZFormFestival_Initialiser()
        ' Resize is wired here rather than with Handles. ResizeForm depends on the grids, which
        ' this method sets up below.
        AddHandler Resize, AddressOf ResizeForm
        Me.Left = Me.LastX
        Me.Top = Me.LastY
        Me.BackColor = PapiClass.ZonesColor(ZonesColorEnum.FormBackColor).Cl
        PointeurNom.BackColor = PapiClass.ZonesColor(ZonesColorEnum.SearchBackColor).Cl

        ' MinWidth of PanelProgress is used as a 0 to 100 percentage, not as a width.
        ' BarrEtat_DrawItem reads it to size the filled bar.
        PanelProgress.MinWidth = 0

        ' Trash labels swap images from ListIcones: index Tag*2 when idle, Tag*2+1 while a valid
        ' drag hovers.
        Poubelle.Image = ZFormPapi.ListIcones.Images(0)
        AddHandler Poubelle.DragEnter, AddressOf Me.GraficZone_DragEnter
        AddHandler Poubelle.DragLeave, AddressOf Me.GraficZone_DragLeave
        AddHandler Poubelle.DragDrop, AddressOf Me.GrafikZone_DragDrop

        ' Each window gets its own lists. Combos of MDI windows bound to one shared list share a
        ' currency manager, so a choice here would reach the other windows, closed ones included.
        ComboTri.ValueMember = "Index"
        ComboTri.DisplayMember = "Texte"
        ComboTri.DataSource = New NORLAREL.Basic.Presentation.Tri.TrisNORLAREL

        ComboFiltre.ValueMember = "Index"
        ComboFiltre.DisplayMember = "Texte"
        ComboFiltre.DataSource = New NORLAREL.Papi.FiltresPapiCollection

        ComboRupture.ValueMember = "Index"
        ComboRupture.DisplayMember = "Texte"
        ComboRupture.DataSource = New NORLAREL.Papi.RupturesPapiCollection

        ' Setting these indexes raises the combos' change events. FestivalPapi is still Nothing at
        ' this point, so ComboFiltre's handler skips the grid rebuild.
        ComboFiltre.SelectedIndex = 0
        ComboTri.SelectedIndex = 0
        ComboRupture.SelectedIndex = 0

        ' The combo is prepared before GridJr, because the grid's tournament columns take it as
        ' cell editor and viewer.
        Me.InitialiseComboTournoi()
        Me.InitialiserGridJr()
        Me.ZoneJoueurs.Controls.Add(GridJr)
        Me.InitialiserGridTrn()
        Me.ZoneTournois.Controls.Add(GridTrn)
    End Sub
    Private Sub Festival_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' The registry entry is removed only when a database is attached. The position is then
        ' kept for the next time this instance loads.
        If Not Me.FestivalPapi.GetDb Is Nothing Then PapiClass.Festivals.Remove(DbPath)

        ZFormPapi.InitialiserBarOutil(False, False, False, False, False, False, False, False, False)
        Me.LastX = Me.Left
        Me.LastY = Me.Top
    End Sub

    Private Sub Festival_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Enter, MyBase.Activated
        ' Points the shared player search at this window and tells it the caller is a festival.
        ' This runs on both Enter and Activated.
        JoueurRecherche.Fst = Me
        JoueurRecherche.ObjAppel = ManifestationsTypesEnum.Festival
    End Sub
    Private Sub Festival_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' The keys come from PapiClass.ShortCuts, so they are user-configurable. Cases are checked
        ' in order, and the first matching shortcut wins.
        Select Case e.KeyCode
            Case PapiClass.ShortCuts(ShortsCutsEnum.ChercherJoueur).KeyCode
                ' The whole text is selected so that typing replaces the previous search.
                PointeurNom.Select(0, PointeurNom.Text.Length)
                PointeurNom.Focus()
            Case PapiClass.ShortCuts(ShortsCutsEnum.CreerJoueur).KeyCode
                ' Ref 0 opens the player sheet for a new player.
                Me.JoueurModifierFiche(0)
        End Select
    End Sub

    Private Sub ResizeForm(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Changing Width or Height inside Resize raises Resize again. The clamp makes the second
        ' pass change nothing. Layout errors are swallowed, so resizing never shows a message.
        Try
            Me.Width = Math.Max(Me.Width, ZFormFestival.MIN_WIDTH)
            Me.Height = Math.Max(Me.Height, ZFormFestival.MIN_HEIGHT)

            ' Everything below is derived from the form size. At a width of 800, the tournament
            ' Nom column is (800-264)/2 = 268 and Path is 251. The player Nom column is 135, and
            ' Prenom is 94.5, which CInt rounds to even, giving 94.
            Me.ZoneJoueurs.Height = Me.Height - 156
            Me.ZoneJoueurs.Width = Me.Width - 20
            Me.ZoneTournois.Width = Me.Width - 160

            Me.GridTrn.SetColWidth("Nom", CInt((Me.Width - 264) / 2))
            Me.GridTrn.SetColWidth("Path", CInt((Me.Width - 298) / 2))
            Me.GridJr.SetColWidth("Nom", CInt((Me.Width - 340) / 4))
            Me.GridJr.SetColWidth("Prenom", CInt((Me.Width - 422) / 4))
            Me.GridJr.SetColWidth("Commentaire", CInt((Me.Width - 546) / 2))

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Initialiser_Data()
        ' Tournaments are loaded and bound to ComboTournoi before the players. RowJoueur_GetData
        ' looks tournaments up by Id, and the combo shows their abbreviations.
        Me.FestivalPapi.LoadTournois()
        Me.ComboTournoi.DataSource = Me.FestivalPapi.Tournois
        Me.FestivalPapi.LoadJoueurs()

        Me.GridJoueur_GetData()
        Me.GridTournoi_GetData()

        ' The status bar is refreshed last, from the freshly loaded lists.
        Me.InitialiserBarrEtat()
    End Sub
    Public Sub InitialiserBarrEtat()
        ' Statistics are recalculated before being read, so that MoyenneElo matches the current
        ' player list. Every action that changes players calls this method afterwards.
        Me.FestivalPapi.CalculerStatistiques()
        Me.PanelTypeFestival.Text = Me.FestivalPapi.FestivalType.ToString & " - " & Me.FestivalPapi.Nom.ToString
        Me.PanelNbrJoueurs.Text = Me.FestivalPapi.Joueurs.Count.ToString & " joueurs"
        Me.PanelMoyenneElo.Text = "Moyenne Elo : " & Me.FestivalPapi.MoyenneElo.ToString
    End Sub
    Private Sub TournoiPapi_ProgressEvent(ByVal pourcent As Integer) Handles FestivalPapi.ProgressEvent
        ' Stores the percentage. Drawing it is left to BarrEtat_DrawItem.
        Me.PanelProgress.MinWidth = pourcent
    End Sub

#End Region

    'Grille des joueurs
    Private Sub InitialiserGridJr()
        ' Column order fixes the cell indexes used by RowJoueur_GetData, from 0 for Ref to 12 for
        ' Commentaire. Adding or moving a column must be mirrored there. FieldName is what
        ' Jr_LeaveEdit passes to UpdateField. The grey background marks the editable columns;
        ' read-only ones keep the default colour.
        GridJr.InitializeModify()
        GridJr.AddXColumn("Ref", "Ref", 28, False, GetType(Integer))
        GridJr.Columns("Ref").ReadOnly = True
        GridJr.AddXColumn("TournoiRef", "Attribué", 70, False, GetType(Integer))
        GridJr.Columns("TournoiRef").HorizontalAlignment = CType(0, Xceed.Grid.HorizontalAlignment)
        GridJr.Columns("TournoiRef").ReadOnly = False
        ' The cell holds a tournament Id, and the shared combo shows its abbreviation.
        GridJr.Columns("TournoiRef").CellEditor = ComboTournoi
        GridJr.Columns("TournoiRef").CellViewer = ComboTournoi
        GridJr.Columns("TournoiRef").BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
        GridJr.AddXColumn("TournoiDemande", "Demandé", 70, False, GetType(Integer))
        GridJr.Columns("TournoiDemande").HorizontalAlignment = CType(0, Xceed.Grid.HorizontalAlignment)
        GridJr.Columns("TournoiDemande").ReadOnly = False
        GridJr.Columns("TournoiDemande").CellEditor = ComboTournoi
        GridJr.Columns("TournoiDemande").CellViewer = ComboTournoi
        GridJr.Columns("TournoiDemande").BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
        GridJr.AddXColumn("Nom", "Nom", 90, False, GetType(String))
        GridJr.Columns("Nom").ReadOnly = True
        GridJr.Columns("Nom").Trimming = System.Drawing.StringTrimming.Character
        GridJr.AddXColumn("Prenom", "Prénom", 70, False, GetType(String))
        GridJr.Columns("Prenom").ReadOnly = True
        GridJr.Columns("Prenom").Trimming = System.Drawing.StringTrimming.Character
        GridJr.AddXColumn("Elo", "Elo", 32, False, GetType(Integer))
        GridJr.Columns("Elo").ReadOnly = True
        ' The Pays cell gets no value. RowJoueur_GetData shows the federation as a background
        ' image instead.
        GridJr.AddXColumn("Federation", "Pays", 34, True, GetType(String))
        GridJr.Columns("Federation").ReadOnly = True
        GridJr.AddXColumn("NeLe", "Né le", 56, False, GetType(DateTime))
        GridJr.Columns("NeLe").ReadOnly = True
        GridJr.Columns("NeLe").HorizontalAlignment = CType(1, Xceed.Grid.HorizontalAlignment)
        GridJr.Columns("NeLe").FormatSpecifier = "dd/MM/yy"
        GridJr.AddXColumn("Cat", "Cat", 38, False, GetType(String))
        GridJr.Columns("Cat").HorizontalAlignment = CType(1, Xceed.Grid.HorizontalAlignment)
        GridJr.Columns("Cat").ReadOnly = True
        GridJr.AddXColumn("Pointe", "Ok", 24, False, GetType(Boolean))
        GridJr.Columns("Pointe").BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
        GridJr.AddXColumn("InscriptionDu", "Du", 36, False, GetType(Integer))
        GridJr.Columns("InscriptionDu").BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
        GridJr.AddXColumn("InscriptionRegle", "Payé", 36, False, GetType(Integer))
        GridJr.Columns("InscriptionRegle").BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
        GridJr.AddXColumn("Commentaire", "Commentaire", 80, False, GetType(String))
        GridJr.Columns("Commentaire").BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
        GridJr.Columns("Commentaire").Trimming = System.Drawing.StringTrimming.Character
        ' AllowDrop lets players copied from another window be dropped here; GridJr_DragEnter
        ' decides which drops to accept.
        GridJr.AllowDrop = True
        GridJr.ContextMenu = MenuCtxJoueur
        ' Handlers are attached to the row template, so every row added later by DataRows.AddNew
        ' carries them. The loop only covers the columns that already exist, so it must stay after
        ' the last AddXColumn.
        For idx As Integer = 0 To GridJr.DataRowTemplate.Cells.Count - 1
            AddHandler GridJr.DataRowTemplate.Cells(idx).DoubleClick, AddressOf Jr_DoubleClick
            AddHandler GridJr.DataRowTemplate.Cells(idx).LeavingEdit, AddressOf Jr_LeaveEdit
        Next
    End Sub
    Private Sub InitialiseComboTournoi()
        Try
            ' DropDownList rules out free text, so an edit can only pick a loaded tournament, or
            ' none after Delete.
            ComboTournoi.DropDownStyle = ComboBoxStyle.DropDownList
            ComboTournoi.DisplayStyle = CType(1, Xceed.Grid.Editors.DisplayStyle)
            ComboTournoi.DisplayMember = "Abreviation"
            ' Id is the stored value and Abreviation the shown text, matching the Id values that
            ' RowJoueur_GetData writes.
            ComboTournoi.ValueMember = "Id"
            AddHandler ComboTournoi.KeyDown, AddressOf ComboTournoi_KeyDown
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Public Sub GridJoueur_GetData()
        ' Filtre is shared by the whole JoueurPapiClass type, so every window sets it from its own
        ' combo just before filtering.
        NORLAREL.Papi.JoueurPapiClass.Filtre = CType(ComboFiltre.SelectedValue, NORLAREL.Papi.FiltresEnum)
        Dim xRow As Xceed.Grid.DataRow
        Try
            ' A full rebuild: all rows are cleared and re-added. EndInit sits in Finally so the
            ' grid leaves init mode even if a row fails.
            GridJr.BeginInit()
            GridJr.DataRows.Clear()
            For Each Jr As NORLAREL.Papi.JoueurPapiClass In Me.FestivalPapi.Joueurs
                If Jr.IsFiltre(0) Then
                    xRow = GridJr.DataRows.AddNew()
                    Me.RowJoueur_GetData(xRow, Jr)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            GridJr.EndInit()
        End Try
    End Sub
    Private Sub RowJoueur_GetData(ByVal xRow As Xceed.Grid.DataRow, ByVal Jr As NORLAREL.Papi.JoueurPapiClass)
        ' Cell indexes follow the column order set in InitialiserGridJr.
        If xRow Is Nothing Then Exit Sub
        xRow.Cells(0).Value = Jr.Id
        ' A tournament reference of 0 or less, or an empty tournament list, leaves the cell empty.
        If Me.FestivalPapi.Tournois.Count > 0 Then
            If Jr.TournoiAttribue > 0 Then xRow.Cells(1).Value = Me.FestivalPapi.Tournois.GetById(Jr.TournoiAttribue).Id
            If Jr.TournoiDemande > 0 Then xRow.Cells(2).Value = Me.FestivalPapi.Tournois.GetById(Jr.TournoiDemande).Id
        End If
        xRow.Cells(3).Value = Jr.Nom
        xRow.Cells(4).Value = Jr.Prenom
        xRow.Cells(5).Value = Jr.GetRating.EloValeur
        xRow.Cells(6).BackgroundImageStyle = CType(0, Xceed.Grid.ImageStyle)
        ' The flag image is looked up by the federation's text as the image-list key.
        xRow.Cells(6).BackgroundImage = ZFormPapi.ListFederation.Images(Jr.Federation.ToString)
        ' Dates and amounts are written only when they hold a valid value. Otherwise the cell
        ' stays empty.
        If Jr.NeLe.IsDate Then xRow.Cells(7).Value = Jr.NeLe.Value
        xRow.Cells(8).Value = Jr.GetoCat.Key
        xRow.Cells(9).Value = Jr.Pointe
        If Jr.InscriptionDu.IsNumeric Then xRow.Cells(10).Value = Jr.InscriptionDu.Value
        If Jr.InscriptionRegle.IsNumeric Then xRow.Cells(11).Value = Jr.InscriptionRegle.Value
        xRow.Cells(12).Value = Jr.Commentaire.ToString
    End Sub
    Private Sub GridJr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridJr.KeyDown
        Dim Jrs() As Integer
        Dim RefJr As Integer
        Try
            ' Starts with one slot; ReadSelectedRefs fills it with the selected Refs.
            Jrs = New Integer(0) {}
            RefJr = CType(sender, XGrid).ReadSelectedRef()
            ' Shortcuts act only in read-only columns. In editable columns the same keys go to
            ' cell editing.
            If Not GridJr.CurrentColumn.ReadOnly Then Exit Sub
            Select Case e.KeyCode
                Case PapiClass.ShortCuts(ShortsCutsEnum.Copier).KeyCode
                    Me.JoueurCopier()
                Case PapiClass.ShortCuts(ShortsCutsEnum.Coller).KeyCode
                    Me.JoueurColler()
                Case PapiClass.ShortCuts(ShortsCutsEnum.Modifier).KeyCode
                    Me.JoueurModifierFiche(RefJr)
                Case PapiClass.ShortCuts(ShortsCutsEnum.Supprimer).KeyCode
                    If Not GridJr.ReadSelectedRefs(Jrs) Then Exit Sub
                    Me.JoueurSupprimer(Jrs)
            End Select
        Catch ex As Exception
            ' On any error the copy indicator on the main window is cleared as well.
            ZFormPapi.PanelJoueurCopie.Icon = Nothing
            ZFormPapi.PanelJoueurCopie.Text = String.Empty
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub ComboTournoi_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Delete clears the selected tournament, and Jr_LeaveEdit then writes Nothing to that
        ' field. No index is set rather than no item: under Mono a bound combo given no item
        ' takes its first one.
        If e.KeyCode <> Keys.Delete Then Exit Sub
        CType(sender, Xceed.Grid.Editors.GridComboBox).SelectedIndex = -1
    End Sub
    Private Sub GridJr_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridJr.MouseMove
        Try
            ' A drag starts only while the left button is held and the pointer has left the grid's
            ' bounds. Moving inside the grid keeps ordinary row selection.
            If e.Button <> MouseButtons.Left Then Exit Sub
            If e.X >= 0 And e.X < GridJr.Width And e.Y >= 0 And e.Y < GridJr.Height Then Exit Sub
            ' The selection is copied to the shared JoueursCopie first. The drag carries only the
            ' marker text "JoueurClass", and receivers read the players from JoueursCopie.
            Me.JoueurCopier()
            Dim Effet As DragDropEffects = DragDropEffects.Copy
            Effet = GridJr.DoDragDrop("JoueurClass", Effet)
        Catch ex As Exception
            ZFormPapi.PanelJoueurCopie.Icon = Nothing
            ZFormPapi.PanelJoueurCopie.Text = String.Empty
        End Try
    End Sub
    Private Sub GridJr_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GridJr.DragEnter
        Dim Donnee As String
        Try
            ' Only the "JoueurClass" marker is accepted. Each refusal is a thrown exception that
            ' the Catch turns into DragDropEffects.None.
            If Not e.Data.GetDataPresent("System.String") Then Exit Sub
            Donnee = e.Data.GetData("System.String").ToString
            Select Case Donnee
                Case "JoueurClass"
                    ' `Is` compares object identity. A copy made from this window's own database
                    ' object is refused, so players cannot be dropped back onto the grid they came
                    ' from. Copies from tournaments or other festivals are accepted.
                    If PapiClass.JoueursCopie.Proprietaire = ManifestationsTypesEnum.Festival AndAlso PapiClass.JoueursCopie.Db Is Me.FestivalPapi.GetDb Then Throw New Exception()
                    e.Effect = DragDropEffects.Copy
                Case Else
                    Throw New Exception()
            End Select
        Catch ex As Exception
            e.Effect = DragDropEffects.None
        End Try
    End Sub
    ''' <summary>
    ''' Pasting reads from JoueursCopie rather than from the dragged data. Any error is silently
    ''' ignored.
    ''' </summary>
    Private Sub GridJr_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GridJr.DragDrop
        Try
            If Not e.Data.GetDataPresent("System.String") Then Exit Sub
            Select Case e.Data.GetData("System.String").ToString
                Case "JoueurClass"
                    Me.JoueurColler()
                Case Else
                    Throw New Exception()
            End Select
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Jr_LeaveEdit(ByVal sender As Object, ByVal e As Xceed.Grid.LeavingEditEventArgs)
        ' Unchanged values are not written. Under Option Compare Text, text that differs only in
        ' letter case counts as unchanged.
        If CStr(e.NewValue) = CStr(GridJr.CurrentCell.Value) Then Exit Sub
        Dim FieldName, FieldType As String
        Dim RefJr As Integer = GridJr.ReadSelectedRef()
        FieldName = GridJr.CurrentColumn.FieldName
        FieldType = GridJr.CurrentColumn.DataType.FullName
        Dim Valeur As String = String.Empty
        Dim Trn As NORLAREL.Papi.InfoTournoiClass
        ' For the tournament combo, the value is the chosen tournament's Id, or Nothing after
        ' Delete. The type is forced to Int32 whatever the column declares.
        If e.CellEditor.Control.GetType().Name = "GridComboBox" Then
            Trn = CType(CType(e.CellEditor, Xceed.Grid.Editors.GridComboBox).SelectedItem, NORLAREL.Papi.InfoTournoiClass)
            If Trn Is Nothing Then
                Valeur = Nothing
            Else
                Valeur = Trn.Id.ToString
            End If
            FieldType = "System.Int32"
        ElseIf Not e.NewValue Is Nothing Then
            Valeur = e.NewValue.ToString
        End If
        Dim Jr As NORLAREL.Papi.JoueurPapiClass
        Try
            ' The player is read again by Ref from this festival's database and only the edited
            ' field is updated. FestivalPapi.Joueurs keeps the old value until the next
            ' LoadJoueurs.
            Jr = New NORLAREL.Papi.JoueurPapiClass(Me.FestivalPapi.GetDb, RefJr, ManifestationsTypesEnum.Festival)
            Jr.UpdateField(FieldName, FieldType, Valeur)
            e.Cancel = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Cancelling the leave keeps the edit from being completed, so the cell does not move
            ' on as if the value had been saved.
            e.Cancel = True
        End Try
    End Sub

    'Grille des tournois
    Private Sub InitialiserGridTrn()
        ' Cell order 0 to 3 (Ref, Abreviation, Nom, Path) is what RowTournoi_GetData relies on.
        ' Only Ref is read-only.
        GridTrn.InitializeModify()
        GridTrn.AllowCellNavigation = True
        GridTrn.AddXColumn("Ref", "Nr", 30, False, GetType(Integer))
        GridTrn.Columns("Ref").ReadOnly = True
        GridTrn.AddXColumn("Abreviation", "Abr", 70, False, GetType(String))
        GridTrn.Columns("Abreviation").BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
        GridTrn.AddXColumn("Nom", "Nom", 220, False, GetType(String))
        GridTrn.Columns("Nom").Trimming = System.Drawing.StringTrimming.Character
        GridTrn.Columns("Nom").BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
        GridTrn.AddXColumn("Path", "Fichier", 202, False, GetType(String))
        GridTrn.Columns("Path").Trimming = System.Drawing.StringTrimming.EllipsisPath
        GridTrn.Columns("Path").BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
        GridTrn.ContextMenu = MenuCtxTournoi
        GridTrn.AllowDrop = True
        ' The same template wiring as GridJr: double click opens the tournament, and leaving a
        ' cell saves it.
        For idx As Integer = 0 To GridTrn.DataRowTemplate.Cells.Count - 1
            AddHandler GridTrn.DataRowTemplate.Cells(idx).DoubleClick, AddressOf Trn_DoubleClick
            AddHandler GridTrn.DataRowTemplate.Cells(idx).LeavingEdit, AddressOf Trn_LeaveEdit
        Next
    End Sub
    Private Sub GridTournoi_GetData()
        Dim xRow As Xceed.Grid.DataRow
        Try
            GridTrn.BeginInit()
            ' Lists every tournament of the festival, with no filter.
            GridTrn.DataRows.Clear()
            For Each Tournoi As NORLAREL.Papi.InfoTournoiClass In Me.FestivalPapi.Tournois
                xRow = GridTrn.DataRows.AddNew()
                Me.RowTournoi_GetData(xRow, Tournoi)
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            GridTrn.EndInit()
        End Try
    End Sub
    Private Sub RowTournoi_GetData(ByVal xRow As Xceed.Grid.DataRow, ByVal Tournoi As NORLAREL.Papi.InfoTournoiClass)
        If xRow Is Nothing Then Exit Sub
        xRow.Cells(0).Value = Tournoi.Id
        xRow.Cells(1).Value = Tournoi.Abreviation
        xRow.Cells(2).Value = Tournoi.Nom
        xRow.Cells(3).Value = Tournoi.Path
    End Sub
    Private Sub Trn_LeaveEdit(ByVal sender As Object, ByVal e As Xceed.Grid.LeavingEditEventArgs)
        ' Skips values that are unchanged when compared as text, ignoring case.
        If CStr(e.NewValue) = CStr(GridTrn.CurrentCell.Value) Then Exit Sub
        ' Valeur is captured before the conversion on the next line. The database receives the
        ' text, while an emptied cell becomes Nothing in the grid.
        Dim Valeur As String = e.NewValue.ToString
        Try
            If e.NewValue.GetType().FullName = "System.String" AndAlso CStr(e.NewValue) = String.Empty Then e.NewValue = Nothing
            Dim FieldName As String
            Dim Trn As NORLAREL.Papi.InfoTournoiClass
            Dim RefTrn As Integer = GridTrn.ReadSelectedRef()
            FieldName = GridTrn.CurrentColumn.FieldName
            ' Only the database and Id are set on this tournament object, which is all UpdateField
            ' gets besides the field name, type and value.
            Trn = New NORLAREL.Papi.InfoTournoiClass(Me.FestivalPapi.GetDb)
            Trn.Id = RefTrn
            Trn.UpdateField(FieldName, GridTrn.CurrentColumn.DataType.FullName, Valeur)
            e.Cancel = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
            e.Cancel = True
        End Try
    End Sub
    Private Sub GridTrn_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GridTrn.DragEnter
        Dim Donnees As IDataObject = e.Data
        e.Effect = DragDropEffects.None
        ' Copy is allowed if any dropped file name ends with "papi" in any case, for example
        ' "D:\T\open.papi". A drop with no such file stays None.
        If Donnees.GetDataPresent(DataFormats.FileDrop) Then
            Dim Fichiers() As String = CType(Donnees.GetData(DataFormats.FileDrop), String())
            For idx As Integer = 0 To Fichiers.GetUpperBound(0)
                If Fichiers(idx).Substring(Fichiers(idx).Length - 4, 4).ToUpper = "PAPI" Then e.Effect = DragDropEffects.Copy
            Next
        End If
    End Sub
    Private Sub GridTrn_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GridTrn.DragDrop
        Dim Donnees As IDataObject = e.Data
        If Not Donnees.GetDataPresent(DataFormats.FileDrop) Then Exit Sub
        Dim Fichiers() As String = CType(Donnees.GetData(DataFormats.FileDrop), String())
        ' Every dropped path is passed on, not only the .papi ones.
        Me.TournoisAjouter(Fichiers)
    End Sub

    Private Sub ComboFiltre_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboFiltre.SelectedIndexChanged
        ' Changing the filter rebuilds the player grid. During initialisation FestivalPapi is
        ' still Nothing, and the rebuild is skipped.
        If Not Me.FestivalPapi Is Nothing Then Me.GridJoueur_GetData()
    End Sub
    Private Sub PointeurNom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PointeurNom.KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub

        Dim FieldNumeric As String = "Nom"
        ' Numeric text such as "12" is looked up in the Ref column. Anything else is looked up by
        ' Nom.
        If IsNumeric(PointeurNom.Text) Then FieldNumeric = "Ref"
        If Me.GridJr.SelectValue(PointeurNom.Text, FieldNumeric, "Nom") Then Exit Sub
    End Sub

    'evenements DragNdrop 
    Private Sub GraficZone_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim z As System.Windows.Forms.Label
        Try
            ' Unlike GridJr_DragEnter, the trash accepts only players copied from this same
            ' festival window's database object. It therefore never deletes players of another
            ' file. A missing marker leaves the effect at its default.
            If Not e.Data.GetDataPresent("System.String") Then Exit Sub
            If Not String.Equals(e.Data.GetData("System.String").ToString, "JoueurClass") Then Exit Sub
            If PapiClass.JoueursCopie.Proprietaire <> ManifestationsTypesEnum.Festival Then Throw New Exception()
            If PapiClass.JoueursCopie.Db Is Me.FestivalPapi.GetDb = False Then Throw New Exception()
            e.Effect = DragDropEffects.Copy
            z = CType(sender, System.Windows.Forms.Label)
            z.Image = ZFormPapi.ListIcones.Images(CInt(z.Tag) * 2 + 1)
        Catch EX As Exception
            e.Effect = DragDropEffects.None
        End Try
    End Sub
    Private Sub GraficZone_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim z As System.Windows.Forms.Label
        Try
            z = CType(sender, System.Windows.Forms.Label)
            ' Restores the idle image Tag*2 when the drag leaves the label.
            z.Image = ZFormPapi.ListIcones.Images(CInt(z.Tag) * 2)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub GrafikZone_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim z As System.Windows.Forms.Label
        Dim RefJrs() As Integer
        Dim idx As Integer
        Try
            ' WinForms raises DragDrop only after DragEnter has set an effect. Because of that,
            ' the copied Ids belong to this window's database.
            If Not e.Data.GetDataPresent("System.String") Then Exit Sub
            If Not String.Equals(e.Data.GetData("System.String").ToString, "JoueurClass") Then Throw New Exception()
            ReDim RefJrs(PapiClass.JoueursCopie.Count - 1)
            For idx = 0 To PapiClass.JoueursCopie.Count - 1
                RefJrs(idx) = PapiClass.JoueursCopie(idx).Id
            Next
            z = CType(sender, System.Windows.Forms.Label)
            z.Image = ZFormPapi.ListIcones.Images(CInt(z.Tag) * 2)

            ' Only the label named "Poubelle" deletes; any other label just has its image
            ' restored.
            If String.Equals(CType(sender, System.Windows.Forms.Label).Name, "Poubelle") Then
                Me.JoueurSupprimer(RefJrs)
            End If
        Catch ex As Exception
        End Try
    End Sub


    'evenements DrawItem 
    Private Sub BarrEtat_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles BarrEtat.DrawItem
        ' Fills the panel minus a 2-pixel margin, in proportion to MinWidth out of 100. For a
        ' 204-pixel panel at 50, the bar is (204-4) × 0.5 = 100 pixels wide.
        sbdevent.Graphics.FillRectangle(System.Drawing.Brushes.DarkBlue, _
            sbdevent.Bounds.Left + 2, sbdevent.Bounds.Top + 2, CInt((sbdevent.Bounds.Width - 4) * (sbdevent.Panel.MinWidth / 100)), sbdevent.Bounds.Height - 4)
    End Sub

    'evenements nationaux
    Friend Sub ShowProgress()
        ' A purely visual sweep over 0, 5, … 100, which is 21 repaints, each followed by a 1 ms
        ' pause. Refresh paints synchronously because the message loop does not run meanwhile. It
        ' is not linked to any real work.
        Dim ProgressPos As Integer = 0
        Do
            Me.PanelProgress.MinWidth = ProgressPos
            Me.BarrEtat.Refresh()
            System.Threading.Thread.Sleep(1)
            ProgressPos += 5
        Loop Until ProgressPos > 100
        ' Resets the bar to empty once the sweep ends.
        Me.PanelProgress.MinWidth = 0
        Me.BarrEtat.Refresh()
    End Sub
    Private Sub AnimerGif(ByVal sender As Object)
        Dim z As System.Windows.Forms.Label = CType(sender, System.Windows.Forms.Label)
        ' Shows the highlighted image for 300 ms on the UI thread, then restores the idle one.
        ' Deleting n items therefore blocks the window for at least n × 300 ms.
        z.Image = ZFormPapi.ListIcones.Images(CInt(z.Tag) * 2 + 1)
        CType(sender, System.Windows.Forms.Label).Refresh()
        System.Threading.Thread.Sleep(300)
        z.Image = ZFormPapi.ListIcones.Images(CInt(z.Tag) * 2)
        z.Refresh()
    End Sub

    Private Sub Jr_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Opens the sheet of the player whose row was double-clicked.
        Me.JoueurModifierFiche(Me.GridJr.ReadSelectedRef())
    End Sub
    Private Sub Trn_DoubleClick(ByVal Sender As Object, ByVal e As System.EventArgs)
        Me.TournoiOuvrir()
    End Sub

    'evenements Menu Ouvrir/Sauver
    Friend Sub JoueurModifierFiche(ByVal RefJr As Integer)
        ' The sheet uses the form's default instance. It is closed first so that the next access
        ' opens it fresh for this player; Ref 0 means a new player.
        ZFormJoueurModifier.Close()
        ZFormJoueurModifier.MdiParent = ZFormPapi
        ZFormJoueurModifier.Joueur = New NORLAREL.Papi.JoueurPapiClass(Me.FestivalPapi.GetDb, RefJr, ManifestationsTypesEnum.Festival)
        ' Parent links the player to this festival's list, and Fst lets the sheet reach this
        ' window.
        ZFormJoueurModifier.Joueur.Parent = Me.FestivalPapi.Joueurs
        ZFormJoueurModifier.Fst = Me
        ZFormJoueurModifier.Show()
    End Sub

    Public Sub JoueurCopier()
        ' ReadSelectedRefs returns False when nothing is selected. In that case the previous copy
        ' in JoueursCopie is kept.
        Dim Jrs(0) As Integer
        If Not Me.GridJr.ReadSelectedRefs(Jrs) Then Exit Sub
        PapiClass.JoueursCopie.Clear()
        ' Db and Proprietaire tag the copy. The drag handlers of every window read these tags to
        ' accept or refuse a drop.
        PapiClass.JoueursCopie.Db = Me.FestivalPapi.GetDb
        PapiClass.JoueursCopie.Proprietaire = ManifestationsTypesEnum.Festival
        For idx As Integer = 0 To Jrs.GetUpperBound(0)
            PapiClass.JoueursCopie.CreateChildById(Jrs(idx))
        Next
        ZFormPapi.PanelJoueurCopie.Icon = ZFormPapi.PanelJrCopieIcon.Icon
        ' The main window shows the first copied player's full name as the current copy.
        ZFormPapi.PanelJoueurCopie.Text = PapiClass.JoueursCopie(0).NomComplet
    End Sub
    Friend Sub JoueurColler()
        For Each Jr As NORLAREL.Papi.JoueurPapiClass In PapiClass.JoueursCopie
            ' Each copied player gets this festival's default fee. It is then reassigned to this
            ' festival and inserted. The new Id is stored back so the selection below can find the
            ' first pasted player by Ref.
            Me.CalculerDroitsDefaut(Jr)
            Jr.ChangerProprietaire(Me.FestivalPapi)
            Jr.Id = Jr.DbInsert(False)
        Next
        ' The grid is rebuilt only after all inserts, so the list is reloaded once.
        Me.ShowProgress()
        Me.FestivalPapi.LoadJoueurs()
        Me.GridJoueur_GetData()
        Me.GridJr.SelectValue(PapiClass.JoueursCopie(0).Id.ToString, "Ref", "Pointe")
        Me.InitialiserBarrEtat()
    End Sub
    Public Sub JoueurSupprimer(ByVal Jrs() As Integer)
        ' The player sheet is closed first, so it cannot keep showing a player deleted below.
        If Not ZFormJoueurModifier Is Nothing Then ZFormJoueurModifier.Close()
        For idx As Integer = 0 To Jrs.GetUpperBound(0)
            ' Each player is deleted through a fresh object read from this festival's database.
            ' The trash flashes once per player.
            Dim AuxJoueur As New NORLAREL.Papi.JoueurPapiClass(Me.FestivalPapi.GetDb, Jrs(idx), ManifestationsTypesEnum.Festival)
            AuxJoueur.Supprimer()
            Me.AnimerGif(Me.Poubelle)
        Next
        ' Reloads once after all deletions and refreshes the grid and the status bar.
        Me.FestivalPapi.LoadJoueurs()
        Me.GridJoueur_GetData()
        Me.InitialiserBarrEtat()
    End Sub
    Private Sub TournoiAjouter()
        Try
            Me.FileOpen.FileName = String.Empty
            Me.FileOpen.Title = "Ajouter un Tournoi"
            ' Several files can be picked at once. Cancelling the dialog adds nothing, and errors
            ' here are silently ignored.
            Me.FileOpen.Multiselect = True
            Me.FileOpen.ReadOnlyChecked = False
            Me.FileOpen.Filter = "Base de Tournoi (*.papi)|*.papi"
            If Me.FileOpen.ShowDialog <> DialogResult.OK Then Exit Sub
            Me.TournoisAjouter(Me.FileOpen.FileNames)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub TournoisAjouter(ByVal tournoisPaths() As String)
        Dim InfoTrn As NORLAREL.Papi.InfoTournoiClass
        Try
            For idx As Integer = 0 To tournoisPaths.GetUpperBound(0)
                ' Paths are trimmed and stripped of double quotes in place in the caller's array.
                ' A failure stops the loop before the grids are refreshed, so tournaments already
                ' added show up only at the next refresh.
                tournoisPaths(idx) = tournoisPaths(idx).Trim().Replace("""", "")
                InfoTrn = New NORLAREL.Papi.InfoTournoiClass(Me.FestivalPapi.GetDb, tournoisPaths(idx))
                Me.FestivalPapi.Ajouter(InfoTrn)
            Next
            Me.Initialiser_Data()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Public Sub TournoiOuvrir()
        Dim TrnPath As String
        ' A path whose second character is not ":" and which is not rooted is taken as relative to
        ' the festival file. With DbPath "D:\Fest\f.fapi" and "Open\A.papi", the result is
        ' "D:\Fest\Open\A.papi".
        TrnPath = Me.GridTrn.ReadSelectedField("Path")
        'si c'est un path relatif
        If Not TrnPath.Substring(1, 1).Equals(":") And Not IO.Path.IsPathRooted(TrnPath) Then TrnPath = IO.Path.GetDirectoryName(Me.DbPath) & "\" & TrnPath
        ZFormPapi.OuvrirManifestation(TrnPath)
    End Sub
    Public Sub TournoiExporter()
        Dim TrnInfo As NORLAREL.Papi.InfoTournoiClass
        Dim TrnRefs(0) As Integer
        ' Players are loaded once for all the selected tournaments. Each tournament file is then
        ' opened from its full path, and the festival players are exported to it together with
        ' that tournament's Id.
        Me.GridTrn.ReadSelectedRefs(TrnRefs)
        Me.FestivalPapi.LoadJoueurs()
        For idx As Integer = 0 To TrnRefs.GetUpperBound(0)
            TrnInfo = Me.FestivalPapi.Tournois.GetById(TrnRefs(idx))

            Dim Trn As New NORLAREL.Papi.TournoiPapiClass(TrnInfo.GetFullPath(Me.FestivalPapi.GetDirectory))
            Trn.LoadInfos()
            Trn.LoadJoueurs()
            Me.FestivalPapi.Joueurs.ExportTo(Trn.Joueurs, TrnInfo.Id)
        Next
    End Sub
    Public Sub TournoiImporter()
        Dim TrnInfo As NORLAREL.Papi.InfoTournoiClass
        Dim TrnRefs(0) As Integer
        Me.GridTrn.ReadSelectedRefs(TrnRefs)
        For idx As Integer = 0 To TrnRefs.GetUpperBound(0)
            ' Reloaded for each tournament, so that a player inserted by the one before is found
            Me.FestivalPapi.LoadJoueurs()
            TrnInfo = Me.FestivalPapi.Tournois.GetById(TrnRefs(idx))
            ' Rupture is shared by all players, so the value left behind by a list menu is reset
            ' before the calculation.
            NORLAREL.Papi.JoueurPapiClass.Rupture = RupturesEnum.None

            Dim Trn As New NORLAREL.Papi.TournoiPapiClass(TrnInfo.GetFullPath(Me.FestivalPapi.GetDirectory))
            Trn.LoadInfos()
            ' Setting the active round to the last round before loading makes the import cover the
            ' whole tournament.
            Trn.RondeActive = Trn.NbrRondes
            Trn.LoadJoueurs()

            ' Loading counts the rounds before the active one; the last round counts too.
            Trn.Joueurs.CalculerPoints(Trn.RondeActive)
            Trn.CalculerClassement(Trn.RondeActive)
            Me.FestivalPapi.Joueurs.ImportFrom(Trn.Joueurs, TrnInfo.Id)
        Next
        Me.Initialiser_Data()
    End Sub
    Public Sub TournoiSupprimer()
        Try
            ' The players are loaded with LoadAll before any tournament is removed.
            Me.FestivalPapi.Joueurs.LoadAll()
            Dim Trns(0) As Integer
            ' With no selection an empty exception is thrown, and the Catch shows its default
            ' message.
            If Not Me.GridTrn.ReadSelectedRefs(Trns) Then Throw New Exception()
            For idx As Integer = 0 To Trns.GetUpperBound(0)
                ' Confirmation is asked once per tournament. Cancel returns at once, without the
                ' refresh, so tournaments removed earlier in the loop stay in the grid until the
                ' next reload.
                If MessageBox.Show("Confirmez-vous la suppression ?", "", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then Exit Sub
                Me.FestivalPapi.SupprimerTournoi(Trns(idx))
                Me.AnimerGif(Me.Poubelle)
            Next
            Me.Initialiser_Data()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Public Sub CheckVersion()
        ' The version is compared part by part with 3.0, and a file with none is converted too. So
        ' "2.5" triggers the conversion, while "3.0", "3.1" and "10.0" do not.
        If Me.FestivalPapi.VersionAnterieure(3, 0) Then
            MessageBox.Show("Ce Festival va être converti à la version " & PapiClass.PapiVersion)
            Me.FestivalPapi.UpdateTbJoueur(PapiClass.PapiVersion)
            Me.FestivalPapi.UpdateTbTournoi()
        End If
    End Sub
    Private Sub CalculerDroitsDefaut(ByRef Jr As NORLAREL.Papi.JoueurPapiClass)
        ' Later rules override earlier ones: the default fee, then the youth fee, then the
        ' titled-player fee. A titled young player therefore pays the title rate.
        Jr.InscriptionDu.GetFromString(Me.FestivalPapi.Inscription.ActuelDefaut.ToString)
        If Jr.GetoCat.IsJeune Then Jr.InscriptionDu.GetFromString(Me.FestivalPapi.Inscription.ActuelJeune.ToString)
        If Jr.GetoTitre.IsFort Then Jr.InscriptionDu.GetFromString(Me.FestivalPapi.Inscription.ActuelTitre.ToString)
    End Sub

    'Evènements menu Tournoi
    Private Sub MenuTournoi_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoi.Popup, MyBase.Activated
        ' Also runs on Activated, so the shortcut text, the recent files menu and the merged menu
        ' follow the active window.
        Me.MenuTournoiCreerJoueur.Text = "Créer un &Joueur " & PapiClass.ShortCuts(ShortsCutsEnum.CreerJoueur).Texte
        ZFormPapi.MenuTournoi_LastFiles()
        ZFormTournoi.RefaireMenuFusionne(Me)
    End Sub
    Private Sub MenuTournoiEditer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTournoiEditer.Click
        ' Opens the creation dialog in edit mode for this festival.
        ZFormFestivalCreer.Nouveau = False
        ZFormFestivalCreer.Fst = Me
        ZFormFestivalCreer.ShowDialog()
    End Sub
    Private Sub MenuTournoiFerme_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTournoiFermer.Click
        Me.Close()
    End Sub
    Private Sub MenuTournoiEnregistrerSous_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTournoiEnregistrerSous.Click
        Dim NewName As String
        Try
            Me.FileSave.FileName = IO.Path.GetFileName(Me.DbPath)
            Me.FileSave.InitialDirectory = IO.Path.GetDirectoryName(Me.DbPath)
            Me.FileSave.Title = "Enregistrer le Festival Sous"
            Me.FileSave.Filter = "Base de festival (*.fapi)|*.fapi"
            'cas ou l'utilisateur a annuler sa demande
            If Me.FileSave.ShowDialog() <> DialogResult.OK Then Exit Sub
            NewName = Me.FileSave.FileName
            'cas d'un path sur disquette
            If NewName.Substring(0, 1).ToUpper = "A" Or NewName.Substring(0, 1).ToUpper = "B" Then Throw New Exception("Impossible d'ouvrir un tournoi à partir d'une disquette...")
            ' File.Copy without overwrite fails when the target file already exists, and the Catch
            ' shows that error. The window closes before the copy is opened, so its Closed handler
            ' has already run.
            IO.File.Copy(Me.DbPath, NewName)
            Me.Close()
            'ouvrir le Tournoi choisis
            ZFormPapi.OuvrirManifestation(NewName)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub MenuTournoiCompacter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTournoiCompacter.Click
        Try
            ' CompactDatabase returns a text that is shown to the user as it stands.
            Dim res As String = Me.FestivalPapi.CompactDatabase()
            MessageBox.Show(res)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub MenuTournoiCreerJoueur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTournoiCreerJoueur.Click
        Me.JoueurModifierFiche(0)
    End Sub


    Private Sub MenuFestivalAjouter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFestivalAjouter.Click
        TournoiAjouter()
    End Sub
    Private Sub MenuFestivalSupprimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFestivalSupprimer.Click
        TournoiSupprimer()
    End Sub
    Private Sub MenuFestivalOuvrir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFestivalOuvrir.Click
        TournoiOuvrir()
    End Sub

    Private Sub MenuListesParticipants_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuListesParticipants.Click
        ' Each list reloads the players, then applies this window's grouping, filter and sort
        ' before printing. Rupture and Filtre are shared settings that later lists reuse.
        Me.FestivalPapi.LoadJoueurs()
        JoueurPapiClass.Rupture = ComboRupture.SelectedValue
        JoueurPapiClass.Filtre = ComboFiltre.SelectedValue
        TrierJoueurs()
        Me.FestivalPapi.ListeParticipants(False, True)
    End Sub
    Private Sub MenuListesPointage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuListesPointage.Click
        Me.FestivalPapi.LoadJoueurs()
        NORLAREL.Papi.JoueurPapiClass.Rupture = ComboRupture.SelectedValue
        JoueurPapiClass.Filtre = ComboFiltre.SelectedValue
        TrierJoueurs()
        Me.FestivalPapi.ListePointage()
    End Sub
    Private Sub MenuListesClassement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuListesClassement.Click
        Me.FestivalPapi.LoadJoueurs()
        NORLAREL.Papi.JoueurPapiClass.Rupture = ComboRupture.SelectedValue
        ' The ranking list uses the grouping but no filter. Places are written before printing.
        EcrirePlaces()
        Me.FestivalPapi.ListeClassement()
    End Sub
    Private Sub EcrirePlaces()
        ' The order matters: points first, then the tiebreak sort, then EcrirePlace, which numbers
        ' the players in that sorted order.
        Me.FestivalPapi.CalculerPoints()
        Me.FestivalPapi.Joueurs.SortByDepartages()
        Me.FestivalPapi.Joueurs.EcrirePlace()
    End Sub
    ' Sorting by Classement follows the festival's places, as Listes > Classement writes them.
    Private Sub TrierJoueurs()
        ' Places are recomputed only when the Classement sort is chosen; other sorts use the
        ' current fields.
        If ComboTri.SelectedValue = NORLAREL.Basic.Presentation.Tri.TrisEnum.Classement Then EcrirePlaces()
        Me.FestivalPapi.Joueurs.SortByTri(CType(ComboTri.SelectedValue, NORLAREL.Basic.Presentation.Tri.TrisEnum))
    End Sub
    Private Sub MenuListesClassementClubs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuListesClassementClubs.Click
        ' Individual places are written first, because the club teams are built from the ranked
        ' players. The grouping is cleared so that it does not split the teams.
        Me.FestivalPapi.Joueurs.LoadAll()
        NORLAREL.Papi.JoueurPapiClass.Rupture = RupturesEnum.None
        Me.FestivalPapi.CalculerPoints()
        Me.FestivalPapi.Joueurs.SortByDepartages()
        Me.FestivalPapi.Joueurs.EcrirePlace()
        Dim Equipes As New TeamsPapiCollection(Me.FestivalPapi.ClassementParClub)
        Equipes.GetFromJoueurs(Me.FestivalPapi.Joueurs)
        Equipes.CalculerClassement()
        Equipes.SortByPoints()
        Me.FestivalPapi.ListeClassementEquipe(Equipes)
    End Sub
    Private Sub MenuListesClassementLigues_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuListesClassementLigues.Click
        ' Same steps as the club ranking, with teams grouped by ClassementParLigue instead.
        Me.FestivalPapi.Joueurs.LoadAll()
        NORLAREL.Papi.JoueurPapiClass.Rupture = RupturesEnum.None
        Me.FestivalPapi.CalculerPoints()
        Me.FestivalPapi.Joueurs.SortByDepartages()
        Me.FestivalPapi.Joueurs.EcrirePlace()
        Dim Equipes As New TeamsPapiCollection(Me.FestivalPapi.ClassementParLigue)
        Equipes.GetFromJoueurs(Me.FestivalPapi.Joueurs)
        Equipes.CalculerClassement()
        Equipes.SortByPoints()
        Me.FestivalPapi.ListeClassementEquipe(Equipes)
    End Sub
    Private Sub MenuListesStatistiques_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuListesStatistiques.Click
        ' Reloads the players before building the statistics list.
        Me.FestivalPapi.LoadJoueurs()
        Me.FestivalPapi.ListeStatistiques(False, True)
    End Sub


    Private Sub MenuExportExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuExportExport.Click
        Me.TournoiExporter()
    End Sub
    Private Sub MenuExportImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuExportImport.Click
        Me.TournoiImporter()
    End Sub
    Private Sub MenuExportMaJ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuExportMaJ.Click
        Try
            ' Refreshes the festival players from PapiClass.CurrentDb. Errors are shown as a
            ' message.
            Me.FestivalPapi.Joueurs.DataUpdate(PapiClass.CurrentDb)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub MenuDiversCavaliers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDiversCavaliers.Click
        ' Sorts with the current ComboTri choice. These lists keep whatever Rupture and Filtre the
        ' last list menu left.
        Me.FestivalPapi.LoadJoueurs()
        TrierJoueurs()
        Me.FestivalPapi.ListeCavaliers()
    End Sub
    Private Sub MenuDiversEtiquettes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDiversEtiquettes.Click
        Me.FestivalPapi.LoadJoueurs()
        TrierJoueurs()
        Me.FestivalPapi.ListeEtiquettes()
    End Sub

    'objets associés au ContextMenu du Joueur

    Private Sub MenuCtxJoueur_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxJoueur.Popup
        ' Menu captions include the configured shortcut text, rebuilt on each popup so that
        ' changed shortcuts show up.
        MenuCtxJoueurAjouter.Text = "Créer un &Joueur " & PapiClass.ShortCuts(ShortsCutsEnum.CreerJoueur).Texte
        MenuCtxJoueurColler.Text = "Coller " & PapiClass.ShortCuts(ShortsCutsEnum.Coller).Texte
        MenuCtxJoueurCopier.Text = "Copier " & PapiClass.ShortCuts(ShortsCutsEnum.Copier).Texte
        MenuCtxJoueurModifier.Text = "Modifier " & PapiClass.ShortCuts(ShortsCutsEnum.Modifier).Texte
        MenuCtxJoueurSupprimer.Text = "Supprimer " & PapiClass.ShortCuts(ShortsCutsEnum.Supprimer).Texte
    End Sub
    Private Sub MenuCtxJoueurCopier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCtxJoueurCopier.Click
        ' A failed copy also clears the copy indicator on the main window.
        Try : Me.JoueurCopier()
        Catch ex As Exception
            ZFormPapi.PanelJoueurCopie.Icon = Nothing
            ZFormPapi.PanelJoueurCopie.Text = String.Empty
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub MenuCtxJoueurColler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCtxJoueurColler.Click
        Try : Me.JoueurColler()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub MenuCtxJoueurModifier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCtxJoueurModifier.Click
        Me.JoueurModifierFiche(Me.GridJr.ReadSelectedRef)
    End Sub
    Private Sub MenuCtxJoueurSupprimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCtxJoueurSupprimer.Click
        Dim Jrs(0) As Integer
        ' Nothing happens when no row is selected.
        If Not Me.GridJr.ReadSelectedRefs(Jrs) Then Exit Sub
        Me.JoueurSupprimer(Jrs)
    End Sub
    Private Sub MenuCtxJoueurAjouter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCtxJoueurAjouter.Click
        Me.JoueurModifierFiche(0)
    End Sub


    Private Sub MenuCtxTournoiAjouter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCtxTournoiAjouter.Click
        Me.TournoiAjouter()
    End Sub
    Private Sub MenuCtxTournoiSupprimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCtxTournoiSupprimer.Click
        Me.TournoiSupprimer()
    End Sub
    Private Sub MenuCtxTournoiOuvrir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCtxTournoiOuvrir.Click
        Me.TournoiOuvrir()
    End Sub

    Private Sub MenuCtxTournoiExporter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCtxTournoiExporter.Click
        Me.TournoiExporter()
    End Sub
    Private Sub MenuCtxTournoiImporter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCtxTournoiImporter.Click
        Me.TournoiImporter()
    End Sub

End Class
