''' <summary>
''' Keeps a fixed-size list of file paths with the most recent first. The constructor fills every
''' slot with an empty string, and the default property reads and writes slots numbered from 1. Add
''' puts the new path in slot 1 and shifts older entries down one. It stops at the first empty slot,
''' or at the old copy of the same path, which it overwrites: a,b,c,"" plus b gives b,a,c,"". When
''' the list is full, the last entry drops off.
''' </summary>
Public Class FileList
    Private _LastFiles() As String


    Public Sub New(ByVal NbrFiles As Integer)


        ReDim _LastFiles(NbrFiles - 1)

        Dim Loop1 As Integer
        For Loop1 = 0 To _LastFiles.GetUpperBound(0)
            _LastFiles(Loop1) = ""
        Next

    End Sub

    Default Property FilePath(ByVal item As Integer) As String
        Get
            Return _LastFiles(item - 1)
        End Get

        Set(ByVal Value As String)
            _LastFiles(item - 1) = Value
        End Set

    End Property

    Public ReadOnly Property GetNbrFiles() As Integer
        Get
            Return _LastFiles.GetUpperBound(0) + 1
        End Get
    End Property
    Public Sub Add(ByVal FileName As String)

        Dim CurrentFileName As String
        Dim SavedFileName As String

        SavedFileName = FileName

        For Loop1 As Integer = _LastFiles.GetLowerBound(0) To _LastFiles.GetUpperBound(0)

            CurrentFileName = _LastFiles(Loop1)
            _LastFiles(Loop1) = SavedFileName
            If CurrentFileName = "" Then Exit Sub
            If CurrentFileName = FileName Then Exit Sub
            SavedFileName = CurrentFileName
        Next

    End Sub
End Class
