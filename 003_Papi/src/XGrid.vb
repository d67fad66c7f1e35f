Imports Xceed.Grid

''' <summary>
''' The grid of every list screen. The screen calls InitializeReadOnly or InitializeModify, adds
''' its columns with AddXColumn, then reads and writes the current row by field name. The "Ref"
''' field, often a column of zero width, holds the Id of the row's object.
''' </summary>
Public Class XGrid
    Inherits GridControl

    ''' <summary>Rows whose HighLightField holds HighLightValue are shown in bold.</summary>
    Public HighLightField As String
    Public HighLightValue As Object

    Private ColumnsReadOnly As Boolean

    Private Sub Initialize(ByVal lectureSeule As Boolean)
        ColumnsReadOnly = lectureSeule
        Dock = DockStyle.Fill
        Dim Style As New XStyleSheet
        Style.InitializeColors()
        ApplyStyleSheet(Style)
    End Sub

    ''' <summary>Columns added after this can't be edited.</summary>
    Public Sub InitializeReadOnly()
        Initialize(True)
    End Sub

    ''' <summary>Columns added after this can be edited in place, unless set ReadOnly.</summary>
    Public Sub InitializeModify()
        Initialize(False)
    End Sub

    ''' <summary>Adds a column; an image column (an XColumn) shows images and is never edited.</summary>
    Public Sub AddXColumn(ByVal field As String, ByVal title As String, ByVal width As Integer, ByVal isImage As Boolean, ByVal type As Type)
        Dim Col As Column
        If isImage Then Col = New XColumn(field, type) Else Col = New Column(field, type)
        Col.Title = title
        Col.Width = width
        Col.ReadOnly = ColumnsReadOnly Or isImage
        Columns.Add(Col)
    End Sub

    ''' <summary>The same, with one width for each screen size: under 1024 pixels wide, under 1280, and larger.</summary>
    Public Sub AddXColumn(ByVal field As String, ByVal title As String, ByVal width800 As Integer, ByVal width1024 As Integer, ByVal width1280 As Integer, ByVal isImage As Boolean, ByVal type As Type)
        Dim ScreenWidth As Integer = Screen.PrimaryScreen.Bounds.Width
        AddXColumn(field, title, If(ScreenWidth < 1024, width800, If(ScreenWidth < 1280, width1024, width1280)), isImage, type)
    End Sub

    Public Sub SetColWidth(ByVal field As String, ByVal width As Integer)
        If Columns(field) IsNot Nothing Then Columns(field).Width = width
    End Sub

    ''' <summary>The Ref of the current row; 0 when there is none.</summary>
    Public Function ReadSelectedRef() As Integer
        Return CInt(ReadSelectedField("Ref"))
    End Function

    ''' <summary>The Refs of the selected rows, in the order shown; False when no row is selected.</summary>
    Public Function ReadSelectedRefs(ByRef refs() As Integer) As Boolean
        Dim Values() As String = Nothing
        If Not ReadSelectedFields(Values, "Ref") Then Return False
        ReDim refs(Values.GetUpperBound(0))
        For i As Integer = 0 To Values.GetUpperBound(0)
            refs(i) = CInt(Values(i))
        Next
        Return True
    End Function

    ''' <summary>The field of the current row as text; Nothing when there is no current row.</summary>
    Public Function ReadSelectedField(ByVal field As String) As String
        If CurrentRow Is Nothing OrElse Columns(field) Is Nothing Then Return Nothing
        Return CStr(CurrentRow.Cells(field).Value)
    End Function

    ''' <summary>The field of each selected row, in the order shown; False when no row is selected or the field is unknown.</summary>
    Public Function ReadSelectedFields(ByRef values() As String, ByVal field As String) As Boolean
        Dim Rows As List(Of DataRow) = SelectedRows
        If Rows.Count = 0 OrElse Columns(field) Is Nothing Then Return False
        ReDim values(Rows.Count - 1)
        For i As Integer = 0 To Rows.Count - 1
            values(i) = CStr(Rows(i).Cells(field).Value)
        Next
        Return True
    End Function

    Public Sub WriteSelectedField(ByVal field As String, ByVal value As Object)
        If CurrentRow IsNot Nothing Then CurrentRow.Cells(field).Value = value
    End Sub

    ''' <summary>
    ''' Makes current the first row, in the order shown, whose field is the value, or else begins
    ''' with it (case ignored), on the column focusField. False when no row fits.
    ''' </summary>
    Public Function SelectValue(ByVal value As String, ByVal field As String, ByVal focusField As String) As Boolean
        If Columns(field) Is Nothing Then Return False
        Dim Rows As List(Of DataRow) = GetSortedDataRows(True)
        Dim Found As DataRow = Rows.Find(Function(r) String.Compare(CStr(r.Cells(field).Value), value, True) = 0)
        If Found Is Nothing Then Found = Rows.Find(Function(r) CStr(r.Cells(field).Value) IsNot Nothing AndAlso _
                                                  CStr(r.Cells(field).Value).StartsWith(value, StringComparison.CurrentCultureIgnoreCase))
        If Found Is Nothing Then Return False
        Dim Focus As Column = If(Columns(focusField), Columns(field))
        CurrentCell = Found.Cells(Focus.Index)
        Return True
    End Function

    ''' <summary>Makes current the row at that place in the order shown, if there is one.</summary>
    Public Sub SelectLine(ByVal index As Integer)
        Dim Rows As List(Of DataRow) = GetSortedDataRows(True)
        If index < 0 OrElse index >= Rows.Count Then Return
        CurrentCell = Rows(index).Cells(If(CurrentColumn Is Nothing, 0, CurrentColumn.Index))
    End Sub

    ''' <summary>Writes in that colour the rows whose field is the value.</summary>
    Public Sub ChangeLineColor(ByVal value As String, ByVal field As String, ByVal color As Color)
        If Columns(field) Is Nothing Then Return
        For Each Row As DataRow In DataRows
            If CStr(Row.Cells(field).Value) = value Then Row.ForeColor = color
        Next
    End Sub

    Public Overrides Sub EndInit()
        If HighLightField IsNot Nothing AndAlso Columns(HighLightField) IsNot Nothing Then
            For Each Row As DataRow In DataRows
                If CStr(Row.Cells(HighLightField).Value) = CStr(HighLightValue) Then Row.Font = New Font(Font, FontStyle.Bold)
            Next
        End If
        MyBase.EndInit()
    End Sub

End Class
