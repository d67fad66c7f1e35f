''' <summary>
''' One chart point: an x value, two y values, and labels.
''' </summary>
Public Interface IStat

    ReadOnly Property xValue() As Integer
    Property yValue() As Integer
    Property yValue2() As Integer

    ReadOnly Property xDescription() As String
    ReadOnly Property yDescription() As String

End Interface
