Imports System.Drawing
Imports System.IO
Imports Microsoft.Win32

Namespace Items
    ''' <summary>
    ''' Pairs a typed index with a display text. Key, and the resource and file names built from it,
    ''' come from the index's ToString.
    ''' </summary>
    Public Class ItemBaseClass(Of T) : Implements IItem

#Region "Declarations"
        Protected zIndex As T
        Protected zTexte As String
#End Region

#Region "Proprietes"
        Public ReadOnly Property Index() As T
            Get
                Return zIndex
            End Get
        End Property

        Public ReadOnly Property Key() As String Implements IItem.IKey
            Get
                Return zIndex.ToString
            End Get
        End Property

        ''' <summary>
        ''' Converts through Convert.ToInt16, so an index outside -32768..32767 throws
        ''' OverflowException even though the property returns Integer.
        ''' </summary>
        Public ReadOnly Property numKey() As Integer
            Get
                Return Convert.ToInt16(zIndex)
            End Get
        End Property

        ''' <summary>
        ''' Treats an index whose text is NONE in any letter case as having no key; for example, an
        ''' enum member None yields an empty string.
        ''' </summary>
        Public ReadOnly Property KeyNone() As String
            Get
                If zIndex.ToString.ToUpper = "NONE" Then
                    Return String.Empty
                Else
                    Return zIndex.ToString
                End If
            End Get
        End Property

        Public Property Texte() As String
            Get
                Return zTexte
            End Get
            Set(ByVal value As String)
                zTexte = value
            End Set
        End Property
#End Region

#Region "Constructeurs"
        Sub New()
        End Sub

        Sub New(ByVal index As T, ByVal texte As String)
            zIndex = index
            zTexte = texte
        End Sub
#End Region

    End Class

#Region "Item Picture"
    ''' <summary>
    ''' Item that also carries a Bitmap, loaded from an embedded resource or saved out as a GIF.
    ''' </summary>
    Public Class ItemPictureClass(Of T) : Inherits ItemBaseClass(Of T)

#Region "Declarations"
        Protected zPicture As Bitmap
#End Region

#Region "Proprietes"
        Public Property Picture() As Bitmap
            Get
                Return zPicture
            End Get
            Set(ByVal value As Bitmap)
                zPicture = value
            End Set
        End Property
#End Region

#Region "Constructeurs"
        Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Sets the protected fields directly instead of passing them to the base constructor; the
        ''' resulting state is the same.
        ''' </summary>
        Sub New(ByVal index As T, ByVal texte As String)
            zIndex = index
            zTexte = texte
        End Sub
#End Region

#Region "Méthodes"
        ''' <summary>
        ''' Looks up the embedded resource named from Tp's namespace, a dot, Key and .GIF; namespace
        ''' App.Images with key Open gives App.Images.Open.GIF. If the resource is missing, the
        ''' stream is Nothing and the Bitmap constructor throws. That error is swallowed and Picture
        ''' is left as it was.
        ''' </summary>
        Protected Sub GetPicture(ByVal Tp As Type)
            Dim fileName As String
            Dim stream As Stream

            fileName = Tp.Namespace & "." & Key & ".GIF"
            stream = Tp.Assembly.GetManifestResourceStream(fileName)
            Try
                Me.Picture = New Bitmap(stream)
            Catch
            Finally
                If Not stream Is Nothing Then stream.Close()
            End Try
        End Sub

        ''' <summary>
        ''' filePath is a folder, created if absent, and the image is written there as Key.GIF. An
        ''' existing file is never overwritten and nothing is written while Picture is Nothing, yet
        ''' both cases return True. False means an exception occurred.
        ''' </summary>
        Public Function ToFileGif(ByVal filePath As String) As Boolean
            Dim g As Graphics
            Dim bmp As Bitmap

            Try
                If Not Directory.Exists(filePath) Then Directory.CreateDirectory(filePath)
                filePath &= "\" & Key & ".GIF"
                If Not File.Exists(filePath) And Not zPicture Is Nothing Then
                    bmp = New Bitmap(zPicture.Width, zPicture.Height)
                    Try
                        g = Graphics.FromImage(bmp)
                        Try
                            ' Drawing onto a canvas cleared to white makes transparent pixels
                            ' white in the saved GIF.
                            g.Clear(Color.White)
                            g.DrawImage(zPicture, 0, 0)
                            bmp.Save(filePath, System.Drawing.Imaging.ImageFormat.Gif)
                        Finally
                            g.Dispose()
                        End Try
                    Finally
                        bmp.Dispose()
                    End Try
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

#End Region

    End Class
#End Region

#Region "Item Icone"
    Public Class ItemIconeClass(Of T) : Inherits ItemBaseClass(Of T)

#Region "Declarations"
        Protected zIcone As Icon
#End Region

#Region "Proprietes"
        Public Property Picture() As Icon
            Get
                Return zIcone
            End Get
            Set(ByVal value As Icon)
                zIcone = value
            End Set
        End Property
#End Region

#Region "Constructeurs"
        Sub New()
            MyBase.New()
        End Sub

        Sub New(ByVal index As T, ByVal texte As String)
            zIndex = index
            zTexte = texte
        End Sub
#End Region

#Region "Méthodes"
        ''' <summary>
        ''' Same lookup as GetPicture but with the .ico suffix. A missing or unreadable resource
        ''' leaves the icon unchanged.
        ''' </summary>
        Protected Sub GetIcone(ByVal Tp As Type)
            Dim fileName As String
            Dim stream As Stream

            fileName = Tp.Namespace & "." & Key & ".ico"
            stream = Tp.Assembly.GetManifestResourceStream(fileName)
            Try
                zIcone = New Icon(stream)
            Catch
            Finally
                If Not stream Is Nothing Then stream.Close()
            End Try
        End Sub
#End Region

    End Class
#End Region

#Region "Item Registrable"
    ''' <summary>
    ''' Subclasses decide how the item is written to and read from a registry key.
    ''' </summary>
    Public MustInherit Class ItemRegistrableClass(Of T) : Inherits ItemBaseClass(Of T) : Implements IItemRegistrable

#Region "Declarations"
        'zIndex et zTexte sont déclarés dans ItemBaseClass
#End Region

#Region "Implémentation de IItemRegistrable"
        Public MustOverride Sub SaveToReg(ByVal regKey As RegistryKey) Implements IItemRegistrable.SaveToReg
        Public MustOverride Sub LoadFromReg(ByVal regKey As RegistryKey) Implements IItemRegistrable.LoadFromReg
#End Region

#Region "Constructeurs"
        Sub New(ByVal index As T, ByVal texte As String)
            zIndex = index
            zTexte = texte
        End Sub
#End Region

    End Class
#End Region
End Namespace
