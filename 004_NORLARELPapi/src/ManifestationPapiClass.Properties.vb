' Exposes the tournament's state as properties over the fields declared in the main part, together
' with the constants that CalculerIsFide uses. The player collection is held WithEvents, so this
' object raises the collection's progress and player-update events again and callers can subscribe
' here alone. Several getters are derived rather than stored: the paths come from the connection's
' server, the rating band text comes from the band limits, and the federation counts and IsFide
' come from the last CalculerIsFide run.
Imports NORLAREL.Framework.Data
Imports NORLAREL.Framework.TexteTypes
Imports NORLAREL.Framework.NullTypes
Imports NORLAREL.Framework.Abstract
Imports NORLAREL.Basic.Elo
Imports NORLAREL.Basic.Resultat
Imports NORLAREL.Comon.Items
Imports NORLAREL.Basic.Federation
Imports NORLAREL.Basic.Categorie
Imports NORLAREL.Basic.Ligue
Imports NORLAREL.Basic.Pays
Imports NORLAREL.Basic.Sexe
Imports NORLAREL.Basic.PairingColor
Imports NORLAREL.Basic.Titre
Imports System.IO
Partial Public Class ManifestationPapiClass
    Inherits CoreClass

#Region "Constructors & Initializers"

    Public Const RD_MAX As Integer = 24
    Public Const NBR_DEPARTAGES As Integer = 3
    ''' <summary>
    ''' Minimum number of players from other federations that CalculerIsFide requires in every
    ''' round.
    ''' </summary>
    Public Const NORME_AUTRE_FEDE As Integer = 20

    ''' <summary>
    ''' Works out to 3 + 7 = 10 titled foreign players; the constant on the next line equals 3, the
    ''' same value as NBR_DEPARTAGES.
    ''' </summary>
    Public Const NORME_NBR_TITRE As Integer = NBR_DEPARTAGES + 7
    Public Const NORME_NBR_DIFFERENTES_FEDE As Integer = NBR_DEPARTAGES

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below stay attached when either constructor
    ''' assigns the collection.
    ''' </summary>
    Protected WithEvents zJoueurs As JoueursPapiCollection


#Region "Events"
    Public Event ProgressEvent(ByVal pourcent As Integer)
    ''' <summary>
    ''' Forwards the collection's progress percentage unchanged.
    ''' </summary>
    Private Sub zJoueurs_ProgressEvent(ByVal pourcent As Integer) Handles zJoueurs.ProgressEvent
        RaiseEvent ProgressEvent(pourcent)
    End Sub

    Public Event UpdateJrEvent(ByVal Jr As JoueurPapiClass, ByVal JrDb As JoueurPapiClass)

    ''' <summary>
    ''' Passes on both player objects the collection reports, in the same order.
    ''' </summary>
    Private Sub zJoueurs_UpdateJrEvent(ByVal Jr As JoueurPapiClass, ByVal JrDb As JoueurPapiClass) Handles zJoueurs.UpdateJrEvent
        RaiseEvent UpdateJrEvent(Jr, JrDb)
    End Sub

#End Region


#End Region

#Region "Properties"

#Region "Readonly"

    Public ReadOnly Property GetDb() As dBClass
        Get
            Return zDb
        End Get
    End Property
    Public ReadOnly Property Results() As ResultatsPapi
        Get
            Return Me.zResults
        End Get
    End Property
    Public ReadOnly Property Joueurs() As JoueursPapiCollection
        Get
            Return Me.zJoueurs
        End Get
    End Property
    Public ReadOnly Property ClassementParClub() As TeamRuleClass
        Get
            Return Me.zClassementParClub
        End Get
    End Property

    Public ReadOnly Property ClassementParLigue() As TeamRuleClass
        Get
            Return Me.zClassementParLigue
        End Get
    End Property
#End Region

#Region "Writable"

#Region "Tournoi"
    Public Property Nom() As StringExClass
        Get
            Return zNom
        End Get
        Set(ByVal value As StringExClass)
            zNom = value
        End Set
    End Property

    Public Property User() As StringExClass
        Get
            Return zUser
        End Get
        Set(ByVal value As StringExClass)
            zUser = value
        End Set
    End Property

    Public Property Version() As StringExClass
        Get
            Return zVersion
        End Get
        Set(ByVal value As StringExClass)
            zVersion = value
        End Set
    End Property

    Public Property EloType() As ElosTypesEnum
        Get
            Return Me.zEloType
        End Get
        Set(ByVal value As ElosTypesEnum)
            Me.zEloType = value
        End Set
    End Property
    Public Property PairingType() As PairingsTypesEnum
        Get
            Return Me.zPairingType
        End Get
        Set(ByVal value As PairingsTypesEnum)
            Me.zPairingType = value
        End Set
    End Property

    Public Property NbrRondes() As Integer
        Get
            Return Me.zNbrRondes
        End Get
        Set(ByVal value As Integer)
            Me.zNbrRondes = value
        End Set
    End Property

    Public Property RondeActive() As Integer
        Get
            Return Me.zRondeActive
        End Get
        Set(ByVal value As Integer)
            Me.zRondeActive = value

        End Set
    End Property

    Public Property DateDebut() As Date
        Get
            Return zDateDebut
        End Get
        Set(ByVal value As Date)
            zDateDebut = value
        End Set
    End Property

    Public Property DateFin() As Date
        Get
            Return zDateFin
        End Get
        Set(ByVal value As Date)
            zDateFin = value
        End Set
    End Property
    Public Property Lieu() As StringExClass
        Get
            Return Me.zLieu
        End Get
        Set(ByVal value As StringExClass)
            Me.zLieu = value
        End Set
    End Property

    Public Property Arbitre() As StringExClass
        Get
            Return Me.zArbitre
        End Get
        Set(ByVal value As StringExClass)
            Me.zArbitre = value
        End Set
    End Property
    Public Property Cadence() As StringExClass
        Get
            Return Me.zCadence
        End Get
        Set(ByVal value As StringExClass)
            Me.zCadence = value
        End Set
    End Property
    Public ReadOnly Property Inscription() As DroitInscriptionClass
        Get
            Return Me.zInscription
        End Get
    End Property

#End Region

#End Region

#End Region

#Region "Calculated Properties"

#Region "Writable"

    Public Property MoyenneElo() As NullIntClass
        Get
            Return Me.zMoyenneElo
        End Get
        Set(ByVal Value As NullIntClass)
            Me.zMoyenneElo = Value
        End Set
    End Property
    ''' <summary>
    ''' Setting the path recomputes the connection string at once, so the next Open uses the new
    ''' file.
    ''' </summary>
    Public Property dbPath() As String
        Get
            Return zDb.Server
        End Get
        Set(ByVal value As String)
            zDb.Server = value
            zDb.CalculerConnectionString()
        End Set
    End Property
    Public ReadOnly Property ManifestationType() As ManifestationsTypesEnum
        Get
            Return zManifestationType
        End Get
    End Property


    ''' <summary>
    ''' Reads zEloBase, which holds two entries, so nr is 0 or 1.
    ''' </summary>
    Public ReadOnly Property EloBase(ByVal nr As Integer) As Integer
        Get
            Return Me.zEloBase(nr)
        End Get
    End Property
    ''' <summary>
    ''' Tie-breaks are numbered from 1: depNr 1 to 3 map to slots 0 to 2 of zDepartages, and any
    ''' other number raises an index error.
    ''' </summary>
    Public Property Departage(ByVal depNr As Integer) As DepartagesEnum
        Get
            Return Me.zDepartages(depNr - 1)
        End Get
        Set(ByVal value As DepartagesEnum)
            Me.zDepartages(depNr - 1) = value
        End Set
    End Property
#End Region

#Region "ReadOnly"

    ''' <summary>
    ''' Directory part of the database path, for example C:\Tournois for C:\Tournois\open.mdb.
    ''' </summary>
    Public ReadOnly Property GetDirectory() As String
        Get
            Return System.IO.Path.GetDirectoryName(Me.zDb.Server)
        End Get
    End Property

    ''' <summary>
    ''' Directory plus the file name without its extension, for example C:\Tournois\open. The list
    ''' methods append a suffix to it, giving C:\Tournois\openLs.html. Assigning a value has no
    ''' effect.
    ''' </summary>
    Public Property GetBasePath() As String
        Get
            Return Me.GetDirectory & "\" & System.IO.Path.GetFileNameWithoutExtension(Me.zDb.Server)
        End Get
        Set(ByVal value As String)
        End Set
    End Property
    ''' <summary>
    ''' Turns a band number from CalculerTranchesElo into text. Band 0 means unrated. Bands 1 to 10
    ''' name the limits on either side, so band 4 gives between 1400 and 1600. Band 11, past the
    ''' last index, reads as above 10000.
    ''' </summary>
    Public ReadOnly Property GetTrancheEloDescription(ByVal trancheNr As Integer) As String
        Get
            If trancheNr = Me.zTranchesEloLimite.GetLowerBound(0) Then
                Return "Non Classés"
            ElseIf trancheNr > Me.zTranchesEloLimite.GetUpperBound(0) Then
                Return "Classement supérieur à " & Me.zTranchesEloLimite(trancheNr - 1).ToString
            Else
                Return "Classement entre " & Me.zTranchesEloLimite(trancheNr - 1).ToString & " et " & Me.zTranchesEloLimite(trancheNr).ToString
            End If

        End Get
    End Property
#End Region

#End Region

#Region "Classement"

    ''' <summary>
    ''' These four values come from the last CalculerIsFide call. Before any call they keep their
    ''' initial False and 0; after a call with ronde below 1 the three counts read 1000.
    ''' </summary>
    Public ReadOnly Property IsFide() As Boolean
        Get
            Return zIsFide
        End Get
    End Property

    Public ReadOnly Property GetNbrFederations() As Integer
        Get
            Return zNbrFederations
        End Get
    End Property

    Public ReadOnly Property GetNbrJoueursNotFromHostFederation() As Integer
        Get
            Return zNbrJoueursNotFromHostFederation
        End Get
    End Property

    Public ReadOnly Property GetNbrTitresNotFromHostFederation() As Integer
        Get
            Return zNbrTitresNotFromHostFederation
        End Get
    End Property
#End Region

End Class
