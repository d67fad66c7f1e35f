''' <summary>
''' Contract for types that copy their own state onto another instance.
''' </summary>
Public Interface ICopiable(Of T)
    Sub CopyTo(ByVal value As T)
End Interface
