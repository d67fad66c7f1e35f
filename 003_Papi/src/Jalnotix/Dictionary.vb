' Four string-keyed collections built on DictionaryBase, each holding one kind of value: integers,
' Kb objects, drawing colors and NetStyle objects. Add and the Create factories insert into the
' inner Hashtable, so a key already present throws. The indexers read entries and overwrite or add
' them.
Imports Papi
Namespace Global.Jalnotix
Public Class IntegerDictionary
    Inherits System.Collections.DictionaryBase

    Public Sub [Add](ByVal key As String, ByVal value As Integer)
        Dictionary.Add(key, value)
    End Sub

    Default Public Property Item(ByVal key As String) As Integer
        Get
            ' A missing key reads as Nothing, which IsNumeric rejects, so the getter returns -1
            ' instead of failing; stored integers pass and are returned.
            If IsNumeric(Dictionary.Item(key)) Then
                Return Dictionary.Item(key)
            Else
                Return -1
            End If
        End Get
        Set(ByVal value As Integer)
            ' Setting through the indexer adds an absent key or replaces its value, whereas Add
            ' throws on an existing key.
            Dictionary.Item(key) = value
        End Set
    End Property
End Class

Public Class KbDictionary
    Inherits System.Collections.DictionaryBase

    Public Sub [Add](ByVal key As String, ByVal value As Kb)
        Dictionary.Add(key, value)
    End Sub

    Public Function Create(ByVal key As String, ByVal keyCode As Integer) As Kb
        Dim value As Kb = New Kb(keyCode)
        ' The key is also stored as the Kb's Name; a duplicate key throws at Add after the Kb is
        ' already built.
        value.Name = key
        Me.Dictionary.Add(key, value)
        Return value
    End Function

    Default Public Property item(ByVal key As String) As Kb
        Get
            ' A missing key gives Nothing rather than an exception.
            Return CType(Dictionary.Item(key), Kb)
        End Get
        Set(ByVal value As Kb)
            Dictionary.Item(key) = value
        End Set
    End Property
End Class

Public Class ColorDictionary
    Inherits System.Collections.DictionaryBase


    Public Sub [Add](ByVal key As String, ByVal value As System.Drawing.Color)
        Dictionary.Add(key, value)
    End Sub

    ' Default Property.
    Default Public Property item(ByVal key As String) As System.Drawing.Color
        Get
            ' A missing key's Nothing converts to the default, empty Color.
            Return Dictionary.Item(key)
        End Get
        Set(ByVal value As System.Drawing.Color)
            Dictionary.Item(key) = value
        End Set
    End Property
End Class

Public Class NetStyleDictionary
    Inherits System.Collections.DictionaryBase

    Public Sub [Add](ByVal key As String, ByVal value As NetStyle)
        Dictionary.Add(key, value)
    End Sub

    Public Function Create(ByVal key As String, ByVal Name As String, ByVal Size As Integer, ByVal Style As System.Drawing.FontStyle) As NetStyle
        ' Unlike KbDictionary.Create, the key is not copied into the object; Name is passed
        ' separately.
        Dim value As NetStyle = New NetStyle(Name, Size, Style)
        Dictionary.Add(key, value)
        Return value
    End Function

    Default Public Property item(ByVal key As String) As NetStyle
        Get
            Return CType(Dictionary.Item(key), NetStyle)
        End Get
        Set(ByVal value As NetStyle)
            Dictionary.Item(key) = value
        End Set
    End Property
End Class
End Namespace
