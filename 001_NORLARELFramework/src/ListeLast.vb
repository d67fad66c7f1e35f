' Keeps a most-recent-first list of file names capped at a set size and stores it in the current
' user's registry. Save moves a name to the front, and LoadFromReg rebuilds the list from numbered
' registry values. Both raise ItemsAddEvent so menus can refresh.
Imports NORLAREL.Framework.Items
Imports Microsoft.Win32

Public Class ListeLast
    Inherits List(Of ItemBaseClass(Of Integer))

    ''' <summary>
    ''' Evènement pour la MAJ des menus "Derniers fichiers"
    ''' </summary>
    Public Event ItemsAddEvent()

    Private zNbrFiles As Integer
    Private zRegPath As String

    Public Sub New(ByVal nbrFiles As Integer, ByVal regPath As String)
        MyBase.New()
        Me.zNbrFiles = nbrFiles
        Me.zRegPath = regPath
    End Sub

    Private Sub Create(ByVal index As Integer, ByVal keyTexte As String)
        Dim itm As New ItemBaseClass(Of Integer)(index, keyTexte)
        MyBase.Add(itm)
    End Sub

    Public Sub Save(ByVal fileName As String)
        ' Vérifie au préalable si le fichier existe déjà dans la liste
        For Each itm As ItemBaseClass(Of Integer) In Me
            If itm.Texte = fileName Then
                Me.Remove(itm)
                Exit For
            End If
        Next
        ' Vérifie si on dépasse le nbr maxi
        If Me.Count < Me.zNbrFiles Then
            ' The item's integer key is its creation position; later moves only change Texte,
            ' never the key.
            Me.Create(Me.Count, String.Empty)
        End If
        ' Texts shift down one place. For example, with a cap of 3, saving "b" into [a, b, c]
        ' removes b, adds an empty item, and after the shift gives [b, a, c].
        For i As Integer = Me.Count - 1 To 1 Step -1
            Me.Item(i).Texte = Me.Item(i - 1).Texte
        Next
        Me.Item(0).Texte = fileName
        ' Evènement
        RaiseEvent ItemsAddEvent()
    End Sub

#Region " Interaction Registry "

    Public Sub SaveToReg()

        Dim rkBase As RegistryKey
        Dim i As Integer

        ' A missing key is created first and then reopened for writing.
        rkBase = Registry.CurrentUser.OpenSubKey(Me.zRegPath, True)
        If rkBase Is Nothing Then
            Registry.CurrentUser.CreateSubKey(Me.zRegPath).Close()
            rkBase = Registry.CurrentUser.OpenSubKey(Me.zRegPath, True)
        End If

        For i = 1 To Me.Count
            ' Values are named "1" to "n" in list order, which is the order LoadFromReg reads them
            ' back.
            rkBase.SetValue(i.ToString, Me.Item(i - 1).Texte)
        Next
        rkBase.Close()

    End Sub

    Public Sub LoadFromReg()

        Dim rkBase As RegistryKey
        Dim idx As Integer

        rkBase = Registry.CurrentUser.OpenSubKey(Me.zRegPath, True)
        If rkBase Is Nothing Then
            Registry.CurrentUser.CreateSubKey(Me.zRegPath).Close()
            rkBase = Registry.CurrentUser.OpenSubKey(Me.zRegPath, True)
        End If

        Me.Clear()
        idx = 0
        Do
            idx += 1
            ' Reading stops at the first missing number, so a gap drops every later entry.
            If rkBase.GetValue(idx.ToString) Is Nothing Then Exit Do
            Me.Create(idx, CStr(rkBase.GetValue(idx.ToString)))
        Loop
        rkBase.Close()
        RaiseEvent ItemsAddEvent()

    End Sub

#End Region

End Class
