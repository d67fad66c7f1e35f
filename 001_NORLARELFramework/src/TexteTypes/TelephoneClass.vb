' Stores a telephone number as digits and formats a ten-digit number as five pairs joined by a
' separator. Equality, SQL output and parameter output use the stored digits only, so the
' separator never affects them. FromString keeps only digits, while the Numero setter stores its
' value unchanged. Any length other than ten gives empty text from ToString and a non-breaking
' space from ToHtml.
Namespace TexteTypes

Public Class TelephoneClass

    Private zNumero As String = String.Empty
    ''' <summary>
    ''' The field defaults to "-", but the string constructor sets " " unless a separator is passed.
    ''' </summary>
    Private zSeparateur As String = "-"

#Region " Operators "

    ''' <summary>
    ''' Compares the stored digit strings, so numbers that differ only in separator are equal.
    ''' </summary>
    Public Shared Operator =(ByVal tel1 As TelephoneClass, ByVal tel2 As TelephoneClass) As Boolean
        Return tel1.zNumero.ToString = tel2.zNumero.ToString
    End Operator

    Public Shared Operator <>(ByVal tel1 As TelephoneClass, ByVal tel2 As TelephoneClass) As Boolean
        Return tel1.zNumero.ToString <> tel2.zNumero.ToString
    End Operator

#End Region

#Region " Constructeurs "

    Public Sub New()

    End Sub

    Public Sub New(ByVal value As String, Optional ByVal separateur As String = " ")
        ' The digits are filtered first; the separator is applied afterwards and does not affect
        ' filtering.
        FromString = value
        zSeparateur = separateur
    End Sub

#End Region

#Region " Read/Write Properties "

    Public Property Numero() As String
        Get
            Return zNumero
        End Get
        Set(ByVal value As String)
            ' Stores the value as given, with no digit filtering, unlike FromString.
            zNumero = value
        End Set
    End Property

    Public Property Separateur() As String
        Get
            Return zSeparateur
        End Get
        Set(ByVal value As String)
            zSeparateur = value
        End Set
    End Property

#End Region

#Region " Read only properties "

    Public ReadOnly Property [ToString]() As String
        Get
            Dim str As String = String.Empty

            ' Only an exact length of 10 is split into pairs. For example, "0123456789" with "-"
            ' gives "01-23-45-67-89"; a nine-digit number gives an empty string.
            If zNumero.Trim <> String.Empty AndAlso (zNumero.Length = 10) Then
                str = zNumero.Substring(0, 2) & zSeparateur & zNumero.Substring(2, 2) & zSeparateur & _
                    zNumero.Substring(4, 2) & zSeparateur & zNumero.Substring(6, 2) & zSeparateur & _
                    zNumero.Substring(8, 2)
            End If

            Return str
        End Get
    End Property

    Public ReadOnly Property ToDb() As String
        Get
            If zNumero = String.Empty Then
                Return "NULL"
            Else
                Return "'" & zNumero.Replace("'", "''") & "'"
            End If
        End Get
    End Property

    Public ReadOnly Property ToProc() As Object
        Get
            If zNumero = String.Empty Then
                Return DBNull.Value
            Else
                Return zNumero
            End If
        End Get
    End Property

#End Region

#Region " Write only properties "

    ''' <summary>
    ''' Rebuilds the number from scratch, keeping only characters that IsNumeric accepts one by one.
    ''' For example, "tel 0123456789" becomes "0123456789".
    ''' </summary>
    Public WriteOnly Property FromString() As String
        Set(ByVal value As String)
            zNumero = String.Empty
            Dim i As Integer

            For i = 0 To value.Length - 1
                If IsNumeric(value.Substring(i, 1)) Then
                    zNumero &= value.Substring(i, 1)
                End If
            Next
        End Set
    End Property

#End Region

#Region " Methods "

    ''' <summary>
    ''' Uses its own Separateur parameter, which defaults to a space, not the stored separator. Any
    ''' length other than 10 gives "&amp;nbsp;".
    ''' </summary>
    Public ReadOnly Property ToHtml(Optional ByVal Separateur As String = " ") As String
        Get
            Dim str As String = "&nbsp;"

            If Not zNumero.Trim = String.Empty And (zNumero.Length = 10) Then
                str = zNumero.Substring(0, 2) & Separateur & zNumero.Substring(2, 2) & Separateur & _
                    zNumero.Substring(4, 2) & Separateur & zNumero.Substring(6, 2) & Separateur & _
                    zNumero.Substring(8, 2)
            End If

            Return str
        End Get
    End Property

    ''' <summary>
    ''' True only for exactly ten digits that begin with "06".
    ''' </summary>
    Public ReadOnly Property IsPortable() As Boolean
        Get
            If (zNumero.Length <> 10) Then
                Return False
            Else
                If (zNumero.Substring(0, 2) = "06") Then
                    Return True
                Else
                    Return False
                End If
            End If
        End Get
    End Property

    ''' <summary>
    ''' Copies both the digits and the separator onto the target.
    ''' </summary>
    Public Sub CopyTo(ByVal Tel As TelephoneClass)
        Tel.zNumero = Me.zNumero
        Tel.zSeparateur = Me.zSeparateur
    End Sub

#End Region

End Class

End Namespace
