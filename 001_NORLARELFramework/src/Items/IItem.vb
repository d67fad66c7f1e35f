' Defines the item contract: every item exposes a read-only string key.
Namespace Items 

    Public Interface IItem
        ReadOnly Property IKey() As String
    End Interface

End Namespace
