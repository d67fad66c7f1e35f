' Keeps a List of items that also implement IItem, together with a Hashtable that maps each item's
' IKey to its position so items can be fetched by key. The Shadows members Add, Insert, Remove,
' RemoveAt and Clear keep both in step. Calls made through a List(Of T) reference reach the base
' methods and leave the table stale.
Imports NORLAREL.Framework.Items

Public MustInherit Class ListeBase(Of T, E)
    Inherits List(Of T)

    Protected zIdxKey As New Hashtable(16)

    Public Sub New()
        ' rien de spécial à faire ici
    End Sub

    Public Shadows Sub Clear()
        MyBase.Clear()
        Me.zIdxKey.Clear()
    End Sub

    Default Public Overloads ReadOnly Property Item(ByVal index As E) As T
        Get
            ' The typed key is looked up through ToString. An unknown key falls back to the first
            ' item, which throws when the list is empty.
            If Not Me.zIdxKey.ContainsKey(index.ToString) Then
                Return MyBase.Item(0)
            End If
            Return MyBase.Item(CInt(Me.zIdxKey(index.ToString)))
        End Get
    End Property

    Default Public Overloads ReadOnly Property Item(ByVal key As String) As T
        Get
            If key Is Nothing Then
                Return MyBase.Item(0)
            End If
            If Not Me.zIdxKey.ContainsKey(key) Then
                Return MyBase.Item(0)
            End If
            Return MyBase.Item(CInt(Me.zIdxKey(key)))
        End Get
    End Property

    Public Shadows Sub RemoveAt(ByVal index As Integer)
        Me.zIdxKey.Remove(DirectCast(MyBase.Item(index), IItem).IKey)
        MyBase.RemoveAt(index)
        Me.Renumeroter(index)
    End Sub

    Public Shadows Function Add(ByVal value As T) As Integer
        MyBase.Add(value)
        ' Keys must be unique: Hashtable.Add throws on an IKey that is already present.
        Me.zIdxKey.Add(DirectCast(value, IItem).IKey, Me.Count - 1)
        Return Me.Count - 1
    End Function

    Public Shadows Sub Insert(ByVal index As Integer, ByVal value As T)
        MyBase.Insert(index, value)
        Me.zIdxKey.Add(DirectCast(value, IItem).IKey, index)
        Me.Renumeroter(index + 1)
    End Sub

    Public Shadows Sub Remove(ByVal value As T)
        Dim index As Integer = MyBase.IndexOf(value)
        MyBase.Remove(value)
        Me.zIdxKey.Remove(DirectCast(value, IItem).IKey)
        ' When the value is missing, IndexOf gives -1, and positions are then renumbered from 0.
        Me.Renumeroter(Math.Max(index, 0))
    End Sub

    ' The items from index on have moved one place: their stored positions follow them.
    Private Sub Renumeroter(ByVal index As Integer)
        ' For example, removing position 2 from five items moves the last two items to positions 2
        ' and 3.
        For i As Integer = index To Me.Count - 1
            Me.zIdxKey(DirectCast(MyBase.Item(i), IItem).IKey) = i
        Next
    End Sub

End Class
