' Holds a tournament's rounds: the collection creates one round object for each number from 0 up
' to the count it is given, and links every round back to itself. Through that link a round
' reaches the tournament and its players. CalculerStatistiques counts the players' games for the
' round's own number, derives the round state from those counts, and also rewrites the
' tournament's average rating. The accelerated-pairing test depends only on the round number, the
' pairing type and the total number of rounds.
Option Compare Text
Option Explicit On
Option Infer On
Option Strict On


#Region "IMPORTS"
Imports System.IO
Imports System.Drawing
Imports System.ComponentModel
Imports NORLAREL.Framework.Abstract
Imports NORLAREL.Framework.NullTypes
Imports NORLAREL.Framework.Dates
Imports NORLAREL.Basic


#End Region


#Region "RONDEPAPICLASS"

#Region "RONDECOLLECTION"

Public Class RondesPapiCollection
    Inherits List(Of RondePapiClass)

#Region "INITIAL DATA"

    Private zParent As TournoiPapiClass

#End Region

#Region "PROPRIETES"

    Public Overloads Property parent() As TournoiPapiClass
        Get
            Return zParent
        End Get
        Set(ByVal value As TournoiPapiClass)
            zParent = value
        End Set
    End Property

#End Region

#Region "CONSTRUCTORS"

    ''' <summary>
    ''' The loop runs from 0 to nbrRondes inclusive, so nbrRondes + 1 rounds are made; with 7 it
    ''' adds rounds 0 through 7, and a round's index in the list equals its number.
    ''' </summary>
    Public Sub New(ByVal parent As TournoiPapiClass, ByVal nbrRondes As Integer)
        MyBase.New()
        zParent = parent
        For A = 0 To nbrRondes
            Me.Create(A)
        Next
    End Sub

#End Region

#Region "METHODES"

    ''' <summary>
    ''' Parent is set before the round is added, because CalculerStatistiques reaches the tournament
    ''' through zParent.parent and needs that link.
    ''' </summary>
    Public Overloads Sub Create(ByVal RondeNr As Integer)
        Dim go As New RondePapiClass(RondeNr)
        go.Parent = Me
        Me.Add(go)
    End Sub
#End Region

End Class

#End Region

#Region "RONDE"

Public Class RondePapiClass


#Region "INITIAL DATA"

    Private zParent As RondesPapiCollection
    Private zNr As Integer = 0
    Private zRdDate As New NullDateClass(String.Empty)
    ''' <summary>
    ''' These counters stay empty until CalculerStatistiques fills them, and they are emptied again
    ''' when the tournament has no players.
    ''' </summary>
    Private zApparies As New NullIntClass(String.Empty)
    Private zNonApparies As New NullIntClass(String.Empty)
    Private zSansRes As New NullIntClass(String.Empty)
    Private zRoundState As RondeStateEnum = RondeStateEnum.PasCommence
    Private zNbrExempt As Integer

#End Region

#Region "PROPRIETES"

    Public Property Parent() As RondesPapiCollection
        Get
            Return zParent
        End Get
        Set(ByVal value As RondesPapiCollection)
            zParent = value
        End Set
    End Property

    Public ReadOnly Property GetNr() As Integer
        Get
            Return zNr
        End Get
    End Property

    Public Property RdDate() As NullDateClass
        Get
            Return zRdDate
        End Get
        Set(ByVal value As NullDateClass)
            zRdDate = value
        End Set
    End Property

    ''' <summary>
    ''' Haley and HaleySoft accelerate rounds 0, 1 and 2 whatever the round count; SAD and Nicois
    ''' accelerate while zNr + 1 &lt; nbrRondes, so with 9 rounds numbers 0 to 7 return True and 8
    ''' returns False.
    ''' </summary>
    Public ReadOnly Property IsAcceleree(ByVal pairingType As PairingsTypesEnum, ByVal nbrRondes As Integer) As Boolean
        Get
            Select Case pairingType
                Case PairingsTypesEnum.Haley
                    If zNr < 3 Then Return True Else Return False
                Case PairingsTypesEnum.HaleySoft
                    If zNr < 3 Then Return True Else Return False
                Case PairingsTypesEnum.SAD
                    If zNr + 1 < nbrRondes Then Return True Else Return False
                Case PairingsTypesEnum.Nicois
                    If zNr + 1 < nbrRondes Then Return True Else Return False
                Case Else
                    Return False
            End Select
        End Get
    End Property

    Public ReadOnly Property GetRoundState() As RondeStateEnum
        Get
            Return zRoundState
        End Get
    End Property

    Public ReadOnly Property GetNonApparies() As Integer
        Get
            Return zNonApparies.ToInt
        End Get
    End Property

    Public ReadOnly Property GetSansRes() As Integer
        Get
            Return zSansRes.ToInt
        End Get
    End Property

    Public ReadOnly Property HasExempt As Boolean
        Get
            If zNbrExempt > 0 Then Return True Else Return False
        End Get
    End Property

#End Region

#Region "CONSTRUCTOR"

    Public Sub New(ByVal nr As Integer)
        MyBase.New()
        zNr = nr
    End Sub

#End Region

#Region "METHODES"

    ''' <summary>
    ''' Each call recounts from scratch, so it can be called again after any result or pairing
    ''' changes.
    ''' </summary>
    Public Sub CalculerStatistiques()
        zRoundState = RondeStateEnum.PasCommence
        Dim joueurs As JoueursPapiCollection = zParent.parent.Joueurs

        ' With no players, all statistics and the tournament average are emptied, and the state
        ' stays PasCommence; this also avoids the division by the player count below.
        If joueurs.Count = 0 Then
            zParent.parent.MoyenneElo.GetFromString(String.Empty)
            zApparies.GetFromString(String.Empty)
            zNonApparies.GetFromString(String.Empty)
            zSansRes.GetFromString(String.Empty)
            zNbrExempt = 0
            Exit Sub
        End If

        zApparies.Value = 0
        zNonApparies.Value = 0
        zSansRes.Value = 0
        zNbrExempt = 0


        Dim elo As Integer = 0
        For Each Item As JoueurPapiClass In joueurs
            elo += Item.GetRating.EloValeur
            ' Round 0 only adds to the rating total, so its counters all stay 0; for other rounds
            ' every player must have a game stored at index zNr.
            If zNr > 0 Then
                If Item.Parties(zNr).IsApparie Then
                    zApparies.Value += 1
                    If Item.Parties(zNr).Res = Resultat.ResEnum.PapiNone Then zSansRes.Value += 1
                End If
                If Item.Parties(zNr).State = PairingColor.PairingStateEnum.Exempt Then zNbrExempt += 1
                If Item.Parties(zNr).State = PairingColor.PairingStateEnum.Ready Then zNonApparies.Value += 1
            End If
        Next

        ' The / operator gives a Double and CInt rounds it: ratings 1500, 1600 and 1650 give 4750
        ' / 3 = 1583.33, stored as 1583.
        zParent.parent.MoyenneElo.Value = CInt(elo / joueurs.Count)


        If zApparies.Value = 0 Then zRoundState = RondeStateEnum.PasCommence
        If zApparies.Value > 0 And zNonApparies.Value > 0 Then zRoundState = RondeStateEnum.EnCours
        If zNonApparies.Value = 0 And zSansRes.Value > 0 Then zRoundState = RondeStateEnum.Apparie
        If zNonApparies.Value = 0 And zSansRes.Value = 0 Then zRoundState = RondeStateEnum.Termine

    End Sub

#End Region

End Class

#End Region

#End Region
