Imports Xceed.Grid

''' <summary>
''' An image column of XGrid, made by AddXColumn with isImage True. A cell shows its own
''' BackgroundImage; a cell without one shows the image of ImgList whose number ImgIndex gives for
''' the cell's value (a federation code, say).
''' </summary>
Public Class XColumn
    Inherits Column

    Public ImgList As ImageList
    Public ImgIndex As System.Collections.IDictionary

    Public Sub New(ByVal field As String, ByVal type As Type)
        MyBase.New(field, type)
    End Sub

    Protected Overrides Function CellImage(ByVal cell As Cell) As Image
        If cell.BackgroundImage IsNot Nothing OrElse ImgList Is Nothing OrElse ImgIndex Is Nothing OrElse cell.Value Is Nothing Then Return cell.BackgroundImage
        Dim Number As Object = ImgIndex(cell.Value.ToString())
        If Number Is Nothing OrElse CInt(Number) < 0 OrElse CInt(Number) >= ImgList.Images.Count Then Return Nothing
        Return ImgList.Images(CInt(Number))
    End Function

End Class
