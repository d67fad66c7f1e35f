' Pairs a ProvidersEnum value with its display text and gives the delimiter that SQL text must put
' around dates for that provider.
Namespace Data
    Public Class ProviderClass
        Inherits NORLAREL.Framework.Items.ItemBaseClass(Of ProvidersEnum)
        
        Public Sub New(ByVal index As ProvidersEnum, ByVal texte As String)
            MyBase.New(index, texte)
        End Sub
        ''' <summary>
        '''     Retourne le caractère utilisé pour délimeter les dates dans le fournisseur
        ''' </summary>
        Public ReadOnly Property TimeMarqueur() As String
            Get
                ' Access uses "#"; every other provider uses a single quote.
                Select Case Index
                    Case ProvidersEnum.Access
                        Return "#"
                    Case Else
                        Return "'"
                End Select
            End Get
        End Property
    End Class
End Namespace
