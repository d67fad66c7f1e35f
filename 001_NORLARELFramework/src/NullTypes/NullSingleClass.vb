Namespace NullTypes
    ''' <summary>
    ''' Nullable Single where Single.MinValue marks null. It mirrors NullIntClass and adds euro
    ''' display and conversion to NullIntClass.
    ''' </summary>
    Public Class NullSingleClass
        Private zValue As Single = Single.MinValue

#Region "Operators"
        ''' <summary>
        ''' Null operands count as 0, so null + 2.5 gives 2.5 and a null compares equal to 0.
        ''' </summary>
        Public Shared Operator +(ByVal val1 As NullSingleClass, ByVal val2 As NullSingleClass) As Single
            Return val1.ToSingle + val2.ToSingle
        End Operator
        Public Shared Operator -(ByVal val1 As NullSingleClass, ByVal val2 As NullSingleClass) As Single
            Return val1.ToSingle - val2.ToSingle
        End Operator
        Public Shared Operator *(ByVal val1 As NullSingleClass, ByVal val2 As NullSingleClass) As Single
            Return val1.ToSingle * val2.ToSingle
        End Operator
        Public Shared Operator >(ByVal val1 As NullSingleClass, ByVal val2 As NullSingleClass) As Boolean
            Return val1.ToSingle > val2.ToSingle
        End Operator
        Public Shared Operator <(ByVal val1 As NullSingleClass, ByVal val2 As NullSingleClass) As Boolean
            Return val1.ToSingle < val2.ToSingle
        End Operator
        Public Shared Operator =(ByVal val1 As NullSingleClass, ByVal val2 As NullSingleClass) As Boolean
            Return val1.ToSingle = val2.ToSingle
        End Operator
        Public Shared Operator <>(ByVal val1 As NullSingleClass, ByVal val2 As NullSingleClass) As Boolean
            Return val1.ToSingle <> val2.ToSingle
        End Operator
#End Region

        ''' <summary>
        ''' Raw field: a null reads back as Single.MinValue.
        ''' </summary>
        Public Property Value() As Single
            Get
                Return zValue
            End Get
            Set(ByVal Value As Single)
                zValue = Value
            End Set
        End Property

        Public ReadOnly Property IsNumeric() As Boolean
            Get
                If zValue = Single.MinValue Then
                    Return False
                Else
                    Return True
                End If
            End Get
        End Property

        Public ReadOnly Property ToSingle() As Single
            Get
                If zValue = Single.MinValue Then
                    Return 0
                Else
                    Return zValue
                End If
            End Get
        End Property

        Public ReadOnly Property ToString() As String
            Get
                If zValue = Single.MinValue Then
                    Return String.Empty
                Else
                    Return zValue.ToString
                End If
            End Get
        End Property
        ''' <summary>
        ''' Non-numeric text sets null. Numeric text is parsed by the VB conversion using the
        ''' current culture.
        ''' </summary>
        Public WriteOnly Property FromString() As String
            Set(ByVal value As String)
                If Information.IsNumeric(value) Then
                    zValue = CType(value, Single)
                Else
                    zValue = Single.MinValue
                End If
            End Set
        End Property

        Public ReadOnly Property ToHtml() As String
            Get
                If zValue = Single.MinValue Then
                    Return "&nbsp;"
                Else
                    Return zValue.ToString
                End If
            End Get
        End Property

        ''' <summary>
        ''' ToString follows the current culture, so a comma decimal separator is swapped for a dot;
        ''' for example, 3,5 becomes 3.5 in the SQL text.
        ''' </summary>
        Public ReadOnly Property ToDb() As String
            Get
                If zValue = Single.MinValue Then
                    Return "NULL"
                Else
                    Return zValue.ToString.Replace(",", ".")
                End If
            End Get
        End Property

        Public ReadOnly Property ToProc() As Object
            Get
                If zValue = Single.MinValue Then
                    Return DBNull.Value
                Else
                    Return zValue
                End If
            End Get
        End Property

        ''' <summary>
        ''' Appends a space and the HTML euro entity to the number; null gives a non-breaking space.
        ''' </summary>
        Public ReadOnly Property ToEuro() As String
            Get
                If zValue = Single.MinValue Then
                    Return "&nbsp;"
                Else
                    Return zValue.ToString & " &euro;"
                End If
            End Get
        End Property

        ''' <summary>
        ''' CType rounds to the nearest integer, with halves going to the even one: 2.5 gives 2 and
        ''' 3.5 gives 4. Null maps to a null NullIntClass.
        ''' </summary>
        Public ReadOnly Property ToNullInt() As NullIntClass
            Get
                Dim obj As New NullIntClass
                If zValue = Single.MinValue Then
                    obj.Value = System.Int32.MinValue
                Else
                    obj.Value = CType(zValue, Integer)
                End If
                Return obj
            End Get
        End Property

#Region "Méthodes"
        ''' <summary>
        ''' Same rules as NullIntClass.Add: a null argument is ignored, and a null target takes sens
        ''' times the argument.
        ''' </summary>
        Public Sub Add(ByVal value As NullSingleClass, Optional ByVal sens As Integer = 1)
            If value.zValue = Single.MinValue Then
                Exit Sub
            ElseIf zValue = Single.MinValue Then
                zValue = sens * value.zValue
            Else
                zValue += sens * value.zValue
            End If
        End Sub
#End Region

#Region "Constructeurs"
        Sub New()
            zValue = Single.MinValue
        End Sub

        Sub New(ByVal value As Single)
            zValue = Single.MinValue
            zValue = value
        End Sub
#End Region

    End Class
End Namespace
