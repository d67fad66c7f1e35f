' Models an e-mail address with optional display text and a Masquer flag. When the flag is set,
' every HTML and mailto output leaves the address out. Display text defaults to the address when
' the address is set through the URL property, and also when ToGraphicHtml runs with no text.
' Outputs cover a rough validity check, a quoted SQL literal or NULL, a DBNull-aware parameter
' value, and mailto anchors whose parts pass through WebUtility.HtmlEncode.
Imports System.Net

Namespace TexteTypes

    Public Class EMailClass

        Private zTexte As String = String.Empty
        Private zURL As String = String.Empty
        ''' <summary>
        ''' When True, ToHtml, ToGraphicHtml and GetMailto all omit the address.
        ''' </summary>
        Private zMasquer As Boolean = False

#Region " Constructors "

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Assigns the field directly, bypassing the URL setter, so Texte stays empty after this
        ''' constructor.
        ''' </summary>
        Public Sub New(ByVal URL As String)
            zURL = URL
        End Sub

#End Region

#Region " Read/Write Properties "

        Public Property Texte() As String
            Get
                Return zTexte
            End Get
            Set(ByVal Value As String)
                zTexte = Value
            End Set
        End Property

        Public Property URL() As String
            Get
                Return zURL
            End Get
            Set(ByVal Value As String)
                zURL = Value
                ' Texte takes the address only if no text was given, so assigning Texte first
                ' keeps it.
                If zTexte = String.Empty Then zTexte = Value
            End Set
        End Property

        Public Property Masquer() As Boolean
            Get
                Return zMasquer
            End Get
            Set(ByVal Value As Boolean)
                zMasquer = Value
            End Set
        End Property

#End Region


#Region " Public methods "

        ''' <summary>
        ''' Lowercases the stored address as a side effect, so every later output sees the lowercase
        ''' form. Then it requires an "@" and a ".", in any order, and no space. A value with an at
        ''' sign but no period fails.
        ''' </summary>
        Public ReadOnly Property IsEMail() As Boolean
            Get
                zURL = zURL.ToLower()

                If zURL.IndexOf("@"c) < 0 Then Return False
                If zURL.IndexOf("."c) < 0 Then Return False
                If zURL.IndexOf(" "c) >= 0 Then Return False

                Return True
            End Get
        End Property

        Public ReadOnly Property ToDb() As String
            Get
                If zURL <> String.Empty Then
                    ' Apostrophes are doubled so the value fits inside a single-quoted SQL
                    ' literal; an empty address gives the unquoted NULL.
                    Return "'" & zURL.Replace("'", "''") & "'"
                Else
                    Return "NULL"
                End If
            End Get
        End Property

        Public ReadOnly Property ToProc() As Object
            Get
                If zURL = String.Empty Then
                    Return DBNull.Value
                Else
                    Return zURL
                End If
            End Get
        End Property

        ''' <summary>
        ''' A hidden or empty address renders as a non-breaking space. Unlike ToGraphicHtml, this
        ''' does not fill in an empty Texte, so the anchor text can be empty.
        ''' </summary>
        Public ReadOnly Property ToHtml() As String
            Get
                If zMasquer Or zURL = String.Empty Then
                    Return "&nbsp;"
                Else
                    Return "<a href=""mailto:" & WebUtility.HtmlEncode(zURL) & """>" & WebUtility.HtmlEncode(zTexte) & "</a>"
                End If
            End Get
        End Property

        ''' <summary>
        ''' When hidden or empty, only the encoded display text is returned, with no link. Otherwise
        ''' an empty Texte is replaced by the address for good, and an image tag goes after two
        ''' non-breaking spaces when imageURL is given.
        ''' </summary>
        Public ReadOnly Property ToGraphicHtml(ByVal cssClass As String, ByVal imageURL As String) As String
            Get
                If zMasquer Or zURL = String.Empty Then
                    Return WebUtility.HtmlEncode(Me.Texte)
                Else
                    If zTexte = String.Empty Then zTexte = zURL

                    If imageURL = String.Empty Then
                        Return "<a href=""mailto:" & WebUtility.HtmlEncode(zURL) & """ class=""" & WebUtility.HtmlEncode(cssClass) & """>" & WebUtility.HtmlEncode(zTexte) & "</a>"
                    Else
                        Return "<a href=""mailto:" & WebUtility.HtmlEncode(zURL) & """ class=""" & WebUtility.HtmlEncode(cssClass) & """>" & WebUtility.HtmlEncode(zTexte) & "&nbsp;&nbsp;<img border=0 src=""" & WebUtility.HtmlEncode(imageURL) & """ /></a>"
                    End If
                End If
            End Get
        End Property

        ''' <summary>
        ''' The address is returned without HTML encoding, for use where a raw mailto URI is needed.
        ''' </summary>
        Public ReadOnly Property GetMailto() As String
            Get
                If zMasquer Or zURL = String.Empty Then
                    Return String.Empty
                Else
                    Return "mailto:" & zURL
                End If
            End Get
        End Property

#End Region

#Region " Friend methods "

        ''' <summary>
        ''' Copies text and address only; the target keeps its own Masquer setting.
        ''' </summary>
        Public Sub CopyTo(ByVal EMail As EMailClass)
            EMail.zTexte = Me.zTexte
            EMail.zURL = Me.zURL
        End Sub

#End Region

    End Class

End Namespace
