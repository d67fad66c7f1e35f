' Shows a pairing run step by step: a grouped grid lists each score level's pairs, and buttons
' choose where the run should stop next. The form and the run share state only through SuisseClass
' fields. Each button, or a double-click on a level header, writes a BreakPoint, clears
' ThreadMustWait and starts TimerRefresh. On each tick the timer checks ThreadMustWait: while it
' is clear the step buttons stay disabled. Once it is set, the timer stops, shows ThreadMessage,
' rebuilds the grid through GridRefresh and fills the info panel for the level in
' ThreadCurrentLevelPts. Levels and points are stored doubled and shown halved, so a stored 7
' reads as 3.5.
Imports NORLAREL.Papi.Pairings
Imports Xceed.Grid
Imports System.Math
Imports System.Drawing


Partial Public Class ZFormPairing

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' The grid is built in code rather than by the designer, and the first Load places it inside
    ''' ZonePairings; WithEvents lets handlers be attached to it.
    ''' </summary>
    Private WithEvents GridPairing As New XGrid
    ''' <summary>
    ''' Tick counter for the "Lecture" message, used so that a dot is appended on every second tick
    ''' rather than on every tick.
    ''' </summary>
    Private Compteur As Integer = 0
    ''' <summary>
    ''' Starts as True; while it stays True, closing the form aborts the tournament's PairingThread.
    ''' </summary>
    Private MustKillThread As Boolean = True
    ''' <summary>
    ''' Lower bound used by SizeChanged for the window width; the actual width may be larger when
    ''' the buttons extend further right.
    ''' </summary>
    Private Const MIN_WIDTH As Integer = 440
    ''' <summary>
    ''' Smallest window height SizeChanged allows; at this height ZonePairings is 368 pixels tall
    ''' and the bottom info row sits at 502.
    ''' </summary>
    Private Const MIN_HEIGHT As Integer = 552
    ''' <summary>
    ''' Set after the first Load so the grid columns, group template and header handler are added to
    ''' this instance only once.
    ''' </summary>
    Private IsLoaded As Boolean = False


#Region "Gestion des Evenements"

    ''' <summary>
    ''' Prepares the form for a new run: buttons disabled except Terminer, a waiting message, and
    ''' the timer started so it can detect when ThreadMustWait is set.
    ''' </summary>
    Private Sub PairingForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles MyBase.Load

        ' Without this guard a second Load on the same instance would add every column again and
        ' attach a second DoubleClick handler to the group header.
        If Not IsLoaded Then
            InitialiserGridPairing()
            ZonePairings.Controls.Add(GridPairing)
            IsLoaded = True
        End If

        ' Resets the three-step Terminer/Ecrire/Fermer cycle handled in CmdTerminer_Click to its
        ' first step.
        CmdTerminer.Text = "Terminer"
        ActiverBoutons(False)
        ' The message must start with "Lecture" for the tick handler to append progress dots to
        ' it.
        Message.Text = "Lecture des informations et constitution des Groupes"
        ' A value of -1 matches no real level: the tick handler's "> 0" tests skip reading Lv with
        ' it, and GridRefresh builds keys "Principal -0.5" that match no group.
        SuisseClass.ThreadCurrentLevelPts = -1
        ' Polling begins here; the timer keeps running until a tick sees ThreadMustWait set.
        TimerRefresh.Start()

    End Sub

    ''' <summary>
    ''' Runs after the form has closed, whether through Annuler, Fermer or the window's close box.
    ''' </summary>
    Private Sub PairingForm_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Closed

        ' PairingThread is checked for Nothing because the form can close before any thread has
        ' been assigned to the active tournament.
        If Me.MustKillThread Then
            If PapiClass.ActiveTournoi.PairingThread IsNot Nothing Then
                PapiClass.ActiveTournoi.PairingThread.Abort()
            End If
        End If

    End Sub

    Private Sub PairingForm_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.SizeChanged

        ' The width is fixed, wide enough for the buttons however the system font scales them,
        ' and the height only grows. Setting them here raises SizeChanged again, but the second
        ' pass changes nothing.
        Me.Width = Max(MIN_WIDTH, CmdAnnuler.Right + Me.Width - Me.ClientSize.Width + 4)
        ' The height is only raised, never lowered, so a user can make the window taller but not
        ' shorter than MIN_HEIGHT.
        Me.Height = Max(Me.Height, MIN_HEIGHT)
        ' The grid area fills the height left after a fixed 184 pixels; for example a 700-pixel
        ' window gives a 516-pixel grid zone.
        ZonePairings.Height = Me.Height - 184
        ' These eight provisional-count labels and values share one row placed 50 pixels above the
        ' window's bottom edge, so they follow the height change.
        LabelInfoxBlProv.Top = Me.Height - 50
        LabelInfoxNrProv.Top = Me.Height - 50
        LabelInfoBlFaible.Top = Me.Height - 50
        LabelInfoNrFaible.Top = Me.Height - 50
        InfoxBlProv.Top = Me.Height - 50
        InfoxNrProv.Top = Me.Height - 50
        InfoBlFaible.Top = Me.Height - 50
        InfoNrFaible.Top = Me.Height - 50

    End Sub

    ''' <summary>
    ''' Attached in InitialiserGridPairing to the group header template, so the sender is the header
    ''' row of the level group that was double-clicked.
    ''' </summary>
    Private Sub Level_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Group As GroupManagerRow = CType(sender, GroupManagerRow)
        Dim Niveau As Integer

        ' Removing both prefixes turns a title such as "Niveau Principal 2.5" or "Niveau Résiduel
        ' 2.5" into "2.5". Any other title fails IsNumeric and the handler does nothing.
        Dim NiveauString As String = Group.Title.Replace("Niveau Principal ", "")
        NiveauString = NiveauString.Replace("Niveau Résiduel ", "").Trim
        If Not IsNumeric(NiveauString) Then Exit Sub
        ' Converts the displayed half-value back to the doubled storage form: "2.5" becomes 5.
        Niveau = CInt(2 * CDbl(NiveauString))

        ' Verifions que ce niveau n'est pas Egal ou supérieur
        If Niveau >= 2 * Me.InfoLevel.Value Then Exit Sub
        ' Only a level strictly below the one shown in InfoLevel can be requested. With InfoLevel
        ' at 3.5, a header for 2.5 gives 5, which is below 7, so the run is asked to stop at group
        ' level 5.
        SuisseClass.BreakPoint = BreakPointType.ToGroupe
        SuisseClass.BreakLevel = Niveau
        ' Clearing ThreadMustWait and restarting the timer is the same release pattern every step
        ' button uses; the timer polls until ThreadMustWait is set again.
        SuisseClass.ThreadMustWait = False
        Me.TimerRefresh.Start()

    End Sub

    Private Sub CmdAnnuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAnnuler.Click

        ' Closing triggers PairingForm_Closed, which may abort the pairing thread.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Each Next button differs only in the BreakPoint value written; the run reads it to decide
    ''' where it next sets ThreadMustWait, and the timer watches for that.
    ''' </summary>
    Private Sub CmdNextEssai_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNextEssai.Click

        SuisseClass.BreakPoint = BreakPointType.Essai
        SuisseClass.ThreadMustWait = False
        Me.TimerRefresh.Start()

    End Sub

    Private Sub CmdNextEssaiReussi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNextEssaiReussi.Click

        SuisseClass.BreakPoint = BreakPointType.EssaiReussi
        SuisseClass.ThreadMustWait = False
        Me.TimerRefresh.Start()

    End Sub

    Private Sub CmdNextLevel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNextLevel.Click

        SuisseClass.BreakPoint = BreakPointType.Level
        SuisseClass.ThreadMustWait = False
        Me.TimerRefresh.Start()

    End Sub

    Private Sub CmdNexLevelReussi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNextLevelReussi.Click

        SuisseClass.BreakPoint = BreakPointType.LevelReussi
        SuisseClass.ThreadMustWait = False
        Me.TimerRefresh.Start()

    End Sub

    Private Sub CmdNextGroupe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNextGroupe.Click

        SuisseClass.BreakPoint = BreakPointType.Groupe
        SuisseClass.ThreadMustWait = False
        Me.TimerRefresh.Start()

    End Sub

    Private Sub CmdNextGroupeReussi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNextGroupeReussi.Click

        SuisseClass.BreakPoint = BreakPointType.GroupeReussi
        SuisseClass.ThreadMustWait = False
        Me.TimerRefresh.Start()

    End Sub

    ''' <summary>
    ''' The button's caption drives a three-step cycle. Terminer releases the run to the end and
    ''' restarts polling. Ecrire only reports that the pairings have been written. Fermer closes the
    ''' form. BreakPoint ToEnd and the cleared ThreadMustWait are written on every click, whatever
    ''' the caption.
    ''' </summary>
    Private Sub CmdTerminer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdTerminer.Click

        SuisseClass.BreakPoint = BreakPointType.ToEnd
        SuisseClass.ThreadMustWait = False

        ' gérer l'état des menus 
        Select Case CmdTerminer.Text
            Case "Terminer"
                ' The timer also sets the caption to "Ecrire" when ThreadDebugInfo reaches Fin, so
                ' both paths lead to the same next step.
                CmdTerminer.Text = "Ecrire"
                ' Only the first step restarts polling; the Ecrire and Fermer steps leave the
                ' timer as it is.
                Me.TimerRefresh.Start()
            Case "Ecrire"
                Message.Text = "Les appariements ont été écrits"
                CmdTerminer.Text = "Fermer"
            Case "Fermer"
                Me.Close()
        End Select

    End Sub

    ''' <summary>
    ''' Defines the grid's columns and a grouping on the hidden Level column, so rows with the same
    ''' "Principal x.x" or "Résiduel x.x" text form one collapsible group.
    ''' </summary>
    Private Sub InitialiserGridPairing()

        GridPairing.InitializeReadOnly()

        ' Width 0 hides the column; it exists only to carry the group key that GroupBy uses.
        GridPairing.AddXColumn("Level", " ", 0, False, GetType(String))
        ' Narrow icon column: GridRefresh puts a paired or in-trial image here, not text.
        GridPairing.AddXColumn("Apparie", " ", 10, False, GetType(String))
        GridPairing.AddXColumn("S1Nr", "Nr", 28, False, GetType(Integer))
        ' B5 and B6 columns on each side hold only floater arrow images, so they have no header
        ' text.
        GridPairing.AddXColumn("S1B5", "", 8, False, GetType(Integer))
        GridPairing.AddXColumn("S1B6", "", 8, False, GetType(Integer))
        GridPairing.AddXColumn("S1Pts", "Pts", 30, False, GetType(String))
        CType(GridPairing.Columns.Item("S1Pts"), GridElement).HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Center
        GridPairing.AddXColumn("S1Nom", "S1", 104, False, GetType(String))
        ' Long names are cut at a character boundary to fit the 104-pixel column.
        CType(GridPairing.Columns.Item("S1Nom"), GridElement).Trimming = StringTrimming.Character
        ' The two preference columns sit in the middle, next to the names, and show
        ' colour-preference icons set in GridRefresh.
        GridPairing.AddXColumn("S1Pref", " ", 10, False, GetType(String))
        GridPairing.AddXColumn("S2Pref", " ", 10, False, GetType(String))
        GridPairing.AddXColumn("S2Nom", "S2", 104, False, GetType(String))
        CType(GridPairing.Columns.Item("S2Nom"), GridElement).Trimming = StringTrimming.Character
        GridPairing.AddXColumn("S2B5", "", 8, False, GetType(Integer))
        GridPairing.AddXColumn("S2B6", "", 8, False, GetType(Integer))
        GridPairing.AddXColumn("S2Pts", "Pts", 30, False, GetType(String))
        CType(GridPairing.Columns.Item("S2Pts"), GridElement).HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Center
        GridPairing.AddXColumn("S2Nr", "Nr", 28, False, GetType(Integer))

        Dim iGroup As Group = New Group
        Dim iHeader As GroupManagerRow = New GroupManagerRow

        iHeader.CanBeSelected = False
        CType(iHeader, GridElement).HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Left
        CType(iHeader, GridElement).Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        ' The header shows "Niveau " before the group title. Level_DoubleClick strips that prefix
        ' together with Principal or Résiduel to recover the number.
        iHeader.TitleFormat = "Niveau %GroupTitle%"
        Me.ToolTip.SetToolTip(GridPairing, "Double Click sur un Niveau Pour l'atteindre")
        iGroup.HeaderRows.Add(iHeader)
        GridPairing.GroupTemplates.Add(iGroup)
        ' GroupBy is set after the template is added to GroupTemplates; rows are grouped by the
        ' exact Level text, including its one decimal.
        iGroup.GroupBy = "Level"
        ' The handler is attached to this template header, and its sender is the header row whose
        ' title Level_DoubleClick parses.
        AddHandler iHeader.DoubleClick, AddressOf Level_DoubleClick

        '*****************************************
        ' Dans XGrid
        GridPairing.AllowDrop = False
        GridPairing.AllowCellNavigation = False
        '*****************************************

    End Sub

#End Region

#Region "Rafraichissement de la Grille"


    ''' <summary>
    ''' Rebuilds every grid row from the current SuisseClass.Lv state, then expands only the groups
    ''' of the current level. It is called from the timer after ThreadMustWait has been seen set and
    ''' the debug info is not Groupe.
    ''' </summary>
    Private Sub GridRefresh()

        Dim KeyGroupPrincipal As String
        Dim KeyGroupResiduel As String

        Try

            Dim S1 As SousLevelClass
            Dim S2 As SousLevelClass
            Dim nObjet As Xceed.Grid.DataRow
            Dim iLevel As Integer
            Dim iFiche As Integer

            Try


                ' The rows are cleared before BeginInit, so the grid is emptied first and then
                ' refilled in one batch that ends at EndInit in the Finally.
                GridPairing.DataRows.Clear()
                GridPairing.BeginInit()

                ' Afficher les Pairings
                For iLevel = SuisseClass.LevelMax To SuisseClass.LevelMin Step -1

                    ' One row per index up to the larger of the two last indices. If S1 ends at 3
                    ' and S2 at 5, rows 0 to 5 are built and the S1 side of rows 4 and 5 stays
                    ' blank.
                    For iFiche = 0 To Max(SuisseClass.Lv(iLevel).P.S1.GetLastIndex, SuisseClass.Lv(iLevel).P.S2.GetLastIndex)

                        nObjet = GridPairing.DataRows.AddNew
                        nObjet.ForeColor = PapiClass.ZonesColor(ZonesColorEnum.GridForeColor).Cl
                        ' The level is halved for display, so level 5 gives the text and group key
                        ' "Principal 2.5".
                        nObjet.Cells("Level").Value = "Principal " & (iLevel / 2).ToString("0.0")
                        'Apparié a un essai
                        If iFiche <= SuisseClass.Lv(iLevel).P.GetcIndex Then
                            CType(nObjet.Cells("Apparie"), GridElement).BackgroundImage = ListAffType.Images(1)
                        Else
                            CType(nObjet.Cells("Apparie"), GridElement).BackgroundImage = Nothing
                        End If
                        'Icone Essai
                        If iFiche = SuisseClass.Lv(iLevel).P.GetcIndex And SuisseClass.ThreadPairingEssaiEnCours Then
                            CType(nObjet.Cells("Apparie"), GridElement).BackgroundImage = ListAffType.Images(0)
                        End If
                        ' Affectation au Premier Groupe
                        If iFiche <= SuisseClass.Lv(iLevel).P.S1.GetLastIndex Then
                            If SuisseClass.Lv(iLevel).P.S1(iFiche) IsNot Nothing Then
                                nObjet.Cells("S1Nr").Value = SuisseClass.Lv(iLevel).P.S1(iFiche).NrApp
                                ' Points are halved for display with one decimal: 7 gives "3.5"
                                ' and 6 gives "3.0".
                                nObjet.Cells("S1Pts").Value = (SuisseClass.Lv(iLevel).P.S1(iFiche).Points / 2).ToString("0.0")
                                nObjet.Cells("S1Nom").Value = SuisseClass.Lv(iLevel).P.S1(iFiche).Info
                                ' Image indices 2 to 7 stand for the six PrefClType values handled
                                ' here; any other value leaves the preference cell without an
                                ' image.
                                Select Case SuisseClass.Lv(iLevel).P.S1(iFiche).PrefCl
                                    'Code Couleur Prefere
                                    Case PrefClType.BlancAbsolu
                                        CType(nObjet.Cells("S1Pref"), GridElement).BackgroundImage = ListAffType.Images(2)
                                    Case PrefClType.NoirAbsolu
                                        CType(nObjet.Cells("S1Pref"), GridElement).BackgroundImage = ListAffType.Images(3)
                                    Case PrefClType.BlancFaible
                                        CType(nObjet.Cells("S1Pref"), GridElement).BackgroundImage = ListAffType.Images(4)
                                    Case PrefClType.BlancFort
                                        CType(nObjet.Cells("S1Pref"), GridElement).BackgroundImage = ListAffType.Images(5)
                                    Case PrefClType.NoirFort
                                        CType(nObjet.Cells("S1Pref"), GridElement).BackgroundImage = ListAffType.Images(6)
                                    Case PrefClType.NoirFaible
                                        CType(nObjet.Cells("S1Pref"), GridElement).BackgroundImage = ListAffType.Images(7)
                                End Select
                                ' Flotteurs
                                If SuisseClass.Lv(iLevel).P.S1(iFiche).FlotteurB5 = FlotteurType.Up Then
                                    CType(nObjet.Cells("S1B5"), GridElement).BackgroundImage = ListAffType.Images(8)
                                End If
                                If SuisseClass.Lv(iLevel).P.S1(iFiche).FlotteurB5 = FlotteurType.Down Then
                                    CType(nObjet.Cells("S1B5"), GridElement).BackgroundImage = ListAffType.Images(9)
                                End If
                                If SuisseClass.Lv(iLevel).P.S1(iFiche).FlotteurB6 = FlotteurType.Up Then
                                    CType(nObjet.Cells("S1B6"), GridElement).BackgroundImage = ListAffType.Images(8)
                                End If
                                If SuisseClass.Lv(iLevel).P.S1(iFiche).FlotteurB6 = FlotteurType.Down Then
                                    CType(nObjet.Cells("S1B6"), GridElement).BackgroundImage = ListAffType.Images(9)
                                End If
                            End If
                        End If
                        ' Affectation au Deuxieme Groupe
                        If iFiche <= SuisseClass.Lv(iLevel).P.S2.GetLastIndex Then
                            If SuisseClass.Lv(iLevel).P.S2(iFiche) IsNot Nothing Then
                                nObjet.Cells("S2Nr").Value = SuisseClass.Lv(iLevel).P.S2(iFiche).NrApp
                                nObjet.Cells("S2Pts").Value = (SuisseClass.Lv(iLevel).P.S2(iFiche).Points / 2).ToString("0.0")
                                nObjet.Cells("S2Nom").Value = SuisseClass.Lv(iLevel).P.S2(iFiche).Info
                                Select Case SuisseClass.Lv(iLevel).P.S2(iFiche).PrefCl
                                    Case PrefClType.BlancAbsolu
                                        CType(nObjet.Cells("S2Pref"), GridElement).BackgroundImage = ListAffType.Images(2)
                                    Case PrefClType.NoirAbsolu
                                        CType(nObjet.Cells("S2Pref"), GridElement).BackgroundImage = ListAffType.Images(3)
                                    Case PrefClType.BlancFaible
                                        CType(nObjet.Cells("S2Pref"), GridElement).BackgroundImage = ListAffType.Images(4)
                                    Case PrefClType.BlancFort
                                        CType(nObjet.Cells("S2Pref"), GridElement).BackgroundImage = ListAffType.Images(5)
                                    Case PrefClType.NoirFort
                                        CType(nObjet.Cells("S2Pref"), GridElement).BackgroundImage = ListAffType.Images(6)
                                    Case PrefClType.NoirFaible
                                        CType(nObjet.Cells("S2Pref"), GridElement).BackgroundImage = ListAffType.Images(7)
                                End Select
                                ' Flotteurs
                                If SuisseClass.Lv(iLevel).P.S2(iFiche).FlotteurB5 = FlotteurType.Up Then
                                    CType(nObjet.Cells("S2B5"), GridElement).BackgroundImage = ListAffType.Images(8)
                                End If
                                If SuisseClass.Lv(iLevel).P.S2(iFiche).FlotteurB5 = FlotteurType.Down Then
                                    CType(nObjet.Cells("S2B5"), GridElement).BackgroundImage = ListAffType.Images(9)
                                End If
                                If SuisseClass.Lv(iLevel).P.S2(iFiche).FlotteurB6 = FlotteurType.Up Then
                                    CType(nObjet.Cells("S2B6"), GridElement).BackgroundImage = ListAffType.Images(8)
                                End If
                                If SuisseClass.Lv(iLevel).P.S2(iFiche).FlotteurB6 = FlotteurType.Down Then
                                    CType(nObjet.Cells("S2B6"), GridElement).BackgroundImage = ListAffType.Images(9)
                                End If
                            End If
                        End If
                        'restaurer le vrai Etat 
                        CType(nObjet, CellRow).EndEdit()

                    Next

                    'Afficher les Résiduels
                    For iFiche = 0 To Max(SuisseClass.Lv(iLevel).R.S1.GetLastIndex, SuisseClass.Lv(iLevel).R.S2.GetLastIndex)

                        nObjet = GridPairing.DataRows.AddNew
                        nObjet.ForeColor = PapiClass.ZonesColor(ZonesColorEnum.GridForeColor).Cl
                        nObjet.Cells("Level").Value = "Résiduel " & (iLevel / 2).ToString("0.0")
                        'Apparié a un essai
                        If iFiche <= SuisseClass.Lv(iLevel).R.c Then
                            CType(nObjet.Cells("Apparie"), GridElement).BackgroundImage = ListAffType.Images(1)
                        Else
                            CType(nObjet.Cells("Apparie"), GridElement).BackgroundImage = Nothing
                        End If
                        'Icone Essai
                        If iFiche = SuisseClass.Lv(iLevel).R.c And SuisseClass.ThreadPairingEssaiEnCours Then
                            CType(nObjet.Cells("Apparie"), GridElement).BackgroundImage = ListAffType.Images(0)
                        End If
                        ' Affectation au Premier Groupe
                        If iFiche <= SuisseClass.Lv(iLevel).R.S1.GetLastIndex Then
                            If SuisseClass.Lv(iLevel).R.S1(iFiche) IsNot Nothing Then
                                nObjet.Cells("S1Nr").Value = SuisseClass.Lv(iLevel).R.S1(iFiche).NrApp
                                nObjet.Cells("S1Pts").Value = (SuisseClass.Lv(iLevel).R.S1(iFiche).Points / 2).ToString("0.0")
                                nObjet.Cells("S1Nom").Value = SuisseClass.Lv(iLevel).R.S1(iFiche).Info
                                Select Case SuisseClass.Lv(iLevel).R.S1(iFiche).PrefCl
                                    'Code Couleur Prefere
                                    Case PrefClType.BlancAbsolu
                                        CType(nObjet.Cells("S1Pref"), GridElement).BackgroundImage = ListAffType.Images(2)
                                    Case PrefClType.NoirAbsolu
                                        CType(nObjet.Cells("S1Pref"), GridElement).BackgroundImage = ListAffType.Images(3)
                                    Case PrefClType.BlancFaible
                                        CType(nObjet.Cells("S1Pref"), GridElement).BackgroundImage = ListAffType.Images(4)
                                    Case PrefClType.BlancFort
                                        CType(nObjet.Cells("S1Pref"), GridElement).BackgroundImage = ListAffType.Images(5)
                                    Case PrefClType.NoirFort
                                        CType(nObjet.Cells("S1Pref"), GridElement).BackgroundImage = ListAffType.Images(6)
                                    Case PrefClType.NoirFaible
                                        CType(nObjet.Cells("S1Pref"), GridElement).BackgroundImage = ListAffType.Images(7)
                                End Select
                                ' Flotteurs
                                If SuisseClass.Lv(iLevel).R.S1(iFiche).FlotteurB5 = FlotteurType.Up Then
                                    CType(nObjet.Cells("S1B5"), GridElement).BackgroundImage = ListAffType.Images(8)
                                End If
                                If SuisseClass.Lv(iLevel).R.S1(iFiche).FlotteurB5 = FlotteurType.Down Then
                                    CType(nObjet.Cells("S1B5"), GridElement).BackgroundImage = ListAffType.Images(9)
                                End If
                                If SuisseClass.Lv(iLevel).R.S1(iFiche).FlotteurB6 = FlotteurType.Up Then
                                    CType(nObjet.Cells("S1B6"), GridElement).BackgroundImage = ListAffType.Images(8)
                                End If
                                If SuisseClass.Lv(iLevel).R.S1(iFiche).FlotteurB6 = FlotteurType.Down Then
                                    CType(nObjet.Cells("S1B6"), GridElement).BackgroundImage = ListAffType.Images(9)
                                End If
                            End If
                        End If
                        ' Affectation au Deuxieme Groupe
                        If iFiche <= SuisseClass.Lv(iLevel).R.S2.GetLastIndex Then
                            If SuisseClass.Lv(iLevel).R.S2(iFiche) IsNot Nothing Then
                                nObjet.Cells("S2Nr").Value = SuisseClass.Lv(iLevel).R.S2(iFiche).NrApp
                                nObjet.Cells("S2Pts").Value = (SuisseClass.Lv(iLevel).R.S2(iFiche).Points / 2).ToString("0.0")
                                nObjet.Cells("S2Nom").Value = SuisseClass.Lv(iLevel).R.S2(iFiche).Info
                                Select Case SuisseClass.Lv(iLevel).R.S2(iFiche).PrefCl
                                    Case PrefClType.BlancAbsolu
                                        CType(nObjet.Cells("S2Pref"), GridElement).BackgroundImage = ListAffType.Images(2)
                                    Case PrefClType.NoirAbsolu
                                        CType(nObjet.Cells("S2Pref"), GridElement).BackgroundImage = ListAffType.Images(3)
                                    Case PrefClType.BlancFaible
                                        CType(nObjet.Cells("S2Pref"), GridElement).BackgroundImage = ListAffType.Images(4)
                                    Case PrefClType.BlancFort
                                        CType(nObjet.Cells("S2Pref"), GridElement).BackgroundImage = ListAffType.Images(5)
                                    Case PrefClType.NoirFort
                                        CType(nObjet.Cells("S2Pref"), GridElement).BackgroundImage = ListAffType.Images(6)
                                    Case PrefClType.NoirFaible
                                        CType(nObjet.Cells("S2Pref"), GridElement).BackgroundImage = ListAffType.Images(7)
                                End Select
                                ' Flotteurs
                                If SuisseClass.Lv(iLevel).R.S2(iFiche).FlotteurB5 = FlotteurType.Up Then
                                    CType(nObjet.Cells("S2B5"), GridElement).BackgroundImage = ListAffType.Images(8)
                                End If
                                If SuisseClass.Lv(iLevel).R.S2(iFiche).FlotteurB5 = FlotteurType.Down Then
                                    CType(nObjet.Cells("S2B5"), GridElement).BackgroundImage = ListAffType.Images(9)
                                End If
                                If SuisseClass.Lv(iLevel).R.S2(iFiche).FlotteurB6 = FlotteurType.Up Then
                                    CType(nObjet.Cells("S2B6"), GridElement).BackgroundImage = ListAffType.Images(8)
                                End If
                                If SuisseClass.Lv(iLevel).R.S2(iFiche).FlotteurB6 = FlotteurType.Down Then
                                    CType(nObjet.Cells("S2B6"), GridElement).BackgroundImage = ListAffType.Images(9)
                                End If
                            End If
                        End If
                        ' Ends the edit of this residual row once its cells are filled, as for the
                        ' Principal rows.
                        CType(nObjet, CellRow).EndEdit()

                    Next

                Next

                ' Builds both group keys in the same "x.x" format as the Level cells;
                ' ThreadCurrentLevelPts 6 gives "Principal 3.0" and "Résiduel 3.0".
                KeyGroupPrincipal = "Principal " & (SuisseClass.ThreadCurrentLevelPts / 2).ToString("0.0")
                KeyGroupResiduel = "Résiduel " & (SuisseClass.ThreadCurrentLevelPts / 2).ToString("0.0")

                ' Déplier les groupes du niveau courant
                For iLevel = 0 To GridPairing.Groups.Count - 1
                    ' Groups of the current level are expanded and the rest collapsed, except at
                    ' Debut or Fin, where every group is expanded.
                    If KeyGroupPrincipal = GridPairing.Groups(iLevel).Title Or _
                    KeyGroupResiduel = GridPairing.Groups(iLevel).Title Or _
                    SuisseClass.ThreadDebugInfo = DebugInfoType.Debut Or _
                    SuisseClass.ThreadDebugInfo = DebugInfoType.Fin Then
                        GridPairing.Groups(iLevel).Expand()
                    Else
                        GridPairing.Groups(iLevel).Collapse()
                    End If
                Next

            Catch ex As Exception
                ' An error while filling stops the rebuild without a message. The outer Finally
                ' still calls EndInit and Refresh, so the rows added so far are displayed.
                Exit Sub
            End Try

        Finally
            ' Pairs with the BeginInit above and runs on every exit path from the inner block,
            ' including the Exit Sub in its Catch.
            GridPairing.EndInit()
            GridPairing.Refresh()
        End Try

    End Sub

    ''' <summary>
    ''' Polls the shared state: while ThreadMustWait is clear it only keeps the step buttons
    ''' disabled. Once it is set, it stops itself and shows the stopped state, and a button then has
    ''' to restart it.
    ''' </summary>
    Private Sub TimerRefresh_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerRefresh.Tick

        Try

            ' The length test must pass before Substring(0, 7) is called, because Substring would
            ' throw on a message shorter than seven characters.
            If Me.Message.Text.Length > 6 AndAlso Me.Message.Text.Substring(0, 7) = "Lecture" Then
                Compteur += 1
                ' A dot is added on every second tick, so ticks 2, 4 and 6 each lengthen the
                ' message by one dot.
                If Compteur Mod 2 = 0 Then
                    Me.Message.Text &= "."
                End If
            End If

            If SuisseClass.ThreadMustWait Then

                ' The timer stops first, so if anything below throws, the Catch shows the error and
                ' enables the buttons. The timer then stays stopped until a button restarts it.
                Me.TimerRefresh.Stop()

                ' gérer l'état des menus 
                If SuisseClass.ThreadCurrentLevelPts > 0 AndAlso SuisseClass.Lv.Item(SuisseClass.ThreadCurrentLevelPts).NouvelEssaiNiveauSup = PairingAutorisationType.Interdit Then
                    Message.ForeColor = Color.Blue
                Else
                    Message.ForeColor = Color.Blue ' black
                End If

                ' The colour chosen here is the one shown: red when the current level's
                ' NouvelEssaiPrincipal is Interdit, black otherwise. The "> 0" test keeps the
                ' start value -1 from being used to index Lv.
                If SuisseClass.ThreadCurrentLevelPts > 0 AndAlso SuisseClass.Lv.Item(SuisseClass.ThreadCurrentLevelPts).NouvelEssaiPrincipal = PairingAutorisationType.Interdit Then
                    Message.ForeColor = Color.Red
                Else
                    Message.ForeColor = Color.Black
                End If
                ' ThreadMessage replaces the waiting text, which ends the dot animation because
                ' the message no longer starts with "Lecture".
                Message.Text = SuisseClass.ThreadMessage
                ' Step buttons become usable only now, while ThreadMustWait is set.
                ActiverBoutons(True)

                ' gérer l'état des menus 
                If SuisseClass.ThreadDebugInfo = DebugInfoType.Fin Then
                    CmdTerminer.Text = "Ecrire"
                    ActiverBoutons(False)
                    CmdTerminer.Enabled = True
                    CmdAnnuler.Enabled = True
                End If

                ' A Groupe stop leaves the grid and InfoLevel untouched and only updates the
                ' provisional counts further down.
                If SuisseClass.ThreadDebugInfo <> DebugInfoType.Groupe Then
                    ' Rafraichir la Grille des Appariements
                    GridRefresh()
                    ' InfoLevel shows the halved level and never drops below 0, so the start value
                    ' -1 shows 0. Level_DoubleClick compares against twice this value.
                    InfoLevel.Value = Max(0, SuisseClass.ThreadCurrentLevelPts / 2)
                End If

                ' Afficher les informations
                If SuisseClass.ThreadDebugInfo = DebugInfoType.Level Or SuisseClass.ThreadDebugInfo = DebugInfoType.Message Then
                    If SuisseClass.ThreadCurrentLevelType = LevelNiveauType.Principal Then
                        InfoxBl.Value = SuisseClass.Lv.Item(SuisseClass.ThreadCurrentLevelPts).P.xBl
                        InfoxNr.Value = SuisseClass.Lv.Item(SuisseClass.ThreadCurrentLevelPts).P.xNr
                        Infop.Value = SuisseClass.Lv.Item(SuisseClass.ThreadCurrentLevelPts).P.pProv
                        If SuisseClass.Lv.Item(SuisseClass.ThreadCurrentLevelPts).P.FlagProtection = PairingAutorisationType.Autorise Then
                            InfoProtection.BackColor = Color.Blue
                        Else
                            InfoProtection.BackColor = Color.Red
                        End If
                        ' Red flags the PapiLastChance engine; every other engine shows blue.
                        If SuisseClass.Lv.Item(SuisseClass.ThreadCurrentLevelPts).P.Engine = EngineType.PapiLastChance Then
                            InfoMoteur.BackColor = Color.Red
                        Else
                            InfoMoteur.BackColor = Color.Blue
                        End If
                        If SuisseClass.Lv.Item(SuisseClass.ThreadCurrentLevelPts).P.TriplerCouleur = PairingAutorisationType.Autorise Then
                            InfoTripler.BackColor = Color.Red
                        Else
                            InfoTripler.BackColor = Color.Blue
                        End If
                        If SuisseClass.Lv.Item(SuisseClass.ThreadCurrentLevelPts).P.CompatCl = CompatibiliteType.FortFaible Then
                            InfoPrefFaibles.BackColor = Color.Red
                        Else
                            InfoPrefFaibles.BackColor = Color.Blue
                        End If
                        ' On the P side the B5 and B6 indicators read the FlMontant flags; on the
                        ' R side below they read the FlDescendant flags.
                        If SuisseClass.Lv.Item(SuisseClass.ThreadCurrentLevelPts).P.FlMontantB5 <> PairingAutorisationType.Autorise Then
                            InfoB5.BackColor = Color.Red
                        Else
                            InfoB5.BackColor = Color.Blue
                        End If
                        If SuisseClass.Lv.Item(SuisseClass.ThreadCurrentLevelPts).P.FlMontantB6 <> PairingAutorisationType.Autorise Then
                            InfoB6.BackColor = Color.Red
                        Else
                            InfoB6.BackColor = Color.Blue
                        End If
                    Else
                        InfoxBl.Value = SuisseClass.Lv.Item(SuisseClass.ThreadCurrentLevelPts).R.xBl
                        InfoxNr.Value = SuisseClass.Lv.Item(SuisseClass.ThreadCurrentLevelPts).R.xNr
                        Infop.Value = SuisseClass.Lv.Item(SuisseClass.ThreadCurrentLevelPts).R.pProv
                        If SuisseClass.Lv.Item(SuisseClass.ThreadCurrentLevelPts).R.FlagProtection = PairingAutorisationType.Autorise Then
                            InfoProtection.BackColor = Color.Blue
                        Else
                            InfoProtection.BackColor = Color.Red
                        End If
                        If SuisseClass.Lv.Item(SuisseClass.ThreadCurrentLevelPts).R.Engine = EngineType.PapiLastChance Then
                            InfoMoteur.BackColor = Color.Red
                        Else
                            InfoMoteur.BackColor = Color.Blue
                        End If
                        If SuisseClass.Lv.Item(SuisseClass.ThreadCurrentLevelPts).R.TriplerCouleur = PairingAutorisationType.Autorise Then
                            InfoTripler.BackColor = Color.Red
                        Else
                            InfoTripler.BackColor = Color.Blue
                        End If
                        If SuisseClass.Lv.Item(SuisseClass.ThreadCurrentLevelPts).R.CompatCl = CompatibiliteType.FortFaible Then
                            InfoPrefFaibles.BackColor = Color.Red
                        Else
                            InfoPrefFaibles.BackColor = Color.Blue
                        End If
                        ' Residual groups use the descending floater flags for B5 and B6, where
                        ' the principal side used the ascending ones.
                        If SuisseClass.Lv.Item(SuisseClass.ThreadCurrentLevelPts).R.FlDescendantB5 <> PairingAutorisationType.Autorise Then
                            InfoB5.BackColor = Color.Red
                        Else
                            InfoB5.BackColor = Color.Blue
                        End If
                        If SuisseClass.Lv.Item(SuisseClass.ThreadCurrentLevelPts).R.FlDescendantB6 <> PairingAutorisationType.Autorise Then
                            InfoB6.BackColor = Color.Red
                        Else
                            InfoB6.BackColor = Color.Blue
                        End If
                    End If
                End If

                ' Afficher les informations provisoires
                If SuisseClass.ThreadDebugInfo = DebugInfoType.Groupe Or SuisseClass.ThreadDebugInfo = DebugInfoType.Message Then
                    If SuisseClass.ThreadCurrentLevelType = LevelNiveauType.Principal Then
                        InfoxBlProv.Value = SuisseClass.Lv.Item(SuisseClass.ThreadCurrentLevelPts).P.xBlProv
                        InfoxNrProv.Value = SuisseClass.Lv.Item(SuisseClass.ThreadCurrentLevelPts).P.xNrProv
                        InfoBlFaible.Value = SuisseClass.Lv.Item(SuisseClass.ThreadCurrentLevelPts).P.xBlFaibleProv
                        InfoNrFaible.Value = SuisseClass.Lv.Item(SuisseClass.ThreadCurrentLevelPts).P.xNrFaibleProv
                    Else
                        InfoxBlProv.Value = SuisseClass.Lv.Item(SuisseClass.ThreadCurrentLevelPts).R.xBlProv
                        InfoxNrProv.Value = SuisseClass.Lv.Item(SuisseClass.ThreadCurrentLevelPts).R.xNrProv
                        InfoBlFaible.Value = SuisseClass.Lv.Item(SuisseClass.ThreadCurrentLevelPts).R.xBlFaibleProv
                        InfoNrFaible.Value = SuisseClass.Lv.Item(SuisseClass.ThreadCurrentLevelPts).R.xNrFaibleProv
                    End If
                End If

            Else
                ' Runs on every tick while the run is working, keeping the step buttons and
                ' Annuler disabled until ThreadMustWait is set.
                ActiverBoutons(False)
            End If

        Catch ex As Exception
            ' After an error the buttons follow ThreadMustWait: enabled if the run is waiting, so
            ' the user can still go on, and disabled otherwise.
            ActiverBoutons(SuisseClass.ThreadMustWait)
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Sets the six step buttons and Annuler to the given state. Terminer stays enabled in every
    ''' case, so the Terminer/Ecrire/Fermer cycle can always be used.
    ''' </summary>
    Private Sub ActiverBoutons(ByVal Etat As Boolean)

        CmdNextEssai.Enabled = Etat
        CmdNextEssaiReussi.Enabled = Etat
        CmdNextLevel.Enabled = Etat
        CmdNextLevelReussi.Enabled = Etat
        CmdNextGroupe.Enabled = Etat
        CmdNextGroupeReussi.Enabled = Etat
        CmdAnnuler.Enabled = Etat
        CmdTerminer.Enabled = True

    End Sub

#End Region

End Class
