' Holds a street and a postcode line, each in a StringExClass, so whatever is assigned is
' normalised by that class's SetAdresse or SetCP cleaning. Setters call MarkDirty only when the
' incoming text differs from what is stored. The read-only properties assemble the two parts for
' HTML, either on several lines or on a single line.
Imports NORLAREL.Framework.Abstract

Namespace TexteTypes

    Public Class AdresseClass : Inherits CoreClass

        Private zRue, zCP As StringExClass

        Public Sub New()
            zRue = New StringExClass()
            zCP = New StringExClass()
        End Sub

#Region " Operators "

        ''' <summary>
        ''' Equality uses the normalised text of both parts, so two addresses typed with different
        ''' casing or accents can compare equal.
        ''' </summary>
        Public Shared Operator =(ByVal ad1 As AdresseClass, ByVal ad2 As AdresseClass) As Boolean
            Return ad1.zRue = ad2.zRue And ad1.zCP = ad2.zCP
        End Operator

        Public Shared Operator <>(ByVal ad1 As AdresseClass, ByVal ad2 As AdresseClass) As Boolean
            Return ad1.zRue <> ad2.zRue Or ad1.zCP <> ad2.zCP
        End Operator

#End Region

#Region " Read/Write properties "

        Public Property Rue() As String
            Get
                Return zRue.ToString
            End Get
            Set(ByVal Value As String)
                ' The stored text is already normalised, but Value is raw. So setting "12 RUE DE
                ' LA PAIX" over a stored "12 rue de la Paix" counts as a change: the same text is
                ' rebuilt, and MarkDirty still runs.
                If zRue.ToString <> Value Then
                    zRue.SetAdresse = Value
                    MarkDirty()
                End If
            End Set
        End Property

        Public Property CP() As String
            Get
                Return zCP.ToString
            End Get
            Set(ByVal Value As String)
                If zCP.ToString <> Value Then
                    zCP.SetCP = Value
                    MarkDirty()
                End If
            End Set
        End Property

#End Region

#Region " Read only properties "

        ''' <summary>
        ''' Street newlines become &lt;br /&gt;, and a &lt;br /&gt; joins street and postcode only
        ''' when both are non-empty.
        ''' </summary>
        Public ReadOnly Property ToHtml() As String
            Get
                Dim str As String = String.Empty

                If zRue.ToString <> String.Empty Then
                    str = Replace(zRue.ToString, vbNewLine, "<br />")
                End If

                If str <> String.Empty And zCP.ToString <> String.Empty Then
                    str &= "<br />"
                End If

                If CP.ToString <> String.Empty Then
                    str &= zCP.ToString
                End If

                Return str
            End Get
        End Property

        ''' <summary>
        ''' The one-line form joins the parts with " - ". For example, "12 rue X" and "75000 PARIS"
        ''' give "12 rue X - 75000 PARIS", and a single part shows alone.
        ''' </summary>
        Public ReadOnly Property ToLineHtml() As String
            Get
                Dim str As String = String.Empty

                If zRue.ToString <> String.Empty Then
                    str = Replace(zRue.ToString, vbNewLine, " ")
                End If

                If str <> String.Empty And zCP.ToString <> String.Empty Then
                    str &= " - "
                End If

                If zCP.ToString <> String.Empty Then
                    str &= zCP.ToString
                End If

                Return str
            End Get
        End Property

#End Region

#Region " Public methods "

        ''' <summary>
        ''' Writes the target's fields directly, so its setters and MarkDirty are not involved.
        ''' </summary>
        Public Sub CopyTo(ByVal Adresse As AdresseClass)
            Adresse.zCP = Me.zCP
            Adresse.zRue = Me.zRue
        End Sub

#End Region

    End Class

End Namespace
