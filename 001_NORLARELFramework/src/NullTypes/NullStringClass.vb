Namespace NullTypes
    ''' <summary>
    ''' String wrapper where an empty string counts as null for HTML, SQL and parameter output.
    ''' </summary>
    Public Class NullStringClass
        Private zValue As String

        Public Property Value() As String
            Get
                Return zValue
            End Get
            Set(ByVal value As String)
                zValue = value
            End Set
        End Property

        Public ReadOnly Property ToString() As String
            Get
                Return zValue
            End Get
        End Property

        Public ReadOnly Property ToHtml() As String
            Get
                ' VB string comparison treats Nothing as equal to an empty string, so a Value of
                ' Nothing also counts as null here and in ToDb and ToProc.
                If zValue <> String.Empty Then
                    Return zValue
                Else
                    Return "&nbsp;"
                End If
            End Get
        End Property

        ''' <summary>
        ''' Quotes the text with embedded single quotes doubled, so it's becomes 'it''s'.
        ''' </summary>
        Public ReadOnly Property ToDb() As String
            Get
                If zValue <> String.Empty Then
                    Return "'" & zValue.Replace("'", "''") & "'"
                Else
                    Return "NULL"
                End If
            End Get
        End Property

        Public ReadOnly Property ToProc() As Object
            Get
                If zValue = String.Empty Then
                    Return DBNull.Value
                Else
                    Return zValue
                End If
            End Get
        End Property

#Region "Constructeurs"
        Sub New()
            zValue = String.Empty
        End Sub

        Sub New(ByVal Value As String)
            zValue = String.Empty
            zValue = Value
        End Sub
#End Region

#Region "Opérateurs"
        ''' <summary>
        ''' Compares with VB string operators, so results follow the project's Option Compare
        ''' setting and Nothing equals an empty string.
        ''' </summary>
        Public Shared Operator >(ByVal str1 As NullStringClass, ByVal str2 As NullStringClass) As Boolean
            Return str1.zValue > str2.zValue
        End Operator
        Public Shared Operator <(ByVal str1 As NullStringClass, ByVal str2 As NullStringClass) As Boolean
            Return str1.zValue < str2.zValue
        End Operator
        Public Shared Operator =(ByVal str1 As NullStringClass, ByVal str2 As NullStringClass) As Boolean
            Return str1.zValue = str2.zValue
        End Operator
        Public Shared Operator <>(ByVal str1 As NullStringClass, ByVal str2 As NullStringClass) As Boolean
            Return str1.zValue <> str2.zValue
        End Operator
#End Region

    End Class
End Namespace
