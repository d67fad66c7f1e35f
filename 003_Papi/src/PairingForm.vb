' Shows a pairing run that pauses at break points, and lets the operator choose where it stops
' next. The form and the pairing process share state. The existing tick comment says the process
' raises Pairings.MustWait. The public fields below describe the pause; the form reads them and
' writes only a -1 start value. TimerRefresh_Tick polls MustWait, stops itself, then redraws the
' message, the grid and the info panel from Pairings.Lv. Each step button sets BreakPoint, clears
' MustWait and restarts the timer. Closing the form aborts ActiveTournoi.PairingThread, unless it
' was closed through the "Ecrire" button.
Option Explicit On 

Imports System.Windows.Forms
Imports System.Threading
Imports System.Runtime.InteropServices
Imports Xceed.Grid

Public Class PairingForm

#Region "Constantes et interfaces avec les DLL"

    ''' <summary>
    ''' PairingForm_SizeChanged assigns this value to the width on every resize, so the width is
    ''' fixed rather than just bounded below.
    ''' </summary>
    Private Const MIN_WIDTH As Integer = 440       'Taille minimale de la fenêtre
    ''' <summary>
    ''' Only a floor: PairingForm_SizeChanged keeps the larger of the current height and this value.
    ''' </summary>
    Private Const MIN_HEIGHT As Integer = 552      'Taille minimale de la fenêtre

#End Region

#Region "Propriétés de la form"
    ''' <summary>
    ''' Current level in doubled points, used directly as the index into Pairings.Lv. For example, 7
    ''' is the 3.5-point level. -1 means no level yet, and the tick handler tests for that before
    ''' indexing Lv.
    ''' </summary>
    Public CurrentLevelPts As Integer              ' Niveau de points en cours d'examen
    ''' <summary>
    ''' Chooses whether the info panel reads the principal part (P) or the residual part (R) of the
    ''' current level.
    ''' </summary>
    Public CurrentLevelType As Pairings.LvNiveauType  ' Type de niveau en cours d'examen
    ''' <summary>
    ''' When true, GridRefresh marks the row at index c of each part with image 0 in place of the
    ''' paired marker.
    ''' </summary>
    Public PairingEssaiEnCours As Boolean          ' Etat de la procédure d'appariement
    ''' <summary>
    ''' Copied into the Message label each time the timer finds the process paused. This replaces
    ''' the reading text and so stops its dots.
    ''' </summary>
    Public PairingMessage As String                ' Message décrivant l'état de la procédure d'appariement
    ''' <summary>
    ''' Decides what a pause redraws. Message skips the grid. Groupe and Level refresh the rule
    ''' indicators. Message and Level refresh the provisional counts. Debut and Fin expand every
    ''' grid group, and Fin turns Terminer into "Ecrire".
    ''' </summary>
    Public DebugInfo As Pairings.DebugInfoType     ' Position de l'interruption sur Debug

#End Region

#Region "Variables locales"

    ''' <summary>
    ''' Counts ticks while the message starts with "Lecture". A dot is appended on every second
    ''' tick.
    ''' </summary>
    Dim Compteur As Integer = 0   'Pour le "bouclage" du message de lecture
    ''' <summary>
    ''' Held as Object but only read through CBool. It stays True except when the form is closed by
    ''' "Ecrire", and that is the only close that leaves the pairing thread running.
    ''' </summary>
    Dim MustKillThread As Object = True ' pour vérifier que la fermeture ne se produit pas lors de la lecture du fichier
    ''' <summary>
    ''' Built once by InitialiserGridPairing and then refilled by GridRefresh at each pause.
    ''' </summary>
    Private WithEvents GridPairing As New XGrid

#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Procédures d'initialisation"

    ''' <summary>
    ''' The buttons start disabled because nothing can be stepped until the timer sees the first
    ''' pause.
    ''' </summary>
    Private Sub PairingForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '
        '      Tout ce qui est fait ici doit le pouvoir à tout instant pendant le déroulé de la session
        '
        InitialiserGridPairing()                          ' on crée la structure de la grid d'appariements
        ZonePairings.Controls.Add(GridPairing)            ' et on la met dans le panel
        CmdTerminer.Text = "Terminer"
        ActiverBoutons(False)
        Message.Text = "Lecture des informations et constitution des Groupes"
        ' -1 keeps the tick handler from indexing Pairings.Lv. It also matches no group title in
        ' GridRefresh, so every group starts collapsed unless DebugInfo is Debut or Fin.
        CurrentLevelPts = CInt("-1")                      ' pas de niveau courant
        ' Starts the polling. From here the timer runs until a tick finds MustWait set.
        TimerRefresh.Start()

    End Sub

    ''' <summary>
    ''' Runs however the form was closed: Annuler, the window box, or "Ecrire". Only the "Ecrire"
    ''' path has turned MustKillThread off.
    ''' </summary>
    Private Sub PairingForm_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' on s'assure que le thread d'appariement ne soit plus actif avant de fermer
        If CBool(MustKillThread) AndAlso Not (ActiveTournoi.PairingThread Is Nothing) Then
            ' The field is cleared after the abort so later code sees that no pairing thread is
            ' active.
            ActiveTournoi.PairingThread.Abort()
            ActiveTournoi.PairingThread = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Defines the columns and the grouping once. GridRefresh only adds rows, so any column name it
    ''' writes must exist here with a matching type.
    ''' </summary>
    Private Sub InitialiserGridPairing()

        '        Implante les colonnes de la Grid DataCells
        GridPairing.InitializeReadOnly()

        ' Width 0 hides this column. It holds the group key, such as "Principal 3.5", that GroupBy
        ' uses to split the rows.
        GridPairing.AddXColumn("Level", " ", 0, False, GetType(String))
        ' Holds only a background image: image 1 for paired rows, image 0 for the row under trial.
        GridPairing.AddXColumn("Apparie", " ", 10, False, GetType(String))

        ' Columns for the first half, S1. The B5 and B6 columns show floater arrows as images, and
        ' Pts is text so the halved value keeps one decimal.
        GridPairing.AddXColumn("S1Nr", "Nr", 28, False, GetType(Integer))
        GridPairing.AddXColumn("S1B5", "", 8, False, GetType(Integer))
        GridPairing.AddXColumn("S1B6", "", 8, False, GetType(Integer))
        GridPairing.AddXColumn("S1Pts", "Pts", 30, False, GetType(String))
        GridPairing.Columns("S1Pts").HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Right
        GridPairing.AddXColumn("S1Nom", "S1", 104, False, GetType(String))
        GridPairing.Columns("S1Nom").Trimming = StringTrimming.Character
        GridPairing.AddXColumn("S1Pref", " ", 10, False, GetType(String))


        ' The S2 side mirrors S1 in reverse order, so the two players of a pair meet at the centre
        ' of the row.
        GridPairing.AddXColumn("S2Pref", " ", 10, False, GetType(String))
        GridPairing.AddXColumn("S2Nom", "S2", 104, False, GetType(String))
        GridPairing.Columns("S2Nom").Trimming = StringTrimming.Character
        GridPairing.AddXColumn("S2B5", "", 8, False, GetType(Integer))
        GridPairing.AddXColumn("S2B6", "", 8, False, GetType(Integer))
        GridPairing.AddXColumn("S2Pts", "Pts", 30, False, GetType(String))
        GridPairing.Columns("S2Pts").HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Right
        GridPairing.AddXColumn("S2Nr", "Nr", 28, False, GetType(Integer))

        ' One template group, so each distinct Level value becomes a collapsible group with one
        ' bold header row.
        Dim NewGroup As New Xceed.Grid.Group
        Dim NewHeader As New Xceed.Grid.GroupManagerRow

        With NewHeader

            .CanBeSelected = False
            .HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Left
            .Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
            ' The header text becomes "Niveau " plus the Level value, for example "Niveau Résiduel
            ' 3.5". Level_DoubleClick strips exactly these prefixes, so the two must change
            ' together.
            .TitleFormat = "Niveau %GroupTitle%"
        End With

        ToolTip.SetToolTip(GridPairing, "Double Click sur un Niveau Pour l'atteindre")

        NewGroup.HeaderRows.Add(NewHeader)
        GridPairing.GroupTemplates.Add(NewGroup)
        ' Grouping on the text means rows of the same level and part land in one group, and the
        ' principal and residual parts of a level form separate groups.
        NewGroup.GroupBy = "Level"

        ' Etrange que le double click soit géré sur la Level ( et non pas sur le Group comme normalement )
        AddHandler NewHeader.DoubleClick, AddressOf Level_DoubleClick

        ' Together with InitializeReadOnly, these leave the grid as a display that cannot be
        ' edited or navigated cell by cell.
        GridPairing.AllowDrop = False
        GridPairing.AllowCellNavigation = False

    End Sub

#End Region

#Region "Manipulation de la grid"

    ''' <summary>
    ''' Sends the run forward to a lower level chosen from a group header. It only acts while the
    ''' process is paused, because it works through the same BreakPoint and MustWait pair as the
    ''' buttons.
    ''' </summary>
    Private Sub Level_DoubleClick(ByVal Sender As Object, ByVal E As EventArgs)

        Dim LigneTitre As GroupManagerRow

        LigneTitre = Sender

        Dim StrLevel As String
        ' Both prefixes are removed so the principal and residual headers of a level give the same
        ' number. Format, IsNumeric and CDbl all use the current culture, so the decimal separator
        ' agrees among them.
        StrLevel = Replace(LigneTitre.Title, "Niveau Principal ", "")
        StrLevel = Replace(StrLevel, "Niveau Résiduel ", "").Trim
        ' Headers that do not reduce to a number are ignored.
        If Not IsNumeric(StrLevel) Then Exit Sub
        ' pour le calcul on doit passer en entier ( au risque d'erreur d'écriture en réel )
        Dim NewLevel As Integer = CInt(2 * CDbl(StrLevel))
        ' Example: "Niveau Principal 2.5" gives "2.5", and then NewLevel 5. With InfoLevel at 3.5
        ' the limit is 7, and 5 passes. A header at or above the current level is ignored, because
        ' levels are processed from LevelMax downward.
        If New Decimal(NewLevel) >= 2 * InfoLevel.Value Then Exit Sub
        ' BreakLevel carries the target in doubled points, the same scale as CurrentLevelPts and
        ' the Lv index.
        BreakPoint = BreakPointType.ToGroupe
        BreakLevel = NewLevel
        ' Clearing MustWait lets the paused process resume. Restarting the timer makes the form
        ' watch for the next pause.
        MustWait = False
        TimerRefresh.Start()

    End Sub


#End Region

#Region "Actions sur les boutons"

    ' Abandonne l'opération en cours ( la base n'est pas modifiée )
    Private Sub CmdAnnuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAnnuler.Click
        ' Closing fires PairingForm_Closed, which aborts the pairing thread because MustKillThread
        ' is still True.
        Close()
        Exit Sub
    End Sub

    ' Arrête le déroulement à la mise en place du prochain essai
    Private Sub CmdNextEssai_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNextEssai.Click
        ' Every step button follows this pattern: choose the stop condition, clear MustWait,
        ' restart polling. The buttons differ only in the BreakPointType they set.
        BreakPoint = BreakPointType.Essai
        MustWait = False
        TimerRefresh.Start()
        Exit Sub
    End Sub

    Private Sub CmdNextEssaiReussi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNextEssaiReussi.Click
        BreakPoint = BreakPointType.EssaiReussi
        MustWait = False
        TimerRefresh.Start()
        Exit Sub
    End Sub

    ' Arrête le déroulement au niveau suivant
    Private Sub CmdNextLevel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNextLevel.Click
        BreakPoint = BreakPointType.Level
        MustWait = False
        TimerRefresh.Start()
        Exit Sub
    End Sub

    Private Sub CmdNexLevelReussi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNextLevelReussi.Click
        BreakPoint = BreakPointType.LevelReussi
        MustWait = False
        TimerRefresh.Start()
        Exit Sub
    End Sub

    ' Arrête le déroulement au groupe suivant
    Private Sub CmdNextGroupe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNextGroupe.Click
        BreakPoint = BreakPointType.Groupe
        MustWait = False
        TimerRefresh.Start()
        Exit Sub
    End Sub

    Private Sub CmdNexGroupeReussi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNextGroupeReussi.Click
        BreakPoint = BreakPointType.GroupeReussi
        MustWait = False
        TimerRefresh.Start()
        Exit Sub
    End Sub

    ' Arrête le déroulement à la fin
    Private Sub CmdTerminer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdTerminer.Click

        ' ToEnd asks the run to continue without stopping. The button reads "Ecrire" only after a
        ' tick has seen DebugInfo Fin, and in that state its click closes the form instead.
        BreakPoint = BreakPointType.ToEnd
        MustWait = False
        If CmdTerminer.Text = "Ecrire" Then
            CmdTerminer.Text = "Terminer"
            ' With this False, PairingForm_Closed leaves ActiveTournoi.PairingThread alone, so the
            ' process is not cut off when this close follows the last pause.
            MustKillThread = False
            Me.Close()
        End If
        ' In the "Terminer" case this restarts polling until the run reports its next pause.
        TimerRefresh.Start()

    End Sub


#End Region

#Region "Timer de rafraichissement"

    ''' <summary>
    ''' Rebuilds every row from Pairings.Lv, one pass per level from LevelMax down to LevelMin,
    ''' principal part first and then residual. It then expands only the groups of the current
    ''' level. Any exception is swallowed, but EndInit and Refresh still run, so the grid is
    ''' repainted with whatever rows were added.
    ''' </summary>
    Public Sub GridRefresh()

        ' L'algorithme de construction de la grid est codé en dur, car il n'est prévu de traiter que 2 Niveaux
        '
        ' Attention, il faut commencer par remonter les niveaux !
        Dim DebutEssai As String

        Try

            ' The rows are cleared before BeginInit, so each refresh starts from an empty grid and
            ' no stale level survives.
            GridPairing.DataRows.Clear()
            GridPairing.BeginInit()

            Dim CurrentRow As Xceed.Grid.DataRow
            Dim IdxLevel As Integer
            Dim IdxCompetiteur As Integer

            ' Level indexes are doubled points. IdxLevel / 2 gives the label, so 7 becomes "3.5".
            For IdxLevel = LevelMax To LevelMin Step -1

                ' Niveau Principal
                ' Construction de la partie des principaux Actifs
                For IdxCompetiteur = 1 To System.Math.Max(Lv(IdxLevel).P.S1.GetUpperBound(0), Lv(IdxLevel).P.S2.GetUpperBound(0))

                    ' One row per index from 1 to the larger upper bound of S1 and S2. Slot 0 is
                    ' never shown. With S1 bounded at 4 and S2 at 3, four rows are added, and the
                    ' fourth has an empty S2 side.
                    CurrentRow = GridPairing.DataRows.AddNew
                    CurrentRow.ForeColor = Couleurs(1).Cl

                    CurrentRow.Cells("Level").Value = "Principal " & Format(IdxLevel / 2, "0.0")
                    ' c counts the rows of the part already treated. Rows 1 to c get image 1. With
                    ' c = 2, rows 1 and 2 are marked and rows 3 and later are blank.
                    If IdxCompetiteur <= Lv(IdxLevel).P.c Then
                        With CType(CurrentRow.Cells("Apparie"), Xceed.Grid.VisualGridElement)
                            .BackgroundImage = CType(ListAffType.Images(1), Drawing.Image)
                        End With
                    Else
                        With CType(CurrentRow.Cells("Apparie"), Xceed.Grid.VisualGridElement)
                            .BackgroundImage = Nothing
                        End With
                    End If
                    ' This runs after the previous test, so during a trial row c shows image 0 in
                    ' place of image 1.
                    If IdxCompetiteur = Lv(IdxLevel).P.c And PairingEssaiEnCours Then
                        With CType(CurrentRow.Cells("Apparie"), Xceed.Grid.VisualGridElement)
                            .BackgroundImage = CType(ListAffType.Images(0), Drawing.Image)
                        End With
                    End If

                    ' The bound check comes first because the two halves can differ in length. A
                    ' Nothing entry also leaves its side empty.
                    If IdxCompetiteur <= Lv(IdxLevel).P.S1.GetUpperBound(0) Then
                        If Lv(IdxLevel).P.S1(IdxCompetiteur) IsNot Nothing Then
                            CurrentRow.Cells("S1Nr").Value = Lv(IdxLevel).P.S1(IdxCompetiteur).Nr
                            ' Points are kept doubled as integers. Pts 5 shows as "2.5".
                            CurrentRow.Cells("S1Pts").Value = Format(Lv(IdxLevel).P.S1(IdxCompetiteur).Pts / 2, "0.0")
                            CurrentRow.Cells("S1Nom").Value = Lv(IdxLevel).P.S1(IdxCompetiteur).NomComplet
                            ' on ne regarde rien avec les pref fortes
                            Select Case Lv(IdxLevel).P.S1(IdxCompetiteur).Pref
                                ' Preferences map to images 2 to 7: weak, strong and absolute
                                ' white, then weak, strong and absolute black. Any other value
                                ' leaves the cell without an image.
                                Case PrefClType.BlancFaible
                                    With CType(CurrentRow.Cells("S1Pref"), Xceed.Grid.VisualGridElement)
                                        .BackgroundImage = ListAffType.Images(2)
                                    End With
                                Case PrefClType.BlancFort
                                    With CType(CurrentRow.Cells("S1Pref"), Xceed.Grid.VisualGridElement)
                                        .BackgroundImage = ListAffType.Images(3)
                                    End With
                                Case PrefClType.BlancAbsolu
                                    With CType(CurrentRow.Cells("S1Pref"), Xceed.Grid.VisualGridElement)
                                        .BackgroundImage = ListAffType.Images(4)
                                    End With
                                Case PrefClType.NoirFaible
                                    With CType(CurrentRow.Cells("S1Pref"), Xceed.Grid.VisualGridElement)
                                        .BackgroundImage = ListAffType.Images(5)
                                    End With
                                Case PrefClType.NoirFort
                                    With CType(CurrentRow.Cells("S1Pref"), Xceed.Grid.VisualGridElement)
                                        .BackgroundImage = ListAffType.Images(6)
                                    End With
                                Case PrefClType.NoirAbsolu
                                    With CType(CurrentRow.Cells("S1Pref"), Xceed.Grid.VisualGridElement)
                                        .BackgroundImage = ListAffType.Images(7)
                                    End With
                            End Select

                            ' Floaters use image 8 for Up and image 9 for Down, separately for the
                            ' B5 and B6 columns. Any other value leaves the cell blank.
                            If Lv(IdxLevel).P.S1(IdxCompetiteur).FlotteurB5 = FlotType.Up Then
                                With CType(CurrentRow.Cells("S1B5"), Xceed.Grid.VisualGridElement)
                                    .BackgroundImage = ListAffType.Images(8)
                                End With
                            End If
                            If Lv(IdxLevel).P.S1(IdxCompetiteur).FlotteurB5 = FlotType.Down Then
                                With CType(CurrentRow.Cells("S1B5"), Xceed.Grid.VisualGridElement)
                                    .BackgroundImage = ListAffType.Images(9)
                                End With
                            End If
                            If Lv(IdxLevel).P.S1(IdxCompetiteur).FlotteurB6 = FlotType.Up Then
                                With CType(CurrentRow.Cells("S1B6"), Xceed.Grid.VisualGridElement)
                                    .BackgroundImage = ListAffType.Images(8)
                                End With
                            End If
                            If Lv(IdxLevel).P.S1(IdxCompetiteur).FlotteurB6 = FlotType.Down Then
                                With CType(CurrentRow.Cells("S1B6"), Xceed.Grid.VisualGridElement)
                                    .BackgroundImage = ListAffType.Images(9)
                                End With
                            End If

                        End If

                    End If

                    If IdxCompetiteur <= Lv(IdxLevel).P.S2.GetUpperBound(0) Then
                        If Lv(IdxLevel).P.S2(IdxCompetiteur) IsNot Nothing Then
                            CurrentRow.Cells("S2Nr").Value = Lv(IdxLevel).P.S2(IdxCompetiteur).Nr
                            CurrentRow.Cells("S2Pts").Value = Format(Lv(IdxLevel).P.S2(IdxCompetiteur).Pts / 2, "0.0")
                            CurrentRow.Cells("S2Nom").Value = Lv(IdxLevel).P.S2(IdxCompetiteur).NomComplet
                            ' on ne regarde rien avec les pref fortes
                            Select Case Lv(IdxLevel).P.S2(IdxCompetiteur).Pref
                                Case PrefClType.BlancFaible
                                    With CType(CurrentRow.Cells("S2Pref"), Xceed.Grid.VisualGridElement)
                                        .BackgroundImage = ListAffType.Images(2)
                                    End With
                                Case PrefClType.BlancFort
                                    With CType(CurrentRow.Cells("S2Pref"), Xceed.Grid.VisualGridElement)
                                        .BackgroundImage = ListAffType.Images(3)
                                    End With
                                Case PrefClType.BlancAbsolu
                                    With CType(CurrentRow.Cells("S2Pref"), Xceed.Grid.VisualGridElement)
                                        .BackgroundImage = ListAffType.Images(4)
                                    End With
                                Case PrefClType.NoirFaible
                                    With CType(CurrentRow.Cells("S2Pref"), Xceed.Grid.VisualGridElement)
                                        .BackgroundImage = ListAffType.Images(5)
                                    End With
                                Case PrefClType.NoirFort
                                    With CType(CurrentRow.Cells("S2Pref"), Xceed.Grid.VisualGridElement)
                                        .BackgroundImage = ListAffType.Images(6)
                                    End With
                                Case PrefClType.NoirAbsolu
                                    With CType(CurrentRow.Cells("S2Pref"), Xceed.Grid.VisualGridElement)
                                        .BackgroundImage = ListAffType.Images(7)
                                    End With
                            End Select

                            If Lv(IdxLevel).P.S2(IdxCompetiteur).FlotteurB5 = FlotType.Up Then
                                With CType(CurrentRow.Cells("S2B5"), Xceed.Grid.VisualGridElement)
                                    .BackgroundImage = ListAffType.Images(8)
                                End With
                            End If
                            If Lv(IdxLevel).P.S2(IdxCompetiteur).FlotteurB5 = FlotType.Down Then
                                With CType(CurrentRow.Cells("S2B5"), Xceed.Grid.VisualGridElement)
                                    .BackgroundImage = ListAffType.Images(9)
                                End With
                            End If
                            If Lv(IdxLevel).P.S2(IdxCompetiteur).FlotteurB6 = FlotType.Up Then
                                With CType(CurrentRow.Cells("S2B6"), Xceed.Grid.VisualGridElement)
                                    .BackgroundImage = ListAffType.Images(8)
                                End With
                            End If
                            If Lv(IdxLevel).P.S2(IdxCompetiteur).FlotteurB6 = FlotType.Down Then
                                With CType(CurrentRow.Cells("S2B6"), Xceed.Grid.VisualGridElement)
                                    .BackgroundImage = ListAffType.Images(9)
                                End With
                            End If
                        End If

                    End If

                    CurrentRow.EndEdit()

                Next

                ' Construction de la partie résiduelle
                For IdxCompetiteur = 1 To System.Math.Max(Lv(IdxLevel).R.S1.GetUpperBound(0), Lv(IdxLevel).R.S2.GetUpperBound(0))

                    ' The residual part uses the same layout and images as the principal part, but
                    ' reads Lv(IdxLevel).R. Its rows go in a "Résiduel" group.
                    CurrentRow = GridPairing.DataRows.AddNew
                    CurrentRow.ForeColor = Couleurs(1).Cl

                    ' This prefix must match DebutEssaiRes below and the prefix stripped in
                    ' Level_DoubleClick.
                    CurrentRow.Cells("Level").Value = "Résiduel " & Format(IdxLevel / 2, "0.0")
                    If IdxCompetiteur <= Lv(IdxLevel).R.c Then
                        With CType(CurrentRow.Cells("Apparie"), Xceed.Grid.VisualGridElement)
                            .BackgroundImage = CType(ListAffType.Images(1), Drawing.Image)
                        End With
                    Else
                        With CType(CurrentRow.Cells("Apparie"), Xceed.Grid.VisualGridElement)
                            .BackgroundImage = Nothing
                        End With
                    End If
                    If IdxCompetiteur = Lv(IdxLevel).R.c And PairingEssaiEnCours Then
                        With CType(CurrentRow.Cells("Apparie"), Xceed.Grid.VisualGridElement)
                            .BackgroundImage = CType(ListAffType.Images(0), Drawing.Image)
                        End With
                    End If

                    If IdxCompetiteur <= Lv(IdxLevel).R.S1.GetUpperBound(0) Then
                        If Lv(IdxLevel).R.S1(IdxCompetiteur) IsNot Nothing Then
                            CurrentRow.Cells("S1Nr").Value = Lv(IdxLevel).R.S1(IdxCompetiteur).Nr
                            CurrentRow.Cells("S1Pts").Value = Format(Lv(IdxLevel).R.S1(IdxCompetiteur).Pts / 2, "0.0")
                            CurrentRow.Cells("S1Nom").Value = Lv(IdxLevel).R.S1(IdxCompetiteur).NomComplet
                            ' on ne regarde rien avec les pref fortes
                            Select Case Lv(IdxLevel).R.S1(IdxCompetiteur).Pref
                                Case PrefClType.BlancFaible
                                    With CType(CurrentRow.Cells("S1Pref"), Xceed.Grid.VisualGridElement)
                                        .BackgroundImage = ListAffType.Images(2)
                                    End With
                                Case PrefClType.BlancFort
                                    With CType(CurrentRow.Cells("S1Pref"), Xceed.Grid.VisualGridElement)
                                        .BackgroundImage = ListAffType.Images(3)
                                    End With
                                Case PrefClType.BlancAbsolu
                                    With CType(CurrentRow.Cells("S1Pref"), Xceed.Grid.VisualGridElement)
                                        .BackgroundImage = ListAffType.Images(4)
                                    End With
                                Case PrefClType.NoirFaible
                                    With CType(CurrentRow.Cells("S1Pref"), Xceed.Grid.VisualGridElement)
                                        .BackgroundImage = ListAffType.Images(5)
                                    End With
                                Case PrefClType.NoirFort
                                    With CType(CurrentRow.Cells("S1Pref"), Xceed.Grid.VisualGridElement)
                                        .BackgroundImage = ListAffType.Images(6)
                                    End With
                                Case PrefClType.NoirAbsolu
                                    With CType(CurrentRow.Cells("S1Pref"), Xceed.Grid.VisualGridElement)
                                        .BackgroundImage = ListAffType.Images(7)
                                    End With
                            End Select

                            If Lv(IdxLevel).R.S1(IdxCompetiteur).FlotteurB5 = FlotType.Up Then
                                With CType(CurrentRow.Cells("S1B5"), Xceed.Grid.VisualGridElement)
                                    .BackgroundImage = ListAffType.Images(8)
                                End With
                            End If
                            If Lv(IdxLevel).R.S1(IdxCompetiteur).FlotteurB5 = FlotType.Down Then
                                With CType(CurrentRow.Cells("S1B5"), Xceed.Grid.VisualGridElement)
                                    .BackgroundImage = ListAffType.Images(9)
                                End With
                            End If
                            If Lv(IdxLevel).R.S1(IdxCompetiteur).FlotteurB6 = FlotType.Up Then
                                With CType(CurrentRow.Cells("S1B6"), Xceed.Grid.VisualGridElement)
                                    .BackgroundImage = ListAffType.Images(8)
                                End With
                            End If
                            If Lv(IdxLevel).R.S1(IdxCompetiteur).FlotteurB6 = FlotType.Down Then
                                With CType(CurrentRow.Cells("S1B6"), Xceed.Grid.VisualGridElement)
                                    .BackgroundImage = ListAffType.Images(9)
                                End With
                            End If

                        End If

                    End If

                    If IdxCompetiteur <= Lv(IdxLevel).R.S2.GetUpperBound(0) Then
                        If Lv(IdxLevel).R.S2(IdxCompetiteur) IsNot Nothing Then
                            CurrentRow.Cells("S2Nr").Value = Lv(IdxLevel).R.S2(IdxCompetiteur).Nr
                            CurrentRow.Cells("S2Pts").Value = Format(Lv(IdxLevel).R.S2(IdxCompetiteur).Pts / 2, "0.0")
                            CurrentRow.Cells("S2Nom").Value = Lv(IdxLevel).R.S2(IdxCompetiteur).NomComplet
                            Select Case Lv(IdxLevel).R.S2(IdxCompetiteur).Pref
                                Case PrefClType.BlancFaible
                                    With CType(CurrentRow.Cells("S2Pref"), Xceed.Grid.VisualGridElement)
                                        .BackgroundImage = ListAffType.Images(2)
                                    End With
                                Case PrefClType.BlancFort
                                    With CType(CurrentRow.Cells("S2Pref"), Xceed.Grid.VisualGridElement)
                                        .BackgroundImage = ListAffType.Images(3)
                                    End With
                                Case PrefClType.BlancAbsolu
                                    With CType(CurrentRow.Cells("S2Pref"), Xceed.Grid.VisualGridElement)
                                        .BackgroundImage = ListAffType.Images(4)
                                    End With
                                Case PrefClType.NoirFaible
                                    With CType(CurrentRow.Cells("S2Pref"), Xceed.Grid.VisualGridElement)
                                        .BackgroundImage = ListAffType.Images(5)
                                    End With
                                Case PrefClType.NoirFort
                                    With CType(CurrentRow.Cells("S2Pref"), Xceed.Grid.VisualGridElement)
                                        .BackgroundImage = ListAffType.Images(6)
                                    End With
                                Case PrefClType.NoirAbsolu
                                    With CType(CurrentRow.Cells("S2Pref"), Xceed.Grid.VisualGridElement)
                                        .BackgroundImage = ListAffType.Images(7)
                                    End With
                            End Select

                            If Lv(IdxLevel).R.S2(IdxCompetiteur).FlotteurB5 = FlotType.Up Then
                                With CType(CurrentRow.Cells("S2B5"), Xceed.Grid.VisualGridElement)
                                    .BackgroundImage = ListAffType.Images(8)
                                End With
                            End If
                            If Lv(IdxLevel).R.S2(IdxCompetiteur).FlotteurB5 = FlotType.Down Then
                                With CType(CurrentRow.Cells("S2B5"), Xceed.Grid.VisualGridElement)
                                    .BackgroundImage = ListAffType.Images(9)
                                End With
                            End If
                            If Lv(IdxLevel).R.S2(IdxCompetiteur).FlotteurB6 = FlotType.Up Then
                                With CType(CurrentRow.Cells("S2B6"), Xceed.Grid.VisualGridElement)
                                    .BackgroundImage = ListAffType.Images(8)
                                End With
                            End If
                            If Lv(IdxLevel).R.S2(IdxCompetiteur).FlotteurB6 = FlotType.Down Then
                                With CType(CurrentRow.Cells("S2B6"), Xceed.Grid.VisualGridElement)
                                    .BackgroundImage = ListAffType.Images(9)
                                End With
                            End If
                        End If

                    End If

                    CurrentRow.EndEdit()

                Next
            Next

            ' On essaie d'ouvrir le niveau cours et le niveau résidu
            DebutEssai = "Principal " & Format(CurrentLevelPts / 2, "0.0")
            ' Built from CurrentLevelPts in the same format as the Level cells, so the strings
            ' compare equal to the group titles. With -1, "-0.5" matches no group.
            Dim DebutEssaiRes As String = "Résiduel " & Format(CurrentLevelPts / 2, "0.0")

            ' The group loop reuses IdxLevel as a group index. At the start and end of the run
            ' every group is opened so the whole table is visible.
            For IdxLevel = 0 To GridPairing.Groups.Count - 1
                If DebutEssai = GridPairing.Groups(IdxLevel).Title _
                       Or DebutEssaiRes = GridPairing.Groups(IdxLevel).Title _
                       Or Me.DebugInfo = Pairings.DebugInfoType.Debut _
                       Or Me.DebugInfo = Pairings.DebugInfoType.Fin Then
                    GridPairing.Groups(IdxLevel).Expand()
                Else
                    GridPairing.Groups(IdxLevel).Collapse()
                End If
            Next

        Catch e As Exception

        Finally
            '
            '        Now we can allow painting
            GridPairing.EndInit()
            ' Always reached, even when an exception is swallowed, so the grid never stays in its
            ' BeginInit state.
            GridPairing.Refresh()

        End Try

    End Sub

    ''' <summary>
    ''' Runs on the UI thread, so all reading of the shared pairing state and all control updates
    ''' happen here and not in the pairing process.
    ''' </summary>
    Private Sub TimerRefresh_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerRefresh.Tick

        ' A chaque tick, on vérifie si la variable MustWait est allumée par le processus PairingSuiss
        ' si oui, on inhibe le timer et on affiche le principal et le résiduel en cours 
        Try

            ' Gestion de la lecture ( c'est moche à cause du réglage du timer
            If "Lecture" = Microsoft.VisualBasic.Left(Message.Text, 7) Then
                ' Adding a dot only on every second tick slows the animation relative to the timer
                ' interval.
                Compteur = Compteur + 1

                If Compteur Mod 2 = 0 Then
                    Message.Text = Message.Text & "."
                End If
            End If

            ' While MustWait is False the process is running, and the Else branch keeps the step
            ' buttons disabled.
            If Pairings.MustWait Then

                ' Stopping on the first paused tick means the form redraws once per pause. Only a
                ' button or a header double-click restarts the timer.
                TimerRefresh.Stop()

                If CurrentLevelPts > 0 AndAlso Pairings.Lv(CurrentLevelPts).NouvelEssaiNiveauSup = Pairings.PairingAutorisationType.EnCours Then
                    Message.ForeColor = System.Drawing.Color.Blue
                Else
                    Message.ForeColor = System.Drawing.Color.Blue
                End If

                ' This test sets the colour that is finally shown: red while a new principal trial
                ' is under way at the current level, black otherwise. The >= 0 guard keeps the -1
                ' start value out of Lv.
                If CurrentLevelPts >= 0 AndAlso Pairings.Lv(CurrentLevelPts).NouvelEssaiPrincipal = Pairings.PairingAutorisationType.EnCours Then
                    Message.ForeColor = System.Drawing.Color.Red
                Else
                    Message.ForeColor = System.Drawing.Color.Black
                End If

                ' The process's message replaces the "Lecture" text, so the dot animation stops
                ' from the first pause on.
                Message.Text = PairingMessage
                ActiverBoutons(True)
                ' At the end of the run only Ecrire and Annuler stay usable. Ecrire closes without
                ' aborting the thread; Annuler closes and aborts it.
                If DebugInfo = Pairings.DebugInfoType.Fin Then
                    CmdTerminer.Text = "Ecrire"
                    ActiverBoutons(False)
                    CmdTerminer.Enabled = True
                    CmdAnnuler.Enabled = True
                End If

                ' Si on n'est pas au stade d'un message seulement 
                ' On rafraichit la grid ( il faut donc aussi faire le rafraichi sur les informations
                If DebugInfo <> DebugInfoType.Message Then
                    GridRefresh()
                    ' The level is shown in points, e.g. 7 becomes 3.5. Level_DoubleClick compares
                    ' against this value. Floored at 0: the -1 start value would give -0.5, below
                    ' the control's minimum.
                    InfoLevel.Value = New Decimal(Math.Max(0, CurrentLevelPts / 2))
                End If

                ' changement de level
                ' on affiche d'abord les pairings highest
                If DebugInfo = DebugInfoType.Groupe _
                Or DebugInfo = DebugInfoType.Level Then
                    ' The rule indicators are refreshed from the part named by CurrentLevelType.
                    ' Blue and red mean different things per indicator: protection is blue when
                    ' forbidden, tripling is red when forbidden.
                    If CurrentLevelType = Pairings.LvNiveauType.Principal Then
                        ' affichage dans la zone des infos
                        InfoxBl.Value = New Decimal(Pairings.Lv(CurrentLevelPts).P.xBl)
                        InfoxNr.Value = New Decimal(Pairings.Lv(CurrentLevelPts).P.xNr)
                        Infop.Value = New Decimal(Pairings.Lv(CurrentLevelPts).P.pProv)

                        ' Indicator colours for the principal part. Engine is red for Fide, weak
                        ' preferences red for FortFaible, and B5 and B6 red unless upward floaters
                        ' are forbidden.
                        If Pairings.Lv(CurrentLevelPts).P.FlagProtection = Pairings.PairingAutorisationType.Interdit Then
                            InfoProtection.BackColor = System.Drawing.Color.Blue
                        Else
                            InfoProtection.BackColor = System.Drawing.Color.Red
                        End If

                        If Pairings.Lv(CurrentLevelPts).P.Engine = Pairings.EngineType.Fide Then
                            InfoMoteur.BackColor = System.Drawing.Color.Red
                        Else
                            InfoMoteur.BackColor = System.Drawing.Color.Blue
                        End If

                        If Pairings.Lv(CurrentLevelPts).P.TriplerCouleur = Pairings.PairingAutorisationType.Interdit Then
                            InfoTripler.BackColor = System.Drawing.Color.Red
                        Else
                            InfoTripler.BackColor = System.Drawing.Color.Blue
                        End If

                        If Pairings.Lv(CurrentLevelPts).P.CompatCl = Pairings.CompatType.FortFaible Then
                            InfoPrefFaibles.BackColor = System.Drawing.Color.Red
                        Else
                            InfoPrefFaibles.BackColor = System.Drawing.Color.Blue
                        End If

                        If Not Pairings.Lv(CurrentLevelPts).P.FlMontantB5 = Pairings.PairingAutorisationType.Interdit Then
                            InfoB5.BackColor = System.Drawing.Color.Red
                        Else
                            InfoB5.BackColor = System.Drawing.Color.Blue
                        End If
                        If Not Pairings.Lv(CurrentLevelPts).P.FlMontantB6 = Pairings.PairingAutorisationType.Interdit Then
                            InfoB6.BackColor = System.Drawing.Color.Red
                        Else
                            InfoB6.BackColor = System.Drawing.Color.Blue
                        End If
                    Else
                        ' affichage dans la zone des infos
                        InfoxBl.Value = New Decimal(Pairings.Lv(CurrentLevelPts).R.xBl)
                        ' Same indicators for the residual part, except that B5 and B6 test the
                        ' downward floater flags instead of the upward ones.
                        InfoxNr.Value = New Decimal(Pairings.Lv(CurrentLevelPts).R.xNr)
                        Infop.Value = New Decimal(Pairings.Lv(CurrentLevelPts).R.pProv)
                        If Pairings.Lv(CurrentLevelPts).R.FlagProtection = Pairings.PairingAutorisationType.Interdit Then
                            InfoProtection.BackColor = System.Drawing.Color.Blue
                        Else
                            InfoProtection.BackColor = System.Drawing.Color.Red
                        End If
                        If Pairings.Lv(CurrentLevelPts).R.Engine = Pairings.EngineType.Fide Then
                            InfoMoteur.BackColor = System.Drawing.Color.Red
                        Else
                            InfoMoteur.BackColor = System.Drawing.Color.Blue
                        End If
                        If Pairings.Lv(CurrentLevelPts).R.TriplerCouleur = Pairings.PairingAutorisationType.Interdit Then
                            InfoTripler.BackColor = System.Drawing.Color.Red
                        Else
                            InfoTripler.BackColor = System.Drawing.Color.Blue
                        End If
                        If Pairings.Lv(CurrentLevelPts).R.CompatCl = Pairings.CompatType.FortFaible Then
                            InfoPrefFaibles.BackColor = System.Drawing.Color.Red
                        Else
                            InfoPrefFaibles.BackColor = System.Drawing.Color.Blue
                        End If
                        If Not Pairings.Lv(CurrentLevelPts).R.FlDescendantB5 = Pairings.PairingAutorisationType.Interdit Then
                            InfoB5.BackColor = System.Drawing.Color.Red
                        Else
                            InfoB5.BackColor = System.Drawing.Color.Blue
                        End If
                        If Not Pairings.Lv(CurrentLevelPts).R.FlDescendantB6 = Pairings.PairingAutorisationType.Interdit Then
                            InfoB6.BackColor = System.Drawing.Color.Red
                        Else
                            InfoB6.BackColor = System.Drawing.Color.Blue
                        End If
                    End If
                End If

                If DebugInfo = DebugInfoType.Message _
                Or DebugInfo = DebugInfoType.Level Then
                    ' The provisional colour counts, total and weak, come from the same part as
                    ' the indicators. They update on Message pauses too, even when the grid is not
                    ' redrawn.
                    If CurrentLevelType = Pairings.LvNiveauType.Principal Then
                        ' affichage dans la zone des infos
                        InfoxBlProv.Value = New Decimal(Pairings.Lv(CurrentLevelPts).P.xBlProv)
                        InfoxNrProv.Value = New Decimal(Pairings.Lv(CurrentLevelPts).P.xNrProv)
                        InfoBlFaible.Value = New Decimal(Pairings.Lv(CurrentLevelPts).P.xBlFaibleProv)
                        InfoNrFaible.Value = New Decimal(Pairings.Lv(CurrentLevelPts).P.xNrFaibleProv)
                    Else
                        ' affichage dans la zone des infos
                        InfoxBlProv.Value = New Decimal(Pairings.Lv(CurrentLevelPts).R.xBlProv)
                        InfoxNrProv.Value = New Decimal(Pairings.Lv(CurrentLevelPts).R.xNrProv)
                        InfoBlFaible.Value = New Decimal(Pairings.Lv(CurrentLevelPts).R.xBlFaibleProv)
                        InfoNrFaible.Value = New Decimal(Pairings.Lv(CurrentLevelPts).R.xNrFaibleProv)
                    End If
                End If

            Else
                ' The buttons stay off while the process runs, so a click cannot change BreakPoint
                ' in the middle of a step.
                ActiverBoutons(False)
            End If

        Catch ex As Exception
            ' The paused thread waits for a button: the error is shown and the buttons stay usable.
            ActiverBoutons(Pairings.MustWait)
            ' Because the timer was already stopped at this pause, it stays stopped after the
            ' error until a button or double-click restarts it.
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Switches all eight buttons together. Callers that need a different mix, as at the end of the
    ''' run, set single buttons after this call.
    ''' </summary>
    Private Function ActiverBoutons(ByVal Etat As Boolean)
        CmdNextEssai.Enabled = Etat
        CmdNextEssaiReussi.Enabled = Etat
        CmdNextLevel.Enabled = Etat
        CmdNextLevelReussi.Enabled = Etat
        CmdNextGroupe.Enabled = Etat
        CmdNextGroupeReussi.Enabled = Etat
        ' Annuler and Terminer share the state of the step buttons, so the form cannot be
        ' cancelled from its buttons while the process runs.
        CmdAnnuler.Enabled = Etat
        CmdTerminer.Enabled = Etat
    End Function


#End Region

#Region "Controle des événements graphiques"

    ''' <summary>
    ''' Assigning Width and Height here raises SizeChanged again. The second pass finds the same
    ''' values and changes nothing, so the recursion stops after one extra call.
    ''' </summary>
    Private Sub PairingForm_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged

        'Gestion de la taille min
        Me.Width = MIN_WIDTH
        ' Example: dragging to a height of 400 gives 552. The pairing zone then gets 368 and the
        ' bottom row of counts sits at 502.
        Me.Height = Math.Max(Me.Height, MIN_HEIGHT)
        ' The grid panel takes the height left after the fixed areas. The eight provisional-count
        ' controls below are kept 50 pixels above the bottom edge.
        ZonePairings.Height = Me.Height - 184

        LabelInfoxBlProv.Top = Me.Height - 50
        LabelInfoxNrProv.Top = Me.Height - 50
        LabelInfoBlFaible.Top = Me.Height - 50
        LabelInfoNrFaible.Top = Me.Height - 50
        InfoxBlProv.Top = Me.Height - 50
        InfoxNrProv.Top = Me.Height - 50
        InfoBlFaible.Top = Me.Height - 50
        InfoNrFaible.Top = Me.Height - 50

    End Sub

#End Region

End Class
