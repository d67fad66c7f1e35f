' Holds the state of one tournament in a Windows Forms window. The state covers its settings
' (name, rounds, dates, tie-breaks, rating bases, entry fees, club and league ranking rules, file
' transfer settings), its calculation and prize objects, a database connection and a pairing
' thread. The menu, grid and dialog controls sit beside that state. The constructor builds the
' controls through InitializeComponent, and Dispose releases the component container before the
' base form is torn down. Option Strict Off allows late binding and implicit narrowing conversions
' in this file.
Option Strict Off
Option Explicit On 
Imports System.Math
Imports System.Data.OleDb
Imports Xceed.Zip
Imports Xceed.Grid

Partial Public Class Tournoi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These are Shared, so every open tournament window reads and writes the same two values
    ''' rather than keeping its own.
    ''' </summary>
    Public Shared LastX As Integer = 0
    Public Shared LastY As Integer = 0
    ''' <summary>
    ''' These are the smallest window height and width, in pixels.
    ''' </summary>
    Private Const MIN_HEIGHT As Integer = 190
    Private Const MIN_WIDTH As Integer = 620

    ''' <summary>
    ''' Each window starts with the points choice for this column setting.
    ''' </summary>
    Dim AffCol As General.AffColType = General.AffColType.Pts
    ''' <summary>
    ''' WithEvents lets methods attach to these grids' events with Handles clauses. Both grids are
    ''' created by field initializers, which run after MyBase.New but before InitializeComponent.
    ''' </summary>
    Public WithEvents GridJr As XGrid = New XGrid
    Public WithEvents GridPairing As XGrid = New XGrid

    Public Calcul As PapiCalcul.TournoiCalcul
    Public Px As Prix.PrixTournoi
    Friend DbPath As String
    Friend DbTrn As DbConnect
    Friend ObjType As General.ObjPapiType = General.ObjPapiType.Tournoi
    ''' <summary>
    ''' The round number starts at zero until it is set elsewhere.
    ''' </summary>
    Friend CurrentRd As Integer = 0
    Friend Version As String
    Friend PairingThread As System.Threading.Thread

    Friend Nom As String
    Friend Genre As String
    Friend Pairing As String
    Friend NbrRondes As Integer
    Friend Lieu As String
    Dim Arbitre As String
    Public DateDebut As Date
    Public DateFin As Date
    ''' <summary>
    ''' Visual Basic array bounds are inclusive, so Dep has three tie-break slots (indices 0 to 2),
    ''' and EloBase has two entries.
    ''' </summary>
    Dim Dep(2) As Departage.DepartageClass
    Dim EloBase(1) As Integer
    Dim FormatSaisie As String
    Friend ClassElo As String
    Dim Protection As Protection.ProtectionClass
    Dim Homologation As String
    Dim UserRef As String
    ''' <summary>
    ''' Scoring defaults to the three-points scheme unless it is changed.
    ''' </summary>
    Friend DecomptePoints As General.PointsType = General.PointsType.TroisPoints
    ''' <summary>
    ''' The bound 19 gives twenty round dates, indices 0 to 19.
    ''' </summary>
    Dim DateRd(19) As Date
    Dim FTPURL As String
    Dim FTPLogin As String
    Dim FTPPassword As String
    Dim FTPDirectory As String
    Dim FTPFileName As String
    Dim InscriptionDefaut As String
    Dim InscriptionJeune As String
    Dim InscriptionTitre As String
    Dim InscriptionDateMajoration As Date
    Dim InscriptionMajoreeDefaut As String
    Dim InscriptionMajoreeJeune As String
    Dim InscriptionMajoreeTitre As String
    Dim ClassementClubMethode As String
    Dim ClassementClubNbrMini As Integer
    Dim ClassementClubPlaceMaxi As Integer
    Dim ClassementLigueMethode As String
    Dim ClassementLigueNbrMini As Integer
    Dim ClassementLiguePlaceMaxi As Integer
    ''' <summary>
    ''' The upper bound 1 gives two entries, indices 0 and 1.
    ''' </summary>
    Dim PairingRef(1) As Integer
    Dim BufferAlt As String
    Dim BufferCtrl As String
    Friend PairingTechnique As Pairings.PairingTechType
    Friend PairingComplementaire As Boolean

    Private components As System.ComponentModel.IContainer

    Friend WithEvents MenuAppariementsComplementaires As System.Windows.Forms.MenuItem


    Friend WithEvents Helper As System.Windows.Forms.HelpProvider





    Friend WithEvents PointeurNom As System.Windows.Forms.TextBox

    Friend WithEvents MenuCtxPairingDoubleForfait As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxPairingPermuter As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxPairingDesapparier As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxPairingModifier As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxPairingCopier As System.Windows.Forms.MenuItem
    Friend WithEvents MenuAppariementS2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListesDocuments As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListesDocumentsRonde As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListesDocumentsTournoi As System.Windows.Forms.MenuItem
    Friend WithEvents MenuListesDocumentsMenuSeul As System.Windows.Forms.MenuItem
    Friend WithEvents MenuAppariementsExpress As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurSep2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCtxJoueurSep1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuDiversNrTables As System.Windows.Forms.MenuItem
    Friend WithEvents MenuAppariementsFragmentes As MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTournoiSeparateur3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExportMaJBase As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExportMaJBaseJoueurs As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExportMaJBaseElo As System.Windows.Forms.MenuItem
    Friend WithEvents MenuAppariementsDupliquer As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents FileOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents MenuListesPointage As System.Windows.Forms.MenuItem
    Friend WithEvents ComboRupture As System.Windows.Forms.ComboBox
    Friend WithEvents FileSave As System.Windows.Forms.SaveFileDialog

    ''' <summary>
    ''' The call order matters: the base form is built first, then the field initializers such as
    ''' the two grids, then InitializeComponent creates the controls. No control can be used before
    ''' InitializeComponent returns.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' disposing is True when Dispose is called directly and False when it comes from finalization.
    ''' Managed components are released only in the first case, and only if the container exists.
    ''' MyBase.Dispose runs in both cases so the form frees its own resources.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
