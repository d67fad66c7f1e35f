' Builds the list of the three known providers, in the order Access, SQL Server, dBase; Create
' wraps each value and text pair in a ProviderClass.
Namespace Data
Public Class ProvidersCollection
    Inherits ListeBase(Of ProviderClass, ProvidersEnum)

    Public Sub New()
        Create(ProvidersEnum.Access, "ACCESS")
        Create(ProvidersEnum.SqlServer, "SQL SERVER")
        Create(ProvidersEnum.dBase, "DBASE")
    End Sub

    Public Sub Create(ByVal index As ProvidersEnum, ByVal texte As String)
        Dim ps As ProviderClass
        ps = New ProviderClass(index, texte)
        Me.Add(ps)
    End Sub

End Class
End Namespace
