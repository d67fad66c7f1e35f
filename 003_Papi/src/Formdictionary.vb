' Keeps forms by string key in the Hashtable behind DictionaryBase. Add throws on a duplicate key,
' Remove ignores a missing one, and reading a missing key returns Nothing.
Option Explicit On 
Imports System.Windows.Forms
Public Class FormDictionary
    Inherits System.Collections.DictionaryBase
    Public Sub Add(ByVal key As String, ByVal value As Form)
        Dictionary.Add(key, value)
    End Sub

    Public Sub Remove(ByVal key As String)
        Dictionary.Remove(key)
    End Sub

    Default Public Property item(ByVal key As String) As Form
        Get
            item = Dictionary.Item(key)
        End Get
        Set(ByVal Value As Form)
            Dictionary.Item(key) = Value
        End Set
    End Property

End Class
