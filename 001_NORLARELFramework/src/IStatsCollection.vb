''' <summary>
''' Indexable collection of IStat points that also reports minimum and maximum x and y values.
''' </summary>
Public Interface IStatsCollection : Inherits System.Collections.ICollection

    Default ReadOnly Property Item(ByVal index As Integer) As IStat

    ReadOnly Property xMin() As Integer
    ReadOnly Property xMax() As Integer

    ReadOnly Property yMin() As Integer
    ReadOnly Property yMax() As Integer

End Interface
