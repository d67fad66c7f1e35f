''' <summary>
''' One round of one player.
''' </summary>
Public Class Ronde

    'Membres d'instance'
    Friend Cl As Char               'Couleur pendant la ronde
    Friend Adv As Integer           'Ref adversaire (0 si pas de partie, 1 si exempt)
    ''' <summary>
    ''' Cl holds "B", "N", or "R" for a player still available for pairing.
    ''' </summary>
    Friend Res As Byte              'Résultats (0=inconnu, 1=noir, 2=null, 3=blanc, 4=forfait noir, 5=forfait blanc, 6=exempt)

    ''' <summary>
    ''' FIDE report letter. Any colour other than B or N, including "R", gives a blank.
    ''' </summary>
    Public ReadOnly Property ClFide() As String
        Get
            Select Case Cl
                Case "B"
                    Return "w"
                Case "N"
                    Return "b"
                Case Else
                    Return " "
            End Select
        End Get
    End Property

    Friend Sub New(ByVal cl As Char, ByVal adv As Integer, ByVal res As Byte)
        Me.Cl = cl
        Me.Adv = adv
        Me.Res = res
    End Sub

End Class
