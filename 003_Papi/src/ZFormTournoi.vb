' Builds and fills the tournament window's player grid from the tournament's player list.
' InitialiserGridJr defines the grid's columns, attaches the player context menu and turns on drag
' and drop. It also hooks double-click and leave-edit handlers onto the row template's cells.
' GridJoueur_GetData then clears the rows and refills them from TournoiPapi.Joueurs, filtered by
' the active round and by the shared JoueurPapiClass.Filtre value taken from ComboFiltre. Column
' setup must come before any refill, because each row is created from the template and filled by
' column name.
Option Compare Text
Option Strict On
Option Explicit On

Imports NORLAREL.Papi
Imports NORLAREL.Papi.Pairings
Imports NORLAREL.Echecs
Imports NORLAREL.Papi.Resultats

Imports Xceed.Drawing
Imports Xceed.Grid
Imports NORLAREL

Partial Public Class ZFormTournoi
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents PointeurNom As System.Windows.Forms.TextBox
    Friend WithEvents CmdFirstRound As System.Windows.Forms.Button
    Friend WithEvents CmdPreviousRound As System.Windows.Forms.Button
    Friend WithEvents Rd As System.Windows.Forms.Button
    Friend WithEvents CmdNextRound As System.Windows.Forms.Button
    Friend WithEvents CmdLastRound As System.Windows.Forms.Button
    Friend WithEvents LbTitre As System.Windows.Forms.Label
    Friend WithEvents BarrEtat As System.Windows.Forms.StatusBar
    Friend WithEvents MenuMain As System.Windows.Forms.MainMenu
    Friend WithEvents MenuTournoi As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiEnregistrerSous As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiCompacter As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiEditer As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiFermer As System.Windows.Forms.MenuItem
    Friend WithEvents MenuAppariements As System.Windows.Forms.MenuItem
    Friend WithEvents ZoneJoueurs As System.Windows.Forms.Panel
    Friend WithEvents ZonePairings As System.Windows.Forms.Panel
    Friend WithEvents ProgressPairing As System.Windows.Forms.ProgressBar
    Friend WithEvents MenuAppariementsInformations As System.Windows.Forms.MenuItem
    Friend WithEvents MenuAppariementsDesapparier As System.Windows.Forms.MenuItem
    Friend WithEvents ComboTri As System.Windows.Forms.ComboBox
    Friend WithEvents ComboFiltre As System.Windows.Forms.ComboBox
    Friend WithEvents ComboAffichage As System.Windows.Forms.ComboBox
    Friend WithEvents MenuCtxJoueur As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuCtxJoueurCopier As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurColler As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurAjouter As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurModifier As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurSupprimer As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurForfait As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurExempt As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurBlanc As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurNoir As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurResGainForfait As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurResNulleForfait As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurResNone As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurForfaitGeneral As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurRappelerGeneral As System.Windows.Forms.MenuItem
    Friend WithEvents Prison As System.Windows.Forms.Label
    Friend WithEvents Cafe As System.Windows.Forms.Label
    Friend WithEvents Poubelle As System.Windows.Forms.Label
    Friend WithEvents MenuCtxPairing As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuCtxPairingGainBlanc As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxPairingGainNoir As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxPairingNulle As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxPairingSansRes As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxPairingGainBlancForfait As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxPairingGainNoirForfait As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxPairingDoubleForfait As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxPairingPermuter As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxPairingDesapparier As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxPairingModifier As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxPairingCopier As System.Windows.Forms.MenuItem
    Friend WithEvents FileOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FileSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MenuAppariementS2 As System.Windows.Forms.MenuItem
    Friend WithEvents ComboRupture As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents MenuListesPointage As System.Windows.Forms.MenuItem
    Friend WithEvents MenuAppariementsExpress As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurSep2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurSep1 As System.Windows.Forms.MenuItem
    Friend WithEvents Helper As System.Windows.Forms.HelpProvider
    Friend WithEvents MenuDiversNrTables As System.Windows.Forms.MenuItem
    Friend WithEvents MenuAppariementsComplementaires As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiSeparateur3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExportMaJFide As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurRappeler As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExportFide1600 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExportMaJRapideNationalParFidelent As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurBye As System.Windows.Forms.MenuItem
    Friend WithEvents MenuAppariementsDupliquer As System.Windows.Forms.MenuItem

    Private Const MIN_HEIGHT As Integer = 190
    Private Const MIN_WIDTH As Integer = 620

    ' Contient le n° des joueurs pour chaque ligne de la grille des joueurs
    ' Utile lors des tris

    Private BufferAlt As String
    ''' <summary>
    ''' BufferAlt and BufferCtrl are declared but not read or written in the code shown here.
    ''' </summary>
    Private BufferCtrl As String

    ''' <summary>
    ''' GridJr lists the players. GridPairing is declared alongside it and is not configured here.
    ''' </summary>
    Friend WithEvents GridJr As New XGrid
    Friend WithEvents GridPairing As New XGrid

    Friend DbPath As String

    ' Classement au format CHR (ListesClassement)
    Private CHR As Boolean

    ''' <summary>
    ''' Declared WithEvents so the form can handle events raised by the tournament object.
    ''' GridJoueur_GetData reads its Joueurs and RondeActive.
    ''' </summary>
    Public WithEvents TournoiPapi As TournoiPapiClass
    Public PairingThread As Threading.Thread
    Public PairingTechnique As PairingTechniqueType
    Public PairingComplementaire As Boolean

    ''' <summary>
    ''' Sets up every player-grid column, in display order. Each column is referred to afterwards by
    ''' its key, such as "Ref" or "Pts", so renaming a key means updating every Columns(...) lookup
    ''' and every place that fills a cell by that key.
    ''' </summary>
    Private Sub InitialiserGridJr()
        Me.GridJr.InitializeModify()

        With Me.GridJr
            .AddXColumn("Ref", "Ref", 32, False, GetType(System.Int32))
            .Columns("Ref").ReadOnly = True

            ' J'ai juste mis ça après avoir déplacé la colonne Pts après Ref... C'est un test!
            .AddXColumn("Pts", "Pts", 32, False, GetType(System.Double))
            .Columns("Pts").ReadOnly = True

            .AddXColumn("Nom", "Nom", 102, False, GetType(System.String))
            .Columns("Nom").ReadOnly = True
            .Columns("Nom").Trimming = StringTrimming.Character

            .AddXColumn("Prenom", "Prénom", 66, False, GetType(System.String))
            .Columns("Prenom").Trimming = StringTrimming.Character
            .Columns("Prenom").ReadOnly = True

            .AddXColumn("Elo", "Elo", 40, False, GetType(System.Int32))
            .Columns("Elo").ReadOnly = True

            ' The Federation column has an empty caption, and sorting is switched off for it.
            .AddXColumn("Federation", String.Empty, 28, True, GetType(System.String))
            .Columns("Federation").ReadOnly = True
            .Columns("Federation").CanBeSorted = False

            ' Birth dates are right-aligned and shown as two-digit day, month and year.
            .AddXColumn("NeLe", "Né le", 62, False, GetType(System.DateTime))
            .Columns("NeLe").ReadOnly = True
            .Columns("NeLe").HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Right
            .Columns("NeLe").FormatSpecifier = "dd/MM/yy"

            .AddXColumn("Cat", "Cat", 42, False, GetType(System.String))
            .Columns("Cat").HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Right
            .Columns("Cat").ReadOnly = True

            ' Ajouté en v3.1.39 - Ne pas supprimé sans vérifier
            .AddXColumn("Pointe", "Ok", 26, False, GetType(System.Boolean))
            .Columns("Pointe").BackColor = System.Drawing.Color.FromArgb(CType(240, Byte), CType(240, Byte), CType(240, Byte))

            .AddXColumn("InscriptionDu", "Du", 40, False, GetType(System.Int32))
            .Columns("InscriptionDu").BackColor = System.Drawing.Color.FromArgb(CType(240, Byte), CType(240, Byte), CType(240, Byte))

            .AddXColumn("InscriptionRegle", "Payé", 40, False, GetType(System.Int32))
            .Columns("InscriptionRegle").BackColor = System.Drawing.Color.FromArgb(CType(240, Byte), CType(240, Byte), CType(240, Byte))

            .AddXColumn("Commentaire", "Commentaire", 199, False, GetType(System.String))
            .Columns("Commentaire").BackColor = CType(Drawing.Color.FromArgb(240, 240, 240), System.Drawing.Color)

            ' Ajouté pour BYE dans KO Simple
            .AddXColumn("Bye", "Bye", 0, False, GetType(System.String))
            .Columns("Bye").Visible = False

            ' Highlighting is keyed on the row's RdState field matching "R".
            .HighLightField = "RdState"
            .HighLightValue = "R"

            .ContextMenu = Me.MenuCtxJoueur
            .AllowDrop = True

        End With

        Me.GridJr.HideSelection = True

        Dim n As Integer
        ' Handlers go on the template's cells, not on individual rows, so each row later created
        ' with DataRows.AddNew gets them. The loop only covers cells that exist when it runs, so
        ' any column added after it would get no double-click or leave-edit handling.
        For n = 0 To Me.GridJr.DataRowTemplate.Cells.Count - 1
            AddHandler Me.GridJr.DataRowTemplate.Cells(n).DoubleClick, AddressOf Jr_DoubleClick
            AddHandler Me.GridJr.DataRowTemplate.Cells(n).LeavingEdit, AddressOf Jr_LeaveEdit
        Next n

    End Sub

    ''' <summary>
    ''' Rebuilds every player row from scratch and keeps whatever column sort the user had chosen.
    ''' </summary>
    Public Sub GridJoueur_GetData()

        ' DEBOGAGE
        Me.TournoiPapi.Joueurs.SortByNom()

        ' Filtre is set through the class name, so it is a single value shared by all player
        ' objects. It is set before the loop so that each IsFiltre call below sees the choice
        ' currently selected in ComboFiltre.
        JoueurPapiClass.Filtre = CType(Me.ComboFiltre.SelectedValue, FiltresEnum)

        Dim Row As DataRow

        Try
            ' The current sort is captured before the rows are cleared. NumColumn stays -1 when no
            ' column is sorted, and in that case nothing is restored afterwards.
            Dim NumColumn As Integer = -1
            Dim Direction As SortDirection = SortDirection.None

            If Me.GridJr.SortedColumns.Count > 0 Then
                NumColumn = Me.GridJr.SortedColumns(0).Index
                Direction = Me.GridJr.Columns(NumColumn).SortDirection
            End If

            ' BeginInit holds off grid updates while rows are removed and re-added. The matching
            ' EndInit sits in Finally, so the grid is re-enabled even if filling a row throws.
            Me.GridJr.BeginInit()
            Me.GridJr.DataRows.Clear()

            ' The cast to ManifestationPapiClass reads Joueurs through that type, not directly
            ' through TournoiPapi.
            For Each Jr As JoueurPapiClass In CType(Me.TournoiPapi, ManifestationPapiClass).Joueurs

                ' Ajout au filtre en fonction s'il est désapparié
                If Me.TournoiPapi.RondeActive = 0 OrElse _
                    (Me.TournoiPapi.RondeActive > 0 And Jr.Parties(Me.TournoiPapi.RondeActive).IsApparie = False) Then

                    ' Ajout au filtre s'il remplie les conditions du filtres "Me.ComboFiltre"
                    If Jr.IsFiltre(Me.TournoiPapi.RondeActive) Then
                        ' AddNew creates the row from the template configured in
                        ' InitialiserGridJr. RowJoueur_GetData then copies the player's values
                        ' into it.
                        Row = Me.GridJr.DataRows.AddNew()
                        Me.RowJoueur_GetData(Row, Jr)
                    End If

                End If

            Next Jr

            ' Remet le tri et la colonne ordonnée correctement
            If NumColumn > -1 Then
                ' Assigning the saved direction back to the same column re-applies the sort to the
                ' freshly loaded rows, which were added in Joueurs order.
                Me.GridJr.Columns(NumColumn).SortDirection = Direction
            End If

        Catch ex As Exception
            ' Only the message of the original exception is passed on to the caller, in a new
            ' Exception.
            Throw New Exception(ex.Message)
        Finally
            Me.GridJr.EndInit()
        End Try

    End Sub

End Class
