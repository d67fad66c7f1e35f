Imports Xceed.Grid
Imports Xunit

''' <summary>
''' XGrid's reading and writing of the current and selected rows, on a player grid with the columns
''' of the tournament screen's that these helpers read: Ref, Nom and Bye. The grid is not given the
''' screens' colours (InitializeModify), which would load PapiClass and its player base.
''' </summary>
Public Class XGridTests

    ''' <summary>
    ''' Builds a grid whose rows are named players with Refs 10, 11, 12… and Bye "R", then checks
    ''' XGrid's selection helpers against it. SelectValue prefers a whole match to a prefix, and
    ''' reads of selected rows follow the sorted display order. Writes touch only the current row,
    ''' ChangeLineColor colours only matching rows, and an empty grid yields 0, Nothing or False.
    ''' </summary>
    Private Shared Function PlayerGrid(ByVal ParamArray noms() As String) As XGrid
        Dim Grid As New XGrid
        Grid.AddXColumn("Ref", "Ref", 32, False, GetType(Integer))
        Grid.Columns("Ref").ReadOnly = True
        Grid.AddXColumn("Nom", "Nom", 102, False, GetType(String))
        Grid.AddXColumn("Bye", "Bye", 0, False, GetType(String))
        Grid.BeginInit()
        For i As Integer = 0 To noms.Length - 1
            Dim Row As DataRow = Grid.DataRows.AddNew()
            ' Row i gets Ref 10 + i, so the second name passed always has Ref 11.
            Row.Cells(0).Value = 10 + i
            Row.Cells(1).Value = noms(i)
            Row.Cells(2).Value = "R"
        Next
        Grid.EndInit()
        Return Grid
    End Function

    <Fact>
    Public Sub SelectValueFindsTheWholeValueFirstThenTheBeginning()
        Dim Grid As XGrid = PlayerGrid("DUPONTEL", "DUPONT", "MARTIN")
        ' DUPONTEL comes first and begins with "dupont", yet DUPONT (Ref 11) is chosen: the whole
        ' value wins and case is ignored.
        Assert.True(Grid.SelectValue("dupont", "Nom", "Nom"))
        Assert.Equal(11, Grid.ReadSelectedRef)
        Assert.True(Grid.SelectValue("Mar", "Nom", "Nom"))
        Assert.Equal("MARTIN", Grid.ReadSelectedField("Nom"))
        ' The search runs on Ref, but the third argument leaves Nom as the current column.
        Assert.True(Grid.SelectValue("10", "Ref", "Nom"))
        Assert.Equal("Nom", Grid.CurrentColumn.FieldName)
        Assert.Equal(10, Grid.ReadSelectedRef)
        ' A failed search keeps the previous selection, Ref 10.
        Assert.False(Grid.SelectValue("DURAND", "Nom", "Nom"))
        Assert.Equal(10, Grid.ReadSelectedRef)
    End Sub

    <Fact>
    Public Sub SelectedRefsFollowTheShownOrder()
        Dim Grid As XGrid = PlayerGrid("MARTIN", "DUPONT", "LEROY")
        Grid.Columns("Nom").SortDirection = SortDirection.Ascending
        Grid.ClearSelection()
        Dim Refs() As Integer = {0}
        Assert.False(Grid.ReadSelectedRefs(Refs))
        ' Sorted by Nom, the shown rows are DUPONT, LEROY, MARTIN, so rows 0 and 2 give Refs 11
        ' then 10.
        Grid.Rows(0).Selected = True
        Grid.Rows(2).Selected = True
        Assert.True(Grid.ReadSelectedRefs(Refs))
        Assert.Equal(New Integer() {11, 10}, Refs)
        Dim Noms() As String = {""}
        Assert.True(Grid.ReadSelectedFields(Noms, "Nom"))
        Assert.Equal(New String() {"DUPONT", "MARTIN"}, Noms)
        ' An empty field name reads nothing and returns False.
        Assert.False(Grid.ReadSelectedFields(Noms, String.Empty))
        Grid.SelectLine(1)
        Assert.Equal("LEROY", Grid.ReadSelectedField("Nom"))
    End Sub

    <Fact>
    Public Sub WritesGoToTheCurrentRowAndColoursToTheMatchingOnes()
        Dim Grid As XGrid = PlayerGrid("DUPONT", "MARTIN", "LEROY")
        Grid.SelectValue("11", "Ref", "Nom")
        Grid.WriteSelectedField("Bye", "F")
        Grid.ChangeLineColor("12", "Ref", Drawing.Color.Red)
        Assert.Equal("F", Grid.ReadSelectedField("Bye"))
        ' DUPONT, the first row, keeps "R" because only the current row (Ref 11) was written.
        Assert.Equal("R", CStr(Grid.DataRows(0).Cells("Bye").Value))
        Assert.Equal(Drawing.Color.Red, Grid.DataRows(2).ForeColor)
        ' The current row is not Ref 12, so its colour stays empty.
        Assert.True(Grid.DataRows(1).ForeColor.IsEmpty)
    End Sub

    <Fact>
    Public Sub AnEmptyGridReadsNoRef()
        Dim Grid As XGrid = PlayerGrid()
        Dim Refs() As Integer = {0}
        Assert.Equal(0, Grid.ReadSelectedRef)
        Assert.Null(Grid.ReadSelectedField("Bye"))
        Assert.False(Grid.ReadSelectedRefs(Refs))
        Assert.False(Grid.SelectValue("1", "Ref", "Ref"))
    End Sub

End Class
