' Club search window. Pressing Enter in the commune filter loads matching clubs from the current
' base into a read-only grid. Selecting a row puts the club name in the title. The Ecrire shortcut
' or a double-click copies the selected club into the open player edit form. Closing only hides
' the window unless the MDI parent is closing, so the instance, its position and its last results
' are reused. Load builds the grid columns before any data fill, and RowClub_GetData depends on
' their order.
Imports System.ComponentModel

Public Class ZFormClubRecherche
    ''' <summary>
    ''' Lower bounds on the window size, enforced in the SizeChanged handler.
    ''' </summary>
    Private Const MIN_HEIGHT As Integer = 138
    Private Const MIN_WIDTH As Integer = 260

    ''' <summary>
    ''' The position is restored from these fields in Load and written back in Closed.
    ''' </summary>
    Public LastX As Integer
    Public LastY As Integer
    Public WithEvents GridClub As XGrid = New XGrid
    Private Clubs As NORLAREL.Objets.Club.ClubsBaseCollection

    Private Sub ClubRecherche_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = LastX
        Me.Top = LastY
        Me.BackColor = Papi.PapiClass.ZonesColor(ZonesColorEnum.FormBackColor).Cl
        Me.FiltreCommune.BackColor = Papi.PapiClass.ZonesColor(ZonesColorEnum.SearchBackColor).Cl
        Me.FiltreCommune.ForeColor = Papi.PapiClass.ZonesColor(ZonesColorEnum.SearchForeColor).Cl

        ' Créer la grille
        Me.GridClub_Initialiser()
        Me.PanelClub.Controls.Add(GridClub)

    End Sub

    Private Sub ClubRecherche_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.Control = True Then
            Select Case e.KeyCode
                Case System.Windows.Forms.Keys.F
                    Me.Close()
            End Select
        End If

    End Sub

    Private Sub ClubRecherche_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' Any exception during the layout is swallowed, so resizing is never interrupted.
        Try
            ' Assigning Width or Height here raises SizeChanged again, and the second pass gives
            ' the same sizes. For width 261: Nom gets CInt(111.5) = 112 and Commune gets
            ' CInt(55.5) = 56, because CInt rounds halves to even.
            Me.Width = Math.Max(Me.Width, MIN_WIDTH)
            Me.Height = Math.Max(Me.Height, MIN_HEIGHT)

            ' Déplacement des zones
            Me.PanelClub.Height = Me.Height - 68
            Me.FiltreCommune.Width = Me.Width - 136
            Me.PanelClub.Width = Me.Width - 24

            Me.GridClub.SetColWidth("Nom", CInt(Me.Width / 2 - 19))
            Me.GridClub.SetColWidth("Commune", CInt(Me.Width / 2 - 75))

        Catch
        End Try

    End Sub

    Private Sub ClubRecherche_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        LastX = Me.Left
        LastY = Me.Top

    End Sub

    Private Sub ClubRecherche_Closing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Papi qui se ferme ferme aussi cette fenêtre
        If e.CloseReason = CloseReason.MdiFormClosing Then Return
        e.Cancel = True
        Me.Visible = False

    End Sub

    Private Sub FiltreCommune_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FiltreCommune.KeyDown
        ' A search runs only on Enter with a non-empty filter. Other keys and an empty filter
        ' leave the previous results in place.
        If e.KeyCode <> Keys.Enter Then Exit Sub
        If Me.FiltreCommune.Text.Length = 0 Then Exit Sub

        ' Each search loads a new collection from the base current at that moment.
        Me.Clubs = New NORLAREL.Objets.Club.ClubsBaseCollection(Papi.PapiClass.CurrentDb)
        Me.Clubs.LoadPapiByCommune(Me.FiltreCommune.Text)
        Me.GridClub_GetData()
        ' Focus goes to the grid so the arrow keys and the Ecrire shortcut act on the results
        ' right away.
        Me.GridClub.Focus()

    End Sub

    ''' <summary>
    ''' The Ecrire shortcut copies the club name and league, a double-click only the name; both give
    ''' the card's player the club's ref, which saving writes.
    ''' </summary>
    Private Sub XGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Select Case e.KeyCode

            Case Papi.PapiClass.ShortCuts(ShortsCutsEnum.Ecrire).KeyCode
                ' With no player loaded in the edit form, nothing is written.
                If My.Forms.ZFormJoueurModifier.Joueur Is Nothing Then Exit Sub
                My.Forms.ZFormJoueurModifier.TextClub.Text = Me.GridClub.ReadSelectedField("Nom")
                ' The hidden Ligue cell is used as a key into Tools.Ligues, and its Texte is shown
                ' in the combo.
                My.Forms.ZFormJoueurModifier.ComboLigue.Text = NORLAREL.Basic.Tools.Ligues(Me.GridClub.ReadSelectedField("Ligue")).Texte
                My.Forms.ZFormJoueurModifier.Joueur.GetClub.Id = Me.GridClub.ReadSelectedRef
                My.Forms.ZFormJoueurModifier.Activate()
                My.Forms.ZFormJoueurModifier.TextClub.Focus()

        End Select

    End Sub

    Private Sub XGrid_DblClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If My.Forms.ZFormJoueurModifier.Joueur Is Nothing Then Exit Sub
        My.Forms.ZFormJoueurModifier.TextClub.Text = Me.GridClub.ReadSelectedField("Nom")
        My.Forms.ZFormJoueurModifier.Joueur.GetClub.Id = Me.GridClub.ReadSelectedRef
        My.Forms.ZFormJoueurModifier.Activate()
        My.Forms.ZFormJoueurModifier.TextClub.Focus()

    End Sub

#Region "Grille"
    Private Sub GridClub_GetData()
        Dim srow As Xceed.Grid.DataRow
        Try
            ' BeginInit batches the row additions. Finally makes sure EndInit runs even when
            ' loading fails, in which case the error is shown and the rows added so far stay.
            Me.GridClub.BeginInit()
            Me.GridClub.DataRows.Clear()

            ' Charger les Clubs
            For Each Club As NORLAREL.Objets.Club.ClubBaseClass In Me.Clubs
                srow = Me.GridClub.DataRows.AddNew()
                Me.RowClub_GetData(srow, Club)
            Next

        Catch ex As Exception
            MsgBox(ex.Message)

        Finally
            Me.GridClub.EndInit()

        End Try
    End Sub

    Private Sub RowClub_GetData(ByVal xRow As Xceed.Grid.DataRow, ByVal Club As NORLAREL.Objets.Club.ClubBaseClass)
        ' A missing row is ignored.
        If xRow Is Nothing Then Exit Sub

        ' Cell indexes must follow the column order in GridClub_Initialiser: Ref, NrNORLAREL,
        ' Commune, Nom, Ligue.
        xRow.Cells(0).Value = Club.Id
        xRow.Cells(1).Value = Club.NrNORLAREL
        xRow.Cells(2).Value = Club.Commune
        xRow.Cells(3).Value = Club.Nom
        xRow.Cells(4).Value = Club.Ligue

    End Sub

    Private Sub GridClub_SelectedRowsChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridClub.SelectedRowsChanged
        Me.Text = Me.GridClub.ReadSelectedField("Nom")

    End Sub

    Private Sub GridClub_Initialiser()
        ' Initialiser la grille des clubs
        Me.GridClub.InitializeReadOnly()
        ' Ref and Ligue have width 0. They are hidden but hold the id and league key that the
        ' handlers read.
        Me.GridClub.AddXColumn("Ref", String.Empty, 0, 0, 0, False, GetType(Integer))
        Me.GridClub.AddXColumn("NrNORLAREL", "NrNORLAREL", 50, 50, 50, False, GetType(String))
        Me.GridClub.AddXColumn("Commune", "Commune", 90, 90, 90, False, GetType(String))
        Me.GridClub.AddXColumn("Nom", "Club", 144, 144, 144, False, GetType(String))
        Me.GridClub.AddXColumn("Ligue", "Ligue", 0, 0, 0, False, GetType(String))

        Me.GridClub.HighLightField = "Actif"
        Me.GridClub.HighLightValue = Papi.PapiClass.SysSaison

        ' XGrid_KeyDown has no Handles clause, so it is wired here. Load does not run again for a
        ' hidden instance, so the handlers are added once.
        AddHandler Me.GridClub.KeyDown, AddressOf XGrid_KeyDown

        ' The handler is attached to the template cells so that rows created later by AddNew react
        ' to a double-click on any cell.
        For i As Integer = 0 To Me.GridClub.DataRowTemplate.Cells.Count - 1
            AddHandler Me.GridClub.DataRowTemplate.Cells(i).DoubleClick, AddressOf XGrid_DblClick
        Next

    End Sub
#End Region

End Class
