' Drives one tournament window: it opens the tournament's Access database, loads its settings from
' the INFO table, shows the players grid and the pairing grid for the current round, and writes
' the active round back to the same table when the window closes. Load must fill the settings
' (Read) before it builds Calcul, because Calcul is built from Genre, Pairing, ClassElo,
' NbrRondes, EloBase, Dep, Protection and DecomptePoints. ChangementRonde is the single path that
' recomputes and redraws after CurrentRd changes, whether the change comes from Load or from the
' Ctrl+digits shortcut. The form registers itself in Tournois under DbTrn.Server on load and
' removes itself on close.
Option Strict On
Option Explicit On 

Imports ADODB
Imports ADODB.LockTypeEnum
Imports ADODB.DataTypeEnum
Imports System
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports Microsoft.Win32
Imports Xceed.Grid
Imports Xceed.Zip

Partial Public Class Tournoi
    Inherits Form

#Region "Constantes"
#End Region

#Region "Variables Membres"
#End Region


#Region "Variables générales"
#End Region

#Region "Variables Tournoi, liées à la DB des Tournois"
    'Option FTP
    'Inscriptions
    'Classement
#End Region

#Region "Variables PairingEnCours"
#End Region

#Region "Controles"
#End Region

#Region "Gestion de la fenetre"
    ''' <summary>
    ''' The order matters here: Px must exist before Read fills it, and Calcul is built only after
    ''' Read has set the values it takes. Everything sits in one Try, so any failure shows a message
    ''' and skips the rest, including the registration in Tournois at the end.
    ''' </summary>
    Private Sub Tournoi_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' ResizeForm is wired by hand rather than with Handles, and ChangementRonde also calls
            ' it directly so the layout follows the round being shown.
            AddHandler Me.Resize, AddressOf ResizeForm
            Me.Left = LastX
            Me.Top = LastY
            'Couleur
            Me.BackColor = Couleurs(6).Cl
            PointeurNom.BackColor = Couleurs(9).Cl
            'Boutons Zone Graphique
            Poubelle.Image = MyPrincipal.ListIcones.Images.Item(0)
            ' The three drop targets (Poubelle, Prison, Cafe) all share the same DragEnter,
            ' DragLeave and DragDrop handlers.
            AddHandler Poubelle.DragEnter, AddressOf GraficZone_DragEnter
            AddHandler Poubelle.DragLeave, AddressOf GraficZone_DragLeave
            AddHandler Poubelle.DragDrop, AddressOf GrafikZone_DragDrop
            Prison.Image = MyPrincipal.ListIcones.Images.Item(2)
            AddHandler Prison.DragEnter, AddressOf GraficZone_DragEnter
            AddHandler Prison.DragLeave, AddressOf GraficZone_DragLeave
            AddHandler Prison.DragDrop, AddressOf GrafikZone_DragDrop
            Cafe.Image = MyPrincipal.ListIcones.Images.Item(4)
            AddHandler Cafe.DragEnter, AddressOf GraficZone_DragEnter
            AddHandler Cafe.DragLeave, AddressOf GraficZone_DragLeave
            AddHandler Cafe.DragDrop, AddressOf GrafikZone_DragDrop
            'Combo Tris et filtres
            ComboTri.ValueMember = "Index"
            ComboTri.DisplayMember = "Key"
            ComboTri.DataSource = Tris
            ComboFiltre.ValueMember = "Index"
            ComboFiltre.DisplayMember = "Key"
            ComboFiltre.DataSource = Filtres
            ComboRupture.ValueMember = "Index"
            ComboRupture.DisplayMember = "Key"
            ComboRupture.DataSource = Ruptures
            'Status Bar
            PanelProgress.MinWidth = 0
            'Initialisation du controle GrigJoueurs
            InitialiserGridJr()
            Me.ZoneJoueurs.Controls.Add(Me.GridJr)
            'Initialisation du controle GridPairing
            InitialiserGridPairing()
            Me.ZonePairings.Controls.Add(Me.GridPairing)
            'Connexion à la base de données
            DbTrn = New DbConnect("ACCESS", DbPath, "", "", "", "")
            DbTrn.CloseIfOpen()
            DbTrn.Open("", "", "", -1)
            'Initialisation Prix
            Px = New Prix.PrixTournoi
            'Lecture du tournoi
            Read()
            'Initialisation du calcul
            Calcul = New PapiCalcul.TournoiCalcul(DbTrn, Genre, Pairing, ClassElo, CStr(NbrRondes), EloBase, Dep, Protection, DecomptePoints)
            'Mémorisation du fichier ouvert dans la base de registre
            RegWriteLastFiles(DbPath)
            'Initialisation des options FTP
            InitialiserFTP()
            'Initialisation des Combo
            ComboFiltre.SelectedIndex = 0
            ComboTri.SelectedIndex = 0
            ComboAffichage.SelectedIndex = 0
            ComboRupture.SelectedIndex = 0
            'Rendre Visible le tournoi
            ChangementRonde()
            'Initialisation des menus pour ciblaer
            Tournois.Add(DbTrn.Server, Me)
        Catch EX As Exception
            MsgBox(EX.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Saves CurrentRd as the INFO row Variable='RondeActive', adding the row if it is missing;
    ''' Read restores it on the next open. The Finally block runs even if the save fails, so the
    ''' form always leaves Tournois, the connection is closed, the toolbar is reset and the window
    ''' position is kept in LastX/LastY for the next Load.
    ''' </summary>
    Private Sub Tournoi_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Closed
        Dim Rs As New XRecordset
        Try

            Rs.Open("SELECT * FROM INFO WHERE Variable='RondeActive'", DbTrn, CursorTypeEnum.adOpenForwardOnly, adLockOptimistic, -1)
            ' On EOF no row exists yet, so a new one is added and its key column set before Value
            ' is written.
            If Rs.EOF Then
                Rs.AddNew()
                Rs.SetStr("Variable", "RondeActive")
            End If
            Rs.SetStr("Value", CStr(CurrentRd))
            Rs.Update()
            If Rs.State = ADODB.ObjectStateEnum.adStateOpen Then Rs.Close()
            Rs = Nothing
        Catch EX As Exception
            MsgBox(EX.Message, MsgBoxStyle.Critical)
        Finally
            If DbTrn IsNot Nothing Then
                Tournois.Remove(DbTrn.Server)
                DbTrn.CloseIfOpen()
            End If
            DbTrn = Nothing
            MyPrincipal.InitialiserBarOutil(False, False, False, False, False, False, False, False, False)
            LastX = Me.Left
            LastY = Me.Top


        End Try

    End Sub

    ''' <summary>
    ''' Digits typed while Alt is held go into BufferAlt, and digits typed while Ctrl is held go
    ''' into BufferCtrl; Tournoi_KeyUp acts on them when the modifier is released. Alt is tested
    ''' first, so Alt+Ctrl+digit goes to BufferAlt. Chr(e.KeyCode) gives the digit character because
    ''' Keys.D0 to Keys.D9 have the values 48 to 57, the character codes of '0' to '9'.
    ''' </summary>
    Private Sub Tournoi_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.Alt Then
            If e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 Then
                BufferAlt = BufferAlt & Chr(e.KeyCode)
            End If
        ElseIf e.Control Then
            If e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 Then
                BufferCtrl = BufferCtrl & Chr(e.KeyCode)
            End If
        Else
            Select Case e.KeyCode
                ' The Case values come from ShortKeys at run time, so the shortcut keys can be
                ' changed; if both entries share a key, only the search branch runs.
                Case ShortKeys(2).KeyCode 'Recherche joueur
                    PointeurNom.Select(0, PointeurNom.Text.Length)
                    PointeurNom.Focus()
                Case ShortKeys(1).KeyCode 'Modification fiche joueur
                    JoueurModifierFiche(0)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Releasing Alt (Keys.Menu) selects the typed board in the pairing grid: Alt held while
    ''' pressing 1 then 2 gives BufferAlt "12" and selects the row whose Ech is 12. This only
    ''' happens when CurrentRd &gt; 0, since the pairing grid is hidden at round 0. The buffers are
    ''' cleared on every release, and an empty buffer fails IsNumeric, so a bare Alt or Ctrl press
    ''' does nothing.
    ''' </summary>
    Private Sub Tournoi_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Menu Then
            If IsNumeric(BufferAlt) And CurrentRd > 0 Then
                GridPairing.SelectValue(BufferAlt, "Ech", "Ech")
            End If
            BufferAlt = ""
        End If
        If e.KeyCode = Keys.ControlKey Then
            ' AndAlso keeps CInt from running on a non-numeric buffer. Ctrl+3 jumps to round 3
            ' only if NbrRondes >= 3, and Ctrl+0 returns to round 0, the registration view.
            If IsNumeric(BufferCtrl) AndAlso CInt(BufferCtrl) <= NbrRondes Then
                CurrentRd = CInt(BufferCtrl)
                ChangementRonde()
            End If
            BufferCtrl = ""
        End If
    End Sub

    ''' <summary>
    ''' Whenever this window gets focus, it becomes the target for ActiveTournoi and for player
    ''' searches.
    ''' </summary>
    Private Sub Tournoi_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Enter
        ActiveTournoi = Me
        JoueurRecherche.Trn = Me
        JoueurRecherche.ObjAppel = ObjPapiType.Tournoi
    End Sub


    ''' <summary>
    ''' Lays out the form from its width. With Width 1000 and a round &gt; 0, ZoneJoueurs gets
    ''' Int(854/2)=427, ZonePairings.Left Int(878/2)=439 and ZonePairings.Width Int(1094/2)=547, so
    ''' the pairing zone ends at 986, 14 pixels inside the form. At round 0 only the players zone is
    ''' shown, at Width-22.
    ''' </summary>
    Private Sub ResizeForm(ByVal sender As Object, ByVal e As EventArgs)
        'Verification de la taille minimal
        Me.Width = Math.Max(Me.Width, MIN_WIDTH)
        Me.Height = Math.Max(Me.Height, MIN_HEIGHT)
        'Calcule de la hauteur commune disponible au zones Joueurs et Pairing
        ZoneJoueurs.Height = Me.Height - 105
        ZonePairings.Height = Me.Height - 105
        'Calcule de la largeur de la bar de progression
        ProgressPairing.Width = Me.Width - 22
        'Calcule de la dimension de la Zone Titre
        LbTitre.Width = Me.Width - 22
        PointeurNom.Width = Me.Width - 612
        'Calcule des dimensions si CurrentRd affichée = 0
        If CurrentRd = 0 Then
            'Calcule de la largeur de la zone Joueur
            ZoneJoueurs.Width = Me.Width - 22
            'Calcule des largeurs de colonnes
            GridJr.SetColWidth("Nom", CType(Int((Me.Width - 300) / 4), Integer))
            GridJr.SetColWidth("Prenom", CType(Int((Me.Width - 460) / 4), Integer))
            GridJr.SetColWidth("Commentaire", CType(Int((Me.Width - 345) / 2), Integer))
            'Calcule des dimensions si CurrentRd affichée differente de 0
        Else
            'Calcule de la largeur des zones Joueurs et Pairing
            ZoneJoueurs.Width = CType(Int((Me.Width - 146) / 2), Integer)
            ZonePairings.Left = CType(Int((Me.Width - 122) / 2), Integer)
            ZonePairings.Width = CType(Int((Me.Width + 94) / 2), Integer)
            'Calcule des largeurs de colonnes grid Joueurs
            GridJr.SetColWidth("Nom", CType(Int((Me.Width - 322) / 4), Integer))
            GridJr.SetColWidth("Prenom", CType(Int((Me.Width - 482) / 4), Integer))
            'Calcule des largeurs de colonnes grid Pairing
            GridPairing.SetColWidth("Blancs", CType(Int((Me.Width - 194) / 4), Integer))
            GridPairing.SetColWidth("Noirs", CType(Int((Me.Width - 194) / 4), Integer))

        End If

    End Sub
#End Region

#Region "Lecture du fichier Tournoi"

    ''' <summary>
    ''' Loads every tournament setting from INFO through TbLireValeur. A database below version 3.0,
    ''' or with a version that cannot be parsed, has its player table converted first. CInt and
    ''' CDate on RondeActive, NbrRondes, DateDebut and DateFin throw on bad values, which shows a
    ''' message and leaves the later settings unread. The fields read in the IsNumeric and IsDate
    ''' loops keep their old value when a stored value is invalid.
    ''' </summary>
    Private Sub Read()
        Dim k As Integer
        Dim TempD As String
        Dim Rs As New XRecordset
        Dim TempS As String
        Try
            Rs.OpenReadWrite("INFO", DbTrn)
            'Lecture Version
            Version = TbLireValeur("Version", Rs)
            Dim v As System.Version = Nothing
            ' System.Version.TryParse fails on an empty or malformed value, and that also triggers
            ' the conversion. Version is only updated in memory here.
            If Not System.Version.TryParse(Version, v) OrElse v < New System.Version(3, 0) Then
                MsgBox("Ce Tournoi va être converti à la version " & PapiVersion, MsgBoxStyle.Information)
                TournoiCode.UpdateTbJoueur(DbTrn, ObjPapiType.Tournoi)
                Version = PapiVersion
            End If
            'Lecture ronde Encours
            CurrentRd = CInt(TbLireValeur("RondeActive", Rs))
            NbrRondes = CInt(TbLireValeur("NbrRondes", Rs))
            'Lecture du nom
            Nom = TbLireValeur("Nom", Rs)
            'Lecture du Genre
            Genre = TbLireValeur("Genre", Rs)
            Pairing = TbLireValeur("Pairing", Rs)
            Lieu = TbLireValeur("Lieu", Rs)
            Arbitre = TbLireValeur("Arbitre", Rs)
            DateDebut = CDate(TbLireValeur("DateDebut", Rs))
            DateFin = CDate(TbLireValeur("DateFin", Rs))
            For k = 0 To CInt(UBound(Dep))
                ' The keys are numbered from 1 (Dep1, Dep2, and so on) while the array starts at
                ' 0. Each stored text is turned into a value by indexing Departages with it, and
                ' Protection uses Protections the same way.
                Dep(k) = Departages(TbLireValeur("Dep" & CStr(k + 1), Rs))
            Next
            For k = 0 To UBound(EloBase)
                TempS = TbLireValeur("EloBase" & CStr(k + 1), Rs)
                If IsNumeric(TempS) Then EloBase(k) = CInt(TempS)
            Next

            FormatSaisie = TbLireValeur("FormatSaisie", Rs)
            ClassElo = TbLireValeur("ClassElo", Rs)
            Homologation = TbLireValeur("Homologation", Rs)
            Protection = Protections(TbLireValeur("Protection", Rs))
            UserRef = TbLireValeur("UserRef", Rs)
            For k = 0 To UBound(DateRd)
                TempS = TbLireValeur("DateRd" & CStr(k + 1), Rs)
                If IsDate(TempS) Then DateRd(k) = CDate(TempS)
            Next
            'REcherche Options FTP
            FTPURL = TbLireValeur("FTPURL", Rs)
            FTPLogin = TbLireValeur("FTPLogin", Rs)
            FTPPassword = TbLireValeur("FTPPassword", Rs)
            FTPDirectory = TbLireValeur("FTPDirectory", Rs)
            FTPFileName = TbLireValeur("FTPFileName", Rs)
            'Classement
            ClassementClubMethode = TbLireValeur("ClassementClubMethode", Rs)
            TempD = TbLireValeur("ClassementClubNbrMini", Rs)
            ' A missing or non-numeric minimum or maximum becomes 0, unlike the fee fields below,
            ' which keep their previous value.
            If IsNumeric(TempD) Then ClassementClubNbrMini = CInt(TempD) Else ClassementClubNbrMini = 0
            TempD = TbLireValeur("ClassementClubPlaceMaxi", Rs)
            If IsNumeric(TempD) Then ClassementClubPlaceMaxi = CInt(TempD) Else ClassementClubPlaceMaxi = 0
            ClassementLigueMethode = TbLireValeur("ClassementLigueMethode", Rs)
            TempD = TbLireValeur("ClassementLigueNbrMini", Rs)
            If IsNumeric(TempD) Then ClassementLigueNbrMini = CInt(TempD) Else ClassementLigueNbrMini = 0
            TempD = TbLireValeur("ClassementLiguePlaceMaxi", Rs)
            If IsNumeric(TempD) Then ClassementLiguePlaceMaxi = CInt(TempD) Else ClassementLiguePlaceMaxi = 0
            'Tarifs
            TempS = TbLireValeur("InscriptionDefaut", Rs)
            ' CStr(CInt(...)) stores the fee as a whole number in text form, so a stored "15.6"
            ' becomes "16".
            If IsNumeric(TempS) Then InscriptionDefaut = CStr(CInt(TempS))
            TempS = TbLireValeur("InscriptionJeune", Rs)
            If IsNumeric(TempS) Then InscriptionJeune = CStr(CInt(TempS))
            TempS = TbLireValeur("InscriptionTitre", Rs)
            If IsNumeric(TempS) Then InscriptionTitre = CStr(CInt(TempS))
            TempS = TbLireValeur("InscriptionDateMajoration", Rs)
            If IsDate(TempS) Then InscriptionDateMajoration = CDate(TempS)
            TempS = TbLireValeur("InscriptionMajoreeDefaut", Rs)
            If IsNumeric(TempS) Then InscriptionMajoreeDefaut = CStr(CInt(TempS))
            TempS = TbLireValeur("InscriptionMajoreeJeune", Rs)
            If IsNumeric(TempS) Then InscriptionMajoreeJeune = CStr(CInt(TempS))
            TempS = TbLireValeur("InscriptionMajoreeTitre", Rs)
            If IsNumeric(TempS) Then InscriptionMajoreeTitre = CStr(CInt(TempS))
            'Prix
            Px.PrixClubChoisi = TbLireValeur("PrixClubChoisi", Rs)
            Px.PrixLigueChoisie = TbLireValeur("PrixLigueChoisie", Rs)
            ' Rebuilds the 23 prize lists Px.Ps(0) to Ps(22). Place(0) is always a zero entry, and
            ' the real places are read from the keys VarNom & "1", VarNom & "2", and so on, until
            ' the first non-numeric value. For example, if keys 1 and 2 hold 100 and 50 and key 3
            ' is missing, Place holds 0, 100 and 50.
            For k = 0 To 22
                'Read Prix Main 
                Dim n As Integer = 0

                ReDim Preserve Px.Ps(k).Place(n)
                Px.Ps(k).Place(n) = New Prix.PrixUnitaire(CSng(0))
                Do
                    n += 1

                    TempS = TbLireValeur(Px.Ps(k).VarNom & CStr(n), Rs)
                    If Not IsNumeric(TempS) Then Exit Do
                    ReDim Preserve Px.Ps(k).Place(n)
                    Px.Ps(k).Place(n) = New Prix.PrixUnitaire(CInt(TempS))
                Loop
            Next
            ' Elo bracket k uses prize list k+4, so PrixElo1Mini and PrixElo1Maxi go to Ps(5) and
            ' PrixElo10 goes to Ps(14).
            For k = 1 To 10
                TempS = TbLireValeur("PrixElo" & CStr(k) & "Maxi", Rs)
                If IsNumeric(TempS) Then Px.Ps(k + 4).LimiteMaxi = CInt(TempS)
                TempS = TbLireValeur("PrixElo" & CStr(k) & "Mini", Rs)
                If IsNumeric(TempS) Then Px.Ps(k + 4).LimiteMini = CInt(TempS)
            Next
            'Initialisation du prixAttribution
            TempS = TbLireValeur("PrixAttribution", Rs)
            ' The match is exact and case-sensitive; any other text, including an empty value,
            ' means full (Integral) sharing.
            Select Case TempS
                Case "A la Place"
                    Px.PrixAttribution = Prix.PrixPartageType.Place
                Case "Système Hort"
                    Px.PrixAttribution = Prix.PrixPartageType.Hort
                Case Else
                    Px.PrixAttribution = Prix.PrixPartageType.Integral
            End Select
            'Initialisation du Prix EnduPlaceur
            TempS = TbLireValeur("PrixSpeciauxCumul", Rs)
            If TempS = "Cumulables" Then
                Px.PrixSpeciauxCumul = Prix.PrixCumulType.Cumulable
            Else
                Px.PrixSpeciauxCumul = Prix.PrixCumulType.NonCumulable
            End If
            'Initialisation du Prix Elo
            TempS = TbLireValeur("PrixEloCumul", Rs)
            If TempS = "Cumulables" Then
                Px.PrixEloCumul = Prix.PrixCumulType.Cumulable
            Else
                Px.PrixEloCumul = Prix.PrixCumulType.NonCumulable
            End If
            'Initialisation du Prix Cat
            TempS = TbLireValeur("PrixCatCumul", Rs)
            If TempS = "Cumulables" Then
                Px.PrixCatCumul = Prix.PrixCumulType.Cumulable
            Else
                Px.PrixCatCumul = Prix.PrixCumulType.NonCumulable
            End If
            'Initialisation du Prix cat Supérieur Autorisé
            TempS = TbLireValeur("PrixCatInferieur", Rs)
            ' UCase makes "oui", "Oui" and "OUI" all count; any other value means False.
            If UCase(TempS) = "OUI" Then
                Px.PrixCatInferieur = True
            Else
                Px.PrixCatInferieur = False
            End If
            'Chargement du nombre de points pour les victoires
            TempS = TbLireValeur("DecomptePoints", Rs)
            If UCase(TempS) = "OUI" Then
                DecomptePoints = PointsType.TroisPoints
            Else
                DecomptePoints = PointsType.Normal
            End If
            ' Initialiser runs only after all prize fields and the Elo limits are set, and it
            ' receives ClassElo.
            Px.Initialiser(ClassElo)
            Me.Text = Nom
        Catch EX As Exception
            MsgBox(EX.Message)
        Finally
            ' The Finally block closes the recordset even when a conversion above failed.
            Rs.CloseIfOpen()
            Rs = Nothing
        End Try
    End Sub

#End Region

#Region "Affichage Ronde"
    ''' <summary>
    ''' Recomputes and redisplays everything for CurrentRd. Points are computed up to the round
    ''' before the one shown (CurrentRd-1), so the grid shows the standings going into that round;
    ''' the pairing counts and boards are computed for CurrentRd itself. Column visibility is set
    ''' before ResizeForm sizes the columns, and InitialiserRonde runs last, once the buttons and
    ''' PairingRef are reset.
    ''' </summary>
    Private Sub ChangementRonde()
        Try
            'Calcul du pointage et du nombre d absents pour la ronde a afficher
            Calcul.CalculerPts(CurrentRd - 1)
            Calcul.CalculerNrApp(CurrentRd)
            Calcul.CalculerBoard(CurrentRd, Calcul.NbrJr, True)


            PanelRonde.Text = "Ronde " & CStr(CurrentRd) & " sur " & CStr(NbrRondes)
            ' The progress bar range grows with the round: round 3 gives a maximum of 13.
            ProgressPairing.Maximum = CurrentRd * 4 + 1
            ProgressPairing.Minimum = 0
            ResizeGridJr()
            ResizeForm(Me, Nothing)
            ' At round 0 only "next" is enabled, and at the last round (CurrentRd = NbrRondes)
            ' "next" is disabled, so the buttons never lead outside the range 0 to NbrRondes.
            If CurrentRd = 0 Then
                ZonePairings.Visible = False
                ProgressPairing.Visible = False
                CmdFirstRound.Enabled = False
                CmdPreviousRound.Enabled = False
                CmdNextRound.Enabled = True
                LbTitre.Visible = True

            Else
                ZonePairings.Visible = True
                ProgressPairing.Visible = True
                'Calcule de la visibilité des touches
                LbTitre.Visible = False
                CmdFirstRound.Enabled = True
                If CurrentRd = NbrRondes Then
                    CmdPreviousRound.Enabled = True
                    CmdNextRound.Enabled = False
                Else
                    CmdPreviousRound.Enabled = True
                    CmdNextRound.Enabled = True
                End If

            End If
            ' Both PairingRef entries are reset to 0 every time the round changes.
            PairingRef(0) = 0
            PairingRef(1) = 0
            Rd.Text = CStr(CurrentRd)
            InitialiserRonde()
        Catch EX As Exception
            MsgBox(EX.Message, MsgBoxStyle.Critical)
        Finally
        End Try


    End Sub

    ''' <summary>
    ''' When ComboAffichage is at index 1, both grids show the Ref columns in place of the points
    ''' columns. The seven players-grid columns 6 to 12 and cell navigation are enabled only at
    ''' round 0.
    ''' </summary>
    Private Sub ResizeGridJr()
        Dim k As Integer = 0
        Dim Vs As Boolean
        If ComboAffichage.SelectedIndex = 1 Then
            GridJr.Columns("Ref").Visible = True
            GridJr.Columns("Pts").Visible = False
            GridPairing.Columns("BRef").Visible = True
            GridPairing.Columns("BPts").Visible = False
            GridPairing.Columns("NRef").Visible = True
            GridPairing.Columns("NPts").Visible = False
        Else
            GridJr.Columns("Ref").Visible = False
            GridJr.Columns("Pts").Visible = True
            GridPairing.Columns("BRef").Visible = False
            GridPairing.Columns("BPts").Visible = True
            GridPairing.Columns("NRef").Visible = False
            GridPairing.Columns("NPts").Visible = True
        End If
        If CurrentRd = 0 Then
            GridJr.AllowCellNavigation = True
            Vs = True
        Else
            GridJr.AllowCellNavigation = False
            Vs = False
        End If
        For k = 6 To 12
            GridJr.Columns(k).Visible = Vs
        Next
    End Sub

    ''' <summary>
    ''' The unpaired (NA) and no-result (SR) counts only mean something once a round exists, so
    ''' their panels are blank at round 0. The player count and the Elo average are always shown,
    ''' taken from Calcul.
    ''' </summary>
    Public Sub InitialiserBarrEtat()
        PanelTypeTournoi.Text = Genre & " - " & Pairing
        PanelNbrJoueurs.Text = CStr(Calcul.NbrJr) & " joueurs"
        If CurrentRd > 0 Then
            PanelNonApparies.Text = "NA : " & CStr(Calcul.NbrNonApparies)
        Else
            PanelNonApparies.Text = ""
        End If
        If CurrentRd > 0 Then
            PanelSansRes.Text = "SR : " & CStr(Calcul.NbrSansRes)
        Else
            PanelSansRes.Text = ""
        End If
        PanelMoyenneElo.Text = "Moyenne Elo : " & CStr(Calcul.MoyenneElo)
    End Sub

#End Region

End Class
