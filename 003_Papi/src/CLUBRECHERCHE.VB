Public Class ClubRecherche

    Public WithEvents GridClub As New XGrid
    Private Const MIN_HEIGHT As Integer = 138
    Private Const MIN_WIDTH As Integer = 260
    Public Shared LastX, LastY As Integer

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub ClubRecherche_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = LastX
        Me.Top = LastY
        Me.BackColor = Couleurs(6).Cl
        Me.FiltreCommune.BackColor = Couleurs(9).Cl
        Me.FiltreCommune.ForeColor = Couleurs(10).Cl
        ' Lecture XGrid

        PrepareGridClub()
        Me.PanelClub.Controls.Add(Me.GridClub)

    End Sub

    Private Sub ClubRecherche_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        Try
            Me.Width = Math.Max(Me.Width, MIN_WIDTH)
            Me.Height = Math.Max(Me.Height, MIN_HEIGHT)
            Me.PanelClub.Height = Me.Height - 68
            Me.FiltreCommune.Width = Me.Width - 136
            Me.PanelClub.Width = Me.Width - 24
            Me.GridClub.SetColWidth("Nom", Int(Me.Width / 2) - 19)
            Me.GridClub.SetColWidth("Commune", Int(Me.Width / 2) - 75)
        Catch
            'don't interrupt the program for that.
        End Try
    End Sub

    Private Sub PrepareGridClub()

        Me.GridClub.InitializeReadOnly()

        Me.GridClub.AddXColumn("Ref", "", 0, 0, 0, False, GetType(System.Int32))
        Me.GridClub.AddXColumn("NrNORLAREL", "NrNORLAREL", 50, 50, 50, False, GetType(System.String))
        Me.GridClub.AddXColumn("Commune", "Commune", 90, 90, 90, False, GetType(System.String))
        Me.GridClub.AddXColumn("Nom", "Club", 144, 144, 144, False, GetType(System.String))
        Me.GridClub.AddXColumn("Ligue", "Ligue", 0, 0, 0, False, GetType(System.String))
        Me.GridClub.HighLightField = "Actif"
        Me.GridClub.HighLightValue = General.SysSaison
        Dim I As Integer

        AddHandler Me.GridClub.KeyDown, AddressOf Me.XGrid_KeyDown

        For I = 0 To Me.GridClub.DataRowTemplate.Cells.Count - 1
            AddHandler Me.GridClub.DataRowTemplate.Cells(I).DoubleClick, AddressOf Me.XGrid_DblClick
        Next I

    End Sub

    Private Sub FiltreCommune_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FiltreCommune.KeyDown

        Dim Filtre As String

        If e.KeyCode <> Keys.Enter Then Exit Sub

        If Len(Me.FiltreCommune.Text) = 0 Then Exit Sub

        Filtre = Replace(Me.FiltreCommune.Text, "'", "''")

        If Strings.Right(Filtre, 1) >= "0" And Strings.Right(Filtre, 1) <= "9" Then
            Filtre = "WHERE NrNORLAREL = '" & Filtre & "'"
        ElseIf Strings.Right(Filtre, 1) = "*" Then
            Filtre = "WHERE Commune Like '" & Replace(Filtre, "*", "%") & "'"
        Else
            Filtre = "WHERE Commune='" & Filtre & "'"
        End If

        Me.GridClub.SQLSource = "SELECT TOP 100 Ref, NrNORLAREL, Nom, Actif, Commune, Ligue FROM CLUB " & Filtre & " ORDER BY Commune, Actif DESC, Nom"
        Me.GridClub.ReadData(General.dbNORLAREL)
        Me.GridClub.Focus()

    End Sub

    Private Sub ClubRecherche_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.Control Then
            Select Case e.KeyCode
                Case Keys.F
                    Me.Close()

            End Select
        End If
    End Sub

    Private Sub ClubRecherche_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ClubRecherche.LastX = Me.Left
        ClubRecherche.LastY = Me.Top
    End Sub

    Private Sub ClubRecherche_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        e.Cancel = True
        Me.Visible = False
    End Sub

    Private Sub XGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        Select Case e.KeyCode

            Case Keyboard.ShortKeys(20).KeyCode ' [Ecrire]
                If General.MyJoueurModifier Is Nothing Then Exit Sub

                General.MyJoueurModifier.Club.Text = Me.GridClub.ReadSelectedField("Nom")
                General.MyJoueurModifier.Ligue.Text = Me.GridClub.ReadSelectedField("Ligue")

                General.MyJoueurModifier.Focus()
                General.MyJoueurModifier.Club.Focus()

        End Select

    End Sub

    Private Sub XGrid_DblClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If General.MyJoueurModifier Is Nothing Then Exit Sub

        General.MyJoueurModifier.Club.Text = Me.GridClub.ReadSelectedField("Nom")

        General.MyJoueurModifier.Focus()
        General.MyJoueurModifier.Club.Focus()
    End Sub

    Private Sub GridClub_SelectedRowsChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridClub.SelectedRowsChanged
        Me.Text = Me.GridClub.ReadSelectedField("Nom")
    End Sub

End Class
