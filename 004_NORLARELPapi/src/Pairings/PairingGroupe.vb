' Extends List(Of FicheClass) with helpers for the last item, a shallow Clone, and sorting by
' points then pairing number.
Option Explicit On
Option Strict On

Imports NORLAREL.Papi.Pairings

' Créé le 22/12/05
Namespace Pairings
''' <summary>
''' Used by Pairing System to manipulate FicheClass
''' </summary>
Public Class PairingGroupe
    Inherits List(Of FicheClass)

    ReadOnly Property GetLastIndex() As Integer
        Get
            Return Count - 1
        End Get
    End Property

    ReadOnly Property GetLastJoueur() As FicheClass
        Get
            ' On an empty list GetLastIndex is -1, so this and RemoveLast throw
            ' ArgumentOutOfRangeException.
            Return Item(GetLastIndex)
        End Get
    End Property

    Public Function Clone() As PairingGroupe

        Dim ff As PairingGroupe = Me
        Dim g As New PairingGroupe
        ' The new list holds the same FicheClass references, so a change made to a fiche through
        ' either list shows in both.
        For Each f As FicheClass In ff
            g.Add(f)
        Next
        Return g
    End Function

    Public Sub RemoveLast()
        Me.RemoveAt(GetLastIndex)
    End Sub

    Public Sub SortByNr()
        Sort(FicheClass.CompareByNr)
    End Sub
End Class
End Namespace
