''' <summary>
''' Interface texts that the libraries look up by number.
''' </summary>
Public Class ApplicationBase

    Private Shared ReadOnly zTextes As New Dictionary(Of Integer, String) From {
        {353, "Aucun"}
    }

    ''' <summary>
    ''' An unknown number gives an empty text.
    ''' </summary>
    Public Shared Function Translate(ByVal id As Integer) As String
        Dim texte As String = String.Empty
        zTextes.TryGetValue(id, texte)
        Return texte
    End Function

End Class
