' Replaces the commercial Xceed grid's cell editors (namespace Xceed.Grid.Editors): the combo box that
' the festival screen gives its tournament columns, and the text box of the other editable cells.
Namespace Editors

    Public Enum DisplayStyle
        ''' <summary>The cell shows its value.</summary>
        Value = 0
        ''' <summary>The cell shows the DisplayMember of the item whose ValueMember is the value.</summary>
        DisplayMember = 1
    End Enum

    Public Class GridComboBox
        Inherits ComboBox

        Public DisplayStyle As DisplayStyle

        ''' <summary>The control that edits the cell: the combo box itself.</summary>
        Public ReadOnly Property Control() As Control
            Get
                Return Me
            End Get
        End Property

        ''' <summary>The text of the DataSource item whose ValueMember equals the value.</summary>
        Friend Function TextOf(ByVal value As Object) As String
            If value Is Nothing Then Return String.Empty
            If DisplayStyle = DisplayStyle.DisplayMember AndAlso TypeOf DataSource Is System.Collections.IEnumerable Then
                For Each Item As Object In CType(DataSource, System.Collections.IEnumerable)
                    If Object.Equals(FilterItemOnProperty(Item, ValueMember), value) Then
                        Return Convert.ToString(FilterItemOnProperty(Item, DisplayMember))
                    End If
                Next
            End If
            Return value.ToString()
        End Function

        ''' <summary>The value of the chosen item, or Nothing when none is chosen.</summary>
        Friend ReadOnly Property ChosenValue() As Object
            Get
                If SelectedItem Is Nothing Then Return Nothing
                Return FilterItemOnProperty(SelectedItem, ValueMember)
            End Get
        End Property

        ''' <summary>Chooses the item whose ValueMember equals the value, or none.</summary>
        Friend Sub Choose(ByVal value As Object)
            SelectedIndex = -1
            For i As Integer = 0 To Items.Count - 1
                If Object.Equals(FilterItemOnProperty(Items(i), ValueMember), value) Then SelectedIndex = i : Exit For
            Next
        End Sub
    End Class

    Public Class GridTextBox
        Inherits TextBox

        ''' <summary>The control that edits the cell: the text box itself.</summary>
        Public ReadOnly Property Control() As Control
            Get
                Return Me
            End Get
        End Property
    End Class

End Namespace
