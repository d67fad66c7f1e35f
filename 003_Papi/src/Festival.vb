' Displays and edits one festival database: an Access file whose JOUEUR table lists the players
' and whose TOURNOI table lists the tournament files linked to it, each shown in its own grid. On
' load the form opens the connection, reads the INFO settings, builds both grids and the shared
' tournament combo, then creates the FestivalCalcul whose values feed the status bar. Cell edits
' are written straight back to the row whose Ref is selected. Copying, pasting, dragging and
' deleting players all pass JoueurComplet arrays through JrSave in the Serializable format. Menu
' commands hand the same connection to the import, export, ranking and printing helpers, and
' closing the form releases the connection and removes it from General.Festivals.
Imports System.IO
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports ADODB
Imports Xceed.Grid

Public Class Festival
    Inherits System.Windows.Forms.Form

#Region " Déclaration des constantes "
    ''' <summary>
    ''' Floor for the window size. Festival_SizeChanged pushes the form back up to these values,
    ''' which keeps every width and height formula there positive: at 600 wide the smallest,
    ''' Commentaire, still gets (600 - 546) / 2 = 27.
    ''' </summary>
    Private Const MIN_WIDTH As Integer = 600
    Private Const MIN_HEIGHT As Integer = 222
#End Region

#Region " Déclaration des variables "
    ''' <summary>
    ''' Shared by every Festival form. Festival_Closed stores the closing window's position here and
    ''' Festival_Load places the next form opened at the same spot. Both start at 0, so the first
    ''' window opens at 0,0.
    ''' </summary>
    Public Shared LastX As Integer = 0
    Public Shared LastY As Integer = 0
    ''' <summary>
    ''' Path of the festival file. It must be set before the form loads, because Festival_Load opens
    ''' the connection from it. The Cavaliers and Etiquettes commands also build their output file
    ''' names from it.
    ''' </summary>
    Friend DbPath As String
    Friend DbFst As DbConnect = New DbConnect
    ''' <summary>
    ''' Created in Festival_Load on the open connection. Its NbrJr and MoyenneElo are what
    ''' InitialiserBarrEtat shows, and in every refresh path here Calcul.Infos is called just before
    ''' that.
    ''' </summary>
    Public Calcul As PapiCalcul.FestivalCalcul
    Private NbrRondes As String
    Friend Version As String
    Private Nom As String
    Private Genre As String
    Private ClassElo As String
    Private UserRef As String
    Private IndividuelMethode As String
    Private IndividuelNbrTournois As Integer
    ''' <summary>
    ''' Three bonus values, indexes 0 to 2, read from IndividuelBonus1 to IndividuelBonus3 in INFO
    ''' and passed with the individual method to CalculerFestivalPts.
    ''' </summary>
    Private Bonus(2) As Integer
    Private IndividuelMaxi As Integer
    Private ClubMethode As String
    Private ClubNbrJoueurs As Integer
    Private ClubMaxi As Integer
    Private LigueMethode As String
    Private LigueNbrJoueurs As Integer
    Private LigueMaxi As Integer
    ''' <summary>
    ''' Entry fees read from INFO. For each pasted player, CalculerDroitsDefaut picks one of the
    ''' three plain fees, or one of the three Majoree fees once InscriptionDateMajoration is set and
    ''' past.
    ''' </summary>
    Private InscriptionDefaut As String
    Private InscriptionJeune As String
    Private InscriptionTitre As String
    Private InscriptionDateMajoration As Date
    Private InscriptionMajoreeDefaut As String
    Private InscriptionMajoreeJeune As String
    Private InscriptionMajoreeTitre As String
    ''' <summary>
    ''' Built here and placed into ZoneJoueurs and ZoneTournois by Festival_Load. The single
    ''' ComboTournoi instance serves as both editor and viewer of the Attribué and Demandé columns.
    ''' </summary>
    Public WithEvents GridJr As New XGrid
    Public WithEvents GridTrn As New XGrid
    Public WithEvents ComboTournoi As New Xceed.Grid.Editors.GridComboBox
#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' The order of steps matters. Read must fill Nom and Genre before the status bar is drawn, the
    ''' combo must exist before InitialiserGridJr attaches it to columns, and ComboFiltre needs a
    ''' selected item before SQLRefresh casts it into the query.
    ''' </summary>
    Private Sub Festival_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim CompterTrn() As Integer = New Integer() {0, 0}
        Dim ExclusionCode() As String = New String() {"", "", ""}
        Me.Left = LastX
        Me.Top = LastY
        Me.BackColor = Couleur.Couleurs(6).Cl
        Me.PointeurNom.BackColor = Couleur.Couleurs(9).Cl
        Me.Poubelle.Image = MyPrincipal.ListIcones.Images(0)
        AddHandler Poubelle.DragEnter, New DragEventHandler(AddressOf Me.GraficZone_DragEnter)
        AddHandler Poubelle.DragLeave, New EventHandler(AddressOf Me.GraficZone_DragLeave)
        AddHandler Poubelle.DragDrop, New DragEventHandler(AddressOf Me.GrafikZone_DragDrop)
        Me.ComboTri.ValueMember = "Index"
        Me.ComboTri.DisplayMember = "Key"
        Me.ComboTri.DataSource = TriModule.Tris
        Me.ComboFiltre.ValueMember = "Index"
        Me.ComboFiltre.DisplayMember = "Key"
        Me.ComboFiltre.DataSource = TriModule.Filtres
        Me.ComboRupture.ValueMember = "Index"
        Me.ComboRupture.DisplayMember = "Key"
        Me.ComboRupture.DataSource = TriModule.Ruptures
        Me.PanelProgress.MinWidth = 0
        'Connexion à la base
        Me.DbFst = New DbConnect("ACCESS", Me.DbPath, "", "", "", "")
        Me.DbFst.CloseIfOpen()
        Me.DbFst.Open("", "", "", -1)
        ' Reads INFO before anything else, since it may convert the player and tournament tables,
        ' and it sets the form title and the values that the status bar and the lists use.
        Me.Read()
        InitialiseComboTournoi()
        InitialiserGridJr()
        Me.ZoneJoueurs.Controls.Add(GridJr)
        InitialiserGridTrn()
        Me.ZoneTournois.Controls.Add(GridTrn)
        'Assignation du calcul
        Me.Calcul = New PapiCalcul.FestivalCalcul(Me.DbFst)
        'RegWrite du nouveau tournoi
        Registre.RegWriteLastFiles(DbFst.Server)
        'Remplissage des tri sur les Données
        Me.ComboFiltre.SelectedIndex = 0
        ' SQLRefresh reads ComboFiltre.SelectedItem, so its index is set first. ComboTri and
        ' ComboRupture get a selection here for the print and import commands that cast their
        ' items.
        Me.ComboTri.SelectedIndex = 0
        Me.ComboRupture.SelectedIndex = 0
        SQLRefresh()
        Me.GridJr.ReadData(DbFst)
        ' The tournament grid uses a fixed query with no filter or sort, unlike the player grid
        ' built by SQLRefresh.
        GridTrn.SQLSource = "SELECT Ref, Abreviation, Nom, Path FROM TOURNOI"
        GridTrn.ReadData(DbFst)
        'Ajouter à la liste des Festivals ouverts
        General.Festivals.Add(Me.DbFst.Server, Me)
        Me.Calcul.Infos()
        Me.InitialiserBarrEtat()
    End Sub

    ''' <summary>
    ''' Undoes Festival_Load's registration and connection, and calls InitialiserBarOutil with all
    ''' nine flags False. It then saves the window position for the next festival form.
    ''' </summary>
    Private Sub Festival_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        'Supprimer de la liste des Festivals ouverts
        If Not Me.DbFst Is Nothing Then
            General.Festivals.Remove(Me.DbFst.Server)
            Me.DbFst.CloseIfOpen()
        End If
        Me.DbFst = Nothing
        MyPrincipal.InitialiserBarOutil(False, False, False, False, False, False, False, False, False)
        LastX = Me.Left
        LastY = Me.Top
    End Sub

    ''' <summary>
    ''' Each time the form is entered, JoueurRecherche is pointed at it, so a player search acts on
    ''' the festival entered last.
    ''' </summary>
    Private Sub Festival_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Enter
        JoueurRecherche.Fst = Me
        JoueurRecherche.ObjAppel = General.ObjPapiType.Festival
    End Sub

    ''' <summary>
    ''' Form-level shortcuts. ShortKeys(2) selects all the text in PointeurNom for a fresh search.
    ''' ShortKeys(1) opens the player form with Ref 0, the same call the Créer un Joueur menu entry
    ''' makes.
    ''' </summary>
    Private Sub Festival_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keyboard.ShortKeys(2).KeyCode
                'Active la recherche par Nom
                With Me.PointeurNom
                    .Select(0, .Text.Length)
                    .Focus()
                End With
            Case Keyboard.ShortKeys(1).KeyCode
                'Modifier la fiche
                Me.JoueurModifierFiche(0)
        End Select
    End Sub

    ''' <summary>
    ''' The window is resized inside SizeChanged, so forcing Width or Height up to the minimum
    ''' raises the event again, and Max then leaves the size unchanged. Column widths follow the
    ''' form width: at 800, GridTrn gets Nom 268 and Path 251, and GridJr gets Nom 115, Prenom
    ''' Int(94.5) = 94 and Commentaire 127. Any exception while resizing is ignored.
    ''' </summary>
    Private Sub Festival_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Try
            Me.Width = Max(Me.Width, MIN_WIDTH)
            Me.Height = Max(Me.Height, MIN_HEIGHT)
            Me.ZoneJoueurs.Height = Me.Height - 156
            Me.ZoneJoueurs.Width = Me.Width - 20
            Me.ZoneTournois.Width = Me.Width - 160
            Me.GridTrn.SetColWidth("Nom", Int((Me.Width - 264) / 2))
            Me.GridTrn.SetColWidth("Path", Int((Me.Width - 298) / 2))
            Me.GridJr.SetColWidth("Nom", Int((Me.Width - 340) / 4))
            Me.GridJr.SetColWidth("Prenom", Int((Me.Width - 422) / 4))
            Me.GridJr.SetColWidth("Commentaire", Int((Me.Width - 546) / 2))
        Catch
        End Try
    End Sub

#Region " parties Drag & Drop "
    ''' <summary>
    ''' Shortcuts act only while the current column is read-only, so in editable cells the keys keep
    ''' their editing role. Keys 24, 25, 21 and 22 of Keyboard.ShortKeys copy, paste, edit and
    ''' delete, matching the labels set in MenuCtxJoueur_Popup. Any exception is shown in a message
    ''' box.
    ''' </summary>
    Private Sub GridJr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridJr.KeyDown
        Try
            Dim Ref As Integer = CType(sender, XGrid).ReadSelectedRef
            Dim RefCol() As Integer
            Dim ListJoueurs() As JoueurComplet
            Dim ListRef() As Integer
            Dim i As Integer
            'Si la cellule est en lecture seulement lancer les raccourcis
            If Not Me.GridJr.CurrentColumn.ReadOnly Then Exit Sub
            Select Case e.KeyCode
                Case Keyboard.ShortKeys(24).KeyCode
                    'Copier
                    If Not Me.GridJr.ReadSelectedRefs(ListRef) Then Exit Sub
                    ' Copy builds a full JoueurComplet for each selected Ref, owned by the
                    ' festival and tied to this connection. The drag handlers later compare that
                    ' owner and connection to decide where the players may go.
                    ReDim ListJoueurs(UBound(ListRef))
                    For i = 0 To UBound(ListJoueurs)
                        ListJoueurs(i) = New JoueurComplet(ListRef(i), Me.DbFst, ObjPapiType.Festival)
                    Next
                    JrSave.SetData(DataFormats.Serializable, ListJoueurs)
                Case Keyboard.ShortKeys(25).KeyCode
                    'Coller
                    JoueurColler()
                Case Keyboard.ShortKeys(21).KeyCode
                    'Modifier la fiche
                    JoueurModifierFiche(Ref)
                Case Keyboard.ShortKeys(22).KeyCode
                    'Supprimer
                    If Not Me.GridJr.ReadSelectedRefs(RefCol) Then Exit Sub
                    Me.JoueurSupprimer(RefCol)
            End Select
        Catch er As Exception
            MsgBox(er.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' A drag starts only when the left button is held and the pointer has left the grid's area.
    ''' With a grid 500 pixels wide, X = 499 stays inside and does nothing, while X = 500 or a
    ''' negative X starts it. The selected players are stored in JrSave as in the copy command, and
    ''' JrSave itself is the dragged data.
    ''' </summary>
    Private Sub GridJr_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridJr.MouseMove
        If e.Button <> MouseButtons.Left Then Exit Sub
        If ((e.X >= 0) And (e.X < Me.GridJr.Width) And (e.Y >= 0) And (e.Y < Me.GridJr.Height)) Then Exit Sub
        Dim ListJoueurs() As JoueurComplet
        Dim ListRef() As Integer
        If Not CType(sender, XGrid).ReadSelectedRefs(ListRef) Then Exit Sub
        ReDim ListJoueurs(UBound(ListRef))
        For i As Integer = 0 To UBound(ListJoueurs)
            ListJoueurs(i) = New JoueurComplet(ListRef(i), Me.DbFst, ObjPapiType.Festival)
        Next
        JrSave.SetData(DataFormats.Serializable, ListJoueurs)
        Dim effect As DragDropEffects = DragDropEffects.Copy
        effect = Me.GridJr.DoDragDrop(JrSave, effect)
    End Sub

    ''' <summary>
    ''' Accepts only JoueurComplet arrays that do not come from this same festival connection.
    ''' Players can therefore arrive from a tournament or another festival, but not be dropped back
    ''' onto their own grid. Only the first player is checked. Any failure, including a drag with no
    ''' Serializable data, ends in DragDropEffects.None.
    ''' </summary>
    Private Sub GridJr_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GridJr.DragEnter
        Try
            Dim Obj As Object = e.Data.GetData(DataFormats.Serializable)
            Select Case Obj.GetType.Name
                Case GetType(JoueurComplet()).Name
                    Dim Jr() As JoueurComplet = CType(Obj, JoueurComplet())
                    If Jr(0).Proprietaire = ObjPapiType.Festival AndAlso Jr(0).Db Is Me.DbFst Then Throw New Exception
                    e.Effect = DragDropEffects.Copy
                Case Else
                    Throw New Exception
            End Select
        Catch a As Exception
            e.Effect = DragDropEffects.None
        End Try
    End Sub

    ''' <summary>
    ''' The drop is handled by JoueurColler, which reads the players from JrSave, not from e.Data.
    ''' Errors are ignored.
    ''' </summary>
    Private Sub GridJr_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GridJr.DragDrop
        Try
            Dim Obj As Object = e.Data.GetData(DataFormats.Serializable)
            Select Case Obj.GetType.Name
                Case GetType(JoueurComplet()).Name
                    Me.JoueurColler()
                Case Else
                    Throw New Exception
            End Select
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The trash label's rule is the reverse of GridJr_DragEnter: only players of this festival, on
    ''' this connection, are accepted. On entry the label shows the image at Tag * 2 + 1, and
    ''' GraficZone_DragLeave puts back Tag * 2; with Tag 0 these are images 1 and 0.
    ''' </summary>
    Private Sub GraficZone_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Try
            Dim Obj As Object = e.Data.GetData(DataFormats.Serializable)
            If Not Obj.GetType.Name = GetType(JoueurComplet()).Name Then Throw New Exception
            Dim Jr() As JoueurComplet = CType(Obj, JoueurComplet())
            If Jr(0).Proprietaire <> ObjPapiType.Festival Then Throw New Exception
            If Jr(0).Db IsNot Me.DbFst Then Throw New Exception
            e.Effect = DragDropEffects.Copy
            sender.Image = MyPrincipal.ListIcones.Images(CInt(sender.Tag) * 2 + 1)
        Catch
            e.Effect = DragDropEffects.None
        End Try
    End Sub

    Private Sub GraficZone_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.Image = MyPrincipal.ListIcones.Images(CInt(sender.Tag) * 2)
    End Sub

    ''' <summary>
    ''' Rebuilds the list of Refs from the dropped players, restores the resting image, then acts
    ''' according to the label's name. Only Poubelle is handled, and it deletes the players. Errors
    ''' are ignored.
    ''' </summary>
    Private Sub GrafikZone_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Try
            Dim Obj As Object = e.Data.GetData(DataFormats.Serializable)
            If Not Obj.GetType.Name = GetType(JoueurComplet()).Name Then Throw New Exception
            Dim Jr() As JoueurComplet = CType(Obj, JoueurComplet())
            Dim Index() As Integer
            Dim i As Integer
            ReDim Index(UBound(Jr))
            For i = 0 To UBound(Index)
                Index(i) = Jr(i).Ref
            Next
            sender.Image = MyPrincipal.ListIcones.Images(CInt(sender.Tag) * 2)
            Select Case CType(sender, Label).Name
                Case "Poubelle"
                    Me.JoueurSupprimer(Index)
            End Select
        Catch
        End Try
    End Sub
#End Region

#Region " Calcul et Remplissage de la base des Joueurs "
    ''' <summary>
    ''' Reloads the tournament list each time it is called, at load and after a tournament is added
    ''' or removed, so both tournament columns offer the current TOURNOI rows. Each item is built
    ''' from a row's Ref and Abreviation, and MyRef is the value stored in the player's field.
    ''' </summary>
    Private Sub InitialiseComboTournoi()
        Dim XRs As New XRecordset

        'Déclare et dimensionne un Combo Cell et sa clé 
        'Créé un datasource combo box et donnée binder 
        'Ajoute le ComboCell pour chaque ligne du grid qui reprend le datasource
        'comme liste déroulante.
        With XRs
            ComboTournoi.Items.Clear()

            .OpenReadOnly("SELECT * FROM TOURNOI", Me.DbFst)
            While Not .EOF
                ComboTournoi.Items.Add( _
                    New FestivalClass.ComboListTournoi(.GetInt("Ref"), .GetStr("Abreviation")))
                .MoveNext()
            End While
            .Close()
        End With
        'Préparation du combo pour le grid joueur
        ComboTournoi.DisplayMember = "MyPath"
        ComboTournoi.ValueMember = "MyRef"
        ComboTournoi.DropDownStyle = ComboBoxStyle.DropDownList
        ComboTournoi.DisplayStyle = Xceed.Grid.Editors.DisplayStyle.Text
        ' The handler is removed first, so each call leaves a single KeyDown handler on the shared combo.
        RemoveHandler ComboTournoi.KeyDown, AddressOf Me.ComboTournoi_KeyDown
        AddHandler ComboTournoi.KeyDown, AddressOf Me.ComboTournoi_KeyDown
    End Sub

    ''' <summary>
    ''' Delete empties the combo's selection. Jr_LeaveEdit then turns the missing item into Nothing,
    ''' which clears that tournament field of the player.
    ''' </summary>
    Private Sub ComboTournoi_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Select Case e.KeyCode
            Case Keys.Delete
                CType(sender, Xceed.Grid.Editors.GridComboBox).SelectedItem = Nothing
        End Select
    End Sub

    ''' <summary>
    ''' Field names match the columns selected by SQLSource in SQLRefresh. Columns with the grey
    ''' background are the ones not marked read-only. The read-only flags also decide where the
    ''' GridJr_KeyDown shortcuts act.
    ''' </summary>
    Private Sub InitialiserGridJr()
        Me.GridJr.InitializeModify()
        'Ajout des Colonnes
        Me.GridJr.AddXColumn("Ref", "Ref", 28, False, GetType(System.Int32))
        Me.GridJr.Columns("Ref").ReadOnly = True
        Me.GridJr.AddXColumn("TournoiRef", "Attribué", 70, False, GetType(System.Int32))
        Me.GridJr.Columns("TournoiRef").HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Left
        Me.GridJr.Columns("TournoiRef").ReadOnly = False
        Me.GridJr.Columns("TournoiRef").CellEditor = ComboTournoi
        Me.GridJr.Columns("TournoiRef").CellViewer = ComboTournoi
        Me.GridJr.Columns("TournoiRef").BackColor = Color.FromArgb(&HF0, &HF0, &HF0)
        Me.GridJr.AddXColumn("TournoiDemande", "Demandé", 70, False, GetType(System.Int32))
        Me.GridJr.Columns("TournoiDemande").HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Left
        Me.GridJr.Columns("TournoiDemande").ReadOnly = False
        Me.GridJr.Columns("TournoiDemande").CellEditor = ComboTournoi
        Me.GridJr.Columns("TournoiDemande").CellViewer = ComboTournoi
        Me.GridJr.Columns("TournoiDemande").BackColor = Color.FromArgb(&HF0, &HF0, &HF0)
        Me.GridJr.AddXColumn("Nom", "Nom", 90, False, GetType(System.String))
        Me.GridJr.Columns("Nom").ReadOnly = True
        Me.GridJr.Columns("Nom").Trimming = StringTrimming.Character
        Me.GridJr.AddXColumn("Prenom", "Prénom", 70, False, GetType(System.String))
        Me.GridJr.Columns("Prenom").ReadOnly = True
        Me.GridJr.Columns("Prenom").Trimming = StringTrimming.Character
        Me.GridJr.AddXColumn("Elo", "Elo", 32, False, GetType(System.Int16))
        Me.GridJr.Columns("Elo").ReadOnly = True
        Me.GridJr.AddXColumn("Federation", "Pays", 34, True, GetType(System.String))
        Me.GridJr.Columns("Federation").ReadOnly = True
        ' The Pays column is drawn with images from MyPrincipal.ListFederation, picked through the
        ' FederationList index.
        CType(Me.GridJr.Columns("Federation"), XColumn).ImgList = MyPrincipal.ListFederation
        CType(Me.GridJr.Columns("Federation"), XColumn).ImgIndex = NORLARELList.FederationList
        Me.GridJr.AddXColumn("NeLe", "Né le", 56, False, GetType(System.DateTime))
        Me.GridJr.Columns("NeLe").FormatSpecifier = "dd/MM/yy"
        Me.GridJr.Columns("NeLe").ReadOnly = True
        Me.GridJr.AddXColumn("Cat", "Cat", 38, False, GetType(System.String))
        Me.GridJr.Columns("Cat").HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Center
        Me.GridJr.Columns("Cat").ReadOnly = True
        Me.GridJr.AddXColumn("Pointe", "Ok", 24, False, GetType(System.Boolean))
        Me.GridJr.Columns("Pointe").BackColor = Color.FromArgb(&HF0, &HF0, &HF0)
        Me.GridJr.AddXColumn("InscriptionDu", "Du", 36, False, GetType(System.Int16))
        Me.GridJr.Columns("InscriptionDu").BackColor = Color.FromArgb(&HF0, &HF0, &HF0)
        Me.GridJr.AddXColumn("InscriptionRegle", "Payé", 36, False, GetType(System.Int16))
        Me.GridJr.Columns("InscriptionRegle").BackColor = Color.FromArgb(&HF0, &HF0, &HF0)
        Me.GridJr.AddXColumn("Commentaire", "Commentaire", 80, False, GetType(System.String))
        Me.GridJr.Columns("Commentaire").BackColor = Color.FromArgb(&HF0, &HF0, &HF0)
        Me.GridJr.Columns("Commentaire").Trimming = StringTrimming.Character
        Me.GridJr.AllowDrop = True
        Me.GridJr.ContextMenu = Me.MenuCtxJoueur

        ' The double-click and end-of-edit handlers are attached to each cell of the data row
        ' template, so that rows built from it call Jr_DoubleClick and Jr_LeaveEdit.
        For i As Integer = 0 To Me.GridJr.DataRowTemplate.Cells.Count - 1
            AddHandler CType(Me.GridJr.DataRowTemplate.Cells(i), VisualGridElement).DoubleClick, AddressOf Jr_DoubleClick
            AddHandler Me.GridJr.DataRowTemplate.Cells(i).LeavingEdit, AddressOf Jr_LeaveEdit
        Next
    End Sub

    ''' <summary>
    ''' Same scheme as the player grid, applied to TOURNOI. Ref is fixed, the other three columns
    ''' are not marked read-only and are saved by Trn_LeaveEdit, and a double-click opens the
    ''' tournament.
    ''' </summary>
    Private Sub InitialiserGridTrn()
        Me.GridTrn.InitializeModify()
        Me.GridTrn.AllowCellNavigation = True
        Me.GridTrn.AddXColumn("Ref", "Nr", 30, False, GetType(System.Int32))
        Me.GridTrn.Columns("Ref").ReadOnly = True
        Me.GridTrn.AddXColumn("Abreviation", "Abr", 70, False, GetType(System.String))
        Me.GridTrn.Columns("Abreviation").BackColor = Color.FromArgb(&HF0, &HF0, &HF0)
        Me.GridTrn.AddXColumn("Nom", "Nom", 220, False, GetType(System.String))
        Me.GridTrn.Columns("Nom").Trimming = StringTrimming.Character
        Me.GridTrn.Columns("Nom").BackColor = Color.FromArgb(&HF0, &HF0, &HF0)
        Me.GridTrn.AddXColumn("Path", "Fichier", 202, False, GetType(System.String))
        ' EllipsisPath shortens long file paths in the middle, so the file name at the end stays
        ' visible.
        Me.GridTrn.Columns("Path").Trimming = StringTrimming.EllipsisPath
        Me.GridTrn.Columns("Path").BackColor = Color.FromArgb(&HF0, &HF0, &HF0)

        Me.GridTrn.ContextMenu = Me.MenuCtxTournoi
        For i As Integer = 0 To Me.GridTrn.DataRowTemplate.Cells.Count - 1
            AddHandler CType(Me.GridTrn.DataRowTemplate.Cells(i), VisualGridElement).DoubleClick, AddressOf Trn_DoubleClick
            AddHandler Me.GridTrn.DataRowTemplate.Cells(i).LeavingEdit, AddressOf Trn_LeaveEdit
        Next
    End Sub

    ''' <summary>
    ''' Shows Calcul's values as they currently stand. The callers here run Calcul.Infos first, so
    ''' the count and average match the latest change to JOUEUR.
    ''' </summary>
    Public Sub InitialiserBarrEtat()
        'Remplit la barre d'état en bas du form
        Me.PanelTypeFestival.Text = Me.Genre & " - " & Me.Nom
        Me.PanelNbrJoueurs.Text = (Calcul.NbrJr & " joueurs")
        Me.PanelMoyenneElo.Text = ("Moyenne Elo : " & CStr(Calcul.MoyenneElo))
    End Sub

    Private Sub Jr_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        JoueurModifierFiche(Me.GridJr.ReadSelectedRef)
    End Sub

    ''' <summary>
    ''' Saves one edited cell straight into the JOUEUR row with the selected Ref. For the combo
    ''' columns, the new value becomes the chosen item's MyRef, or Nothing after Delete. If the new
    ''' value equals the cell's current text, for example 3 over 3, nothing is written. The field is
    ''' written according to the column's type: Boolean straight into the field, Int16 through
    ''' SetInt, and everything else, including the Int32 tournament columns, through SetStr.
    ''' </summary>
    Private Sub Jr_LeaveEdit(ByVal sender As System.Object, ByVal e As Xceed.Grid.LeavingEditEventArgs)
        If e.CellEditor.Control.GetType().Name = "GridComboBox" Then
            Dim Ref As FestivalClass.ComboListTournoi = CType(CType(e.CellEditor, Xceed.Grid.Editors.GridComboBox).SelectedItem, FestivalClass.ComboListTournoi)
            If Ref Is Nothing Then
                e.NewValue = Nothing
            Else
                e.NewValue = CType(Ref, FestivalClass.ComboListTournoi).MyRef
            End If
        End If
        If e.NewValue = CStr(Me.GridJr.CurrentCell.Value) Then Exit Sub
        Dim XRs As New XRecordset
        Dim Champ As String
        Try
            'Si la chaine est vide c'est un NULL dans la base
            If e.NewValue <> Nothing AndAlso _
               e.NewValue.GetType().FullName = "System.String" AndAlso _
               e.NewValue = "" Then
                e.NewValue = Nothing
            End If
            'Si c'est une checkbox forcer la valeur et le champ pour l'update
            Dim Ref As Object = Me.GridJr.ReadSelectedRef
            Champ = Me.GridJr.CurrentColumn.FieldName
            ' Ref comes from the grid's selected row and is joined into the SQL as it is. A
            ' missing row throws, which cancels the edit.
            XRs.OpenReadWrite("SELECT * FROM JOUEUR WHERE Ref=" & Ref, Me.DbFst)
            If XRs.EOF Then Throw New Exception
            With XRs
                Select Case Me.GridJr.CurrentColumn.DataType.FullName
                    Case "System.Boolean"
                        .Fields(Champ).Value = e.NewValue
                    Case "System.Int16"
                        .SetInt(Champ, CStr(e.NewValue))
                    Case Else
                        .SetStr(Champ, CStr(e.NewValue))
                End Select
                .Update()
            End With
            'Canceled devient faux : le programme exécute la suite
            e.Cancel = False
        Catch
            'Canceled devient vrai : le programme entre en mode edition
            e.Cancel = True
        Finally
            XRs.CloseIfOpen()
        End Try
    End Sub

    ''' <summary>
    ''' Same as Jr_LeaveEdit, but for TOURNOI, and every field (Abreviation, Nom and Path) is
    ''' written through SetStr.
    ''' </summary>
    Private Sub Trn_LeaveEdit(ByVal sender As System.Object, ByVal e As Xceed.Grid.LeavingEditEventArgs)
        If e.NewValue = CStr(Me.GridTrn.CurrentCell.Value) Then Exit Sub
        Dim XRs As New XRecordset
        Dim Champ As String
        Try
            'Si la chaine est vide c'est un NULL dans la base
            If e.NewValue.GetType().FullName = "System.String" AndAlso e.NewValue = "" Then e.NewValue = Nothing
            'Si c'est une checkbox forcer la valeur et le champ pour l'update
            Dim Ref As Object = Me.GridTrn.ReadSelectedRef
            Champ = Me.GridTrn.CurrentColumn.FieldName
            XRs.OpenReadWrite("SELECT * FROM TOURNOI WHERE Ref=" & Ref, Me.DbFst)
            If XRs.EOF Then Throw New Exception
            With XRs
                .SetStr(Champ, CStr(e.NewValue))
                .Update()
            End With
            'Canceled devient faux : le programme exécute la suite
            e.Cancel = False
        Catch
            'Canceled devient vrai : le programme entre en mode edition
            e.Cancel = True
        Finally
            XRs.CloseIfOpen()
        End Try
    End Sub

    ''' <summary>
    ''' Enter starts the search. Numeric text such as 152 is looked up in the Ref column, and
    ''' anything else, such as Dup, in Nom.
    ''' </summary>
    Private Sub PointeurNom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PointeurNom.KeyDown
        'Permet de se déplacer par la saisie du début du nom
        If e.KeyCode <> Keys.Enter Then Exit Sub
        Dim GridField As Object = "Nom"
        If IsNumeric(Me.PointeurNom.Text) Then GridField = "Ref"
        If Me.GridJr.SelectValue(Me.PointeurNom.Text, GridField, "Nom") Then Exit Sub
    End Sub

    Private Sub Trn_DoubleClick(ByVal Sender As System.Object, ByVal e As System.EventArgs)
        TournoiOuvrir()
    End Sub

    Private Sub ComboFiltre_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        SQLRefresh()
        GridJr.ReadData(DbFst)
    End Sub

    ''' <summary>
    ''' Opens a new player form as an MDI child of the main window and keeps it in
    ''' General.MyJoueurModifier, replacing the one stored there. The create commands pass Ref 0.
    ''' The form gets a JoueurRef on this connection and a link back to this festival.
    ''' </summary>
    Friend Sub JoueurModifierFiche(ByVal RefJr As Integer)
        General.MyJoueurModifier = New JoueurModifier
        General.MyJoueurModifier.MdiParent = General.MyPrincipal
        General.MyJoueurModifier.Jr = New JoueurRef(RefJr, Me.DbFst, ObjPapiType.Festival)
        General.MyJoueurModifier.Fst = Me
        General.MyJoueurModifier.Show()
    End Sub

    ''' <summary>
    ''' Pastes every player held in JrSave. Each one gets its default fee from CalculerDroitsDefaut,
    ''' then is inserted into this festival with the festival's Genre. A return of 0 from Coller
    ''' ends the paste at once, leaving the earlier players inserted and skipping the refresh below.
    ''' Otherwise the grid is reloaded, the last inserted Ref is looked up with SelectValue, and the
    ''' counts are redrawn.
    ''' </summary>
    Friend Sub JoueurColler()
        Dim i As Integer
        Try
            'Déserialise le presse-papier
            Dim Obj As Object = JrSave.GetData(DataFormats.Serializable)
            'Test de validité des valeurs du presse-papier
            If Obj.GetType.Name <> GetType(JoueurComplet()).Name Then Throw New Exception
            Dim JrToPaste() As JoueurComplet = CType(Obj, JoueurComplet())
            'Mise en place de la structure JoueurComplet
            Dim RefInsert As Integer
            For i = 0 To UBound(JrToPaste)
                'Appel du calcul de maj des valeurs par défaut
                CalculerDroitsDefaut(JrToPaste(i))
                RefInsert = JrToPaste(i).Coller(General.ObjPapiType.Festival, Me.DbFst, Me.Genre, 0)
                If RefInsert = 0 Then Exit Sub
            Next
            Me.ShowProgress()
            Me.GridJr.ReadData(Me.DbFst)
            Me.GridJr.SelectValue(CStr(RefInsert), "Ref", "Pointe")
            Me.Calcul.Infos()
            InitialiserBarrEtat()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Any open player form is closed first, then each Ref is deleted through JoueurRef. Every
    ''' successful deletion plays the trash animation of about 300 ms, so deleting five players
    ''' blocks the window for about 1.5 s. The grid and status bar are refreshed once, at the end.
    ''' </summary>
    Public Sub JoueurSupprimer(ByVal Jrs() As Integer)
        If Not IsNothing(General.MyJoueurModifier) Then MyJoueurModifier.Close()
        Dim i As Integer
        Dim Jr As JoueurRef
        For i = 0 To UBound(Jrs)
            Jr = New JoueurRef(Jrs(i), Me.DbFst, ObjPapiType.Festival)
            If Jr.Supprimer Then Me.AnimerGif(Me.Poubelle)
        Next
        Me.GridJr.ReadData(Me.DbFst)
        Me.Calcul.Infos()
        Me.InitialiserBarrEtat()
    End Sub

    ''' <summary>
    ''' Fee rules apply in order, each later one overriding the earlier: first the default fee; then
    ''' the youth fee when the category's first three letters are neither Sen nor Vet; then the
    ''' title fee when the FIDE title starts with a lower-case m or g. For example, Cat Jun with
    ''' title g gets the title fee. When InscriptionDateMajoration holds a date other than
    ''' Date.MinValue and that date is past, the same cascade runs again with the increased fees,
    ''' which replace the first result.
    ''' </summary>
    Private Sub CalculerDroitsDefaut(ByRef Jr As JoueurComplet)
        Jr.InscriptionDu = Me.InscriptionDefaut
        If ((Strings.Left(Jr.Cat, 3) <> "Sen") And (Strings.Left(Jr.Cat, 3) <> "Vet")) Then Jr.InscriptionDu = Me.InscriptionJeune
        If ((Strings.Left(Jr.FideTitre, 1) = "m") Or (Strings.Left(Jr.FideTitre, 1) = "g")) Then Jr.InscriptionDu = Me.InscriptionTitre
        If Me.InscriptionDateMajoration <> Date.MinValue AndAlso Me.InscriptionDateMajoration < Now Then
            Jr.InscriptionDu = Me.InscriptionMajoreeDefaut
            If ((Strings.Left(Jr.Cat, 3) <> "Sen") And (Strings.Left(Jr.Cat, 3) <> "Vet")) Then Jr.InscriptionDu = Me.InscriptionMajoreeJeune
            If ((Strings.Left(Jr.FideTitre, 1) = "m") Or (Strings.Left(Jr.FideTitre, 1) = "g")) Then Jr.InscriptionDu = Me.InscriptionMajoreeTitre
        End If
    End Sub

    ''' <summary>
    ''' Shows the highlighted image (Tag * 2 + 1), forces a repaint, blocks the UI thread for 300
    ''' ms, then restores image Tag * 2. The explicit Refresh calls are what make the change
    ''' visible, since nothing is painted during Sleep.
    ''' </summary>
    Private Sub AnimerGif(ByVal sender As Object)
        sender.Image = MyPrincipal.ListIcones.Images(CInt(CType(sender, Label).Tag) * 2 + 1)
        CType(sender, Label).Refresh()
        System.Threading.Thread.Sleep(300)
        sender.Image = MyPrincipal.ListIcones.Images(CInt(CType(sender, Label).Tag) * 2)
        sender.Refresh()
    End Sub

    ''' <summary>
    ''' Steps the progress panel's MinWidth from 0 to 100 by 5, which is 21 redraws with a 1 ms
    ''' pause each, then empties it. BarrEtat_DrawItem reads MinWidth as a percentage.
    ''' </summary>
    Friend Sub ShowProgress()
        Dim i As Integer
        For i = 0 To 100 Step 5
            Me.PanelProgress.MinWidth = i
            Me.BarrEtat.Refresh()
            System.Threading.Thread.Sleep(1)
        Next
        Me.PanelProgress.MinWidth = 0
        Me.BarrEtat.Refresh()
    End Sub

    ''' <summary>
    ''' Draws the panel as a filled bar whose length is the panel's MinWidth taken as a percent of
    ''' its inner width, with a 2-pixel margin. A panel 204 pixels wide at MinWidth 50 gets (204 -
    ''' 4) * 0.5 = 100 pixels.
    ''' </summary>
    Private Sub BarrEtat_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles BarrEtat.DrawItem
        Dim barGraphcs As Graphics = sbdevent.Graphics
        Dim barBrush As Brush = Brushes.DarkBlue
        Dim x As Integer = sbdevent.Bounds.Left + 2
        Dim y As Integer = sbdevent.Bounds.Top + 2
        Dim width As Integer = CInt((sbdevent.Bounds.Width - 4) * (sbdevent.Panel.MinWidth / 100))
        Dim height As Integer = sbdevent.Bounds.Height - 4
        barGraphcs.FillRectangle(barBrush, x, y, width, height)
    End Sub

#End Region

#Region " Lecture de la base (INFO) "
    ''' <summary>
    ''' Loads the festival settings from the INFO table, looking up each value by its key through
    ''' TbLireValeur. Numeric settings are taken only when IsNumeric accepts the text; otherwise
    ''' they keep their previous value, except the three bonuses, which fall back to 0. The increase
    ''' date is taken only when IsDate accepts it. Any error shows its message and keeps the values
    ''' read so far.
    ''' </summary>
    Private Sub Read()
        Dim XRs As New XRecordset
        Dim Temp As String
        Try
            XRs.OpenReadWrite("INFO", Me.DbFst)
            Me.Version = TournoiCode.TbLireValeur("Version", XRs)
            ' The version is compared part by part. A stored "2.5" comes before 3.0, so the player and
            ' tournament tables are converted to the current version.
            Dim v As System.Version = Nothing
            ' A Version that TryParse rejects also triggers the conversion. Afterwards Version
            ' holds General.PapiVersion on this form.
            If Not System.Version.TryParse(Me.Version, v) OrElse v < New System.Version(3, 0) Then
                MsgBox("Ce Festival va être converti à la version " & General.PapiVersion, MsgBoxStyle.Information)
                TournoiCode.UpdateTbJoueur(Me.DbFst, General.ObjPapiType.Festival)
                TournoiCode.UpdateTbTournoi(Me.DbFst)
                Me.Version = General.PapiVersion
            End If
            Me.NbrRondes = CInt(TournoiCode.TbLireValeur("NbrRondes", XRs))
            Me.Nom = TournoiCode.TbLireValeur("Nom", XRs)
            Me.Genre = TournoiCode.TbLireValeur("Genre", XRs)
            Me.ClassElo = TournoiCode.TbLireValeur("ClassElo", XRs)
            Me.UserRef = TournoiCode.TbLireValeur("UserRef", XRs)
            Me.IndividuelMethode = TournoiCode.TbLireValeur("IndividuelMethode", XRs)
            Temp = TournoiCode.TbLireValeur("IndividuelNbrTournois", XRs)
            If IsNumeric(Temp) Then Me.IndividuelNbrTournois = CInt(TournoiCode.TbLireValeur("IndividuelNbrTournois", XRs))
            Temp = TournoiCode.TbLireValeur("IndividuelMaxi", XRs)
            If IsNumeric(Temp) Then Me.IndividuelMaxi = CInt(TournoiCode.TbLireValeur("IndividuelMaxi", XRs))
            Me.ClubMethode = TournoiCode.TbLireValeur("ClubMethode", XRs)
            Temp = TournoiCode.TbLireValeur("ClubNbrJoueurs", XRs)
            If IsNumeric(Temp) Then Me.ClubNbrJoueurs = CInt(TournoiCode.TbLireValeur("ClubNbrJoueurs", XRs))
            Temp = TournoiCode.TbLireValeur("ClubMaxi", XRs)
            If IsNumeric(Temp) Then Me.ClubMaxi = CInt(TournoiCode.TbLireValeur("ClubMaxi", XRs))
            Me.LigueMethode = TournoiCode.TbLireValeur("LigueMethode", XRs)
            Temp = TournoiCode.TbLireValeur("LigueNbrJoueurs", XRs)
            If IsNumeric(Temp) Then Me.LigueNbrJoueurs = CInt(TournoiCode.TbLireValeur("LigueNbrJoueurs", XRs))
            Temp = TournoiCode.TbLireValeur("LigueMaxi", XRs)
            If IsNumeric(Temp) Then Me.LigueMaxi = CInt(TournoiCode.TbLireValeur("LigueMaxi", XRs))
            Temp = TournoiCode.TbLireValeur("InscriptionDefaut", XRs)
            If IsNumeric(Temp) Then Me.InscriptionDefaut = CInt(Temp)
            Temp = TournoiCode.TbLireValeur("InscriptionJeune", XRs)
            If IsNumeric(Temp) Then Me.InscriptionJeune = CInt(Temp)
            Temp = TournoiCode.TbLireValeur("InscriptionTitre", XRs)
            If IsNumeric(Temp) Then Me.InscriptionTitre = CInt(Temp)
            Temp = TournoiCode.TbLireValeur("InscriptionDateMajoration", XRs)
            If IsDate(Temp) Then Me.InscriptionDateMajoration = CDate(Temp)
            Temp = TournoiCode.TbLireValeur("InscriptionMajoreeDefaut", XRs)
            If IsNumeric(Temp) Then Me.InscriptionMajoreeDefaut = CInt(Temp)
            Temp = TournoiCode.TbLireValeur("InscriptionMajoreeJeune", XRs)
            If IsNumeric(Temp) Then Me.InscriptionMajoreeJeune = CInt(Temp)
            Temp = TournoiCode.TbLireValeur("InscriptionMajoreeTitre", XRs)
            If IsNumeric(Temp) Then Me.InscriptionMajoreeTitre = CInt(Temp)

            Temp = TournoiCode.TbLireValeur("IndividuelBonus1", XRs)
            If IsNumeric(Temp) Then Me.Bonus(0) = CInt(Temp) Else Me.Bonus(0) = 0
            Temp = TournoiCode.TbLireValeur("IndividuelBonus2", XRs)
            If IsNumeric(Temp) Then Me.Bonus(1) = CInt(Temp) Else Me.Bonus(1) = 0
            Temp = TournoiCode.TbLireValeur("IndividuelBonus3", XRs)
            If IsNumeric(Temp) Then Me.Bonus(2) = CInt(Temp) Else Me.Bonus(2) = 0

            ' The window title becomes the festival name only when every read above succeeded.
            Me.Text = Me.Nom
        Catch Err As Exception
            MsgBox(Err.Message)
        Finally
            XRs.CloseIfOpen()
            XRs = Nothing
        End Try
    End Sub
#End Region

#Region " SQLRefresh "
    ''' <summary>
    ''' Builds the player grid's query. WHERE 1=1 is always true, so the filter text from
    ''' ComboFiltre can be appended right after it. The order comes from the first entry of
    ''' TriModule.Tris. Both TriClass items are called with the Festival type and the Elo field
    ''' name.
    ''' </summary>
    Public Sub SQLRefresh()
        Me.GridJr.SQLSource = "SELECT Ref, TournoiRef, TournoiDemande, Nom, Prenom, Elo, Federation, NeLe, Cat, Pointe, InscriptionDu, InscriptionRegle, Commentaire FROM JOUEUR"
        Me.GridJr.SQLSource &= " WHERE 1=1 " & CType(Me.ComboFiltre.SelectedItem, TriModule.TriClass)(General.ObjPapiType.Festival, "Elo")
        Me.GridJr.SQLSource &= " ORDER BY " & TriModule.Tris(0)(General.ObjPapiType.Festival, "Elo")
    End Sub
#End Region

#Region " Menu Contextuel sur le grid Tournoi "

#Region " Gestion des Tournois "
    ''' <summary>
    ''' Each chosen file has surrounding spaces and double quotes removed before FestivalTournoi
    ''' adds it. The first failure ends the loop through the empty Catch, leaving the earlier files
    ''' added and the grid and combo not refreshed.
    ''' </summary>
    Private Sub TournoiAjouter()
        'Ajoute un tournoi dans la base et référence cette base dans le joueur
        Try
            Dim Scan As Integer
            'Affiche la liste des bases de tournois
            FileOpen.FileName = ""
            FileOpen.Title = "Ajouter un Tournoi"
            FileOpen.Multiselect = True
            FileOpen.ReadOnlyChecked = False
            FileOpen.Filter = "Base de Tournoi (*.papi)|*.papi"
            If FileOpen.ShowDialog <> DialogResult.OK Then Exit Sub
            'Boucle sur tous les fichiers choisis pour les intégrer à la base Festival
            Dim MyArray() As String = FileOpen.FileNames
            For Scan = 0 To MyArray.GetUpperBound(0)
                MyArray(Scan) = Replace(Trim(MyArray(Scan)), Chr(34), "")
                Dim MyTournoi As New FestivalClass.FestivalTournoi(Me.DbFst, MyArray(Scan))
                If Not MyTournoi.Ajouter() Then Throw New Exception("")
            Next
            'Remplir le grid des Tournois
            GridTrn.ReadData(DbFst)
            InitialiseComboTournoi()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' With no tournament selected, nothing happens. Each deleted tournament plays the trash
    ''' animation. Afterwards the grid and the shared combo are reloaded, so the player columns no
    ''' longer offer removed tournaments.
    ''' </summary>
    Public Sub TournoiSupprimer()
        'Supprime un tournoi dans la base et supprime le lien dans les Joueurs
        Try
            Dim Scan As Integer
            Dim MyTournoi As FestivalClass.FestivalTournoi
            Dim MyRef() As Integer
            If Not GridTrn.ReadSelectedRefs(MyRef) Then Throw New Exception
            For Scan = 0 To UBound(MyRef)
                MyTournoi = New FestivalClass.FestivalTournoi(Me.DbFst, MyRef(Scan))
                If MyTournoi.Supprimer Then
                    Me.AnimerGif(Me.Poubelle)
                End If
            Next
            'Remplir le grid des Tournois
            GridTrn.ReadData(DbFst)
            InitialiseComboTournoi()
        Catch Err As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A stored path whose second character is not a colon is taken as relative to the festival
    ''' file's folder. With the festival at X:\Fest\Open.fapi, a stored T1.papi opens
    ''' X:\Fest\T1.papi, while C:\T1.papi is used as it is.
    ''' </summary>
    Public Sub TournoiOuvrir()
        Dim Path As String = GridTrn.ReadSelectedField("Path")
        If Mid(Path, 2, 1) <> ":" Then Path = IO.Path.GetDirectoryName(DbFst.Server) & "\" & Path
        TournoiCode.Ouvrir(Path)
    End Sub

    ''' <summary>
    ''' The Refs and paths are read from the same selection as two parallel arrays, so path(i)
    ''' belongs to index(i). Each relative path is resolved as in TournoiOuvrir before
    ''' MaJ.Festival2Tournois runs with the progress panel.
    ''' </summary>
    Public Sub TournoiExporter()
        'Exporte la ronde en cours vers les tournois sélectionnés
        Dim i As Integer
        Dim path() As String
        Dim index() As Integer
        GridTrn.ReadSelectedRefs(index)
        GridTrn.ReadSelectedFields(path, "Path")
        For i = 0 To UBound(index)
            'Si le path n'est pas absolu le rallonger
            If Mid(path(i), 2, 1) <> ":" Then path(i) = IO.Path.GetDirectoryName(DbFst.Server) & "\" & path(i)
            MaJ.Festival2Tournois(Me.DbFst, path(i), index(i), Me.PanelProgress)
        Next
    End Sub

    ''' <summary>
    ''' Same path handling as TournoiExporter. The current Rupture choice and ClassElo go to
    ''' MaJ.Tournois2Festival, and after all tournaments the player grid, counts and status bar are
    ''' reloaded once.
    ''' </summary>
    Public Sub TournoiImporter()
        'Importe les tournois sélectionnés vers la base festival
        Dim i As Integer
        Dim path() As String
        Dim index() As Integer
        GridTrn.ReadSelectedRefs(index)
        GridTrn.ReadSelectedFields(path, "Path")
        For i = 0 To UBound(index)
            'Si le path n'est pas absolu le rallonger
            If Mid(path(i), 2, 1) <> ":" Then path(i) = IO.Path.GetDirectoryName(DbFst.Server) & "\" & path(i)
            MaJ.Tournois2Festival(Me.DbFst, path(i), index(i), CType(Me.ComboRupture.SelectedItem, TriModule.TriClass), Me.ClassElo, Me.PanelProgress)
        Next
        Me.GridJr.ReadData(Me.DbFst)
        Me.Calcul.Infos()
        Me.InitialiserBarrEtat()
    End Sub
#End Region

#Region " Menu principal Tournoi "

    ''' <summary>
    ''' Rebuilds the create-player label with the current shortcut text and calls
    ''' MyPrincipal.MenuTournoi_LastFiles each time the menu opens.
    ''' </summary>
    Private Sub MenuTournoi_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoi.Popup
        Me.MenuTournoiCreerJoueur.Text = "Créer un &Joueur " & Keyboard.ShortKeys(1).Description
        MyPrincipal.MenuTournoi_LastFiles()
    End Sub

    ''' <summary>
    ''' Opens the festival settings dialog modally in edit mode, with this form passed as Fst.
    ''' </summary>
    Private Sub MenuTournoiEditer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoiEditer.Click
        'Editer la fiche descriptive du Festival
        'Afficher le formulaire Création/Modification 
        General.MyFestivalCreer = New FestivalCreer
        FestivalCreer.Nouveau = False
        FestivalCreer.Fst = Me
        General.MyFestivalCreer.ShowDialog()
    End Sub

    Private Sub MenuTournoiFerme_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoiFermer.Click
        'Fermer le Festival
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the open file to the chosen name, refusing drives A and B, then closes this festival
    ''' and opens the copy, so work continues in the new file. File.Copy here does not overwrite, so
    ''' an existing target shows an error and nothing changes.
    ''' </summary>
    Private Sub MenuTournoiEnregistrerSous_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoiEnregistrerSous.Click
        'Commande Enregistrer Sous        
        Try
            Me.FileSave.FileName = System.IO.Path.GetFileName(Me.DbFst.Server)
            Me.FileSave.InitialDirectory = System.IO.Path.GetDirectoryName(Me.DbFst.Server)
            Me.FileSave.Title = "Enregistrer le Festival Sous"
            Me.FileSave.Filter = "Base de festival (*.fapi)|*.fapi"
            If Me.FileSave.ShowDialog() <> DialogResult.OK Then Exit Sub
            Dim path As String = Me.FileSave.FileName
            If UCase(Strings.Left(path, 1)) = "A" Or UCase(Strings.Left(path, 1)) = "B" Then
                Throw New Exception("Impossible d'ouvrir un tournoi à partir d'une disquette...")
            End If
            IO.File.Copy(Me.DbFst.Server, path)
            Me.Close()
            TournoiCode.Ouvrir(path)
        Catch Err As Exception
            MsgBox(Err.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' GetTempFileName creates an empty file, hence the overwrite flag on the copy. The copy is
    ''' sent by FTP to the path Calcul computes for a festival, and the temporary file is deleted
    ''' whether or not the upload worked.
    ''' </summary>
    Private Sub MenuTournoiRenvoyer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoiRenvoyer.Click
        'Envoi des résultats par FTP sur le serveur
        Dim path1 As String = IO.Path.GetTempFileName
        Try
            IO.File.Copy(Me.DbFst.Server, path1, True)
            Dim path2 As String = Me.Calcul.FTPData.CalculRenvoiPath(General.ObjPapiType.Festival)
            Me.Calcul.FTPData.PutFiles(path1, path2)
        Catch Err As Exception
            MsgBox(Err.Message, MsgBoxStyle.Critical)
        Finally
            IO.File.Delete(path1)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the festival file to drive A under the same name. Because File.Copy does not
    ''' overwrite here, an existing file there shows an error.
    ''' </summary>
    Private Sub MenuTournoiSauvegarder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoiSauvegarder.Click
        'Commande Sauvegarder
        Try
            IO.File.Copy(Me.DbFst.Server, "A:\" & System.IO.Path.GetFileName(Me.DbFst.Server))
            MsgBox("Fichier sauvegardé sur A:\" & System.IO.Path.GetFileName(Me.DbFst.Server))
        Catch Err As Exception
            MsgBox(Err.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub MenuTournoiCompacter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTournoiCompacter.Click
        'Appeler le module de compactage de la base
        TournoiCode.Compacter(Me.DbFst)
    End Sub
#End Region

#Region " Menu principal Festival "
    Private Sub MenuFestivalAjouter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFestivalAjouter.Click
        'Commande Ajouter un tournoi
        Me.TournoiAjouter()
    End Sub

    Private Sub MenuFestivalSupprimer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFestivalSupprimer.Click
        'Commande Supprimer un tournoi
        Me.TournoiSupprimer()
    End Sub

    Private Sub MenuFestivalOuvrir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuFestivalOuvrir.Click
        'Commande Ouvrir un tournoi
        Me.TournoiOuvrir()
    End Sub
#End Region

#Region " Menu Principal Listes "

    ''' <summary>
    ''' The participant and check-in lists make the same call and differ only in the last flag. The
    ''' Ruptures pair {0, 3000} and the current filter, sort and break choices are passed as they
    ''' are.
    ''' </summary>
    Private Sub MenuListesParticipants_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuListesParticipants.Click
        'Commande Impression des participants
        Dim Ruptures() As Integer = New Integer() {0, 3000}
        Me.Calcul.ListesParticipants(Me.Nom, 0, CType(Me.ComboFiltre.SelectedItem, TriModule.TriClass), CType(Me.ComboTri.SelectedItem, TriModule.TriClass), CType(Me.ComboRupture.SelectedItem, TriModule.TriClass), Ruptures, True, False)
    End Sub

    Private Sub MenuListesPointage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuListesPointage.Click
        'Commande Impression de la liste de pointage
        Dim Ruptures() As Integer = New Integer() {0, 3000}
        Me.Calcul.ListesParticipants(Me.Nom, 0, CType(Me.ComboFiltre.SelectedItem, TriModule.TriClass), CType(Me.ComboTri.SelectedItem, TriModule.TriClass), CType(Me.ComboRupture.SelectedItem, TriModule.TriClass), Ruptures, True, True)
    End Sub

    ''' <summary>
    ''' Points are recalculated from the individual settings and bonuses before each ranking is
    ''' printed, so the individual, club and league lists all start from freshly computed totals.
    ''' </summary>
    Private Sub MenuListesClassement_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuListesClassement.Click
        'Commande Impression du classement individuel
        Me.Calcul.CalculerFestivalPts(Me.IndividuelMethode, Me.IndividuelNbrTournois, Me.IndividuelMaxi, Me.Bonus, Me.Genre)
        Me.Calcul.ListesClassementFestival(Me.Nom, Me.IndividuelMethode, CType(Me.ComboRupture.SelectedItem, TriModule.TriClass))
    End Sub

    Private Sub MenuListesClassementClubs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuListesClassementClubs.Click
        'Commande Impression du classement des Clubs
        Me.Calcul.CalculerFestivalPts(Me.IndividuelMethode, Me.IndividuelNbrTournois, Me.IndividuelMaxi, Me.Bonus, Me.Genre)
        Me.Calcul.ListesClassementParEquipe(Me.Nom, "Club", 24, Me.ClubMethode, Me.ClubNbrJoueurs, Me.ClubMaxi)
    End Sub

    Private Sub MenuListesClassementLigues_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuListesClassementLigues.Click
        'Commande Impression du classement des Ligues
        Me.Calcul.CalculerFestivalPts(Me.IndividuelMethode, Me.IndividuelNbrTournois, Me.IndividuelMaxi, Me.Bonus, Me.Genre)
        Me.Calcul.ListesClassementParEquipe(Me.Nom, "Ligue", 24, Me.LigueMethode, Me.LigueNbrJoueurs, Me.LigueMaxi)
    End Sub

    Private Sub MenuListesStatistiques_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuListesStatistiques.Click
        'Commande Impression des statistiques
        Me.Calcul.ListesStatistiques(Me.Nom)
    End Sub
#End Region

#Region " Menu Principal Import/Export "
    Private Sub MenuExportExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuExportExport.Click
        'Commande Export des tournois
        TournoiExporter()
    End Sub

    Private Sub MenuExportImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuExportImport.Click
        'Commande Import des résultats
        TournoiImporter()
    End Sub
    ''' <summary>
    ''' After the reference check on the connection, the player grid is reloaded to show any changed
    ''' data.
    ''' </summary>
    Private Sub MenuExportMaJ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuExportMaJ.Click
        'Commande Mise à jour des données
        'Vérification des codes FIDE ou REF
        MaJ.ControleRef(Me.DbFst, Me.BarrEtat, 3)
        'Remplir le grid des Joueurs
        GridJr.ReadData(DbFst)
    End Sub
#End Region

#Region " Menu principal Divers "

    ''' <summary>
    ''' Runs the Veterans calculation on the festival, then reloads the grid to show its result.
    ''' </summary>
    Private Sub MenuDiversVeterans_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuDiversVeterans.Click
        'Commande Equiper Joueurs Veterans
        Calcul.Veterans()
        GridJr.ReadData(DbFst)
    End Sub

    ''' <summary>
    ''' The page is written beside the festival file, with its name built from the file name:
    ''' X:\Fest\Open.fapi gives X:\Fest\OpenCavaliers.htm. General.CavaliersFormat chooses between
    ''' Listes.Etiquettes and Listes.Cavaliers. The page is then opened in General.Navigator, quoted
    ''' so that a path with spaces stays one argument.
    ''' </summary>
    Private Sub MenuDiversCavaliers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuDiversCavaliers.Click
        'Commande Etiquettes Cavaliers
        Dim Path As String = System.IO.Path.GetDirectoryName(Me.DbPath) & "\" & System.IO.Path.GetFileNameWithoutExtension(Me.DbPath) & "Cavaliers.htm"
        If General.CavaliersFormat = "Etiquettes" Then
            Listes.Etiquettes(Path, Me.Nom, CType(Me.ComboTri.SelectedItem, TriModule.TriClass), Me.DbFst, Me.ClassElo, Listes.EtiquettesType.Cavalier)
        Else
            Listes.Cavaliers(Path, Me.Nom, CType(Me.ComboTri.SelectedItem, TriModule.TriClass), Me.DbFst, Me.ClassElo)
        End If
        Shell(General.Navigator & " """ & Path & """", AppWinStyle.NormalFocus)
    End Sub

    ''' <summary>
    ''' Same naming as the Cavaliers command, with the suffix Etiquettes and the Courrier label
    ''' type.
    ''' </summary>
    Private Sub MenuDiversEtiquettes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuDiversEtiquettes.Click
        'Commande Etiquettes Courrier
        Dim Path As String = System.IO.Path.GetDirectoryName(Me.DbPath) & "\" & System.IO.Path.GetFileNameWithoutExtension(Me.DbPath) & "Etiquettes.htm"
        Listes.Etiquettes(Path, Me.Nom, CType(Me.ComboTri.SelectedItem, TriModule.TriClass), Me.DbFst, Me.ClassElo, Listes.EtiquettesType.Courrier)
        Shell(General.Navigator & " """ & Path & """", AppWinStyle.NormalFocus)
    End Sub
#End Region

#Region " Menu Contextuel sur le grid Joueur "
    ''' <summary>
    ''' Menu labels show the current descriptions of shortcuts 1, 25, 24, 21 and 22, the same keys
    ''' handled in Festival_KeyDown and GridJr_KeyDown.
    ''' </summary>
    Private Sub MenuCtxJoueur_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCtxJoueur.Popup
        Me.MenuCtxJoueurAjouter.Text = "Créer un &Joueur " & Keyboard.ShortKeys(1).Description
        Me.MenuCtxJoueurColler.Text = "Coller " & Keyboard.ShortKeys(25).Description
        Me.MenuCtxJoueurCopier.Text = "Copier " & Keyboard.ShortKeys(24).Description
        Me.MenuCtxJoueurModifier.Text = "Modifier " & Keyboard.ShortKeys(21).Description
        Me.MenuCtxJoueurSupprimer.Text = "Supprimer " & Keyboard.ShortKeys(22).Description
    End Sub
    ''' <summary>
    ''' Same copy as the GridJr_KeyDown shortcut: one JoueurComplet per selected Ref, stored in
    ''' JrSave for a later paste or drop.
    ''' </summary>
    Private Sub MenuCtxJoueurCopier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCtxJoueurCopier.Click
        Dim i As Integer
        Dim Ref() As Integer
        Dim Jr() As JoueurComplet
        If Not Me.GridJr.ReadSelectedRefs(Ref) Then Exit Sub
        ReDim Jr(Ref.GetUpperBound(0))
        For i = 0 To Jr.GetUpperBound(0)
            Jr(i) = New JoueurComplet(Ref(i), Me.DbFst, General.ObjPapiType.Festival)
        Next
        JrSave.SetData(DataFormats.Serializable, Jr)
    End Sub

    Private Sub MenuCtxJoueurColler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCtxJoueurColler.Click
        Me.JoueurColler()
    End Sub

    Private Sub MenuCtxJoueurModifier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCtxJoueurModifier.Click
        JoueurModifierFiche(Me.GridJr.ReadSelectedRef)
    End Sub

    Private Sub MenuCtxJoueurSupprimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCtxJoueurSupprimer.Click
        Dim Ref() As Integer
        If Not Me.GridJr.ReadSelectedRefs(Ref) Then Exit Sub
        Me.JoueurSupprimer(Ref)
    End Sub

    ''' <summary>
    ''' The Créer un Joueur entry passes Ref 0 to the player form.
    ''' </summary>
    Private Sub MenuCtxJoueurAjouter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCtxJoueurAjouter.Click
        JoueurModifierFiche(0)
    End Sub
#End Region

#Region " Menu Contextuel sur le grid Tournois "
    ''' <summary>
    ''' The tournament context menu reuses the same routines as the Festival and Import/Export
    ''' menus.
    ''' </summary>
    Private Sub MenuCtxTournoiAjouter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCtxTournoiAjouter.Click
        TournoiAjouter()
    End Sub

    Private Sub MenuCtxTournoiSupprimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCtxTournoiSupprimer.Click
        TournoiSupprimer()
    End Sub

    Private Sub MenuCtxTournoiOuvrir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCtxTournoiOuvrir.Click
        TournoiOuvrir()
    End Sub
    Private Sub MenuCtxTournoiExporter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCtxTournoiExporter.Click
        TournoiExporter()
    End Sub

    Private Sub MenuCtxTournoiImporter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCtxTournoiImporter.Click
        TournoiImporter()
    End Sub
#End Region

#End Region

End Class
