' Replaces the commercial Xceed grid's GridControl with a DataGridView that shows the grid's own rows:
' Columns, DataRows and Groups are the model; the DataGridView has one row per shown data row or group
' heading and paints them from the model. It keeps the DataGridView's scrolling, column sizing,
' row selection and keys; sorting, grouping and in-place editing are done here.
Public Class GridControl
    Inherits DataGridView

    Public ReadOnly DataRowTemplate As DataRow
    Public ReadOnly GroupTemplates As New List(Of Group)
    Public AllowCellNavigation As Boolean = True
    Public HideSelection As Boolean
    Public Event SelectedRowsChanged As EventHandler

    Private ReadOnly mColumns As ColumnList
    Private ReadOnly mDataRows As DataRowList
    Private mGroups As New List(Of Group)
    Private mGroupsDirty As Boolean
    Private mItems As New List(Of Object)          ' per shown row: its DataRow or GroupManagerRow
    Private mInit As Integer
    Private mRebuilding As Boolean
    Private mCurrentColumn As Integer
    Private mSelectionBack As Color = SystemColors.Highlight
    Private mSelectionFore As Color = SystemColors.HighlightText
    Private ReadOnly mTextEditor As New Editors.GridTextBox
    Private mEditor As Control
    Private mEditCell As Cell
    Private mLeaving As Boolean
    Private mClickOnCurrent As Boolean
    Private ReadOnly mHooked As New List(Of Control)

    Public Sub New()
        mColumns = New ColumnList(Me)
        mDataRows = New DataRowList(Me)
        DataRowTemplate = New DataRow(Me)
        AllowUserToAddRows = False
        AllowUserToDeleteRows = False
        AllowUserToResizeRows = False
        RowHeadersVisible = False
        MyBase.ReadOnly = True
        SelectionMode = DataGridViewSelectionMode.FullRowSelect
        MultiSelect = True
        BackgroundColor = SystemColors.Window
        ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        RowTemplate.Height = Font.Height + 4
        mTextEditor.BorderStyle = BorderStyle.None
        AddHandler mTextEditor.Leave, AddressOf Editor_Leave
    End Sub

#Region "Model"

    Public Shadows ReadOnly Property Columns() As ColumnList
        Get
            Return mColumns
        End Get
    End Property

    Public ReadOnly Property DataRows() As DataRowList
        Get
            Return mDataRows
        End Get
    End Property

    ''' <summary>The groups that the first group template makes of the rows, in the order they first appear.</summary>
    Public ReadOnly Property Groups() As List(Of Group)
        Get
            If mGroupsDirty Then MakeGroups()
            Return mGroups
        End Get
    End Property

    Public ReadOnly Property SortedColumns() As List(Of Column)
        Get
            Dim Sorted As New List(Of Column)
            For Each Col As Column In mColumns
                If Col.SortDirection <> SortDirection.None Then Sorted.Add(Col)
            Next
            Return Sorted
        End Get
    End Property

    ''' <summary>The data rows in the order shown, groups one after the other, collapsed ones too.</summary>
    Public Function GetSortedDataRows(ByVal recursive As Boolean) As List(Of DataRow)
        ' The recursive argument is not used: the rows of every group come back whichever way it
        ' is passed. In Xceed, false gives only the data rows directly under the grid, not those
        ' inside its groups.
        Dim Sorted As List(Of DataRow) = SortRows(New List(Of DataRow)(mDataRows))
        If Not GroupBy() Is Nothing Then
            Dim ByGroup As New List(Of DataRow)
            For Each G As Group In Groups
                For Each Row As DataRow In Sorted
                    If G.Rows.Contains(Row) Then ByGroup.Add(Row)
                Next
            Next
            Sorted = ByGroup
        End If
        Return Sorted
    End Function

    Public Overridable Sub BeginInit()
        mInit += 1
    End Sub

    ''' <summary>Shows the rows as they now stand once the last EndInit is reached.</summary>
    Public Overridable Sub EndInit()
        mInit = Math.Max(0, mInit - 1)
        If mInit = 0 Then Rebuild()
    End Sub

    Public Sub ApplyStyleSheet(ByVal style As StyleSheet)
        ForeColor = style.Grid.ForeColor
        DefaultCellStyle.ForeColor = style.Grid.ForeColor
        DefaultCellStyle.BackColor = style.Grid.BackColor
        BackgroundColor = style.Grid.BackColor
        GridColor = style.Grid.GridLineColor
        mSelectionBack = style.Grid.SelectionBackColor
        mSelectionFore = style.Grid.SelectionForeColor
        BorderStyle = style.Grid.BorderStyle
        ColumnHeadersDefaultCellStyle.Alignment = Align(style.ColumnManagerRow.HorizontalAlignment)
        Invalidate()
    End Sub

    Friend Sub ColumnAdded(ByVal col As Column)
        col.Owner = Me
        Dim Shown As New DataGridViewTextBoxColumn
        Shown.SortMode = DataGridViewColumnSortMode.Programmatic
        Shown.MinimumWidth = 2
        MyBase.Columns.Add(Shown)
        ShowColumn(col)
        DataRowTemplate.AddCell()
        For Each Row As DataRow In mDataRows
            Row.AddCell()
        Next
    End Sub

    Private Sub ShowColumn(ByVal col As Column)
        Dim Shown As DataGridViewColumn = MyBase.Columns(col.Index)
        Shown.HeaderText = col.Title
        Shown.Width = Math.Max(2, col.Width)
        Shown.Visible = col.Visible AndAlso col.Width > 0
    End Sub

    Friend Sub ElementChanged(ByVal element As GridElement)
        If TypeOf element Is Column Then
            ShowColumn(CType(element, Column))
        ElseIf TypeOf element Is Cell Then
            mGroupsDirty = True
            If mInit = 0 AndAlso SortedColumns.Count > 0 Then Rebuild() : Return
        End If
        If mInit = 0 Then Invalidate()
    End Sub

    Friend Sub RowsChanged()
        mGroupsDirty = True
        If mInit = 0 Then Rebuild()
    End Sub

    Friend Sub SortChanged(ByVal col As Column)
        For Each Other As Column In mColumns
            If Other IsNot col Then Other.SetSort(SortDirection.None)
        Next
        For i As Integer = 0 To mColumns.Count - 1
            MyBase.Columns(i).HeaderCell.SortGlyphDirection = CType(mColumns(i).SortDirection, SortOrder)
        Next
        If mInit = 0 Then Rebuild()
    End Sub

    Private Function GroupBy() As String
        ' Only the first group template groups the rows here, so there is one level of groups.
        ' Xceed can add a further level of groups for each group template.
        If GroupTemplates.Count = 0 OrElse mColumns(GroupTemplates(0).GroupBy & "") Is Nothing Then Return Nothing
        Return GroupTemplates(0).GroupBy
    End Function

    Private Sub MakeGroups()
        mGroupsDirty = False
        Dim Field As String = GroupBy()
        Dim Made As New List(Of Group)
        If Field IsNot Nothing Then
            Dim Template As Group = GroupTemplates(0)
            For Each Row As DataRow In mDataRows
                Dim Title As String = Convert.ToString(Row.Cells(Field).Value)
                Dim G As Group = Made.Find(Function(x) x.Title = Title)
                If G Is Nothing Then
                    G = New Group(Me, Title)
                    Dim Old As Group = mGroups.Find(Function(x) x.Title = Title)
                    If Old IsNot Nothing Then G.Collapsed = Old.Collapsed
                    For Each Header As GroupManagerRow In Template.HeaderRows
                        G.HeaderRows.Add(Header.MakeFor(G))
                    Next
                    Made.Add(G)
                End If
                G.Rows.Add(Row)
            Next
        End If
        mGroups = Made
    End Sub

    Private Function SortRows(ByVal rows As List(Of DataRow)) As List(Of DataRow)
        Dim Sorted As List(Of Column) = SortedColumns
        If Sorted.Count = 0 Then Return rows
        ' Only the first sorted column orders the rows, and SortChanged leaves no more than one
        ' column sorted. Xceed can sort on several columns at once.
        Dim Col As Integer = Sorted(0).Index
        Dim Sign As Integer = If(Sorted(0).SortDirection = SortDirection.Descending, -1, 1)
        ' A stable sort: equal values keep the order in which the rows were added.
        Dim Keyed As New List(Of KeyValuePair(Of Integer, DataRow))
        For i As Integer = 0 To rows.Count - 1
            Keyed.Add(New KeyValuePair(Of Integer, DataRow)(i, rows(i)))
        Next
        Keyed.Sort(Function(a, b)
                       Dim c As Integer = Compare(a.Value.Cells(Col).Value, b.Value.Cells(Col).Value) * Sign
                       Return If(c <> 0, c, a.Key.CompareTo(b.Key))
                   End Function)
        Return Keyed.ConvertAll(Function(x) x.Value)
    End Function

    Private Shared Function Compare(ByVal a As Object, ByVal b As Object) As Integer
        If a Is Nothing OrElse b Is Nothing Then Return If(a Is Nothing, 0, 1) - If(b Is Nothing, 0, 1)
        If a.GetType() Is b.GetType() AndAlso TypeOf a Is IComparable Then Return CType(a, IComparable).CompareTo(b)
        Return String.Compare(a.ToString(), b.ToString(), StringComparison.CurrentCultureIgnoreCase)
    End Function

#End Region

#Region "Shown rows, current row and selection"

    ''' <summary>Shows the model again: rows sorted, grouped, collapsed groups hidden; keeps the current row and the selection.</summary>
    Private Sub Rebuild()
        CloseEditor()
        Dim Current As DataRow = CurrentRow
        Dim Selected As List(Of DataRow) = SelectedRows
        mItems = New List(Of Object)
        If GroupBy() Is Nothing Then
            mItems.AddRange(SortRows(New List(Of DataRow)(mDataRows)).ToArray())
        Else
            Dim Sorted As List(Of DataRow) = SortRows(New List(Of DataRow)(mDataRows))
            For Each G As Group In Groups
                mItems.AddRange(G.HeaderRows.ToArray())
                If Not G.Collapsed Then mItems.AddRange(Sorted.FindAll(Function(r) G.Rows.Contains(r)).ToArray())
            Next
        End If
        mRebuilding = True
        Try
            MyBase.Rows.Clear()
            If mItems.Count > 0 Then MyBase.Rows.Add(mItems.Count)
            ShowCurrent(Current, Selected)
        Finally
            mRebuilding = False
        End Try
        Invalidate()
        RaiseEvent SelectedRowsChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>Makes the row current again (else the first data row) and selects the rows again.</summary>
    Private Sub ShowCurrent(ByVal current As DataRow, ByVal selected As List(Of DataRow))
        Dim Place As Integer = mItems.IndexOf(current)
        If Place < 0 Then Place = mItems.FindIndex(Function(x) TypeOf x Is DataRow)
        If Place < 0 OrElse Place >= MyBase.Rows.Count Then Return
        MyBase.CurrentCell = MyBase.Rows(Place).Cells(ShownColumn(mCurrentColumn))
        ClearSelection()
        For i As Integer = 0 To mItems.Count - 1
            If selected.Contains(TryCast(mItems(i), DataRow)) Then MyBase.Rows(i).Selected = True
        Next
        If SelectedRows.Count = 0 AndAlso TypeOf mItems(Place) Is DataRow Then MyBase.Rows(Place).Selected = True
    End Sub

    ''' <summary>
    ''' The DataGridView puts its first row current when it gets a window or a binding context (as
    ''' when an editor is added to it): the current row and the selection stay as they were.
    ''' </summary>
    Protected Overrides Sub OnBindingContextChanged(ByVal e As EventArgs)
        Dim Current As DataRow = CurrentRow
        Dim Selected As List(Of DataRow) = SelectedRows
        mRebuilding = True
        Try
            MyBase.OnBindingContextChanged(e)
            ShowCurrent(Current, Selected)
        Finally
            mRebuilding = False
        End Try
    End Sub

    Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
        Dim Current As DataRow = CurrentRow
        Dim Selected As List(Of DataRow) = SelectedRows
        mRebuilding = True
        Try
            MyBase.OnHandleCreated(e)
            ShowCurrent(Current, Selected)
        Finally
            mRebuilding = False
        End Try
    End Sub

    ''' <summary>The column itself if it is shown, else the first shown one.</summary>
    Private Function ShownColumn(ByVal index As Integer) As Integer
        If index >= 0 AndAlso index < MyBase.Columns.Count AndAlso MyBase.Columns(index).Visible Then Return index
        For i As Integer = 0 To MyBase.Columns.Count - 1
            If MyBase.Columns(i).Visible Then Return i
        Next
        Return 0
    End Function

    Private Function LastShownColumn() As Integer
        For i As Integer = MyBase.Columns.Count - 1 To 0 Step -1
            If MyBase.Columns(i).Visible Then Return i
        Next
        Return 0
    End Function

    Public Shadows ReadOnly Property CurrentRow() As DataRow
        Get
            If MyBase.CurrentCell Is Nothing OrElse MyBase.CurrentCell.RowIndex >= mItems.Count Then Return Nothing
            Return TryCast(mItems(MyBase.CurrentCell.RowIndex), DataRow)
        End Get
    End Property

    ''' <summary>The column of the current cell; the first column while no cell has been current.</summary>
    Public ReadOnly Property CurrentColumn() As Column
        Get
            If mColumns.Count = 0 Then Return Nothing
            Return mColumns(Math.Min(mCurrentColumn, mColumns.Count - 1))
        End Get
    End Property

    ''' <summary>The current cell; setting it makes its row the current and only selected row.</summary>
    Public Shadows Property CurrentCell() As Cell
        Get
            If CurrentRow Is Nothing OrElse CurrentColumn Is Nothing Then Return Nothing
            Return CurrentRow.Cells(CurrentColumn.Index)
        End Get
        Set(ByVal value As Cell)
            Dim Place As Integer = mItems.IndexOf(value.ParentRow)
            If Place < 0 Then Return
            CloseEditor()
            mCurrentColumn = value.ParentRow.Cells.IndexOf(value)
            MyBase.CurrentCell = MyBase.Rows(Place).Cells(ShownColumn(mCurrentColumn))
            ClearSelection()
            MyBase.Rows(Place).Selected = True
        End Set
    End Property

    ''' <summary>The selected data rows, in the order shown.</summary>
    Public Shadows ReadOnly Property SelectedRows() As List(Of DataRow)
        Get
            Dim Rows As New List(Of DataRow)
            For i As Integer = 0 To Math.Min(mItems.Count, MyBase.Rows.Count) - 1
                If MyBase.Rows(i).Selected AndAlso TypeOf mItems(i) Is DataRow Then Rows.Add(CType(mItems(i), DataRow))
            Next
            Return Rows
        End Get
    End Property

    Protected Overrides Sub OnCurrentCellChanged(ByVal e As EventArgs)
        If MyBase.CurrentCell IsNot Nothing AndAlso Not mRebuilding Then mCurrentColumn = MyBase.CurrentCell.ColumnIndex
        MyBase.OnCurrentCellChanged(e)
    End Sub

    Protected Overrides Sub OnSelectionChanged(ByVal e As EventArgs)
        MyBase.OnSelectionChanged(e)
        If mRebuilding Then Return
        ' Headings that can't be selected give their selection back.
        For i As Integer = 0 To Math.Min(mItems.Count, MyBase.Rows.Count) - 1
            Dim Header As GroupManagerRow = TryCast(mItems(i), GroupManagerRow)
            If Header IsNot Nothing AndAlso Not Header.CanBeSelected AndAlso MyBase.Rows(i).Selected Then MyBase.Rows(i).Selected = False
        Next
        Invalidate()
        RaiseEvent SelectedRowsChanged(Me, EventArgs.Empty)
    End Sub

    Protected Overrides Sub OnColumnHeaderMouseClick(ByVal e As DataGridViewCellMouseEventArgs)
        MyBase.OnColumnHeaderMouseClick(e)
        Dim Col As Column = mColumns(e.ColumnIndex)
        If e.Button <> MouseButtons.Left OrElse Not Col.CanBeSorted Then Return
        Col.SortDirection = If(Col.SortDirection = SortDirection.Ascending, SortDirection.Descending, SortDirection.Ascending)
    End Sub

    Protected Overrides Sub OnColumnWidthChanged(ByVal e As DataGridViewColumnEventArgs)
        MyBase.OnColumnWidthChanged(e)
        If e.Column.Index < mColumns.Count AndAlso e.Column.Visible Then mColumns(e.Column.Index).SetWidth(e.Column.Width)
    End Sub

    Protected Overrides Sub OnCellMouseClick(ByVal e As DataGridViewCellMouseEventArgs)
        MyBase.OnCellMouseClick(e)
        If e.RowIndex < 0 OrElse e.RowIndex >= mItems.Count OrElse e.Button <> MouseButtons.Left Then Return
        Dim Header As GroupManagerRow = TryCast(mItems(e.RowIndex), GroupManagerRow)
        If Header IsNot Nothing Then
            ' The box at the left of a heading opens or closes its group.
            If GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False).Left + e.X - GetRowDisplayRectangle(e.RowIndex, False).Left < 14 Then
                If Header.Group.Collapsed Then Header.Group.Expand() Else Header.Group.Collapse()
            End If
        ElseIf Control.ModifierKeys = Keys.None AndAlso (mClickOnCurrent OrElse CurrentColumn.DataType Is GetType(Boolean)) Then
            ' A click on the current cell edits it (a check box at once): a double-click elsewhere stays a double-click.
            BeginCellEdit(Nothing)
        End If
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        Dim Hit As HitTestInfo = HitTest(e.X, e.Y)
        mClickOnCurrent = MyBase.CurrentCell IsNot Nothing AndAlso Hit.RowIndex = MyBase.CurrentCell.RowIndex AndAlso Hit.ColumnIndex = MyBase.CurrentCell.ColumnIndex
        ' An edit ends before the click moves the current cell; a refused value keeps it.
        If mEditor IsNot Nothing AndAlso Not CommitEditor() Then Return
        MyBase.OnMouseDown(e)
        ' Mono's click doesn't focus the grid once a modal dialog has taken the focus from its form.
        If Not Focused Then Focus()
    End Sub

    Protected Overrides Sub OnCellDoubleClick(ByVal e As DataGridViewCellEventArgs)
        MyBase.OnCellDoubleClick(e)
        If e.RowIndex < 0 OrElse e.RowIndex >= mItems.Count OrElse e.ColumnIndex < 0 Then Return
        Dim Header As GroupManagerRow = TryCast(mItems(e.RowIndex), GroupManagerRow)
        If Header IsNot Nothing Then
            Header.Template.RaiseDoubleClick(Header)
        Else
            DataRowTemplate.Cells(e.ColumnIndex).RaiseDoubleClick(CType(mItems(e.RowIndex), DataRow).Cells(e.ColumnIndex))
        End If
    End Sub

    Protected Overrides Sub OnEnter(ByVal e As EventArgs)
        MyBase.OnEnter(e)
        Invalidate()
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        MyBase.OnLeave(e)
        Invalidate()
    End Sub

#End Region

#Region "Painting"

    Private Shared Function Align(ByVal alignment As HorizontalAlignment) As DataGridViewContentAlignment
        Select Case alignment
            Case HorizontalAlignment.Right : Return DataGridViewContentAlignment.MiddleRight
            Case HorizontalAlignment.Center : Return DataGridViewContentAlignment.MiddleCenter
        End Select
        Return DataGridViewContentAlignment.MiddleLeft
    End Function

    Private Shared Function TextAlign(ByVal alignment As HorizontalAlignment) As StringAlignment
        Select Case alignment
            Case HorizontalAlignment.Right : Return StringAlignment.Far
            Case HorizontalAlignment.Center : Return StringAlignment.Center
        End Select
        Return StringAlignment.Near
    End Function

    Private Shared Function FirstColor(ByVal ParamArray colors() As Color) As Color
        For Each C As Color In colors
            If Not C.IsEmpty Then Return C
        Next
        Return Color.Empty
    End Function

    Protected Overrides Sub OnCellPainting(ByVal e As DataGridViewCellPaintingEventArgs)
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse e.RowIndex >= mItems.Count Then
            MyBase.OnCellPainting(e)
            Return
        End If
        Dim G As Graphics = e.Graphics
        Dim Bounds As Rectangle = e.CellBounds
        Dim Format As New StringFormat(StringFormatFlags.NoWrap)
        Format.LineAlignment = StringAlignment.Center
        Dim Header As GroupManagerRow = TryCast(mItems(e.RowIndex), GroupManagerRow)
        G.SetClip(Bounds)
        If Header IsNot Nothing Then
            ' One heading across the row: each cell draws its own part of it.
            Dim RowBounds As Rectangle = GetRowDisplayRectangle(e.RowIndex, False)
            RowBounds.X -= HorizontalScrollingOffset
            G.FillRectangle(SystemBrushes.Control, Bounds)
            Dim Box As New Rectangle(RowBounds.Left + 2, Bounds.Top + (Bounds.Height - 9) \ 2, 8, 8)
            G.DrawRectangle(SystemPens.ControlDark, Box)
            G.DrawLine(SystemPens.ControlText, Box.Left + 2, Box.Top + 4, Box.Right - 2, Box.Top + 4)
            If Header.Group.Collapsed Then G.DrawLine(SystemPens.ControlText, Box.Left + 4, Box.Top + 2, Box.Left + 4, Box.Bottom - 2)
            Dim TextBounds As New RectangleF(RowBounds.Left + 14, Bounds.Top, RowBounds.Width - 14, Bounds.Height)
            Format.Alignment = TextAlign(Header.HorizontalAlignment)
            Using Fore As New SolidBrush(FirstColor(Header.ForeColor, ForeColor))
                G.DrawString(Header.Title, If(Header.Font, Font), Fore, TextBounds, Format)
            End Using
            G.DrawLine(SystemPens.ControlDark, Bounds.Left, Bounds.Bottom - 1, Bounds.Right, Bounds.Bottom - 1)
        Else
            Dim Row As DataRow = CType(mItems(e.RowIndex), DataRow)
            Dim Col As Column = mColumns(e.ColumnIndex)
            Dim TheCell As Cell = Row.Cells(e.ColumnIndex)
            Dim Selected As Boolean = MyBase.Rows(e.RowIndex).Selected AndAlso (Not HideSelection OrElse ContainsFocus)
            Dim Back As Color = If(Selected, mSelectionBack, FirstColor(TheCell.BackColor, Row.BackColor, Col.BackColor, DefaultCellStyle.BackColor, SystemColors.Window))
            Dim Fore As Color = If(Selected, mSelectionFore, FirstColor(TheCell.ForeColor, Row.ForeColor, Col.ForeColor, ForeColor))
            Using Brush As New SolidBrush(Back)
                G.FillRectangle(Brush, Bounds)
            End Using
            Dim Inner As Rectangle = Rectangle.Inflate(Bounds, -2, 0)
            Dim Img As Image = Col.CellImage(TheCell)
            If Img IsNot Nothing Then
                Dim Size As Size = Img.Size
                If TheCell.BackgroundImageStyle <> ImageStyle.NormalCentered AndAlso Size.Height > Bounds.Height - 2 Then
                    Size = New Size(Size.Width * (Bounds.Height - 2) \ Size.Height, Bounds.Height - 2)
                End If
                Dim Top As Integer = Bounds.Top + (Bounds.Height - Size.Height) \ 2
                If TheCell.BackgroundImageStyle = ImageStyle.ImageAndText Then
                    G.DrawImage(Img, New Rectangle(Inner.Left, Top, Size.Width, Size.Height))
                    Inner = New Rectangle(Inner.Left + Size.Width + 2, Inner.Top, Math.Max(0, Inner.Width - Size.Width - 2), Inner.Height)
                Else
                    G.DrawImage(Img, New Rectangle(Bounds.Left + (Bounds.Width - Size.Width) \ 2, Top, Size.Width, Size.Height))
                End If
            End If
            If Col.DataType Is GetType(Boolean) Then
                Dim Box As New Rectangle(Bounds.Left + (Bounds.Width - 13) \ 2, Bounds.Top + (Bounds.Height - 13) \ 2, 13, 13)
                Dim Checked As Boolean = TheCell.Value IsNot Nothing AndAlso CBool(TheCell.Value)
                ControlPaint.DrawCheckBox(G, Box, If(Checked, ButtonState.Checked Or ButtonState.Flat, ButtonState.Flat))
            Else
                Format.Trimming = Col.Trimming
                Format.Alignment = TextAlign(Col.HorizontalAlignment)
                Using Brush As New SolidBrush(Fore)
                    G.DrawString(Col.FormatValue(TheCell.Value), If(TheCell.Font, If(Row.Font, If(Col.Font, Font))), Brush, Inner, Format)
                End Using
            End If
            Using Line As New Pen(GridColor)
                G.DrawLine(Line, Bounds.Right - 1, Bounds.Top, Bounds.Right - 1, Bounds.Bottom - 1)
                G.DrawLine(Line, Bounds.Left, Bounds.Bottom - 1, Bounds.Right - 1, Bounds.Bottom - 1)
            End Using
            If AllowCellNavigation AndAlso Focused AndAlso MyBase.CurrentCell IsNot Nothing AndAlso MyBase.CurrentCell.RowIndex = e.RowIndex AndAlso MyBase.CurrentCell.ColumnIndex = e.ColumnIndex Then
                ControlPaint.DrawFocusRectangle(G, Rectangle.Inflate(Bounds, -1, -1), Fore, Back)
            End If
        End If
        G.ResetClip()
        e.Handled = True
    End Sub

#End Region

#Region "Editing"

    ''' <summary>
    ''' Edits the current cell when its column may be edited: a check box column toggles at once, a
    ''' column with a GridComboBox editor gets the combo box over the cell, the others a text box
    ''' (holding the typed character, if any).
    ''' </summary>
    Private Sub BeginCellEdit(ByVal typed As String)
        Dim Col As Column = CurrentColumn
        Dim Target As Cell = CurrentCell
        If Target Is Nothing OrElse Col.ReadOnly OrElse Not AllowCellNavigation OrElse mEditor IsNot Nothing Then Return
        If Col.DataType Is GetType(Boolean) Then
            mEditCell = Target
            LeaveEdit(mTextEditor, Not (Target.Value IsNot Nothing AndAlso CBool(Target.Value)))
            Return
        End If
        Dim Combo As Editors.GridComboBox = TryCast(Col.CellEditor, Editors.GridComboBox)
        mEditor = If(Combo Is Nothing, CType(mTextEditor, Control), Combo)
        mEditCell = Target
        If Combo IsNot Nothing AndAlso Not mHooked.Contains(Combo) Then
            mHooked.Add(Combo)
            AddHandler Combo.Leave, AddressOf Editor_Leave
        End If
        mEditor.Bounds = GetCellDisplayRectangle(MyBase.CurrentCell.ColumnIndex, MyBase.CurrentCell.RowIndex, False)
        mEditor.Font = Font
        If Not Controls.Contains(mEditor) Then Controls.Add(mEditor)
        If Combo IsNot Nothing Then
            Combo.Choose(Target.Value)
        Else
            mTextEditor.Text = If(typed, Col.FormatValue(Target.Value))
            mTextEditor.SelectionStart = mTextEditor.TextLength
        End If
        mEditor.Visible = True
        mEditor.Focus()
    End Sub

    ''' <summary>
    ''' Raises LeavingEdit on the column's template cell. Unless a handler cancels, the cell takes the
    ''' new value, in the column's type where it converts; a cancelled edit keeps the editor open.
    ''' </summary>
    Private Function LeaveEdit(ByVal editor As Object, ByVal newValue As Object) As Boolean
        If mLeaving OrElse mEditCell Is Nothing Then Return True
        mLeaving = True
        Try
            Dim Target As Cell = mEditCell
            Dim ColIndex As Integer = Target.ParentRow.Cells.IndexOf(Target)
            Dim Args As New LeavingEditEventArgs(editor, newValue)
            DataRowTemplate.Cells(ColIndex).RaiseLeavingEdit(Target, Args)
            If Args.Cancel Then
                If mEditor Is Nothing Then mEditCell = Nothing Else mEditor.Focus()
                Return False
            End If
            Dim Value As Object = Args.NewValue
            Dim Wanted As Type = mColumns(ColIndex).DataType
            If TypeOf Value Is String AndAlso Wanted IsNot Nothing AndAlso Wanted IsNot GetType(String) Then
                If CStr(Value).Trim().Length = 0 Then
                    Value = Nothing
                Else
                    Try
                        Value = Convert.ChangeType(Value, Wanted)
                    Catch ex As Exception
                    End Try
                End If
            End If
            Target.Value = Value
            CloseEditor()
            Return True
        Finally
            mLeaving = False
        End Try
    End Function

    Private Function CommitEditor() As Boolean
        If mEditor Is Nothing Then Return True
        If mEditor Is mTextEditor Then Return LeaveEdit(mTextEditor, mTextEditor.Text)
        Return LeaveEdit(mEditor, CType(mEditor, Editors.GridComboBox).ChosenValue)
    End Function

    Private Sub CloseEditor()
        mEditCell = Nothing
        If mEditor Is Nothing Then Return
        Dim Closing As Control = mEditor
        mEditor = Nothing
        Dim HadFocus As Boolean = Closing.ContainsFocus
        Closing.Visible = False
        If HadFocus Then Focus()
    End Sub

    ''' <summary>While a cell is edited, Enter and Tab end the edit, Escape drops it.</summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        If mEditor IsNot Nothing Then
            Select Case keyData And Keys.KeyCode
                Case Keys.Enter, Keys.Tab
                    CommitEditor()
                    Return True
                Case Keys.Escape
                    CloseEditor()
                    Return True
            End Select
        End If
        Return MyBase.ProcessDialogKey(keyData)
    End Function

    ''' <summary>The focus leaving the editor ends the edit, but for a click on the grid: OnMouseDown ends it, once.</summary>
    Private Sub Editor_Leave(ByVal sender As Object, ByVal e As EventArgs)
        If sender Is mEditor AndAlso (MouseButtons = MouseButtons.None OrElse Not ClientRectangle.Contains(PointToClient(MousePosition))) Then CommitEditor()
    End Sub

    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        MyBase.OnKeyPress(e)
        ' A check box cell toggles on Space only: other keys stay with the grid's own key handlers.
        If Not e.Handled AndAlso Not Char.IsControl(e.KeyChar) AndAlso CurrentColumn IsNot Nothing AndAlso Not CurrentColumn.ReadOnly _
            AndAlso (e.KeyChar = " "c OrElse CurrentColumn.DataType IsNot GetType(Boolean)) Then
            e.Handled = True
            BeginCellEdit(If(e.KeyChar = " "c, Nothing, CStr(e.KeyChar)))
        End If
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        MyBase.OnKeyDown(e)
        If Not e.Handled AndAlso e.KeyCode = Keys.F2 Then BeginCellEdit(Nothing)
    End Sub

    ''' <summary>
    ''' Left, Right and Tab go to the shown column beside, within the row; Home and End to the first
    ''' and last shown column (with Ctrl, of the first and last row). Hidden columns are passed over.
    ''' </summary>
    Protected Overrides Function ProcessDataGridViewKey(ByVal e As KeyEventArgs) As Boolean
        If MyBase.CurrentCell IsNot Nothing Then
            Dim Col As Integer = MyBase.CurrentCell.ColumnIndex
            Select Case e.KeyCode
                Case Keys.Home : Return MoveTo(ShownColumn(-1), If(e.Control, 0, -1))
                Case Keys.End : Return MoveTo(LastShownColumn(), If(e.Control, MyBase.Rows.Count - 1, -1))
                Case Keys.Left : Return MoveTo(NextShownColumn(Col, -1), -1)
                Case Keys.Right : Return MoveTo(NextShownColumn(Col, 1), -1)
                Case Keys.Tab : Return MoveTo(NextShownColumn(Col, If(e.Shift, -1, 1)), -1)
            End Select
        End If
        Return MyBase.ProcessDataGridViewKey(e)
    End Function

    Private Function NextShownColumn(ByVal col As Integer, ByVal stepBy As Integer) As Integer
        Dim i As Integer = col + stepBy
        Do While i >= 0 AndAlso i < MyBase.Columns.Count
            If MyBase.Columns(i).Visible Then Return i
            i += stepBy
        Loop
        Return col
    End Function

    ''' <summary>Makes the cell current and its row the only selected one; row -1 stays on the current row.</summary>
    Private Function MoveTo(ByVal col As Integer, ByVal row As Integer) As Boolean
        If row < 0 Then row = MyBase.CurrentCell.RowIndex
        MyBase.CurrentCell = MyBase.Rows(row).Cells(col)
        ClearSelection()
        MyBase.Rows(row).Selected = True
        Return True
    End Function

    Protected Overrides Sub OnScroll(ByVal e As ScrollEventArgs)
        CommitEditor()
        MyBase.OnScroll(e)
    End Sub

#End Region

End Class
