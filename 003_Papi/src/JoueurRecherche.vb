' Provides a player search window. Typing in the name or first-name box and pressing Enter loads
' matching players from the current database into Joueurs, then refills the read-only grid one row
' at a time. Selected rows can be copied into the shared PapiClass.JoueursCopie collection by
' shortcut key, context menu or dragging out of the grid. They can also be pasted straight into
' the calling tournament or festival form, or opened in the player edit form. Closing only hides
' the form, so the grid, filters and position survive until the MDI parent closes.
Imports NORLAREL.Papi
Imports NORLAREL.Objets.Joueur
Imports NORLAREL.Basic.Temps
Imports NORLAREL.Framework.Abstract
Imports Xceed.Grid

Partial Public Class JoueurRecherche

#Region "Declaration des Variables"

    'constantes
    Const MIN_HEIGHT As Integer = 158
    ''' <summary>
    ''' Lower bounds enforced by the SizeChanged handler, so the panel and column widths computed
    ''' there never go too small or negative.
    ''' </summary>
    Const MIN_WIDTH As Integer = 260

    'focus
    Public LastX As Integer
    ''' <summary>
    ''' Applied to the form in Load and saved back in Closed; Closed runs only when the Closing
    ''' handler lets the close through.
    ''' </summary>
    Public LastY As Integer

    'variable d'appel
    Public Trn As ZFormTournoi
    Public Fst As ZFormFestival
    ''' <summary>
    ''' Chooses which caller receives written players: Trn is used only with Tournoi, Fst only with
    ''' Festival, and each also needs its reference set.
    ''' </summary>
    Public ObjAppel As NORLAREL.Papi.ManifestationsTypesEnum

    'resultat
    Public WithEvents GridJr As New XGrid
    ''' <summary>
    ''' Created in Load, refilled by each dbSearch and enumerated by GridJoueur_GetData to build the
    ''' rows.
    ''' </summary>
    Dim Joueurs As NORLAREL.Papi.JoueursPapiCollection

#End Region


#Region " Code généré par le Concepteur Windows Form "

    Public Sub New()
        MyBase.New()

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

    End Sub

#End Region



#Region " Form Evènement"

    Private Sub JoueurRecherche_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ' On a first Load both values are still zero, placing the form at the top-left corner.
            Me.Left = LastX
            Me.Top = LastY

            'Couleur de Fonds
            Me.BackColor = PapiClass.ZonesColor(ZonesColorEnum.FormBackColor).Cl
            Me.FiltreNom.BackColor = PapiClass.ZonesColor(ZonesColorEnum.SearchBackColor).Cl
            Me.FiltrePrenom.BackColor = PapiClass.ZonesColor(ZonesColorEnum.SearchBackColor).Cl
            'Couleur des Text
            Me.FiltreNom.ForeColor = PapiClass.ZonesColor(ZonesColorEnum.SearchForeColor).Cl
            Me.FiltrePrenom.ForeColor = PapiClass.ZonesColor(ZonesColorEnum.SearchForeColor).Cl

            'Création de la Grid
            PrepareGridJr()
            ' PrepareGridJr must run before the grid is shown, because it defines the columns that
            ' RowJr_GetData fills by index.
            Me.PanelJr.Controls.Add(GridJr)

            ' Built once per Load; dbSearch reassigns Db before every search, so a change of
            ' current database is picked up.
            Me.Joueurs = New JoueursPapiCollection(PapiClass.CurrentDb)
            Me.Joueurs.Proprietaire = ManifestationsTypesEnum.Database

            ' Captions end with the shortcut texts, which match the keys that GridJr_KeyDown
            ' handles for the same three actions.
            Me.MenuCtxJoueurEditer.Text = "Editer " & PapiClass.ShortCuts(ShortsCutsEnum.Modifier).Texte
            Me.MenuCtxJoueurEcrire.Text = "Ecrire " & PapiClass.ShortCuts(ShortsCutsEnum.Ecrire).Texte
            Me.MenuCtxJoueurCopier.Text = "Copier " & PapiClass.ShortCuts(ShortsCutsEnum.Copier).Texte

        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "Erreur imprévue", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub JoueurRecherche_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Me.LastX = Me.Left
        Me.LastY = Me.Top
    End Sub

    ''' <summary>
    ''' Any close other than the MDI parent closing is cancelled and turned into a hide, so the form
    ''' keeps its search results.
    ''' </summary>
    Private Sub JoueurRecherche_Closing(ByVal sender As System.Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Papi qui se ferme ferme aussi cette fenêtre
        If e.CloseReason = CloseReason.MdiFormClosing Then Return
        Me.Visible = False
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Ctrl+F and Escape both go through Close, which the Closing handler turns into a hide.
    ''' </summary>
    Private Sub JoueurRecherche_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.Control Then
            Select Case e.KeyCode
                Case Keys.F
                    Me.Close()
            End Select
        Else
            Select Case e.KeyCode
                Case Keys.Escape
                    Me.Close()                                                  'referer au menu
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Setting Width or Height raises SizeChanged again, but that nested pass changes nothing
    ''' because the values already meet the minimums. At the minimum 260 x 158 the panel is 236 x
    ''' 70, each filter is 148 wide, Nom is 60 wide and Prenom is 30 wide.
    ''' </summary>
    Private Sub JoueurRecherche_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged

        ' Any exception while resizing is swallowed, so a resize never shows an error.
        Try
            'largeur mini
            Me.Width = Math.Max(Me.Width, Papi.JoueurRecherche.MIN_WIDTH)
            Me.Height = Math.Max(Me.Height, Papi.JoueurRecherche.MIN_HEIGHT)
            Me.PanelJr.Height = Me.Height - 88
            Me.FiltreNom.Width = Me.Width - 112
            Me.FiltrePrenom.Width = Me.Width - 112
            Me.PanelJr.Width = Me.Width - 24
            GridJr.SetColWidth("Nom", CInt((Me.Width / 2) - 70))
            GridJr.SetColWidth("Prenom", CInt((Me.Width / 2) - 100))
        Catch
        End Try

    End Sub

#End Region


#Region "TextBox"

    Private Sub FiltreNom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FiltreNom.KeyDown
        Try
            ' Enter in either box runs the same search, using both filters together.
            If e.KeyCode = Keys.Enter Then dbSearch()
        Catch Ex As Exception
            ' Any failure shows a fixed hint about the search criteria instead of the exception
            ' text.
            MessageBox.Show("La recherche se fait par Nom ou Code NORLAREL ou Code Fide", _
            "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub FiltrePrenom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FiltrePrenom.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then dbSearch()
        Catch Ex As Exception
            MessageBox.Show("La recherche se fait par Nom ou Code NORLAREL ou Code Fide", _
            "Erreur imprévue", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region


#Region " Grid "

    Private Sub GridJr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridJr.KeyDown
        Try
            Select Case e.KeyCode
                ' The cases compare against configurable key codes; if two shortcuts shared a key,
                ' only the first matching case would run.
                Case PapiClass.ShortCuts(ShortsCutsEnum.Ecrire).KeyCode
                    JoueurCopier()
                    ' Write first fills JoueursCopie, then has the caller paste it and gives that
                    ' caller the focus.
                    If Not Trn Is Nothing And Me.ObjAppel = ManifestationsTypesEnum.Tournoi Then
                        Trn.JoueurColler()
                        Trn.Focus()
                    End If
                    If Not Fst Is Nothing And Me.ObjAppel = ManifestationsTypesEnum.Festival Then
                        Fst.JoueurColler()
                        Fst.Focus()
                    End If
                Case PapiClass.ShortCuts(ShortsCutsEnum.Copier).KeyCode
                    JoueurCopier()
                Case PapiClass.ShortCuts(ShortsCutsEnum.Modifier).KeyCode
                    JoueurEditerFiche(GridJr.ReadSelectedRef)
            End Select
        Catch Ex As Exception
            ' On failure the copy indicator in the main form is cleared so it does not show a
            ' stale player.
            ZFormPapi.PanelJoueurCopie.Icon = Nothing
            ZFormPapi.PanelJoueurCopie.Text = String.Empty
            MessageBox.Show(Ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Column order fixes the cell indexes RowJr_GetData writes: 0 Ref, 1 AffType, 2 NrNORLAREL, 3
    ''' Nom, 4 Prenom, 5 Elo, 6 Federation.
    ''' </summary>
    Private Sub PrepareGridJr()

        GridJr.InitializeReadOnly()     'lecture seule
        GridJr.AllowCellNavigation = False

        'Ref
        GridJr.AddXColumn("Ref", String.Empty, 0, 0, 0, False, GetType(Integer))
        'Type, inactif
        GridJr.AddXColumn("AffType", String.Empty, 16, 16, 16, True, GetType(String)) : GridJr.Columns("AffType").CanBeSorted = False
        'Code Fide ou Nrffe
        GridJr.AddXColumn("NrNORLAREL", ManifestationPapiClass.GetoRegion.IdName, 50, 50, 50, False, GetType(String))
        'Nom
        GridJr.AddXColumn("Nom", "Nom", 100, 100, 100, False, GetType(String))
        CType(GridJr.Columns("Nom"), Xceed.Grid.GridElement).Trimming = StringTrimming.Character
        'Prénom 
        GridJr.AddXColumn("Prenom", "Prénom", 60, 60, 60, False, GetType(String))
        CType(GridJr.Columns("Prenom"), Xceed.Grid.GridElement).Trimming = StringTrimming.Character
        'Elo
        GridJr.AddXColumn("Elo", "Elo", 36, 36, 36, False, GetType(Integer))
        'Federation
        GridJr.AddXColumn("Federation", String.Empty, 28, 28, 28, True, GetType(String)) : GridJr.Columns("Federation").CanBeSorted = False
        'Francaisaison or Val Licence
        GridJr.HighLightField = "Actif"
        GridJr.HighLightValue = PapiClass.SysSaison
        'events double click
        Dim i As Integer
        ' Handlers go on the row template cells, so each row added later shares the double-click
        ' behaviour; this must run only once per grid.
        For i = 0 To GridJr.DataRowTemplate.Cells.Count - 1
            AddHandler CType(GridJr.DataRowTemplate.Cells(i), VisualGridElement).DoubleClick, AddressOf Jr_DoubleClick
        Next

        Me.GridJr.ContextMenuStrip = Me.MenuCtxJoueur

    End Sub

    Private Sub GridJr_SelectedRowsChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridJr.SelectedRowsChanged
        ' The window title follows the selected player's name and first name.
        Me.Text = GridJr.ReadSelectedField("Nom") & " " & GridJr.ReadSelectedField("Prenom")
    End Sub

    Private Sub Jr_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) 'modification du joueur sélectionner si la fiche est affichée
        JoueurEditerFiche(Me.GridJr.ReadSelectedRef)
    End Sub

#End Region

#Region "Source & Menu Contextuels"

    ''' <summary>
    ''' Dragging a player out of the grid copies it, so it can be dropped elsewhere.
    ''' </summary>
    Private Sub GridJr_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridJr.MouseMove

        Try
            'éviter un drag-and-drop intempestif
            If e.Button <> MouseButtons.Left Then Exit Sub

            'éviter de copier un joueur sélectionné de force
            If e.X >= 0 And e.X < GridJr.Width And e.Y >= 0 And e.Y < GridJr.Height Then Exit Sub

            JoueurCopier()

            Dim dragDropEffect As DragDropEffects
            dragDropEffect = DragDropEffects.Copy
            ' The drag carries only the string "JoueurClass"; the players themselves were placed
            ' in PapiClass.JoueursCopie by the JoueurCopier call just before.
            dragDropEffect = GridJr.DoDragDrop("JoueurClass", dragDropEffect)

        Catch Ex As Exception
            ' Errors are ignored silently apart from clearing the copy indicator.
            ZFormPapi.PanelJoueurCopie.Icon = Nothing
            ZFormPapi.PanelJoueurCopie.Text = String.Empty
        End Try

    End Sub

#End Region

#Region "Menu contextuel"
    '**** remplir le grid à partir de la collection de joueurs
    Private Sub GridJoueur_GetData()

        Try

            ' EndInit sits in Finally so the grid always leaves init mode; if a row fails, the
            ' rows added before it stay.
            Me.GridJr.BeginInit()

            Me.GridJr.DataRows.Clear()    'annule le formattage déjà effectuer des lignes

            Dim xRow As Xceed.Grid.DataRow
            Dim J As JoueurBaseClass
            ' One grid row per player, in collection order.
            For Each J In Me.Joueurs
                xRow = Me.GridJr.DataRows.AddNew
                RowJr_GetData(xRow, J)
            Next

        Catch Ex As Exception
            MsgBox(Ex.Message)
        Finally
            Me.GridJr.EndInit()
        End Try

    End Sub

    ' remplir le grid à partir de la collection de joueurs
    Private Sub RowJr_GetData(ByVal xRow As Xceed.Grid.DataRow, ByVal Joueur As JoueurBaseClass)

        ' A missing row is skipped rather than raising an error.
        If xRow Is Nothing Then Exit Sub

        'Couleur des Text
        If Joueur.Actif <> PapiClass.SysSaison Then
            xRow.ForeColor = PapiClass.ZonesColor(ZonesColorEnum.GridInactiveColor).Cl
        Else
            xRow.ForeColor = PapiClass.ZonesColor(ZonesColorEnum.GridForeColor).Cl
        End If

        '0 Ref
        xRow.Cells(0).Value = CType(Joueur, CoreSqlClass).Id
        '1 AffType
        CType(xRow.Cells(1), VisualGridElement).BackgroundImageStyle = Xceed.Grid.ImageStyle.ImageAndText
        ' The image is looked up by the AffType value's text in ListAffType.
        CType(xRow.Cells(1), VisualGridElement).BackgroundImage = _
                                ListAffType.Images(Joueur.AffType.ToString)
        '2 NrNORLAREL
        xRow.Cells(2).Value = Joueur.NrNORLAREL.Value
        '3 Nom
        xRow.Cells(3).Value = Joueur.Nom
        '4 Prenom
        xRow.Cells(4).Value = Joueur.Prenom
        '5 Elo
        xRow.Cells(5).Value = Joueur.Elo.EloValeur
        '6 Federation
        CType(xRow.Cells(6), VisualGridElement).BackgroundImageStyle = Xceed.Grid.ImageStyle.NormalCentered
        CType(xRow.Cells(6), VisualGridElement).BackgroundImage = _
              ZFormPapi.ListFederation.Images(Joueur.Federation.ToString)

    End Sub

    Private Sub MenuCtxJoueurEditer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCtxJoueurEditer.Click
        Me.JoueurEditerFiche(GridJr.ReadSelectedRef)
    End Sub

    Private Sub MenuCtxJoueurCopier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCtxJoueurCopier.Click
        Me.JoueurCopier()
    End Sub

    ''' <summary>
    ''' Same sequence as the Ecrire shortcut in GridJr_KeyDown.
    ''' </summary>
    Private Sub MenuCtxJoueurEcrire_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCtxJoueurEcrire.Click
        Me.JoueurCopier()
        If Not Trn Is Nothing And Me.ObjAppel = ManifestationsTypesEnum.Tournoi Then
            Trn.JoueurColler()
            Trn.Focus()
        End If
        If Not Fst Is Nothing And Me.ObjAppel = ManifestationsTypesEnum.Festival Then
            Fst.JoueurColler()
            Fst.Focus()
        End If
    End Sub

    '****  joueur 
    Private Sub JoueurEditerFiche(ByVal RefJr As Integer)
        ' The card open for another player closes first, as from a tournament: its instance is then made anew.
        ZFormJoueurModifier.Close()
        ' The player is reloaded from the current database by Id; it is not taken from the grid
        ' row.
        ZFormJoueurModifier.Joueur = New JoueurPapiClass(PapiClass.CurrentDb, RefJr, ManifestationsTypesEnum.Database)
        ZFormJoueurModifier.MdiParent = ZFormPapi
        ZFormJoueurModifier.Show()
    End Sub

    Private Sub JoueurCopier()

        'Build a array of identifiants the lines selected
        Dim Ids() As Integer = New Integer(0) {}

        ' When ReadSelectedRefs returns False, the previous copy in JoueursCopie is left
        ' untouched.
        If GridJr.ReadSelectedRefs(Ids) = False Then Exit Sub

        'Crée la collection JoueursCopie
        PapiClass.JoueursCopie.Clear()
        ' The shared collection is emptied and rebound to the current database before being
        ' refilled, so only the selected players remain.
        PapiClass.JoueursCopie.Db = PapiClass.CurrentDb
        PapiClass.JoueursCopie.Proprietaire = ManifestationsTypesEnum.Database
        Dim ndx As Integer
        ' Each selected Id adds one player, in selection order.
        For ndx = 0 To Ids.GetUpperBound(0)
            PapiClass.JoueursCopie.CreateChildById(Ids(ndx))
        Next

        'Affiche le Joueur copié dans la barre de menu
        ZFormPapi.PanelJoueurCopie.Icon = ZFormPapi.PanelJrCopieIcon.Icon
        ' Only the first copied player's full name is shown, even when several rows were copied.
        ZFormPapi.PanelJoueurCopie.Text = PapiClass.JoueursCopie(0).NomComplet

    End Sub


#End Region

#Region "Chercher - Remplir le DataGrid avec les résultats de la Recherche"

    Private Sub dbSearch()

        ' Db is reset on each search so the search follows the current database.
        Me.Joueurs.Db = PapiClass.CurrentDb
        Me.Joueurs.LoadByFiltre(Me.FiltreNom.Text, Me.FiltrePrenom.Text)
        GridJoueur_GetData()

        ' Focus moves to the grid so its copy, write and edit shortcuts work at once.
        Me.GridJr.Focus()

    End Sub

#End Region

End Class
