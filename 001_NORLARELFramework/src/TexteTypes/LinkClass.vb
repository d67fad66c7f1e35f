' Represents a hyperlink as a URL plus display text, with HTML renderers that HTML-encode each
' part and open the link in a new window. Display text falls back to the URL in the URL setter and
' in both renderers, and the renderers store that fallback in the field. IsValid accepts only
' absolute http or https addresses.
Imports System.Net

Namespace TexteTypes

Public Class LinkClass
    ''' <summary>
    ''' Both strings start as Nothing. VB's = operator treats Nothing as equal to String.Empty, so
    ''' the emptiness checks work before any assignment.
    ''' </summary>
    Private zTexte As String
    Private zURL As String
    Private zTarget As TargetEnum = TargetEnum.None

    Public Sub New()

    End Sub

    Public Enum TargetEnum
        None = 0
        Blank
    End Enum

#Region " Read/Write Properties "

    Public Property URL() As String
        Get
            Return zURL
        End Get
        Set(ByVal Value As String)
            zURL = Value
            ' The URL becomes the display text only when no text has been set yet.
            If zTexte = String.Empty Then zTexte = Value
        End Set
    End Property

    Public Property Texte() As String
        Get
            Return zTexte
        End Get
        Set(ByVal Value As String)
            zTexte = Value
        End Set
    End Property

#End Region

#Region " Read Only Properties "

    Public ReadOnly Property IsValid() As Boolean
        Get
            If zURL = String.Empty Then Return False
            If Not zURL.StartsWith("http://") AndAlso Not zURL.StartsWith("https://") Then Return False

            Return True
        End Get
    End Property

    ''' <summary>
    ''' With a URL, it always emits target=_blank and an image tag, and it stores the URL into Texte
    ''' when Texte was empty.
    ''' </summary>
    Public ReadOnly Property ToGraphicHtml(ByVal cssClass As String, ByVal imageURL As String) As String
        Get
            If zURL = String.Empty Then
                Return WebUtility.HtmlEncode(Me.Texte)
            Else
                If zTexte = String.Empty Then zTexte = zURL

                Return "<a target=_blank href=""" & WebUtility.HtmlEncode(zURL) & """ class=""" & WebUtility.HtmlEncode(cssClass) & """>" & WebUtility.HtmlEncode(zTexte) & "&nbsp;&nbsp;<img border=0 src=""" & WebUtility.HtmlEncode(imageURL) & """ /></a>"
            End If
        End Get
    End Property

    Public ReadOnly Property ToHtml() As String
        Get
            ' The fallback runs before the URL test, so with no URL the encoded text is returned
            ' and no anchor is built.
            If zTexte = String.Empty Then zTexte = zURL

            If zURL = String.Empty Then
                Return WebUtility.HtmlEncode(zTexte)
            Else
                Return "<a target=_blank href=""" & WebUtility.HtmlEncode(zURL) & """>" & WebUtility.HtmlEncode(zTexte) & "</a>"
            End If
        End Get
    End Property

#End Region

End Class

End Namespace
