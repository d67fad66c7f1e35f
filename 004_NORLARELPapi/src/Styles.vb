' Defines font styles and tournament-type lists as typed items held in registrable collections.
' Each StyleClass stores a font name, size and FontStyle. It saves itself to a registry value as a
' colon-separated string and reads itself back from that value. StylesPapi seeds three default
' styles. When a style's registry value is missing, loading writes these defaults first. The
' tournament-type classes only build fixed index-and-label lists.
Option Explicit On 

Imports NORLAREL.Framework
Imports NORLAREL.Framework.Items
Imports System
Imports Microsoft.Win32
Imports System.Drawing

''' <summary>
''' Classe modelisant un style propre
''' </summary>
Public Class StyleClass
    Inherits ItemRegistrableClass(Of StylesEnum)

    Sub New(ByVal index As StylesEnum, ByVal fontName As String, ByVal fontSize As Integer, ByVal fontAttribute As FontStyle)
        MyBase.New(index, index.ToString)
        zFontName = fontName
        zFontSize = fontSize
        zFontAttribute = fontAttribute
    End Sub

    Private zFontName As String
    Property FontName() As String
        Get
            Return zFontName
        End Get
        Set(ByVal value As String)
            zFontName = value
        End Set
    End Property

    Private zFontSize As Integer
    Property FontSize() As Integer
        Get
            Return zFontSize
        End Get
        Set(ByVal value As Integer)
            zFontSize = value
        End Set
    End Property

    Private zFontAttribute As FontStyle
    Property FontAttribute() As FontStyle
        Get
            Return zFontAttribute
        End Get
        Set(ByVal value As FontStyle)
            zFontAttribute = value
        End Set
    End Property

    ''' <summary>
    ''' For example, Arial at 12 with Bold gives "font-family:Arial; font-size:12pt;
    ''' font-weight:Bold;". The weight is the FontStyle name.
    ''' </summary>
    ReadOnly Property ToHtmlStyle() As String
        Get
            Return "font-family:" & zFontName & "; font-size:" & zFontSize.ToString & "pt; font-weight:" & zFontAttribute.ToString & ";"
        End Get
    End Property

    ''' <summary>
    ''' A missing value is first seeded with the current in-memory settings, normally the
    ''' constructor defaults. The read that follows then always finds a value to parse.
    ''' </summary>
    Public Overrides Sub LoadFromReg(ByVal regKey As Microsoft.Win32.RegistryKey)
        If regKey.GetValue(Key) Is Nothing Then
            regKey.SetValue(Key, ToString)
        End If
        FromString(CStr(regKey.GetValue(Key)))
    End Sub

    Public Overrides Sub SaveToReg(ByVal regKey As Microsoft.Win32.RegistryKey)
        regKey.SetValue(Key, ToString)
    End Sub

    ''' <summary>
    ''' Produces "name:size:style". Only calls from inside this class reach this serialization.
    ''' FromString reads the third field with CInt, so it must hold the numeric FontStyle value.
    ''' </summary>
    Private Overloads Function ToString() As String
        Return zFontName & ":" & zFontSize.ToString & ":" & zFontAttribute
    End Function

    Private Sub FromString(ByVal strDescription As String)
        ' Fields are split on ':' and read by position. A font name containing a colon would shift
        ' the size and style fields.
        Dim tabStr() As String = strDescription.Split(":"c)
        zFontName = tabStr(0)
        zFontSize = CInt(tabStr(1))
        zFontAttribute = CType(CInt(tabStr(2)), FontStyle)
    End Sub

End Class

''' <summary>
''' Collection de style propres
''' </summary>
Public Class StylesCollection
    Inherits ListeRegistrable(Of StyleClass, StylesEnum)

    Public Sub Create(ByVal index As StylesEnum, ByVal fontName As String, ByVal fontSize As Integer, ByVal fontAttribute As FontStyle)
        Dim item As New StyleClass(index, fontName, fontSize, fontAttribute)
        Add(item)
    End Sub

    Public Sub New(ByVal regPath As String)
        MyBase.New(regPath)
    End Sub

End Class


''' <summary>
''' The three styles created here are the defaults that LoadFromReg writes to the registry when no
''' value is stored yet.
''' </summary>
Public Class StylesPapi
    Inherits StylesCollection
    Public Sub New(ByVal regPath As String)
        MyBase.New(regPath)
        Create(StylesEnum.BigFont, "Arial", 10, FontStyle.Regular)
        Create(StylesEnum.SmallFont, "Arial", 8, FontStyle.Regular)
        Create(StylesEnum.Titre, "Arial", 12, FontStyle.Bold)
    End Sub

End Class


#Region " Tournois Types"

Public Class TournoiTypeClass
    Inherits ItemBaseClass(Of TournoisTypesEnum)
    Public Sub New(ByVal index As TournoisTypesEnum, ByVal texte As String)
        MyBase.New(index, texte)
    End Sub
End Class

Public Class TournoisTypesCollection
    Inherits ListeRegistrable(Of TournoiTypeClass, TournoisTypesEnum)

    Public Sub Create(ByVal index As TournoisTypesEnum, ByVal texte As String)
        Dim item As New TournoiTypeClass(index, texte)
        Add(item)
    End Sub

End Class

Public Class TournoisTypesNORLAREL
    Inherits TournoisTypesCollection
    Public Sub New()
        ' Clear makes sure the list holds only the seven entries below, in this order, with None
        ' first.
        Clear()
        Create(TournoisTypesEnum.None, "Aucun")
        Create(TournoisTypesEnum.Suisse, "Suisse")
        Create(TournoisTypesEnum.Haley, "Haley")
        Create(TournoisTypesEnum.SAD, "S.A.D.")
        Create(TournoisTypesEnum.ToutesRondes, "Toutes Rondes")
        Create(TournoisTypesEnum.Match, "Match")
        Create(TournoisTypesEnum.Coupe, "Coupe")
    End Sub
End Class

Public Class TournoisTypesPapi
    Inherits TournoisTypesCollection
    Public Sub New()
        ' This list offers only two of the types, and the round-robin label here differs from the
        ' one used in TournoisTypesNORLAREL.
        Clear()
        Create(TournoisTypesEnum.Suisse, "Suisse")
        Create(TournoisTypesEnum.ToutesRondes, "Toute Ronde")
    End Sub
End Class

#End Region
