Option Strict On
Option Explicit On 

Imports System.Data.OleDb

Public Module Couleur

    ''' <summary>
    ''' Each value also serves as the list position of its colour in Couleurs, because
    ''' InitializeCouleurs passes it as the Insert index.
    ''' </summary>
    Public Enum ZonesColorEnum
        GridBackColor
        GridForeColor
        GridInactiveColor
        GridLineColor
        GridSelectionBackColor
        GridSelectionForeColor
        FormBackColor
        TextBackColor
        TextForeColor
        SearchBackColor
        SearchForeColor
    End Enum

    ''' <summary>
    ''' Module-level, so the whole program shares one colour table, which stays empty until
    ''' InitializeCouleurs runs.
    ''' </summary>
    Public Couleurs As New CouleurCollection


    ''' <summary>
    ''' Inserts in enum order 0 to 10, so each Insert index is at most the current count and each
    ''' position equals its enum value. A second call inserts a fresh set ahead of the old one, so
    ''' lookups by index and by key then reach the new entries.
    ''' </summary>
    Public Sub InitializeCouleurs()
        Couleurs.Create("GridBackColor", _
                       ZonesColorEnum.GridBackColor, Color.White)
        Couleurs.Create("GridForeColor", _
                       ZonesColorEnum.GridForeColor, Color.Black)
        Couleurs.Create("GridInactiveColor", _
                       ZonesColorEnum.GridInactiveColor, Color.DarkGray)
        Couleurs.Create("GridLineColor", _
                       ZonesColorEnum.GridLineColor, Color.White)
        Couleurs.Create("GridSelectionBackColor", _
                       ZonesColorEnum.GridSelectionBackColor, Color.DarkBlue)
        Couleurs.Create("GridSelectionForeColor", _
                       ZonesColorEnum.GridSelectionForeColor, Color.White)

        ' These defaults follow the system colour scheme, not fixed values.
        Couleurs.Create("FormBackColor", _
                       ZonesColorEnum.FormBackColor, Color.FromKnownColor(System.Drawing.KnownColor.Control))
        Couleurs.Create("TextBackColor", _
                       ZonesColorEnum.TextBackColor, Color.FromKnownColor(System.Drawing.KnownColor.Window))
        Couleurs.Create("TextForeColor", _
                       ZonesColorEnum.TextForeColor, Color.FromKnownColor(System.Drawing.KnownColor.WindowText))
        Couleurs.Create("SearchBackColor", _
                       ZonesColorEnum.SearchBackColor, Color.FromKnownColor(System.Drawing.KnownColor.Info))
        Couleurs.Create("SearchForeColor", _
                       ZonesColorEnum.SearchForeColor, Color.FromKnownColor(System.Drawing.KnownColor.WindowText))
    End Sub


    Public Class CouleurCollection
        Inherits CollectionBase

        ''' <summary>
        ''' Access by position, where an index outside 0 to Count-1 throws.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CouleurClass
            Get
                Return CType(InnerList.Item(index), _
                                CouleurClass)
            End Get
            Set(ByVal value As CouleurClass)
                InnerList.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' A linear search that returns the first entry whose key matches exactly (case-sensitive
        ''' under the default binary compare), or Nothing when no key matches, which callers must
        ''' check for.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal [key] As String) As CouleurClass
            Get
                Dim Couleur As CouleurClass
                For Each Couleur In InnerList
                    If Couleur.Key = [key] Then Return Couleur
                Next
                Return Nothing
            End Get
        End Property

        Public Sub Add(ByVal value As CouleurClass)
            InnerList.Add(value)
        End Sub
        Public Sub Insert(ByVal index As Integer, ByVal value As CouleurClass)
            InnerList.Insert(index, value)
        End Sub

        ''' <summary>
        ''' The index is stored in the entry and is also its list position, so it must not exceed
        ''' Count.
        ''' </summary>
        Public Sub Create(ByVal key As String, ByVal index As Integer, ByVal cl As Color)
            Dim Couleur As New CouleurClass(index, key, cl)
            Insert(index, Couleur)
        End Sub

    End Class

    ''' <summary>
    ''' Index and Key are fixed when the object is built, and only the colour can change afterwards,
    ''' through Cl.
    ''' </summary>
    Public Class CouleurClass

        Private _Index As Integer
        Private _Key As String
        Private _Cl As Color

        Public ReadOnly Property Index() As Integer
            Get
                Return _Index
            End Get
        End Property
        Public ReadOnly Property Key() As String
            Get
                Return _Key
            End Get
        End Property
        Public Property Cl() As Color
            Get
                Return _Cl
            End Get
            Set(ByVal Value As Color)
                _Cl = Value
            End Set
        End Property

        Public Sub New(ByVal index As Integer, ByVal key As String, ByVal cl As Color)
            _Index = index
            _Key = key
            _Cl = cl
        End Sub
    End Class

End Module
