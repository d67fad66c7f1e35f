' Builds a list of SMS objects from a tournament's players for one round, each holding that
' player's pairing text, id, full name and phone number, ready to be sent one by one.
#Region "IMPORTS"

Imports System
Imports NORLAREL.Basic
Imports NORLAREL.Framework
Imports NORLAREL.Framework.Abstract
Imports NORLAREL.Framework.NullTypes
Imports NORLAREL.Framework.Dates
Imports NORLAREL.Framework.Data

#End Region

#Region "SMSCOLLECTION"

Public Class SmsCollection
    Inherits List(Of SmsClass)


    Public Sub CreateFromJoueurs(ByVal joueurs As JoueursPapiCollection, ByVal rd As Integer)
        For Each jr As JoueurPapiClass In joueurs
            ' Only players whose phone is a mobile and who are paired in round rd get a message;
            ' rd must be a valid index into every player's Parties.
            If jr.Tel.IsPortable AndAlso jr.Parties(rd).IsApparie Then
                Create(jr.GetAppariementsAlpha(rd), jr.Id, jr.NomComplet, jr.Tel.Numero)
            End If
        Next
    End Sub

    Public Overloads Sub Create(ByVal message As String, ByVal destinataireId As Integer, ByVal destinataire As String, ByVal telephone As String)
        Dim newItem As New SmsClass
        newItem.Message = message
        newItem.DestinataireId = destinataireId
        newItem.Destinataire = destinataire
        newItem.Numero = telephone
        Me.Add(newItem)
    End Sub

    Public Sub Send()
        For Each sms As SmsClass In Me
        Next
    End Sub

End Class

#End Region
