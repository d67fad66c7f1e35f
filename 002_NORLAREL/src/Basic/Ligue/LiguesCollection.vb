' Holds league entries keyed by LiguesEnum: Create wraps an index and text in a LigueClass and
' appends it through the inherited Add.
Imports NORLAREL.Framework


Namespace Basic.Ligue
    Public Class LiguesCollection
        Inherits ListeBase(Of LigueClass, LiguesEnum)

        Public Sub New()

        End Sub

        Public Overloads Sub Create(ByVal index As LiguesEnum, ByVal texte As String)
            Dim s As New LigueClass(index, texte)
            Call Me.Add(s)
        End Sub


    End Class


    Public Class LigueClass
        Inherits NORLAREL.Framework.Items.ItemPictureClass(Of LiguesEnum)

        ''' <summary>
        ''' Passes index and text unchanged to the base item and adds no state of its own.
        ''' </summary>
        Public Sub New(ByVal index As LiguesEnum, ByVal texte As String)
            MyBase.New(index, texte)
        End Sub

    End Class

End Namespace
