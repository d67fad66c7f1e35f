' Replaces the commercial Xceed grid's elements: columns, rows, cells, groups and their look, as the
' program's list screens and its XGrid use them. GridControl.vb shows them.

Public Enum HorizontalAlignment
    Left = 0
    Right = 1
    Center = 2
End Enum

Public Enum ImageStyle
    ''' <summary>Shrunk to fit the cell if larger, centred.</summary>
    Centered = 0
    ''' <summary>At its own size, centred.</summary>
    NormalCentered = 1
    ''' <summary>At the left of the cell, the text after it.</summary>
    ImageAndText = 2
End Enum

Public Enum SortDirection
    None
    Ascending
    Descending
End Enum

''' <summary>
''' The look of a part of the grid. An empty colour, or a font left at Nothing, takes the one of
''' the row, then of the column, then of the grid.
''' </summary>
Public Class GridElement
    Friend Owner As GridControl
    Private mBackColor, mForeColor As Color
    Private mFont As Font
    Private mTrimming As StringTrimming = StringTrimming.EllipsisCharacter
    Private mAlignment As HorizontalAlignment = HorizontalAlignment.Left
    Private mImage As Image
    Private mImageStyle As ImageStyle = ImageStyle.Centered

    Public Property BackColor() As Color
        Get
            Return mBackColor
        End Get
        Set(ByVal value As Color)
            mBackColor = value : Changed()
        End Set
    End Property

    Public Property ForeColor() As Color
        Get
            Return mForeColor
        End Get
        Set(ByVal value As Color)
            mForeColor = value : Changed()
        End Set
    End Property

    Public Property Font() As Font
        Get
            Return mFont
        End Get
        Set(ByVal value As Font)
            mFont = value : Changed()
        End Set
    End Property

    Public Property Trimming() As StringTrimming
        Get
            Return mTrimming
        End Get
        Set(ByVal value As StringTrimming)
            mTrimming = value : Changed()
        End Set
    End Property

    Public Property HorizontalAlignment() As HorizontalAlignment
        Get
            Return mAlignment
        End Get
        Set(ByVal value As HorizontalAlignment)
            mAlignment = value : Changed()
        End Set
    End Property

    Public Property BackgroundImage() As Image
        Get
            Return mImage
        End Get
        Set(ByVal value As Image)
            mImage = value : Changed()
        End Set
    End Property

    Public Property BackgroundImageStyle() As ImageStyle
        Get
            Return mImageStyle
        End Get
        Set(ByVal value As ImageStyle)
            mImageStyle = value : Changed()
        End Set
    End Property

    Friend Overridable Sub Changed()
        If Owner IsNot Nothing Then Owner.ElementChanged(Me)
    End Sub
End Class

''' <summary>
''' An element that answers the mouse. The grid raises DoubleClick on the element of the template
''' (the data row template's cell, the group template's header), with the element clicked as sender,
''' so handlers added to a template serve every row made from it.
''' </summary>
Public Class VisualGridElement
    Inherits GridElement

    Public Event DoubleClick As EventHandler

    Friend Sub RaiseDoubleClick(ByVal sender As Object)
        RaiseEvent DoubleClick(sender, EventArgs.Empty)
    End Sub
End Class

Public Class Column
    Inherits VisualGridElement

    Private mWidth As Integer = 60
    Private mVisible As Boolean = True
    Private mSortDirection As SortDirection = SortDirection.None
    Private mTitle As String

    Public ReadOnly FieldName As String
    Public ReadOnly DataType As Type
    Public [ReadOnly] As Boolean
    Public CanBeSorted As Boolean = True
    Public FormatSpecifier As String
    ''' <summary>The editor of the cells: an Editors.GridComboBox, or Nothing for a text box.</summary>
    Public CellEditor As Object
    ''' <summary>An Editors.GridComboBox shows a cell's value as the text of the matching item.</summary>
    Public CellViewer As Object

    Public Sub New(ByVal fieldName As String, ByVal dataType As Type)
        Me.FieldName = fieldName
        Me.DataType = dataType
        mTitle = fieldName
    End Sub

    Public Property Title() As String
        Get
            Return mTitle
        End Get
        Set(ByVal value As String)
            mTitle = value : Changed()
        End Set
    End Property

    Public Property Width() As Integer
        Get
            Return mWidth
        End Get
        Set(ByVal value As Integer)
            mWidth = Math.Max(0, value) : Changed()
        End Set
    End Property

    Public Property Visible() As Boolean
        Get
            Return mVisible
        End Get
        Set(ByVal value As Boolean)
            mVisible = value : Changed()
        End Set
    End Property

    Public ReadOnly Property Index() As Integer
        Get
            If Owner Is Nothing Then Return -1
            Return Owner.Columns.IndexOf(Me)
        End Get
    End Property

    ''' <summary>Sorting on one column puts the others back to None.</summary>
    Public Property SortDirection() As SortDirection
        Get
            Return mSortDirection
        End Get
        Set(ByVal value As SortDirection)
            mSortDirection = value
            If Owner IsNot Nothing Then Owner.SortChanged(Me)
        End Set
    End Property

    Friend Sub SetSort(ByVal value As SortDirection)
        mSortDirection = value
    End Sub

    Friend Sub SetWidth(ByVal value As Integer)
        mWidth = value
    End Sub

    ''' <summary>The image drawn in a cell of this column: the cell's own.</summary>
    Protected Friend Overridable Function CellImage(ByVal cell As Cell) As Image
        Return cell.BackgroundImage
    End Function

    ''' <summary>The text shown for a value: the viewer's item text, else the value formatted.</summary>
    Friend Function FormatValue(ByVal value As Object) As String
        If TypeOf CellViewer Is Editors.GridComboBox Then Return CType(CellViewer, Editors.GridComboBox).TextOf(value)
        If value Is Nothing Then Return String.Empty
        If Not String.IsNullOrEmpty(FormatSpecifier) AndAlso TypeOf value Is IFormattable Then
            Return CType(value, IFormattable).ToString(FormatSpecifier, Nothing)
        End If
        Return value.ToString()
    End Function
End Class

Public Class ColumnList
    Inherits System.Collections.ObjectModel.Collection(Of Column)

    Private ReadOnly Grid As GridControl

    Friend Sub New(ByVal grid As GridControl)
        Me.Grid = grid
    End Sub

    ''' <summary>The column of that field name, or Nothing.</summary>
    Default Public Overloads ReadOnly Property Item(ByVal fieldName As String) As Column
        Get
            For Each Col As Column In Me
                If String.Equals(Col.FieldName, fieldName, StringComparison.OrdinalIgnoreCase) Then Return Col
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>Columns are added at the end.</summary>
    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Column)
        MyBase.InsertItem(Count, item)
        Grid.ColumnAdded(item)
    End Sub
End Class

Public Class LeavingEditEventArgs
    Inherits System.ComponentModel.CancelEventArgs

    Public NewValue As Object
    ''' <summary>The editor left: an Editors.GridComboBox or Editors.GridTextBox; its Control is itself.</summary>
    Public ReadOnly CellEditor As Object

    Public Sub New(ByVal cellEditor As Object, ByVal newValue As Object)
        Me.CellEditor = cellEditor
        Me.NewValue = newValue
    End Sub
End Class

Public Class Cell
    Inherits VisualGridElement

    Private mValue As Object
    Friend ParentRow As CellRow

    ''' <summary>Raised on the template's cell when an edit of a cell of its column ends.</summary>
    Public Event LeavingEdit As EventHandler(Of LeavingEditEventArgs)

    Friend Sub RaiseLeavingEdit(ByVal sender As Object, ByVal e As LeavingEditEventArgs)
        RaiseEvent LeavingEdit(sender, e)
    End Sub

    Public Property Value() As Object
        Get
            Return mValue
        End Get
        Set(ByVal value As Object)
            mValue = value : Changed()
        End Set
    End Property
End Class

Public Class CellList
    Inherits System.Collections.ObjectModel.Collection(Of Cell)

    Private ReadOnly Row As CellRow

    Friend Sub New(ByVal row As CellRow)
        Me.Row = row
    End Sub

    ''' <summary>The cell of the column of that field name.</summary>
    Default Public Overloads ReadOnly Property Item(ByVal fieldName As String) As Cell
        Get
            Return Me(Row.Owner.Columns(fieldName).Index)
        End Get
    End Property
End Class

Public Class CellRow
    Inherits VisualGridElement

    Public ReadOnly Cells As CellList

    Friend Sub New(ByVal owner As GridControl)
        Me.Owner = owner
        Cells = New CellList(Me)
        For i As Integer = 0 To owner.Columns.Count - 1
            AddCell()
        Next
    End Sub

    Friend Sub AddCell()
        Dim NewCell As New Cell
        NewCell.ParentRow = Me
        NewCell.Owner = Owner
        Cells.Add(NewCell)
    End Sub

    ''' <summary>Ends the filling of the row: the grid shows it as it now stands.</summary>
    Public Sub EndEdit()
        Changed()
    End Sub
End Class

Public Class DataRow
    Inherits CellRow

    Friend Sub New(ByVal owner As GridControl)
        MyBase.New(owner)
    End Sub

    ''' <summary>The place of the row in DataRows, in the order the rows were added.</summary>
    Public ReadOnly Property Index() As Integer
        Get
            Return Owner.DataRows.IndexOf(Me)
        End Get
    End Property
End Class

Public Class DataRowList
    Inherits System.Collections.ObjectModel.ReadOnlyCollection(Of DataRow)

    Private ReadOnly Grid As GridControl

    Friend Sub New(ByVal grid As GridControl)
        MyBase.New(New List(Of DataRow))
        Me.Grid = grid
    End Sub

    Public Function AddNew() As DataRow
        Dim Row As New DataRow(Grid)
        Items.Add(Row)
        Grid.RowsChanged()
        Return Row
    End Function

    Public Sub Clear()
        Items.Clear()
        Grid.RowsChanged()
    End Sub
End Class

''' <summary>
''' The heading of a group. The grid makes one per group from the template's, with Title set from
''' TitleFormat, where %GroupTitle% stands for the group's title.
''' </summary>
Public Class GroupManagerRow
    Inherits VisualGridElement

    Public TitleFormat As String = "%GroupTitle%"
    Public CanBeSelected As Boolean = True
    Private mTitle As String
    Friend Template As GroupManagerRow
    Friend Group As Group

    Public ReadOnly Property Title() As String
        Get
            Return mTitle
        End Get
    End Property

    Friend Function MakeFor(ByVal group As Group) As GroupManagerRow
        Dim Header As New GroupManagerRow
        Header.Template = Me
        Header.Group = group
        Header.Owner = group.Owner
        Header.mTitle = TitleFormat.Replace("%GroupTitle%", group.Title)
        Header.Font = Font
        Header.HorizontalAlignment = HorizontalAlignment
        Header.CanBeSelected = CanBeSelected
        Return Header
    End Function
End Class

''' <summary>
''' In GroupTemplates, the way to group: the rows that hold the same value in the GroupBy field
''' go together, under the template's HeaderRows. In Groups, one such group of rows.
''' </summary>
Public Class Group
    Public GroupBy As String
    Public ReadOnly HeaderRows As New List(Of GroupManagerRow)
    Friend Owner As GridControl
    Friend Collapsed As Boolean
    Friend ReadOnly Rows As New List(Of DataRow)
    Private mTitle As String

    Public Sub New()
    End Sub

    Friend Sub New(ByVal owner As GridControl, ByVal title As String)
        Me.Owner = owner
        mTitle = title
    End Sub

    ''' <summary>The value of the GroupBy field that the group's rows share.</summary>
    Public ReadOnly Property Title() As String
        Get
            Return mTitle
        End Get
    End Property

    Public Sub Expand()
        Collapsed = False
        If Owner IsNot Nothing Then Owner.RowsChanged()
    End Sub

    Public Sub Collapse()
        Collapsed = True
        If Owner IsNot Nothing Then Owner.RowsChanged()
    End Sub
End Class

''' <summary>The look that a StyleSheet gives the grid as a whole.</summary>
Public Class GridStyle
    Public ForeColor As Color = SystemColors.WindowText
    Public BackColor As Color = SystemColors.Window
    Public GridLineColor As Color = SystemColors.ControlLight
    Public SelectionBackColor As Color = SystemColors.Highlight
    Public SelectionForeColor As Color = SystemColors.HighlightText
    Public BorderStyle As BorderStyle = BorderStyle.Fixed3D
End Class

''' <summary>A set of colours and alignments given to a grid at once by GridControl.ApplyStyleSheet.</summary>
Public Class StyleSheet
    ''' <summary>The column headings.</summary>
    Public ReadOnly ColumnManagerRow As New GridElement
    Public ReadOnly Grid As New GridStyle
End Class
