' Extends the keyed list with persistence: SaveToReg and LoadFromReg open one registry key under
' the current user, creating it if needed. They pass that key to each item as an IItemRegistrable,
' so every T must implement that interface. ReadTexteFromXml reads an XML file and looks up list
' items by key.
Imports System.Xml
Imports NORLAREL.Framework.Items
Imports Microsoft.Win32

Public Class ListeRegistrable(Of T, E)
    Inherits ListeBase(Of T, E)

    Private zRegPath As String
    Private zxmlPath As String
    Private zxmlKey As String

    Public Sub New(Optional ByVal regPath As String = "")
        MyBase.New()
        Me.zRegPath = regPath
    End Sub

#Region " Interaction Xml "

    Public Sub ReadTexteFromXml(Optional ByVal xmlPath As String = "", _
                                Optional ByVal xmlKey As String = "")
        Dim xdoc As New XmlDocument
        Dim xnode As XmlNode
        Dim key As String
        Dim itm As IItem
        ' Setting XmlResolver to Nothing keeps Load from resolving external resources that the
        ' file references.
        xdoc.XmlResolver = Nothing
        ' Empty arguments keep the path and element name from an earlier call; the element name
        ' falls back to the class name.
        If xmlPath <> String.Empty Then Me.zxmlPath = xmlPath
        If xmlKey <> String.Empty Then Me.zxmlKey = xmlKey
        If Me.zxmlKey = String.Empty Then Me.zxmlKey = Me.GetType.Name
        xdoc.Load(Me.zxmlPath)
        ' Only the first element with that name is used, and each of its children is matched by
        ' its first attribute.
        Dim xroot As XmlNode = xdoc.GetElementsByTagName(Me.zxmlKey)(0)
        xnode = xroot.FirstChild
        Do Until xnode Is Nothing
            key = xnode.Attributes(0).Value
            itm = DirectCast(Me.Item(key), IItem)
            xnode = xnode.NextSibling
        Loop
    End Sub

#End Region

#Region " Interaction Registry "

    Public Sub SaveToReg()
        Dim rkBase As RegistryKey
        rkBase = Registry.CurrentUser.OpenSubKey(Me.zRegPath, True)
        If rkBase Is Nothing Then
            Registry.CurrentUser.CreateSubKey(Me.zRegPath).Close()
            rkBase = Registry.CurrentUser.OpenSubKey(Me.zRegPath, True)
        End If
        ' Items write in list order into the same open key, which is closed once all of them have
        ' written.
        For Each itm As T In Me
            DirectCast(itm, IItemRegistrable).SaveToReg(rkBase)
        Next
        rkBase.Close()
    End Sub

    Public Sub LoadFromReg()
        Dim rkBase As RegistryKey
        rkBase = Registry.CurrentUser.OpenSubKey(Me.zRegPath, True)
        If rkBase Is Nothing Then
            Registry.CurrentUser.CreateSubKey(Me.zRegPath).Close()
            rkBase = Registry.CurrentUser.OpenSubKey(Me.zRegPath, True)
        End If
        For Each itm As T In Me
            DirectCast(itm, IItemRegistrable).LoadFromReg(rkBase)
        Next
        rkBase.Close()
    End Sub

#End Region

End Class
